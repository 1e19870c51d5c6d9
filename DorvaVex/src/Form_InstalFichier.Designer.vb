Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Form_InstalFichier
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents LBMessage As System.Windows.Forms.Label
    Friend WithEvents LBIndicatif As System.Windows.Forms.Label
    Friend WithEvents TBIndicatif As System.Windows.Forms.TextBox
    Friend WithEvents LBNomTroupeau As System.Windows.Forms.Label
    Friend WithEvents TBNomTroupeau As System.Windows.Forms.TextBox
    Friend WithEvents LBNomProducteur As System.Windows.Forms.Label
    Friend WithEvents TBNomProducteur As System.Windows.Forms.TextBox
    Friend WithEvents BTCreer As System.Windows.Forms.Button
    Friend WithEvents BTAnnuler As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.LBMessage = New System.Windows.Forms.Label
        Me.LBIndicatif = New System.Windows.Forms.Label
        Me.TBIndicatif = New System.Windows.Forms.TextBox
        Me.LBNomTroupeau = New System.Windows.Forms.Label
        Me.TBNomTroupeau = New System.Windows.Forms.TextBox
        Me.LBNomProducteur = New System.Windows.Forms.Label
        Me.TBNomProducteur = New System.Windows.Forms.TextBox
        Me.BTCreer = New System.Windows.Forms.Button
        Me.BTAnnuler = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LBMessage
        '
        Me.LBMessage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBMessage.Location = New System.Drawing.Point(12, 9)
        Me.LBMessage.Name = "LBMessage"
        Me.LBMessage.Size = New System.Drawing.Size(330, 45)
        Me.LBMessage.TabIndex = 0
        Me.LBMessage.Text = "Le répertoire C:\DorvaVex\DB ne contient aucun fichier de troupeau. Inscrivez le numéro et le nom du troupeau pour en créer un."
        '
        'LBIndicatif
        '
        Me.LBIndicatif.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBIndicatif.Location = New System.Drawing.Point(12, 66)
        Me.LBIndicatif.Name = "LBIndicatif"
        Me.LBIndicatif.Size = New System.Drawing.Size(130, 16)
        Me.LBIndicatif.TabIndex = 0
        Me.LBIndicatif.Text = "Numéro du troupeau"
        '
        'TBIndicatif
        '
        Me.TBIndicatif.Location = New System.Drawing.Point(150, 63)
        Me.TBIndicatif.MaxLength = 20
        Me.TBIndicatif.Name = "TBIndicatif"
        Me.TBIndicatif.Size = New System.Drawing.Size(192, 20)
        Me.TBIndicatif.TabIndex = 1
        '
        'LBNomTroupeau
        '
        Me.LBNomTroupeau.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBNomTroupeau.Location = New System.Drawing.Point(12, 95)
        Me.LBNomTroupeau.Name = "LBNomTroupeau"
        Me.LBNomTroupeau.Size = New System.Drawing.Size(130, 16)
        Me.LBNomTroupeau.TabIndex = 0
        Me.LBNomTroupeau.Text = "Nom du troupeau"
        '
        'TBNomTroupeau
        '
        Me.TBNomTroupeau.Location = New System.Drawing.Point(150, 92)
        Me.TBNomTroupeau.MaxLength = 50
        Me.TBNomTroupeau.Name = "TBNomTroupeau"
        Me.TBNomTroupeau.Size = New System.Drawing.Size(192, 20)
        Me.TBNomTroupeau.TabIndex = 2
        '
        'LBNomProducteur
        '
        Me.LBNomProducteur.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBNomProducteur.Location = New System.Drawing.Point(12, 124)
        Me.LBNomProducteur.Name = "LBNomProducteur"
        Me.LBNomProducteur.Size = New System.Drawing.Size(130, 16)
        Me.LBNomProducteur.TabIndex = 0
        Me.LBNomProducteur.Text = "Nom du producteur"
        '
        'TBNomProducteur
        '
        Me.TBNomProducteur.Location = New System.Drawing.Point(150, 121)
        Me.TBNomProducteur.MaxLength = 50
        Me.TBNomProducteur.Name = "TBNomProducteur"
        Me.TBNomProducteur.Size = New System.Drawing.Size(192, 20)
        Me.TBNomProducteur.TabIndex = 3
        '
        'BTCreer
        '
        Me.BTCreer.BackColor = System.Drawing.Color.White
        Me.BTCreer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTCreer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTCreer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTCreer.Location = New System.Drawing.Point(150, 158)
        Me.BTCreer.Name = "BTCreer"
        Me.BTCreer.Size = New System.Drawing.Size(93, 24)
        Me.BTCreer.TabIndex = 4
        Me.BTCreer.Text = "Créer"
        '
        'BTAnnuler
        '
        Me.BTAnnuler.BackColor = System.Drawing.Color.White
        Me.BTAnnuler.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTAnnuler.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BTAnnuler.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTAnnuler.Location = New System.Drawing.Point(249, 158)
        Me.BTAnnuler.Name = "BTAnnuler"
        Me.BTAnnuler.Size = New System.Drawing.Size(93, 24)
        Me.BTAnnuler.TabIndex = 5
        Me.BTAnnuler.Text = "Annuler"
        '
        'Form_InstalFichier
        '
        Me.AcceptButton = Me.BTCreer
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.BTAnnuler
        Me.ClientSize = New System.Drawing.Size(354, 194)
        Me.Controls.Add(Me.BTAnnuler)
        Me.Controls.Add(Me.BTCreer)
        Me.Controls.Add(Me.TBNomProducteur)
        Me.Controls.Add(Me.LBNomProducteur)
        Me.Controls.Add(Me.TBNomTroupeau)
        Me.Controls.Add(Me.LBNomTroupeau)
        Me.Controls.Add(Me.TBIndicatif)
        Me.Controls.Add(Me.LBIndicatif)
        Me.Controls.Add(Me.LBMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_InstalFichier"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Installation d'un fichier de troupeau"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
