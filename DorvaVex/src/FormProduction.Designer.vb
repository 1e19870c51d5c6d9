Partial Class FormProduction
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents TBDate As System.Windows.Forms.TextBox
    Friend WithEvents CBListe As System.Windows.Forms.ComboBox
    Friend WithEvents TBPoids As System.Windows.Forms.TextBox
    Friend WithEvents TBHauteur As System.Windows.Forms.TextBox
    Friend WithEvents TBLait As System.Windows.Forms.TextBox
    Friend WithEvents TBGras As System.Windows.Forms.TextBox
    Friend WithEvents TBProteine As System.Windows.Forms.TextBox
    Friend WithEvents TBCCS As System.Windows.Forms.TextBox
    Friend WithEvents TBUree As System.Windows.Forms.TextBox
    Friend WithEvents LaDate As System.Windows.Forms.Label
    Friend WithEvents LaAnimal As System.Windows.Forms.Label
    Friend WithEvents LaPoids As System.Windows.Forms.Label
    Friend WithEvents LaHauteur As System.Windows.Forms.Label
    Friend WithEvents LaLait As System.Windows.Forms.Label
    Friend WithEvents LaGras As System.Windows.Forms.Label
    Friend WithEvents LaProteine As System.Windows.Forms.Label
    Friend WithEvents LaCss As System.Windows.Forms.Label
    Friend WithEvents LaUree As System.Windows.Forms.Label
    Friend WithEvents DGrid As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents BTEnregistrer As System.Windows.Forms.Button
    Friend WithEvents GBChoixAffichage As System.Windows.Forms.GroupBox
    Friend WithEvents CBLait As System.Windows.Forms.CheckBox
    Friend WithEvents CBPoidHauteur As System.Windows.Forms.CheckBox
    Friend WithEvents GBIdentification As System.Windows.Forms.GroupBox
    Friend WithEvents BTSupprimer As System.Windows.Forms.Button
    Friend WithEvents BTAnnuler As System.Windows.Forms.Button
    Friend WithEvents CBListeCACHEE As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormProduction))
        Me.TBDate = New System.Windows.Forms.TextBox
        Me.CBListe = New System.Windows.Forms.ComboBox
        Me.TBPoids = New System.Windows.Forms.TextBox
        Me.TBHauteur = New System.Windows.Forms.TextBox
        Me.TBLait = New System.Windows.Forms.TextBox
        Me.TBGras = New System.Windows.Forms.TextBox
        Me.TBProteine = New System.Windows.Forms.TextBox
        Me.TBCCS = New System.Windows.Forms.TextBox
        Me.TBUree = New System.Windows.Forms.TextBox
        Me.LaDate = New System.Windows.Forms.Label
        Me.LaAnimal = New System.Windows.Forms.Label
        Me.LaPoids = New System.Windows.Forms.Label
        Me.LaHauteur = New System.Windows.Forms.Label
        Me.LaLait = New System.Windows.Forms.Label
        Me.LaGras = New System.Windows.Forms.Label
        Me.LaProteine = New System.Windows.Forms.Label
        Me.LaCss = New System.Windows.Forms.Label
        Me.LaUree = New System.Windows.Forms.Label
        Me.BTEnregistrer = New System.Windows.Forms.Button
        Me.DGrid = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.GBChoixAffichage = New System.Windows.Forms.GroupBox
        Me.CBLait = New System.Windows.Forms.CheckBox
        Me.CBPoidHauteur = New System.Windows.Forms.CheckBox
        Me.GBIdentification = New System.Windows.Forms.GroupBox
        Me.BTSupprimer = New System.Windows.Forms.Button
        Me.BTAnnuler = New System.Windows.Forms.Button
        Me.CBListeCACHEE = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.DGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBChoixAffichage.SuspendLayout()
        Me.SuspendLayout()
        '
        'TBDate
        '
        Me.TBDate.Location = New System.Drawing.Point(8, 170)
        Me.TBDate.MaxLength = 10
        Me.TBDate.Name = "TBDate"
        Me.TBDate.Size = New System.Drawing.Size(72, 20)
        Me.TBDate.TabIndex = 0
        Me.TBDate.Text = ""
        '
        'CBListe
        '
        Me.CBListe.DropDownWidth = 144
        Me.CBListe.Location = New System.Drawing.Point(81, 170)
        Me.CBListe.MaxDropDownItems = 25
        Me.CBListe.Name = "CBListe"
        Me.CBListe.Size = New System.Drawing.Size(144, 21)
        Me.CBListe.TabIndex = 1
        '
        'TBPoids
        '
        Me.TBPoids.Enabled = False
        Me.TBPoids.Location = New System.Drawing.Point(226, 170)
        Me.TBPoids.Name = "TBPoids"
        Me.TBPoids.Size = New System.Drawing.Size(50, 20)
        Me.TBPoids.TabIndex = 2
        Me.TBPoids.Text = ""
        '
        'TBHauteur
        '
        Me.TBHauteur.Enabled = False
        Me.TBHauteur.Location = New System.Drawing.Point(277, 170)
        Me.TBHauteur.Name = "TBHauteur"
        Me.TBHauteur.Size = New System.Drawing.Size(50, 20)
        Me.TBHauteur.TabIndex = 3
        Me.TBHauteur.Text = ""
        '
        'TBLait
        '
        Me.TBLait.Enabled = False
        Me.TBLait.Location = New System.Drawing.Point(328, 170)
        Me.TBLait.Name = "TBLait"
        Me.TBLait.Size = New System.Drawing.Size(50, 20)
        Me.TBLait.TabIndex = 4
        Me.TBLait.Text = ""
        '
        'TBGras
        '
        Me.TBGras.Enabled = False
        Me.TBGras.Location = New System.Drawing.Point(379, 170)
        Me.TBGras.Name = "TBGras"
        Me.TBGras.Size = New System.Drawing.Size(50, 20)
        Me.TBGras.TabIndex = 5
        Me.TBGras.Text = ""
        '
        'TBProteine
        '
        Me.TBProteine.Enabled = False
        Me.TBProteine.Location = New System.Drawing.Point(430, 170)
        Me.TBProteine.Name = "TBProteine"
        Me.TBProteine.Size = New System.Drawing.Size(50, 20)
        Me.TBProteine.TabIndex = 6
        Me.TBProteine.Text = ""
        '
        'TBCCS
        '
        Me.TBCCS.Enabled = False
        Me.TBCCS.Location = New System.Drawing.Point(480, 170)
        Me.TBCCS.Name = "TBCCS"
        Me.TBCCS.Size = New System.Drawing.Size(50, 20)
        Me.TBCCS.TabIndex = 7
        Me.TBCCS.Text = ""
        '
        'TBUree
        '
        Me.TBUree.Enabled = False
        Me.TBUree.Location = New System.Drawing.Point(531, 170)
        Me.TBUree.Name = "TBUree"
        Me.TBUree.Size = New System.Drawing.Size(50, 20)
        Me.TBUree.TabIndex = 8
        Me.TBUree.Text = ""
        '
        'LaDate
        '
        Me.LaDate.BackColor = System.Drawing.Color.Transparent
        Me.LaDate.Location = New System.Drawing.Point(8, 154)
        Me.LaDate.Name = "LaDate"
        Me.LaDate.Size = New System.Drawing.Size(64, 16)
        Me.LaDate.TabIndex = 9
        Me.LaDate.Text = "Date"
        '
        'LaAnimal
        '
        Me.LaAnimal.BackColor = System.Drawing.Color.Transparent
        Me.LaAnimal.Location = New System.Drawing.Point(80, 154)
        Me.LaAnimal.Name = "LaAnimal"
        Me.LaAnimal.Size = New System.Drawing.Size(80, 16)
        Me.LaAnimal.TabIndex = 10
        Me.LaAnimal.Text = "Animal"
        '
        'LaPoids
        '
        Me.LaPoids.BackColor = System.Drawing.Color.Transparent
        Me.LaPoids.Location = New System.Drawing.Point(224, 140)
        Me.LaPoids.Name = "LaPoids"
        Me.LaPoids.Size = New System.Drawing.Size(40, 30)
        Me.LaPoids.TabIndex = 11
        Me.LaPoids.Text = "Poids(kg)"
        '
        'LaHauteur
        '
        Me.LaHauteur.BackColor = System.Drawing.Color.Transparent
        Me.LaHauteur.Location = New System.Drawing.Point(280, 140)
        Me.LaHauteur.Name = "LaHauteur"
        Me.LaHauteur.Size = New System.Drawing.Size(49, 30)
        Me.LaHauteur.TabIndex = 12
        Me.LaHauteur.Text = "Hauteur(cm)"
        '
        'LaLait
        '
        Me.LaLait.BackColor = System.Drawing.Color.Transparent
        Me.LaLait.Location = New System.Drawing.Point(328, 154)
        Me.LaLait.Name = "LaLait"
        Me.LaLait.Size = New System.Drawing.Size(40, 16)
        Me.LaLait.TabIndex = 13
        Me.LaLait.Text = "Lait"
        '
        'LaGras
        '
        Me.LaGras.BackColor = System.Drawing.Color.Transparent
        Me.LaGras.Location = New System.Drawing.Point(384, 154)
        Me.LaGras.Name = "LaGras"
        Me.LaGras.Size = New System.Drawing.Size(40, 16)
        Me.LaGras.TabIndex = 14
        Me.LaGras.Text = "Gras"
        '
        'LaProteine
        '
        Me.LaProteine.BackColor = System.Drawing.Color.Transparent
        Me.LaProteine.Location = New System.Drawing.Point(432, 154)
        Me.LaProteine.Name = "LaProteine"
        Me.LaProteine.Size = New System.Drawing.Size(48, 16)
        Me.LaProteine.TabIndex = 15
        Me.LaProteine.Text = "Proéine"
        '
        'LaCss
        '
        Me.LaCss.BackColor = System.Drawing.Color.Transparent
        Me.LaCss.Location = New System.Drawing.Point(480, 154)
        Me.LaCss.Name = "LaCss"
        Me.LaCss.Size = New System.Drawing.Size(32, 16)
        Me.LaCss.TabIndex = 16
        Me.LaCss.Text = "CCS"
        '
        'LaUree
        '
        Me.LaUree.BackColor = System.Drawing.Color.Transparent
        Me.LaUree.Location = New System.Drawing.Point(528, 154)
        Me.LaUree.Name = "LaUree"
        Me.LaUree.Size = New System.Drawing.Size(48, 16)
        Me.LaUree.TabIndex = 17
        Me.LaUree.Text = "Urée"
        '
        'BTEnregistrer
        '
        Me.BTEnregistrer.BackColor = System.Drawing.Color.Transparent
        Me.BTEnregistrer.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTEnregistrer.Location = New System.Drawing.Point(592, 166)
        Me.BTEnregistrer.Name = "BTEnregistrer"
        Me.BTEnregistrer.Size = New System.Drawing.Size(72, 24)
        Me.BTEnregistrer.TabIndex = 9
        Me.BTEnregistrer.Text = "Enregistrer"
        '
        'DGrid
        '
        Me.DGrid.BackgroundColor = System.Drawing.Color.Silver
        Me.DGrid.CaptionVisible = False
        Me.DGrid.ColumnHeadersVisible = False
        Me.DGrid.DataMember = ""
        Me.DGrid.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DGrid.Location = New System.Drawing.Point(8, 194)
        Me.DGrid.Name = "DGrid"
        Me.DGrid.ReadOnly = True
        Me.DGrid.RowHeadersVisible = False
        Me.DGrid.Size = New System.Drawing.Size(655, 312)
        Me.DGrid.TabIndex = 13
        Me.DGrid.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AllowSorting = False
        Me.DataGridTableStyle1.DataGrid = Me.DGrid
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = ""
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Datett"
        Me.DataGridTextBoxColumn1.MappingName = ""
        Me.DataGridTextBoxColumn1.NullText = ""
        Me.DataGridTextBoxColumn1.ReadOnly = True
        Me.DataGridTextBoxColumn1.Width = 175
        '
        'GBChoixAffichage
        '
        Me.GBChoixAffichage.BackColor = System.Drawing.Color.Transparent
        Me.GBChoixAffichage.Controls.Add(Me.CBLait)
        Me.GBChoixAffichage.Controls.Add(Me.CBPoidHauteur)
        Me.GBChoixAffichage.Location = New System.Drawing.Point(456, 8)
        Me.GBChoixAffichage.Name = "GBChoixAffichage"
        Me.GBChoixAffichage.Size = New System.Drawing.Size(208, 128)
        Me.GBChoixAffichage.TabIndex = 12
        Me.GBChoixAffichage.TabStop = False
        Me.GBChoixAffichage.Text = "Choix d'affichage"
        '
        'CBLait
        '
        Me.CBLait.Checked = True
        Me.CBLait.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBLait.Location = New System.Drawing.Point(8, 56)
        Me.CBLait.Name = "CBLait"
        Me.CBLait.Size = New System.Drawing.Size(187, 16)
        Me.CBLait.TabIndex = 1
        Me.CBLait.Text = "Lait, Gras, Protéine, CCS, Urée"
        '
        'CBPoidHauteur
        '
        Me.CBPoidHauteur.Checked = True
        Me.CBPoidHauteur.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBPoidHauteur.Location = New System.Drawing.Point(8, 32)
        Me.CBPoidHauteur.Name = "CBPoidHauteur"
        Me.CBPoidHauteur.Size = New System.Drawing.Size(160, 16)
        Me.CBPoidHauteur.TabIndex = 0
        Me.CBPoidHauteur.Text = "Poids et Hauteur"
        '
        'GBIdentification
        '
        Me.GBIdentification.BackColor = System.Drawing.Color.Transparent
        Me.GBIdentification.Location = New System.Drawing.Point(8, 8)
        Me.GBIdentification.Name = "GBIdentification"
        Me.GBIdentification.Size = New System.Drawing.Size(440, 128)
        Me.GBIdentification.TabIndex = 22
        Me.GBIdentification.TabStop = False
        Me.GBIdentification.Text = "Identification"
        '
        'BTSupprimer
        '
        Me.BTSupprimer.BackColor = System.Drawing.Color.Transparent
        Me.BTSupprimer.Location = New System.Drawing.Point(672, 166)
        Me.BTSupprimer.Name = "BTSupprimer"
        Me.BTSupprimer.Size = New System.Drawing.Size(72, 24)
        Me.BTSupprimer.TabIndex = 10
        Me.BTSupprimer.Text = "Supprimer"
        '
        'BTAnnuler
        '
        Me.BTAnnuler.BackColor = System.Drawing.Color.Transparent
        Me.BTAnnuler.Location = New System.Drawing.Point(341, 517)
        Me.BTAnnuler.Name = "BTAnnuler"
        Me.BTAnnuler.Size = New System.Drawing.Size(72, 24)
        Me.BTAnnuler.TabIndex = 11
        Me.BTAnnuler.Text = "Fermer"
        '
        'CBListeCACHEE
        '
        Me.CBListeCACHEE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBListeCACHEE.DropDownWidth = 144
        Me.CBListeCACHEE.Location = New System.Drawing.Point(528, 514)
        Me.CBListeCACHEE.MaxDropDownItems = 25
        Me.CBListeCACHEE.Name = "CBListeCACHEE"
        Me.CBListeCACHEE.Size = New System.Drawing.Size(144, 21)
        Me.CBListeCACHEE.TabIndex = 23
        Me.CBListeCACHEE.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(15, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(425, 105)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "L'identification indiquée ne correspond pas à un animal de la liste."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label1.Visible = False
        '
        'FormProduction
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(754, 547)
        Me.Controls.Add(Me.LaPoids)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CBListeCACHEE)
        Me.Controls.Add(Me.BTAnnuler)
        Me.Controls.Add(Me.BTSupprimer)
        Me.Controls.Add(Me.GBIdentification)
        Me.Controls.Add(Me.GBChoixAffichage)
        Me.Controls.Add(Me.DGrid)
        Me.Controls.Add(Me.BTEnregistrer)
        Me.Controls.Add(Me.LaUree)
        Me.Controls.Add(Me.LaCss)
        Me.Controls.Add(Me.LaProteine)
        Me.Controls.Add(Me.LaGras)
        Me.Controls.Add(Me.LaLait)
        Me.Controls.Add(Me.LaAnimal)
        Me.Controls.Add(Me.LaDate)
        Me.Controls.Add(Me.TBUree)
        Me.Controls.Add(Me.TBCCS)
        Me.Controls.Add(Me.TBProteine)
        Me.Controls.Add(Me.TBGras)
        Me.Controls.Add(Me.TBLait)
        Me.Controls.Add(Me.TBHauteur)
        Me.Controls.Add(Me.TBPoids)
        Me.Controls.Add(Me.CBListe)
        Me.Controls.Add(Me.TBDate)
        Me.Controls.Add(Me.LaHauteur)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormProduction"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrée de la croissance et de la production"
        CType(Me.DGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBChoixAffichage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
