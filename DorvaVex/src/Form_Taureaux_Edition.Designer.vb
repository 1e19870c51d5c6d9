<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Taureaux_Edition
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents BT_annuler As System.Windows.Forms.Button
    Friend WithEvents TB_IDTaureau As System.Windows.Forms.TextBox
    Friend WithEvents CBFlag As System.Windows.Forms.CheckBox
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TBDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BT_annuler = New System.Windows.Forms.Button
        Me.BT_OK = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TB_IDTaureau = New System.Windows.Forms.TextBox
        Me.TBDesc = New System.Windows.Forms.TextBox
        Me.CBFlag = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'BT_annuler
        '
        Me.BT_annuler.Location = New System.Drawing.Point(159, 139)
        Me.BT_annuler.Name = "BT_annuler"
        Me.BT_annuler.TabIndex = 6
        Me.BT_annuler.Text = "Annuler"
        '
        'BT_OK
        '
        Me.BT_OK.Location = New System.Drawing.Point(71, 139)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.TabIndex = 5
        Me.BT_OK.Text = "Enregistrer"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(268, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Inscrivez une description du taureau"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Inscrivez l'identification du taureau"
        '
        'TB_IDTaureau
        '
        Me.TB_IDTaureau.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TB_IDTaureau.Location = New System.Drawing.Point(12, 28)
        Me.TB_IDTaureau.MaxLength = 30
        Me.TB_IDTaureau.Name = "TB_IDTaureau"
        Me.TB_IDTaureau.Size = New System.Drawing.Size(284, 20)
        Me.TB_IDTaureau.TabIndex = 1
        Me.TB_IDTaureau.Text = ""
        '
        'TBDesc
        '
        Me.TBDesc.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBDesc.Location = New System.Drawing.Point(11, 81)
        Me.TBDesc.MaxLength = 70
        Me.TBDesc.Name = "TBDesc"
        Me.TBDesc.Size = New System.Drawing.Size(284, 20)
        Me.TBDesc.TabIndex = 3
        Me.TBDesc.Text = ""
        '
        'CBFlag
        '
        Me.CBFlag.Checked = True
        Me.CBFlag.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBFlag.Location = New System.Drawing.Point(12, 112)
        Me.CBFlag.Name = "CBFlag"
        Me.CBFlag.Size = New System.Drawing.Size(200, 16)
        Me.CBFlag.TabIndex = 4
        Me.CBFlag.Text = "Inclure ce taureau dans les listes"
        '
        'Form_Taureaux_Edition
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(306, 168)
        Me.Controls.Add(Me.CBFlag)
        Me.Controls.Add(Me.TBDesc)
        Me.Controls.Add(Me.BT_annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TB_IDTaureau)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Taureaux_Edition"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Édition du taureau"
        Me.ResumeLayout(False)

    End Sub

End Class
