Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FormOuvrir
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CBBarre As System.Windows.Forms.CheckBox
    Friend WithEvents BTExport As System.Windows.Forms.Button
    Friend WithEvents BTImport As System.Windows.Forms.Button
    Friend WithEvents BTdebarre As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BTAnnuler As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PACache As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PAcacheUn As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormOuvrir))
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.CBBarre = New System.Windows.Forms.CheckBox
        Me.BTExport = New System.Windows.Forms.Button
        Me.BTImport = New System.Windows.Forms.Button
        Me.BTdebarre = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.BTAnnuler = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.PACache = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.PAcacheUn = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(121, 388)
        Me.ComboBox1.MaxDropDownItems = 25
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox1.Sorted = True
        Me.ComboBox1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkGray
        Me.Label1.Location = New System.Drawing.Point(23, 391)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Nom du fichier"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(295, 385)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(33, 24)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "OK"
        '
        'CBBarre
        '
        Me.CBBarre.Enabled = False
        Me.CBBarre.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBBarre.ForeColor = System.Drawing.Color.Black
        Me.CBBarre.Location = New System.Drawing.Point(2, 14)
        Me.CBBarre.Name = "CBBarre"
        Me.CBBarre.Size = New System.Drawing.Size(168, 16)
        Me.CBBarre.TabIndex = 5
        Me.CBBarre.Text = "Barrer l'entrée de données"
        '
        'BTExport
        '
        Me.BTExport.BackColor = System.Drawing.Color.White
        Me.BTExport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTExport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTExport.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTExport.ForeColor = System.Drawing.Color.Black
        Me.BTExport.Location = New System.Drawing.Point(117, 434)
        Me.BTExport.Name = "BTExport"
        Me.BTExport.Size = New System.Drawing.Size(141, 24)
        Me.BTExport.TabIndex = 6
        Me.BTExport.Text = "Exporter"
        '
        'BTImport
        '
        Me.BTImport.BackColor = System.Drawing.Color.White
        Me.BTImport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTImport.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTImport.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.BTImport.ForeColor = System.Drawing.Color.Black
        Me.BTImport.Location = New System.Drawing.Point(298, 434)
        Me.BTImport.Name = "BTImport"
        Me.BTImport.Size = New System.Drawing.Size(141, 24)
        Me.BTImport.TabIndex = 7
        Me.BTImport.Text = "Importer"
        '
        'BTdebarre
        '
        Me.BTdebarre.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTdebarre.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BTdebarre.ForeColor = System.Drawing.Color.Black
        Me.BTdebarre.Location = New System.Drawing.Point(289, 482)
        Me.BTdebarre.Name = "BTdebarre"
        Me.BTdebarre.Size = New System.Drawing.Size(176, 24)
        Me.BTdebarre.TabIndex = 9
        Me.BTdebarre.Text = "Débarrer l'entrée de données"
        Me.BTdebarre.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(24, 344)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(248, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Ouverture de DSA-Laitier producteur "
        '
        'BTAnnuler
        '
        Me.BTAnnuler.BackColor = System.Drawing.Color.Transparent
        Me.BTAnnuler.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTAnnuler.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTAnnuler.ForeColor = System.Drawing.Color.DarkGray
        Me.BTAnnuler.Location = New System.Drawing.Point(416, 40)
        Me.BTAnnuler.Name = "BTAnnuler"
        Me.BTAnnuler.Size = New System.Drawing.Size(58, 18)
        Me.BTAnnuler.TabIndex = 3
        Me.BTAnnuler.Text = "Fermer"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.CBBarre)
        Me.Panel2.Location = New System.Drawing.Point(56, 472)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(176, 40)
        Me.Panel2.TabIndex = 11
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Location = New System.Drawing.Point(288, 472)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(160, 40)
        Me.Panel3.TabIndex = 12
        '
        'PACache
        '
        Me.PACache.BackColor = System.Drawing.Color.White
        Me.PACache.Location = New System.Drawing.Point(242, 472)
        Me.PACache.Name = "PACache"
        Me.PACache.Size = New System.Drawing.Size(46, 40)
        Me.PACache.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkGray
        Me.Label4.Location = New System.Drawing.Point(17, 436)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 17)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Synchronisation"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PAcacheUn
        '
        Me.PAcacheUn.BackColor = System.Drawing.Color.White
        Me.PAcacheUn.Location = New System.Drawing.Point(16, 472)
        Me.PAcacheUn.Name = "PAcacheUn"
        Me.PAcacheUn.Size = New System.Drawing.Size(216, 40)
        Me.PAcacheUn.TabIndex = 15
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(500, 532)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 16
        Me.PictureBox1.TabStop = False
        '
        'FormOuvrir
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(500, 532)
        Me.Controls.Add(Me.PAcacheUn)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PACache)
        Me.Controls.Add(Me.BTdebarre)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BTAnnuler)
        Me.Controls.Add(Me.BTExport)
        Me.Controls.Add(Me.BTImport)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormOuvrir"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ouverture du DSA-Laitier producteur"
        Me.TransparencyKey = System.Drawing.Color.Gold
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
