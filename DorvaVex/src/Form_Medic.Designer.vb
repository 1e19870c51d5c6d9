<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Medic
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

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BTDelete As System.Windows.Forms.Button
    Friend WithEvents BTInsert As System.Windows.Forms.Button
    Friend WithEvents BTUpdate As System.Windows.Forms.Button
    Friend WithEvents BTFermer As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label4 = New System.Windows.Forms.Label
        Me.BTDelete = New System.Windows.Forms.Button
        Me.BTInsert = New System.Windows.Forms.Button
        Me.BTUpdate = New System.Windows.Forms.Button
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
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Médicaments personnalisés"
        '
        'BTDelete
        '
        Me.BTDelete.Location = New System.Drawing.Point(592, 112)
        Me.BTDelete.Name = "BTDelete"
        Me.BTDelete.Size = New System.Drawing.Size(80, 24)
        Me.BTDelete.TabIndex = 21
        Me.BTDelete.Text = "Supprimer"
        '
        'BTInsert
        '
        Me.BTInsert.Location = New System.Drawing.Point(591, 78)
        Me.BTInsert.Name = "BTInsert"
        Me.BTInsert.Size = New System.Drawing.Size(80, 24)
        Me.BTInsert.TabIndex = 22
        Me.BTInsert.Text = "Ajouter"
        '
        'BTUpdate
        '
        Me.BTUpdate.Location = New System.Drawing.Point(591, 46)
        Me.BTUpdate.Name = "BTUpdate"
        Me.BTUpdate.Size = New System.Drawing.Size(80, 24)
        Me.BTUpdate.TabIndex = 23
        Me.BTUpdate.Text = "Modifier"
        '
        'BTFermer
        '
        Me.BTFermer.Location = New System.Drawing.Point(305, 439)
        Me.BTFermer.Name = "BTFermer"
        Me.BTFermer.Size = New System.Drawing.Size(80, 24)
        Me.BTFermer.TabIndex = 26
        Me.BTFermer.Text = "Fermer"
        '
        'Form_Medic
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
        Me.Name = "Form_Medic"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Médicaments personnalisés"
        Me.ResumeLayout(False)

    End Sub

End Class
