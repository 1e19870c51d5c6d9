Partial Class FormEvenement
    Inherits System.Windows.Forms.Form

    'La méthode substituée de Dispose pour nettoyer la liste des composants.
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

    'REMARQUE : La procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents LBDate As System.Windows.Forms.Label
    Friend WithEvents TBDate As System.Windows.Forms.TextBox
    Friend WithEvents DGEVE As System.Windows.Forms.DataGrid
    Friend WithEvents DGMcode As System.Windows.Forms.DataGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DGDict As System.Windows.Forms.DataGrid
    Friend WithEvents BTSupprimer As System.Windows.Forms.Button
    Friend WithEvents BTAnnuler As System.Windows.Forms.Button
    Friend WithEvents TBentre As System.Windows.Forms.TextBox
    Friend WithEvents TBCodeP As System.Windows.Forms.TextBox
    Friend WithEvents TBCodeS As System.Windows.Forms.TextBox
    Friend WithEvents TBDetail As System.Windows.Forms.TextBox
    Friend WithEvents CBcodeP As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BTAjout As System.Windows.Forms.Button
    Friend WithEvents BTecverif As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CHBvoir As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormEvenement))
        Me.LBDate = New System.Windows.Forms.Label
        Me.TBDate = New System.Windows.Forms.TextBox
        Me.DGEVE = New System.Windows.Forms.DataGrid
        Me.DGMcode = New System.Windows.Forms.DataGrid
        Me.Label1 = New System.Windows.Forms.Label
        Me.DGDict = New System.Windows.Forms.DataGrid
        Me.BTSupprimer = New System.Windows.Forms.Button
        Me.BTAjout = New System.Windows.Forms.Button
        Me.BTAnnuler = New System.Windows.Forms.Button
        Me.TBentre = New System.Windows.Forms.TextBox
        Me.TBCodeP = New System.Windows.Forms.TextBox
        Me.TBCodeS = New System.Windows.Forms.TextBox
        Me.TBDetail = New System.Windows.Forms.TextBox
        Me.CBcodeP = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.BTecverif = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.CHBvoir = New System.Windows.Forms.CheckBox
        CType(Me.DGEVE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGMcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGDict, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LBDate
        '
        Me.LBDate.Location = New System.Drawing.Point(192, 216)
        Me.LBDate.Name = "LBDate"
        Me.LBDate.Size = New System.Drawing.Size(32, 16)
        Me.LBDate.TabIndex = 0
        Me.LBDate.Text = "Date"
        Me.LBDate.Visible = False
        '
        'TBDate
        '
        Me.TBDate.Location = New System.Drawing.Point(216, 224)
        Me.TBDate.MaxLength = 10
        Me.TBDate.Name = "TBDate"
        Me.TBDate.Size = New System.Drawing.Size(80, 20)
        Me.TBDate.TabIndex = 1
        Me.TBDate.Text = ""
        Me.TBDate.Visible = False
        '
        'DGEVE
        '
        Me.DGEVE.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.DGEVE.CaptionForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.DGEVE.CaptionText = "Grille d'interprétation de la ligne d'entrée"
        Me.DGEVE.DataMember = ""
        Me.DGEVE.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DGEVE.Location = New System.Drawing.Point(8, 36)
        Me.DGEVE.Name = "DGEVE"
        Me.DGEVE.ReadOnly = True
        Me.DGEVE.Size = New System.Drawing.Size(624, 168)
        Me.DGEVE.TabIndex = 2
        '
        'DGMcode
        '
        Me.DGMcode.DataMember = ""
        Me.DGMcode.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DGMcode.Location = New System.Drawing.Point(8, 269)
        Me.DGMcode.Name = "DGMcode"
        Me.DGMcode.ReadOnly = True
        Me.DGMcode.Size = New System.Drawing.Size(296, 152)
        Me.DGMcode.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(88, 245)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Liste de code "
        '
        'DGDict
        '
        Me.DGDict.DataMember = ""
        Me.DGDict.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DGDict.Location = New System.Drawing.Point(312, 229)
        Me.DGDict.Name = "DGDict"
        Me.DGDict.ReadOnly = True
        Me.DGDict.Size = New System.Drawing.Size(320, 192)
        Me.DGDict.TabIndex = 5
        '
        'BTSupprimer
        '
        Me.BTSupprimer.Location = New System.Drawing.Point(680, 32)
        Me.BTSupprimer.Name = "BTSupprimer"
        Me.BTSupprimer.Size = New System.Drawing.Size(72, 24)
        Me.BTSupprimer.TabIndex = 9
        Me.BTSupprimer.Text = "Supprimer"
        '
        'BTAjout
        '
        Me.BTAjout.Location = New System.Drawing.Point(544, 424)
        Me.BTAjout.Name = "BTAjout"
        Me.BTAjout.Size = New System.Drawing.Size(88, 23)
        Me.BTAjout.TabIndex = 4
        Me.BTAjout.Text = "Ajouter &la ligne"
        Me.BTAjout.Visible = False
        '
        'BTAnnuler
        '
        Me.BTAnnuler.BackColor = System.Drawing.Color.Transparent
        Me.BTAnnuler.Location = New System.Drawing.Point(288, 440)
        Me.BTAnnuler.Name = "BTAnnuler"
        Me.BTAnnuler.Size = New System.Drawing.Size(72, 24)
        Me.BTAnnuler.TabIndex = 6
        Me.BTAnnuler.Text = "&Fermer"
        '
        'TBentre
        '
        Me.TBentre.BackColor = System.Drawing.SystemColors.Control
        Me.TBentre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBentre.Location = New System.Drawing.Point(8, 12)
        Me.TBentre.Name = "TBentre"
        Me.TBentre.ReadOnly = True
        Me.TBentre.Size = New System.Drawing.Size(608, 20)
        Me.TBentre.TabIndex = 14
        Me.TBentre.Text = ""
        '
        'TBCodeP
        '
        Me.TBCodeP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBCodeP.Location = New System.Drawing.Point(16, 432)
        Me.TBCodeP.Name = "TBCodeP"
        Me.TBCodeP.ReadOnly = True
        Me.TBCodeP.Size = New System.Drawing.Size(64, 22)
        Me.TBCodeP.TabIndex = 16
        Me.TBCodeP.TabStop = False
        Me.TBCodeP.Text = ""
        Me.TBCodeP.Visible = False
        '
        'TBCodeS
        '
        Me.TBCodeS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBCodeS.Location = New System.Drawing.Point(88, 432)
        Me.TBCodeS.Name = "TBCodeS"
        Me.TBCodeS.ReadOnly = True
        Me.TBCodeS.Size = New System.Drawing.Size(104, 22)
        Me.TBCodeS.TabIndex = 17
        Me.TBCodeS.TabStop = False
        Me.TBCodeS.Text = ""
        Me.TBCodeS.Visible = False
        '
        'TBDetail
        '
        Me.TBDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBDetail.Location = New System.Drawing.Point(352, 432)
        Me.TBDetail.Name = "TBDetail"
        Me.TBDetail.Size = New System.Drawing.Size(344, 22)
        Me.TBDetail.TabIndex = 3
        Me.TBDetail.Text = ""
        Me.TBDetail.Visible = False
        '
        'CBcodeP
        '
        Me.CBcodeP.Location = New System.Drawing.Point(8, 237)
        Me.CBcodeP.MaxDropDownItems = 25
        Me.CBcodeP.MaxLength = 5
        Me.CBcodeP.Name = "CBcodeP"
        Me.CBcodeP.Size = New System.Drawing.Size(72, 21)
        Me.CBcodeP.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Location = New System.Drawing.Point(8, 212)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(632, 4)
        Me.Panel1.TabIndex = 21
        '
        'BTecverif
        '
        Me.BTecverif.Location = New System.Drawing.Point(152, 432)
        Me.BTecverif.Name = "BTecverif"
        Me.BTecverif.Size = New System.Drawing.Size(80, 24)
        Me.BTecverif.TabIndex = 5
        Me.BTecverif.Text = "&OK"
        Me.BTecverif.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(680, 80)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 48)
        Me.Button2.TabIndex = 29
        Me.Button2.Text = "Button2"
        '
        'CHBvoir
        '
        Me.CHBvoir.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CHBvoir.Checked = True
        Me.CHBvoir.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHBvoir.Location = New System.Drawing.Point(408, 14)
        Me.CHBvoir.Name = "CHBvoir"
        Me.CHBvoir.Size = New System.Drawing.Size(224, 16)
        Me.CHBvoir.TabIndex = 30
        Me.CHBvoir.Text = "Affichier la ligne des codes     "
        Me.CHBvoir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FormEvenement
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(650, 471)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.BTecverif)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CBcodeP)
        Me.Controls.Add(Me.TBDetail)
        Me.Controls.Add(Me.TBCodeS)
        Me.Controls.Add(Me.TBCodeP)
        Me.Controls.Add(Me.TBentre)
        Me.Controls.Add(Me.BTAnnuler)
        Me.Controls.Add(Me.BTAjout)
        Me.Controls.Add(Me.BTSupprimer)
        Me.Controls.Add(Me.DGDict)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DGMcode)
        Me.Controls.Add(Me.DGEVE)
        Me.Controls.Add(Me.TBDate)
        Me.Controls.Add(Me.LBDate)
        Me.Controls.Add(Me.CHBvoir)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormEvenement"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Écran d'interprétation de codes"
        CType(Me.DGEVE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGMcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGDict, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
