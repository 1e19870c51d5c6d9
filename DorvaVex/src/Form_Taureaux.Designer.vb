<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Taureaux
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BTUpdate As System.Windows.Forms.Button
    Friend WithEvents BTInsert As System.Windows.Forms.Button
    Friend WithEvents BTDelete As System.Windows.Forms.Button
    Friend WithEvents BTFermer As System.Windows.Forms.Button

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label4 = New System.Windows.Forms.Label
        Me.BTUpdate = New System.Windows.Forms.Button
        Me.BTInsert = New System.Windows.Forms.Button
        Me.BTDelete = New System.Windows.Forms.Button
        Me.BTFermer = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.SteelBlue
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(2, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(690, 23)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Liste des taureaux prioritaires"
        '
        'BTUpdate
        '
        Me.BTUpdate.Location = New System.Drawing.Point(591, 46)
        Me.BTUpdate.Name = "BTUpdate"
        Me.BTUpdate.Size = New System.Drawing.Size(80, 24)
        Me.BTUpdate.TabIndex = 26
        Me.BTUpdate.Text = "Modifier"
        '
        'BTInsert
        '
        Me.BTInsert.Location = New System.Drawing.Point(591, 78)
        Me.BTInsert.Name = "BTInsert"
        Me.BTInsert.Size = New System.Drawing.Size(80, 24)
        Me.BTInsert.TabIndex = 25
        Me.BTInsert.Text = "Ajouter"
        '
        'BTDelete
        '
        Me.BTDelete.Location = New System.Drawing.Point(591, 110)
        Me.BTDelete.Name = "BTDelete"
        Me.BTDelete.Size = New System.Drawing.Size(80, 24)
        Me.BTDelete.TabIndex = 24
        Me.BTDelete.Text = "Supprimer"
        '
        'BTFermer
        '
        Me.BTFermer.Location = New System.Drawing.Point(305, 439)
        Me.BTFermer.Name = "BTFermer"
        Me.BTFermer.Size = New System.Drawing.Size(80, 24)
        Me.BTFermer.TabIndex = 29
        Me.BTFermer.Text = "Fermer"
        '
        'Form_Taureaux
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(694, 472)
        Me.Controls.Add(Me.BTFermer)
        Me.Controls.Add(Me.BTUpdate)
        Me.Controls.Add(Me.BTInsert)
        Me.Controls.Add(Me.BTDelete)
        Me.Controls.Add(Me.Label4)
        Me.DockPadding.Bottom = 2
        Me.DockPadding.Left = 2
        Me.DockPadding.Right = 2
        Me.DockPadding.Top = 4
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Taureaux"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Liste de taureaux prioritaires"
        Me.ResumeLayout(False)

    End Sub

End Class
