Partial Class FormModifierAxes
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

    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents TextBoxY1PasSecondaire As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxY1PasPrincipal As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxY1Min As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxY1Max As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents TextBoxY2PasSecondaire As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxY2PasPrincipal As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxY2Min As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxY2Max As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxAxeY1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxAxeY2 As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormModifierAxes))
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.GroupBoxAxeY1 = New System.Windows.Forms.GroupBox
        Me.TextBoxY1PasSecondaire = New System.Windows.Forms.TextBox
        Me.TextBoxY1PasPrincipal = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxY1Min = New System.Windows.Forms.TextBox
        Me.TextBoxY1Max = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.GroupBoxAxeY2 = New System.Windows.Forms.GroupBox
        Me.TextBoxY2PasSecondaire = New System.Windows.Forms.TextBox
        Me.TextBoxY2PasPrincipal = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBoxY2Min = New System.Windows.Forms.TextBox
        Me.TextBoxY2Max = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBoxAxeY1.SuspendLayout()
        Me.GroupBoxAxeY2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.BackColor = System.Drawing.Color.Transparent
        Me.ButtonOK.Location = New System.Drawing.Point(88, 208)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.TabIndex = 8
        Me.ButtonOK.Text = "OK"
        '
        'GroupBoxAxeY1
        '
        Me.GroupBoxAxeY1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxAxeY1.Controls.Add(Me.TextBoxY1PasSecondaire)
        Me.GroupBoxAxeY1.Controls.Add(Me.TextBoxY1PasPrincipal)
        Me.GroupBoxAxeY1.Controls.Add(Me.Label4)
        Me.GroupBoxAxeY1.Controls.Add(Me.Label3)
        Me.GroupBoxAxeY1.Controls.Add(Me.TextBoxY1Min)
        Me.GroupBoxAxeY1.Controls.Add(Me.TextBoxY1Max)
        Me.GroupBoxAxeY1.Controls.Add(Me.Label2)
        Me.GroupBoxAxeY1.Controls.Add(Me.Label1)
        Me.GroupBoxAxeY1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBoxAxeY1.Name = "GroupBoxAxeY1"
        Me.GroupBoxAxeY1.Size = New System.Drawing.Size(312, 72)
        Me.GroupBoxAxeY1.TabIndex = 5
        Me.GroupBoxAxeY1.TabStop = False
        Me.GroupBoxAxeY1.Text = "Axe Y de gauche"
        '
        'TextBoxY1PasSecondaire
        '
        Me.TextBoxY1PasSecondaire.Location = New System.Drawing.Point(232, 40)
        Me.TextBoxY1PasSecondaire.Name = "TextBoxY1PasSecondaire"
        Me.TextBoxY1PasSecondaire.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxY1PasSecondaire.TabIndex = 7
        Me.TextBoxY1PasSecondaire.Text = ""
        '
        'TextBoxY1PasPrincipal
        '
        Me.TextBoxY1PasPrincipal.Location = New System.Drawing.Point(232, 16)
        Me.TextBoxY1PasPrincipal.Name = "TextBoxY1PasPrincipal"
        Me.TextBoxY1PasPrincipal.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxY1PasPrincipal.TabIndex = 6
        Me.TextBoxY1PasPrincipal.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(144, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Pas secondaire"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(144, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Pas principal"
        '
        'TextBoxY1Min
        '
        Me.TextBoxY1Min.Location = New System.Drawing.Point(64, 40)
        Me.TextBoxY1Min.Name = "TextBoxY1Min"
        Me.TextBoxY1Min.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxY1Min.TabIndex = 3
        Me.TextBoxY1Min.Text = ""
        '
        'TextBoxY1Max
        '
        Me.TextBoxY1Max.Location = New System.Drawing.Point(64, 16)
        Me.TextBoxY1Max.Name = "TextBoxY1Max"
        Me.TextBoxY1Max.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxY1Max.TabIndex = 2
        Me.TextBoxY1Max.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Minimum"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Maximum"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.BackColor = System.Drawing.Color.Transparent
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(168, 208)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.TabIndex = 9
        Me.ButtonCancel.Text = "Annuler"
        '
        'GroupBoxAxeY2
        '
        Me.GroupBoxAxeY2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxAxeY2.Controls.Add(Me.TextBoxY2PasSecondaire)
        Me.GroupBoxAxeY2.Controls.Add(Me.TextBoxY2PasPrincipal)
        Me.GroupBoxAxeY2.Controls.Add(Me.Label6)
        Me.GroupBoxAxeY2.Controls.Add(Me.Label7)
        Me.GroupBoxAxeY2.Controls.Add(Me.TextBoxY2Min)
        Me.GroupBoxAxeY2.Controls.Add(Me.TextBoxY2Max)
        Me.GroupBoxAxeY2.Controls.Add(Me.Label8)
        Me.GroupBoxAxeY2.Controls.Add(Me.Label9)
        Me.GroupBoxAxeY2.Location = New System.Drawing.Point(8, 120)
        Me.GroupBoxAxeY2.Name = "GroupBoxAxeY2"
        Me.GroupBoxAxeY2.Size = New System.Drawing.Size(312, 80)
        Me.GroupBoxAxeY2.TabIndex = 6
        Me.GroupBoxAxeY2.TabStop = False
        Me.GroupBoxAxeY2.Text = "Axe Y de droite"
        Me.GroupBoxAxeY2.Visible = False
        '
        'TextBoxY2PasSecondaire
        '
        Me.TextBoxY2PasSecondaire.Location = New System.Drawing.Point(236, 42)
        Me.TextBoxY2PasSecondaire.Name = "TextBoxY2PasSecondaire"
        Me.TextBoxY2PasSecondaire.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxY2PasSecondaire.TabIndex = 15
        Me.TextBoxY2PasSecondaire.Text = ""
        '
        'TextBoxY2PasPrincipal
        '
        Me.TextBoxY2PasPrincipal.Location = New System.Drawing.Point(236, 18)
        Me.TextBoxY2PasPrincipal.Name = "TextBoxY2PasPrincipal"
        Me.TextBoxY2PasPrincipal.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxY2PasPrincipal.TabIndex = 14
        Me.TextBoxY2PasPrincipal.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(148, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Pas secondaire"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(148, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Pas principal"
        '
        'TextBoxY2Min
        '
        Me.TextBoxY2Min.Location = New System.Drawing.Point(68, 42)
        Me.TextBoxY2Min.Name = "TextBoxY2Min"
        Me.TextBoxY2Min.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxY2Min.TabIndex = 11
        Me.TextBoxY2Min.Text = ""
        '
        'TextBoxY2Max
        '
        Me.TextBoxY2Max.Location = New System.Drawing.Point(68, 18)
        Me.TextBoxY2Max.Name = "TextBoxY2Max"
        Me.TextBoxY2Max.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxY2Max.TabIndex = 10
        Me.TextBoxY2Max.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Minimum"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Maximum"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(56, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(216, 24)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Modification des axes Y"
        '
        'FormModifierAxes
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(328, 238)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBoxAxeY1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.GroupBoxAxeY2)
        Me.Controls.Add(Me.Label5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormModifierAxes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modifier les axes"
        Me.GroupBoxAxeY1.ResumeLayout(False)
        Me.GroupBoxAxeY2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
