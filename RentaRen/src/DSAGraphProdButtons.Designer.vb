Partial Class DSAGraphProdButtons
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents ButtonClipboard As System.Windows.Forms.Button
    Friend WithEvents ButtonImprimer As System.Windows.Forms.Button
    Friend WithEvents ButtonChangeAxes As System.Windows.Forms.Button
    Friend WithEvents ButtonChangeTitres As System.Windows.Forms.Button
    Friend WithEvents ButtonSaveAs As System.Windows.Forms.Button
    Friend WithEvents ButtonGrilleX As System.Windows.Forms.Button
    Friend WithEvents ButtonGrilleY1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonGrilleY2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonAfficherTitre As System.Windows.Forms.Button
    Friend WithEvents ButtonAfficherLegende As System.Windows.Forms.Button
    Friend WithEvents ToolTipBoutons As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonOpen As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DSAGraphProdButtons))
        Me.ButtonClipboard = New System.Windows.Forms.Button
        Me.ButtonImprimer = New System.Windows.Forms.Button
        Me.ButtonChangeAxes = New System.Windows.Forms.Button
        Me.ButtonChangeTitres = New System.Windows.Forms.Button
        Me.ButtonSaveAs = New System.Windows.Forms.Button
        Me.ButtonOpen = New System.Windows.Forms.Button
        Me.ButtonAfficherLegende = New System.Windows.Forms.Button
        Me.ButtonGrilleX = New System.Windows.Forms.Button
        Me.ButtonGrilleY1 = New System.Windows.Forms.Button
        Me.ButtonGrilleY2 = New System.Windows.Forms.Button
        Me.ButtonAfficherTitre = New System.Windows.Forms.Button
        Me.ToolTipBoutons = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ButtonClipboard
        '
        Me.ButtonClipboard.BackColor = System.Drawing.Color.White
        Me.ButtonClipboard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonClipboard.Image = CType(resources.GetObject("ButtonClipboard.Image"), System.Drawing.Image)
        Me.ButtonClipboard.Location = New System.Drawing.Point(72, 0)
        Me.ButtonClipboard.Name = "ButtonClipboard"
        Me.ButtonClipboard.Size = New System.Drawing.Size(22, 22)
        Me.ButtonClipboard.TabIndex = 22
        '
        'ButtonImprimer
        '
        Me.ButtonImprimer.BackColor = System.Drawing.Color.White
        Me.ButtonImprimer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonImprimer.Image = CType(resources.GetObject("ButtonImprimer.Image"), System.Drawing.Image)
        Me.ButtonImprimer.Location = New System.Drawing.Point(48, 0)
        Me.ButtonImprimer.Name = "ButtonImprimer"
        Me.ButtonImprimer.Size = New System.Drawing.Size(22, 22)
        Me.ButtonImprimer.TabIndex = 21
        '
        'ButtonChangeAxes
        '
        Me.ButtonChangeAxes.BackColor = System.Drawing.Color.White
        Me.ButtonChangeAxes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonChangeAxes.Image = CType(resources.GetObject("ButtonChangeAxes.Image"), System.Drawing.Image)
        Me.ButtonChangeAxes.Location = New System.Drawing.Point(112, 0)
        Me.ButtonChangeAxes.Name = "ButtonChangeAxes"
        Me.ButtonChangeAxes.Size = New System.Drawing.Size(22, 22)
        Me.ButtonChangeAxes.TabIndex = 20
        '
        'ButtonChangeTitres
        '
        Me.ButtonChangeTitres.BackColor = System.Drawing.Color.White
        Me.ButtonChangeTitres.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonChangeTitres.Image = CType(resources.GetObject("ButtonChangeTitres.Image"), System.Drawing.Image)
        Me.ButtonChangeTitres.Location = New System.Drawing.Point(136, 0)
        Me.ButtonChangeTitres.Name = "ButtonChangeTitres"
        Me.ButtonChangeTitres.Size = New System.Drawing.Size(22, 22)
        Me.ButtonChangeTitres.TabIndex = 19
        '
        'ButtonSaveAs
        '
        Me.ButtonSaveAs.BackColor = System.Drawing.Color.White
        Me.ButtonSaveAs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonSaveAs.Image = CType(resources.GetObject("ButtonSaveAs.Image"), System.Drawing.Image)
        Me.ButtonSaveAs.Location = New System.Drawing.Point(24, 0)
        Me.ButtonSaveAs.Name = "ButtonSaveAs"
        Me.ButtonSaveAs.Size = New System.Drawing.Size(22, 22)
        Me.ButtonSaveAs.TabIndex = 18
        '
        'ButtonOpen
        '
        Me.ButtonOpen.BackColor = System.Drawing.Color.White
        Me.ButtonOpen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonOpen.Image = CType(resources.GetObject("ButtonOpen.Image"), System.Drawing.Image)
        Me.ButtonOpen.Location = New System.Drawing.Point(0, 0)
        Me.ButtonOpen.Name = "ButtonOpen"
        Me.ButtonOpen.Size = New System.Drawing.Size(22, 22)
        Me.ButtonOpen.TabIndex = 17
        '
        'ButtonAfficherLegende
        '
        Me.ButtonAfficherLegende.BackColor = System.Drawing.Color.White
        Me.ButtonAfficherLegende.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonAfficherLegende.Image = CType(resources.GetObject("ButtonAfficherLegende.Image"), System.Drawing.Image)
        Me.ButtonAfficherLegende.Location = New System.Drawing.Point(200, 0)
        Me.ButtonAfficherLegende.Name = "ButtonAfficherLegende"
        Me.ButtonAfficherLegende.Size = New System.Drawing.Size(22, 22)
        Me.ButtonAfficherLegende.TabIndex = 27
        '
        'ButtonGrilleX
        '
        Me.ButtonGrilleX.BackColor = System.Drawing.Color.White
        Me.ButtonGrilleX.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonGrilleX.Image = CType(resources.GetObject("ButtonGrilleX.Image"), System.Drawing.Image)
        Me.ButtonGrilleX.Location = New System.Drawing.Point(240, 0)
        Me.ButtonGrilleX.Name = "ButtonGrilleX"
        Me.ButtonGrilleX.Size = New System.Drawing.Size(22, 22)
        Me.ButtonGrilleX.TabIndex = 28
        '
        'ButtonGrilleY1
        '
        Me.ButtonGrilleY1.BackColor = System.Drawing.Color.White
        Me.ButtonGrilleY1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonGrilleY1.Image = CType(resources.GetObject("ButtonGrilleY1.Image"), System.Drawing.Image)
        Me.ButtonGrilleY1.Location = New System.Drawing.Point(264, 0)
        Me.ButtonGrilleY1.Name = "ButtonGrilleY1"
        Me.ButtonGrilleY1.Size = New System.Drawing.Size(22, 22)
        Me.ButtonGrilleY1.TabIndex = 29
        '
        'ButtonGrilleY2
        '
        Me.ButtonGrilleY2.BackColor = System.Drawing.Color.White
        Me.ButtonGrilleY2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonGrilleY2.Image = CType(resources.GetObject("ButtonGrilleY2.Image"), System.Drawing.Image)
        Me.ButtonGrilleY2.Location = New System.Drawing.Point(288, 0)
        Me.ButtonGrilleY2.Name = "ButtonGrilleY2"
        Me.ButtonGrilleY2.Size = New System.Drawing.Size(22, 22)
        Me.ButtonGrilleY2.TabIndex = 30
        '
        'ButtonAfficherTitre
        '
        Me.ButtonAfficherTitre.BackColor = System.Drawing.Color.White
        Me.ButtonAfficherTitre.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonAfficherTitre.Image = CType(resources.GetObject("ButtonAfficherTitre.Image"), System.Drawing.Image)
        Me.ButtonAfficherTitre.Location = New System.Drawing.Point(176, 0)
        Me.ButtonAfficherTitre.Name = "ButtonAfficherTitre"
        Me.ButtonAfficherTitre.Size = New System.Drawing.Size(22, 22)
        Me.ButtonAfficherTitre.TabIndex = 31
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label1.Location = New System.Drawing.Point(96, -3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 27)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "-"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label2.Location = New System.Drawing.Point(160, -3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 27)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "-"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label3.Location = New System.Drawing.Point(224, -3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(15, 27)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "-"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DSAGraphProdButtons
        '
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonAfficherTitre)
        Me.Controls.Add(Me.ButtonGrilleY2)
        Me.Controls.Add(Me.ButtonGrilleY1)
        Me.Controls.Add(Me.ButtonGrilleX)
        Me.Controls.Add(Me.ButtonAfficherLegende)
        Me.Controls.Add(Me.ButtonClipboard)
        Me.Controls.Add(Me.ButtonImprimer)
        Me.Controls.Add(Me.ButtonChangeAxes)
        Me.Controls.Add(Me.ButtonChangeTitres)
        Me.Controls.Add(Me.ButtonSaveAs)
        Me.Controls.Add(Me.ButtonOpen)
        Me.Name = "DSAGraphProdButtons"
        Me.Size = New System.Drawing.Size(368, 24)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
