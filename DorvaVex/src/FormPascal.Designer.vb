Partial Class FormPascal
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormPascal))
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Canvas = New System.Windows.Forms.PictureBox
        Me.CBanneeD = New System.Windows.Forms.ComboBox
        Me.BTImprimer = New System.Windows.Forms.Button
        Me.CBNbannee = New System.Windows.Forms.ComboBox
        Me.ButtonAffiche = New System.Windows.Forms.Button
        Me.CBPages = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.TrackBar3 = New System.Windows.Forms.TrackBar
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.TrackBar2 = New System.Windows.Forms.TrackBar
        Me.CBInfo = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.TrackBar3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.AutoScroll = True
        Me.Panel5.BackColor = System.Drawing.Color.Silver
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Canvas)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(7, 4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(850, 404)
        Me.Panel5.TabIndex = 6
        '
        'Canvas
        '
        Me.Canvas.BackColor = System.Drawing.Color.White
        Me.Canvas.Image = CType(resources.GetObject("Canvas.Image"), System.Drawing.Image)
        Me.Canvas.Location = New System.Drawing.Point(5, 8)
        Me.Canvas.Name = "Canvas"
        Me.Canvas.Size = New System.Drawing.Size(745, 1050)
        Me.Canvas.TabIndex = 6
        Me.Canvas.TabStop = False
        '
        'CBanneeD
        '
        Me.CBanneeD.Items.AddRange(New Object() {"2001", "2002", "2003", "2004", "2005", "2006", "2007"})
        Me.CBanneeD.Location = New System.Drawing.Point(424, 0)
        Me.CBanneeD.Name = "CBanneeD"
        Me.CBanneeD.Size = New System.Drawing.Size(56, 21)
        Me.CBanneeD.TabIndex = 1
        Me.CBanneeD.TabStop = False
        Me.CBanneeD.Text = "2003"
        Me.CBanneeD.Visible = False
        '
        'BTImprimer
        '
        Me.BTImprimer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTImprimer.BackColor = System.Drawing.SystemColors.Menu
        Me.BTImprimer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTImprimer.Location = New System.Drawing.Point(736, 9)
        Me.BTImprimer.Name = "BTImprimer"
        Me.BTImprimer.Size = New System.Drawing.Size(88, 24)
        Me.BTImprimer.TabIndex = 5
        Me.BTImprimer.Text = "Imprimer"
        '
        'CBNbannee
        '
        Me.CBNbannee.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.CBNbannee.Location = New System.Drawing.Point(472, 0)
        Me.CBNbannee.Name = "CBNbannee"
        Me.CBNbannee.Size = New System.Drawing.Size(56, 21)
        Me.CBNbannee.TabIndex = 3
        Me.CBNbannee.TabStop = False
        Me.CBNbannee.Text = "3"
        Me.CBNbannee.Visible = False
        '
        'ButtonAffiche
        '
        Me.ButtonAffiche.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAffiche.BackColor = System.Drawing.SystemColors.Menu
        Me.ButtonAffiche.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAffiche.Location = New System.Drawing.Point(632, 9)
        Me.ButtonAffiche.Name = "ButtonAffiche"
        Me.ButtonAffiche.Size = New System.Drawing.Size(88, 24)
        Me.ButtonAffiche.TabIndex = 9
        Me.ButtonAffiche.TabStop = False
        Me.ButtonAffiche.Text = "Actualiser"
        Me.ButtonAffiche.Visible = False
        '
        'CBPages
        '
        Me.CBPages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBPages.Location = New System.Drawing.Point(424, 16)
        Me.CBPages.MaxDropDownItems = 25
        Me.CBPages.Name = "CBPages"
        Me.CBPages.Size = New System.Drawing.Size(56, 21)
        Me.CBPages.TabIndex = 5
        Me.CBPages.TabStop = False
        Me.CBPages.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(278, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 14)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Page 1"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(360, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "0"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.ListBox1)
        Me.Panel1.Controls.Add(Me.TrackBar3)
        Me.Panel1.Controls.Add(Me.TrackBar1)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.TrackBar2)
        Me.Panel1.Controls.Add(Me.BTImprimer)
        Me.Panel1.Controls.Add(Me.ButtonAffiche)
        Me.Panel1.Controls.Add(Me.CBNbannee)
        Me.Panel1.Controls.Add(Me.CBanneeD)
        Me.Panel1.Controls.Add(Me.CBPages)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.CBInfo)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(864, 48)
        Me.Panel1.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(183, 37)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(13, 8)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "1"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(202, 37)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(13, 8)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "2"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(223, 37)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(13, 8)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "3"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(243, 37)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(13, 8)
        Me.Label15.TabIndex = 23
        Me.Label15.Text = "4"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(261, 37)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(13, 8)
        Me.Label16.TabIndex = 24
        Me.Label16.Text = "5"
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(496, 8)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox1.Size = New System.Drawing.Size(48, 30)
        Me.ListBox1.TabIndex = 26
        Me.ListBox1.TabStop = False
        Me.ListBox1.Visible = False
        '
        'TrackBar3
        '
        Me.TrackBar3.AutoSize = False
        Me.TrackBar3.BackColor = System.Drawing.Color.White
        Me.TrackBar3.Cursor = System.Windows.Forms.Cursors.Default
        Me.TrackBar3.LargeChange = 1
        Me.TrackBar3.Location = New System.Drawing.Point(279, 21)
        Me.TrackBar3.Maximum = 6
        Me.TrackBar3.Minimum = 1
        Me.TrackBar3.Name = "TrackBar3"
        Me.TrackBar3.Size = New System.Drawing.Size(120, 15)
        Me.TrackBar3.TabIndex = 3
        Me.TrackBar3.Value = 1
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.BackColor = System.Drawing.Color.White
        Me.TrackBar1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TrackBar1.LargeChange = 1
        Me.TrackBar1.Location = New System.Drawing.Point(179, 21)
        Me.TrackBar1.Maximum = 5
        Me.TrackBar1.Minimum = 1
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(93, 15)
        Me.TrackBar1.TabIndex = 2
        Me.TrackBar1.Value = 5
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(155, 37)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 8)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "2007"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(132, 37)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 8)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "2006"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(107, 37)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 8)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "2005"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(82, 37)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 8)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "2004"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(57, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 8)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "2003"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(34, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 8)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "2002"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 8)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "2001"
        '
        'TrackBar2
        '
        Me.TrackBar2.AutoSize = False
        Me.TrackBar2.BackColor = System.Drawing.Color.White
        Me.TrackBar2.Cursor = System.Windows.Forms.Cursors.Default
        Me.TrackBar2.LargeChange = 1
        Me.TrackBar2.Location = New System.Drawing.Point(11, 21)
        Me.TrackBar2.Maximum = 2007
        Me.TrackBar2.Minimum = 2001
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.Size = New System.Drawing.Size(160, 15)
        Me.TrackBar2.TabIndex = 1
        Me.TrackBar2.Value = 2003
        '
        'CBInfo
        '
        Me.CBInfo.Checked = True
        Me.CBInfo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBInfo.Location = New System.Drawing.Point(407, 18)
        Me.CBInfo.Name = "CBInfo"
        Me.CBInfo.Size = New System.Drawing.Size(246, 24)
        Me.CBInfo.TabIndex = 4
        Me.CBInfo.Text = "Afficher les informations suppémentaires"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(179, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Nombre d'années"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(11, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Année de départ"
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(864, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(0, 425)
        Me.Panel2.TabIndex = 16
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label17)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 458)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(864, 15)
        Me.Panel3.TabIndex = 17
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.Location = New System.Drawing.Point(9, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(216, 16)
        Me.Label17.TabIndex = 28
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 48)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(0, 410)
        Me.Panel4.TabIndex = 18
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Panel5)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.DockPadding.Bottom = 2
        Me.Panel6.DockPadding.Left = 7
        Me.Panel6.DockPadding.Right = 7
        Me.Panel6.DockPadding.Top = 4
        Me.Panel6.Location = New System.Drawing.Point(0, 48)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(864, 410)
        Me.Panel6.TabIndex = 19
        '
        'FormPascal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(864, 473)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(552, 192)
        Me.Name = "FormPascal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Diagramme des périodes de lactation"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel5.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.TrackBar3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CBInfo As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TrackBar2 As System.Windows.Forms.TrackBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TrackBar3 As System.Windows.Forms.TrackBar
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents BTImprimer As System.Windows.Forms.Button
    Friend WithEvents CBPages As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonAffiche As System.Windows.Forms.Button
    Friend WithEvents CBNbannee As System.Windows.Forms.ComboBox
    Friend WithEvents CBanneeD As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Canvas As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label

End Class
