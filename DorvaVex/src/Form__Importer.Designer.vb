Partial Class Form__Importer
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()
    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_Annuler As System.Windows.Forms.Button
    Friend WithEvents BTparcourir As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TBREpertoire As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AbaleZip As AxAbaleZipLibrary.AxAbaleZip

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form__Importer))
        Me.BT_OK = New System.Windows.Forms.Button()
        Me.BT_Annuler = New System.Windows.Forms.Button()
        Me.BTparcourir = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TBREpertoire = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.AbaleZip = New AxAbaleZipLibrary.AxAbaleZip()
        CType(Me.AbaleZip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BT_OK
        '
        Me.BT_OK.BackColor = System.Drawing.Color.Transparent
        Me.BT_OK.Location = New System.Drawing.Point(208, 88)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.TabIndex = 3
        Me.BT_OK.Text = "&OK"
        '
        'BT_Annuler
        '
        Me.BT_Annuler.BackColor = System.Drawing.Color.Transparent
        Me.BT_Annuler.Location = New System.Drawing.Point(296, 88)
        Me.BT_Annuler.Name = "BT_Annuler"
        Me.BT_Annuler.TabIndex = 4
        Me.BT_Annuler.Text = "&Annuler"
        '
        'BTparcourir
        '
        Me.BTparcourir.BackColor = System.Drawing.Color.Transparent
        Me.BTparcourir.Location = New System.Drawing.Point(489, 38)
        Me.BTparcourir.Name = "BTparcourir"
        Me.BTparcourir.Size = New System.Drawing.Size(80, 24)
        Me.BTparcourir.TabIndex = 2
        Me.BTparcourir.Text = "Parcourir..."
        '
        'TBREpertoire
        '
        Me.TBREpertoire.Location = New System.Drawing.Point(12, 38)
        Me.TBREpertoire.Name = "TBREpertoire"
        Me.TBREpertoire.Size = New System.Drawing.Size(468, 20)
        Me.TBREpertoire.TabIndex = 0
        Me.TBREpertoire.Text = "a:\"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(16, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(424, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Répertoire où est placé le fichier de synchronisation à importer"
        '
        'AbaleZip
        '
        Me.AbaleZip.Enabled = True
        Me.AbaleZip.Location = New System.Drawing.Point(456, 80)
        Me.AbaleZip.Name = "AbaleZip"
        Me.AbaleZip.OcxState = CType(resources.GetObject("AbaleZip.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AbaleZip.Size = New System.Drawing.Size(32, 32)
        Me.AbaleZip.TabIndex = 10
        '
        'Form__Importer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(578, 127)
        Me.Controls.Add(Me.AbaleZip)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TBREpertoire)
        Me.Controls.Add(Me.BTparcourir)
        Me.Controls.Add(Me.BT_Annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form__Importer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importer le fichier troupeau après la sychonisation"
        Me.TopMost = True
        CType(Me.AbaleZip, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
