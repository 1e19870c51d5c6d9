Partial Class FormApropos
    Inherits System.Windows.Forms.Form

    'La méthode substituée Dispose nettoie la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents LaSiteweb As System.Windows.Forms.Label
	Friend WithEvents lblCopyright As System.Windows.Forms.Label
	Friend WithEvents lblDescription As System.Windows.Forms.Label
	Friend WithEvents lblCodebase As System.Windows.Forms.Label
	Friend WithEvents lblTitle As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
	'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
	'Ne la modifiez pas à l'aide de l'éditeur de code.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormApropos))
		Me.lblVersion = New System.Windows.Forms.Label
		Me.cmdOK = New System.Windows.Forms.Button
		Me.LaSiteweb = New System.Windows.Forms.Label
		Me.lblCopyright = New System.Windows.Forms.Label
		Me.lblDescription = New System.Windows.Forms.Label
		Me.lblCodebase = New System.Windows.Forms.Label
		Me.lblTitle = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.SuspendLayout()
		'
		'lblVersion
		'
		Me.lblVersion.BackColor = System.Drawing.Color.Transparent
		Me.lblVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVersion.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.lblVersion.Location = New System.Drawing.Point(16, 44)
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.Size = New System.Drawing.Size(328, 16)
		Me.lblVersion.TabIndex = 8
		Me.lblVersion.Text = "Application Version"
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.Color.Transparent
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Hand
		Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.cmdOK.Location = New System.Drawing.Point(426, 63)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(49, 20)
		Me.cmdOK.TabIndex = 12
		Me.cmdOK.Text = "Fermer"
		'
		'LaSiteweb
		'
		Me.LaSiteweb.BackColor = System.Drawing.Color.Transparent
		Me.LaSiteweb.Cursor = System.Windows.Forms.Cursors.Hand
		Me.LaSiteweb.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LaSiteweb.ForeColor = System.Drawing.Color.Blue
		Me.LaSiteweb.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.LaSiteweb.Location = New System.Drawing.Point(398, 21)
		Me.LaSiteweb.Name = "LaSiteweb"
		Me.LaSiteweb.Size = New System.Drawing.Size(90, 23)
		Me.LaSiteweb.TabIndex = 13
		Me.LaSiteweb.Text = "Site Web :"
		'
		'lblCopyright
		'
		Me.lblCopyright.BackColor = System.Drawing.Color.Transparent
		Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblCopyright.Location = New System.Drawing.Point(16, 67)
		Me.lblCopyright.Name = "lblCopyright"
		Me.lblCopyright.Size = New System.Drawing.Size(384, 18)
		Me.lblCopyright.TabIndex = 14
		Me.lblCopyright.Text = "lblCopyright"
		'
		'lblDescription
		'
		Me.lblDescription.BackColor = System.Drawing.Color.Transparent
		Me.lblDescription.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblDescription.Location = New System.Drawing.Point(16, 440)
		Me.lblDescription.Name = "lblDescription"
		Me.lblDescription.Size = New System.Drawing.Size(328, 24)
		Me.lblDescription.TabIndex = 15
		Me.lblDescription.Text = "lblDescription"
		'
		'lblCodebase
		'
		Me.lblCodebase.BackColor = System.Drawing.Color.Transparent
		Me.lblCodebase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblCodebase.Location = New System.Drawing.Point(128, 384)
		Me.lblCodebase.Name = "lblCodebase"
		Me.lblCodebase.Size = New System.Drawing.Size(336, 24)
		Me.lblCodebase.TabIndex = 16
		Me.lblCodebase.Text = "lblCodebase"
		'
		'lblTitle
		'
		Me.lblTitle.BackColor = System.Drawing.Color.Transparent
		Me.lblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblTitle.Location = New System.Drawing.Point(16, 19)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.Size = New System.Drawing.Size(304, 16)
		Me.lblTitle.TabIndex = 17
		Me.lblTitle.Text = "lblTitle"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
		Me.Label1.Location = New System.Drawing.Point(319, 21)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(169, 24)
		Me.Label1.TabIndex = 18
		Me.Label1.Text = "Site Internet :"
		'
		'PictureBox1
		'
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(500, 337)
		Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PictureBox1.TabIndex = 19
		Me.PictureBox1.TabStop = False
		'
		'FormApropos
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.White
		Me.ClientSize = New System.Drawing.Size(500, 337)
		Me.Controls.Add(Me.LaSiteweb)
		Me.Controls.Add(Me.lblTitle)
		Me.Controls.Add(Me.lblCodebase)
		Me.Controls.Add(Me.lblDescription)
		Me.Controls.Add(Me.lblCopyright)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.lblVersion)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.PictureBox1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FormApropos"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "FormApropos"
		Me.ResumeLayout(False)

	End Sub

End Class
