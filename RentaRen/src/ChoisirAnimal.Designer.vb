Option Explicit On 
Option Strict On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChoisirAnimal
    Inherits System.Windows.Forms.Form

    'Form is overriding dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ListBoxAnimaux As System.Windows.Forms.ListBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ChoisirAnimal))
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListBoxAnimaux = New System.Windows.Forms.ListBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.LabelAvertissement = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Choisir un animal"
        '
        'ListBoxAnimaux
        '
        Me.ListBoxAnimaux.Location = New System.Drawing.Point(40, 88)
        Me.ListBoxAnimaux.Name = "ListBoxAnimaux"
        Me.ListBoxAnimaux.Size = New System.Drawing.Size(136, 186)
        Me.ListBoxAnimaux.TabIndex = 1
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(24, 280)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(72, 24)
        Me.ButtonOK.TabIndex = 2
        Me.ButtonOK.Text = "Appliquer"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(120, 280)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(72, 24)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "Annuler"
        '
        'LabelAvertissement
        '
        Me.LabelAvertissement.Location = New System.Drawing.Point(16, 40)
        Me.LabelAvertissement.Name = "LabelAvertissement"
        Me.LabelAvertissement.Size = New System.Drawing.Size(192, 40)
        Me.LabelAvertissement.TabIndex = 4
        Me.LabelAvertissement.Text = "Note : Seuls les animaux avec des données de production depuis tempsX sont affiché" & _
            "s"
        '
        'ChoisirAnimal
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(216, 312)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelAvertissement, Me.ButtonCancel, Me.ButtonOK, Me.ListBoxAnimaux, Me.Label1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ChoisirAnimal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ChoisirAnimal"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelAvertissement As System.Windows.Forms.Label
End Class
