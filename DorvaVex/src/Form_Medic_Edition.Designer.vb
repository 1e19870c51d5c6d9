<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Medic_Edition
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TB_medicament As System.Windows.Forms.TextBox
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_annuler As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents CB_Desc As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TB_medicament = New System.Windows.Forms.TextBox
        Me.BT_OK = New System.Windows.Forms.Button
        Me.BT_annuler = New System.Windows.Forms.Button
        Me.CB_Desc = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(268, 16)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Choisissez une catégorie à associé au médicament"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 16)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Inscrivez le nom du médicament"
        '
        'TB_medicament
        '
        Me.TB_medicament.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TB_medicament.Location = New System.Drawing.Point(12, 27)
        Me.TB_medicament.MaxLength = 40
        Me.TB_medicament.Name = "TB_medicament"
        Me.TB_medicament.Size = New System.Drawing.Size(284, 20)
        Me.TB_medicament.TabIndex = 28
        Me.TB_medicament.Text = ""
        '
        'BT_OK
        '
        Me.BT_OK.Location = New System.Drawing.Point(72, 128)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.TabIndex = 32
        Me.BT_OK.Text = "Enregistrer"
        '
        'BT_annuler
        '
        Me.BT_annuler.Location = New System.Drawing.Point(159, 128)
        Me.BT_annuler.Name = "BT_annuler"
        Me.BT_annuler.TabIndex = 33
        Me.BT_annuler.Text = "Annuler"
        '
        'CB_Desc
        '
        Me.CB_Desc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_Desc.Items.AddRange(New Object() {"Analgésique                                                                                                     [ANAL] ", "Désinfectant                                                                                                    [DESI]  ", "Infusion mammaire                                                                                           [INFM]  ", "Médicament générique                                                                                     [MEDI]  ", "Pénicilline                                                                                                          [PEN]                         ", "Tétracycline                                                                                                      [TETR]  ", "Vaccin                                                                                                               [VDIV] ", "Vermifugation                                                                                                   [VERM] ", "Vitamine                                                                                                            [VITA] "})
        Me.CB_Desc.Location = New System.Drawing.Point(11, 81)
        Me.CB_Desc.MaxDropDownItems = 25
        Me.CB_Desc.Name = "CB_Desc"
        Me.CB_Desc.Size = New System.Drawing.Size(285, 21)
        Me.CB_Desc.TabIndex = 34
        '
        'Form_Medic_Edition
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(306, 168)
        Me.Controls.Add(Me.CB_Desc)
        Me.Controls.Add(Me.BT_annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TB_medicament)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Medic_Edition"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Édition du médicament"
        Me.ResumeLayout(False)

    End Sub

End Class
