Partial Class Form_Protocol
    Inherits System.Windows.Forms.Form
#Region " Code généré par le Concepteur Windows Form "

    'La méthode substituée Dispose du formulaire pour nettoyer la liste des composants.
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

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BTUpdate As System.Windows.Forms.Button
    Friend WithEvents BTInsert As System.Windows.Forms.Button
    Friend WithEvents BTDelete As System.Windows.Forms.Button
    Friend WithEvents BTFermer As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_Protocol))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BTUpdate = New System.Windows.Forms.Button()
        Me.BTInsert = New System.Windows.Forms.Button()
        Me.BTDelete = New System.Windows.Forms.Button()
        Me.BTFermer = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.SteelBlue
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(1, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(727, 23)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Liste des protocoles"
        '
        'BTUpdate
        '
        Me.BTUpdate.Location = New System.Drawing.Point(405, 236)
        Me.BTUpdate.Name = "BTUpdate"
        Me.BTUpdate.Size = New System.Drawing.Size(80, 24)
        Me.BTUpdate.TabIndex = 29
        Me.BTUpdate.Text = "Modifier"
        '
        'BTInsert
        '
        Me.BTInsert.Location = New System.Drawing.Point(405, 263)
        Me.BTInsert.Name = "BTInsert"
        Me.BTInsert.Size = New System.Drawing.Size(80, 25)
        Me.BTInsert.TabIndex = 28
        Me.BTInsert.Text = "Ajouter"
        '
        'BTDelete
        '
        Me.BTDelete.Location = New System.Drawing.Point(405, 291)
        Me.BTDelete.Name = "BTDelete"
        Me.BTDelete.Size = New System.Drawing.Size(80, 24)
        Me.BTDelete.TabIndex = 27
        Me.BTDelete.Text = "Supprimer"
        '
        'BTFermer
        '
        Me.BTFermer.Location = New System.Drawing.Point(405, 441)
        Me.BTFermer.Name = "BTFermer"
        Me.BTFermer.Size = New System.Drawing.Size(80, 24)
        Me.BTFermer.TabIndex = 30
        Me.BTFermer.Text = "Fermer"
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(496, 236)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(216, 229)
        Me.Panel1.TabIndex = 31
        '
        'Form_Protocol
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(729, 474)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.BTFermer, Me.BTUpdate, Me.BTInsert, Me.BTDelete, Me.Label4, Me.Panel1})
        Me.DockPadding.Bottom = 1
        Me.DockPadding.Left = 1
        Me.DockPadding.Right = 1
        Me.DockPadding.Top = 3
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Protocol"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Liste des protocoles"
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class

Partial Class Form_ProtocoelVoir
    Inherits System.Windows.Forms.Form
#Region " Code généré par le Concepteur Windows Form "

    'La méthode substituée Dispose du formulaire pour nettoyer la liste des composants.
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

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_ProtocoelVoir))
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 306)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(20, 60)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_ProtocoelVoir"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Aperçu du protocole"

    End Sub

#End Region
End Class
