Partial Class FormModifierTitres
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents ButtonAnnuler As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents LabelProducteur As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxProducteur As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSousTitre As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTitre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormModifierTitres))
        Me.ButtonAnnuler = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.LabelProducteur = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxProducteur = New System.Windows.Forms.TextBox
        Me.TextBoxSousTitre = New System.Windows.Forms.TextBox
        Me.TextBoxTitre = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ButtonAnnuler
        '
        Me.ButtonAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonAnnuler.Location = New System.Drawing.Point(167, 136)
        Me.ButtonAnnuler.Name = "ButtonAnnuler"
        Me.ButtonAnnuler.TabIndex = 17
        Me.ButtonAnnuler.Text = "Annuler"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(87, 136)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.TabIndex = 16
        Me.ButtonOK.Text = "OK"
        '
        'LabelProducteur
        '
        Me.LabelProducteur.Location = New System.Drawing.Point(8, 104)
        Me.LabelProducteur.Name = "LabelProducteur"
        Me.LabelProducteur.Size = New System.Drawing.Size(64, 16)
        Me.LabelProducteur.TabIndex = 15
        Me.LabelProducteur.Text = "Producteur"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Sous-titre"
        '
        'TextBoxProducteur
        '
        Me.TextBoxProducteur.Location = New System.Drawing.Point(72, 104)
        Me.TextBoxProducteur.Name = "TextBoxProducteur"
        Me.TextBoxProducteur.Size = New System.Drawing.Size(248, 20)
        Me.TextBoxProducteur.TabIndex = 13
        Me.TextBoxProducteur.Text = ""
        '
        'TextBoxSousTitre
        '
        Me.TextBoxSousTitre.Location = New System.Drawing.Point(72, 72)
        Me.TextBoxSousTitre.Name = "TextBoxSousTitre"
        Me.TextBoxSousTitre.Size = New System.Drawing.Size(248, 20)
        Me.TextBoxSousTitre.TabIndex = 12
        Me.TextBoxSousTitre.Text = ""
        '
        'TextBoxTitre
        '
        Me.TextBoxTitre.Location = New System.Drawing.Point(72, 40)
        Me.TextBoxTitre.Name = "TextBoxTitre"
        Me.TextBoxTitre.Size = New System.Drawing.Size(248, 20)
        Me.TextBoxTitre.TabIndex = 11
        Me.TextBoxTitre.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Titre"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(80, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 24)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Modifier les titres"
        '
        'FormModifierTitres
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonAnnuler
        Me.ClientSize = New System.Drawing.Size(328, 166)
        Me.Controls.Add(Me.ButtonAnnuler)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.LabelProducteur)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxProducteur)
        Me.Controls.Add(Me.TextBoxSousTitre)
        Me.Controls.Add(Me.TextBoxTitre)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormModifierTitres"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modifier les titres"
        Me.ResumeLayout(False)

    End Sub

End Class
