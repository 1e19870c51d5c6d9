<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FormIdentification
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TBNumero As System.Windows.Forms.TextBox
    Friend WithEvents TBNom As System.Windows.Forms.TextBox
    Friend WithEvents TBControle As System.Windows.Forms.TextBox
    Friend WithEvents TBATQ As System.Windows.Forms.TextBox
    Friend WithEvents TBNais As System.Windows.Forms.TextBox
    Friend WithEvents TBStatut As System.Windows.Forms.TextBox
    Friend WithEvents TBLact As System.Windows.Forms.TextBox
    Friend WithEvents TBAchat As System.Windows.Forms.TextBox
    Friend WithEvents TBAutre As System.Windows.Forms.TextBox
    Friend WithEvents TBIndexMere As System.Windows.Forms.TextBox
    Friend WithEvents TBIndexPere As System.Windows.Forms.TextBox
    Friend WithEvents TBsexe As System.Windows.Forms.TextBox
    Friend WithEvents TBPhoto As System.Windows.Forms.TextBox
    Friend WithEvents TBVelaDepart As System.Windows.Forms.TextBox
    Friend WithEvents LBNumero As System.Windows.Forms.Label
    Friend WithEvents LBNom As System.Windows.Forms.Label
    Friend WithEvents LBControle As System.Windows.Forms.Label
    Friend WithEvents LBAtq As System.Windows.Forms.Label
    Friend WithEvents LBNais As System.Windows.Forms.Label
    Friend WithEvents LBStatut As System.Windows.Forms.Label
    Friend WithEvents LBLact As System.Windows.Forms.Label
    Friend WithEvents LBAchat As System.Windows.Forms.Label
    Friend WithEvents LBAutre As System.Windows.Forms.Label
    Friend WithEvents LBIndexMere As System.Windows.Forms.Label
    Friend WithEvents LBIndexPere As System.Windows.Forms.Label
    Friend WithEvents LBSexe As System.Windows.Forms.Label
    Friend WithEvents LBPhoto As System.Windows.Forms.Label
    Friend WithEvents LBVelaDepart As System.Windows.Forms.Label
    Friend WithEvents BTOK As System.Windows.Forms.Button
    Friend WithEvents TBDateNais As System.Windows.Forms.TextBox
    Friend WithEvents TBDateAchat As System.Windows.Forms.TextBox
    Friend WithEvents BTAnnuler As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BTImage As System.Windows.Forms.Button
    Friend WithEvents BTEffacer As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TBMere_nom As System.Windows.Forms.TextBox
    Friend WithEvents TBMere_numero As System.Windows.Forms.TextBox
    Friend WithEvents TBmere_eng As System.Windows.Forms.TextBox
    Friend WithEvents TBpere_nom As System.Windows.Forms.TextBox
    Friend WithEvents tbpere_numero As System.Windows.Forms.TextBox
    Friend WithEvents tbpere_eng As System.Windows.Forms.TextBox
    Friend WithEvents Tb_nomComplet As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormIdentification))
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.TBNumero = New System.Windows.Forms.TextBox
        Me.TBNom = New System.Windows.Forms.TextBox
        Me.TBControle = New System.Windows.Forms.TextBox
        Me.TBATQ = New System.Windows.Forms.TextBox
        Me.TBNais = New System.Windows.Forms.TextBox
        Me.TBStatut = New System.Windows.Forms.TextBox
        Me.TBLact = New System.Windows.Forms.TextBox
        Me.TBAchat = New System.Windows.Forms.TextBox
        Me.TBAutre = New System.Windows.Forms.TextBox
        Me.TBIndexMere = New System.Windows.Forms.TextBox
        Me.TBIndexPere = New System.Windows.Forms.TextBox
        Me.TBsexe = New System.Windows.Forms.TextBox
        Me.TBPhoto = New System.Windows.Forms.TextBox
        Me.TBVelaDepart = New System.Windows.Forms.TextBox
        Me.LBNumero = New System.Windows.Forms.Label
        Me.LBNom = New System.Windows.Forms.Label
        Me.LBControle = New System.Windows.Forms.Label
        Me.LBAtq = New System.Windows.Forms.Label
        Me.LBNais = New System.Windows.Forms.Label
        Me.LBStatut = New System.Windows.Forms.Label
        Me.LBLact = New System.Windows.Forms.Label
        Me.LBAchat = New System.Windows.Forms.Label
        Me.LBAutre = New System.Windows.Forms.Label
        Me.LBIndexMere = New System.Windows.Forms.Label
        Me.LBIndexPere = New System.Windows.Forms.Label
        Me.LBSexe = New System.Windows.Forms.Label
        Me.LBPhoto = New System.Windows.Forms.Label
        Me.LBVelaDepart = New System.Windows.Forms.Label
        Me.BTOK = New System.Windows.Forms.Button
        Me.TBDateNais = New System.Windows.Forms.TextBox
        Me.TBDateAchat = New System.Windows.Forms.TextBox
        Me.BTAnnuler = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.BTImage = New System.Windows.Forms.Button
        Me.BTEffacer = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Tb_nomComplet = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TBmere_eng = New System.Windows.Forms.TextBox
        Me.TBMere_numero = New System.Windows.Forms.TextBox
        Me.TBMere_nom = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TBpere_nom = New System.Windows.Forms.TextBox
        Me.tbpere_numero = New System.Windows.Forms.TextBox
        Me.tbpere_eng = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(38, 74)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(290, 209)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 12
        Me.PictureBox2.TabStop = False
        '
        'TBNumero
        '
        Me.TBNumero.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBNumero.Location = New System.Drawing.Point(115, 20)
        Me.TBNumero.MaxLength = 20
        Me.TBNumero.Name = "TBNumero"
        Me.TBNumero.Size = New System.Drawing.Size(183, 23)
        Me.TBNumero.TabIndex = 1
        Me.TBNumero.Text = ""
        '
        'TBNom
        '
        Me.TBNom.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBNom.Location = New System.Drawing.Point(115, 57)
        Me.TBNom.MaxLength = 50
        Me.TBNom.Name = "TBNom"
        Me.TBNom.Size = New System.Drawing.Size(183, 23)
        Me.TBNom.TabIndex = 2
        Me.TBNom.Text = ""
        '
        'TBControle
        '
        Me.TBControle.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBControle.Location = New System.Drawing.Point(115, 92)
        Me.TBControle.MaxLength = 6
        Me.TBControle.Name = "TBControle"
        Me.TBControle.Size = New System.Drawing.Size(183, 23)
        Me.TBControle.TabIndex = 3
        Me.TBControle.Text = ""
        '
        'TBATQ
        '
        Me.TBATQ.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBATQ.Location = New System.Drawing.Point(115, 128)
        Me.TBATQ.MaxLength = 21
        Me.TBATQ.Name = "TBATQ"
        Me.TBATQ.Size = New System.Drawing.Size(183, 23)
        Me.TBATQ.TabIndex = 4
        Me.TBATQ.Text = ""
        '
        'TBNais
        '
        Me.TBNais.Location = New System.Drawing.Point(701, 646)
        Me.TBNais.Name = "TBNais"
        Me.TBNais.Size = New System.Drawing.Size(67, 22)
        Me.TBNais.TabIndex = 42
        Me.TBNais.TabStop = False
        Me.TBNais.Text = ""
        '
        'TBStatut
        '
        Me.TBStatut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBStatut.Enabled = False
        Me.TBStatut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBStatut.Location = New System.Drawing.Point(144, 91)
        Me.TBStatut.Name = "TBStatut"
        Me.TBStatut.ReadOnly = True
        Me.TBStatut.Size = New System.Drawing.Size(38, 23)
        Me.TBStatut.TabIndex = 18
        Me.TBStatut.TabStop = False
        Me.TBStatut.Text = ""
        '
        'TBLact
        '
        Me.TBLact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBLact.Enabled = False
        Me.TBLact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBLact.Location = New System.Drawing.Point(272, 91)
        Me.TBLact.Name = "TBLact"
        Me.TBLact.ReadOnly = True
        Me.TBLact.Size = New System.Drawing.Size(38, 23)
        Me.TBLact.TabIndex = 19
        Me.TBLact.TabStop = False
        Me.TBLact.Text = ""
        '
        'TBAchat
        '
        Me.TBAchat.Location = New System.Drawing.Point(778, 646)
        Me.TBAchat.Name = "TBAchat"
        Me.TBAchat.Size = New System.Drawing.Size(67, 22)
        Me.TBAchat.TabIndex = 430
        Me.TBAchat.TabStop = False
        Me.TBAchat.Text = ""
        '
        'TBAutre
        '
        Me.TBAutre.Location = New System.Drawing.Point(211, 628)
        Me.TBAutre.Name = "TBAutre"
        Me.TBAutre.Size = New System.Drawing.Size(144, 22)
        Me.TBAutre.TabIndex = 21
        Me.TBAutre.TabStop = False
        Me.TBAutre.Text = ""
        '
        'TBIndexMere
        '
        Me.TBIndexMere.Location = New System.Drawing.Point(518, 665)
        Me.TBIndexMere.Name = "TBIndexMere"
        Me.TBIndexMere.Size = New System.Drawing.Size(144, 22)
        Me.TBIndexMere.TabIndex = 22
        Me.TBIndexMere.TabStop = False
        Me.TBIndexMere.Text = ""
        '
        'TBIndexPere
        '
        Me.TBIndexPere.Location = New System.Drawing.Point(518, 702)
        Me.TBIndexPere.Name = "TBIndexPere"
        Me.TBIndexPere.Size = New System.Drawing.Size(135, 22)
        Me.TBIndexPere.TabIndex = 23
        Me.TBIndexPere.TabStop = False
        Me.TBIndexPere.Text = ""
        '
        'TBsexe
        '
        Me.TBsexe.Location = New System.Drawing.Point(576, 628)
        Me.TBsexe.Name = "TBsexe"
        Me.TBsexe.ReadOnly = True
        Me.TBsexe.Size = New System.Drawing.Size(38, 22)
        Me.TBsexe.TabIndex = 24
        Me.TBsexe.TabStop = False
        Me.TBsexe.Text = ""
        '
        'TBPhoto
        '
        Me.TBPhoto.Enabled = False
        Me.TBPhoto.Location = New System.Drawing.Point(77, 37)
        Me.TBPhoto.MaxLength = 25
        Me.TBPhoto.Name = "TBPhoto"
        Me.TBPhoto.ReadOnly = True
        Me.TBPhoto.Size = New System.Drawing.Size(230, 23)
        Me.TBPhoto.TabIndex = 22
        Me.TBPhoto.Text = ""
        '
        'TBVelaDepart
        '
        Me.TBVelaDepart.Location = New System.Drawing.Point(230, 683)
        Me.TBVelaDepart.Name = "TBVelaDepart"
        Me.TBVelaDepart.Size = New System.Drawing.Size(120, 22)
        Me.TBVelaDepart.TabIndex = 26
        Me.TBVelaDepart.TabStop = False
        Me.TBVelaDepart.Text = ""
        '
        'LBNumero
        '
        Me.LBNumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBNumero.Location = New System.Drawing.Point(19, 21)
        Me.LBNumero.Name = "LBNumero"
        Me.LBNumero.Size = New System.Drawing.Size(87, 18)
        Me.LBNumero.TabIndex = 27
        Me.LBNumero.Text = "Numéro"
        Me.LBNumero.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBNom
        '
        Me.LBNom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBNom.Location = New System.Drawing.Point(47, 59)
        Me.LBNom.Name = "LBNom"
        Me.LBNom.Size = New System.Drawing.Size(57, 18)
        Me.LBNom.TabIndex = 28
        Me.LBNom.Text = "Nom"
        Me.LBNom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBControle
        '
        Me.LBControle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBControle.Location = New System.Drawing.Point(28, 95)
        Me.LBControle.Name = "LBControle"
        Me.LBControle.Size = New System.Drawing.Size(76, 18)
        Me.LBControle.TabIndex = 29
        Me.LBControle.Text = "Contrôle"
        Me.LBControle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBAtq
        '
        Me.LBAtq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBAtq.Location = New System.Drawing.Point(56, 130)
        Me.LBAtq.Name = "LBAtq"
        Me.LBAtq.Size = New System.Drawing.Size(48, 19)
        Me.LBAtq.TabIndex = 30
        Me.LBAtq.Text = "ATQ"
        Me.LBAtq.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBNais
        '
        Me.LBNais.Location = New System.Drawing.Point(12, 21)
        Me.LBNais.Name = "LBNais"
        Me.LBNais.Size = New System.Drawing.Size(125, 18)
        Me.LBNais.TabIndex = 31
        Me.LBNais.Text = "Date de naissance"
        Me.LBNais.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBStatut
        '
        Me.LBStatut.Location = New System.Drawing.Point(70, 93)
        Me.LBStatut.Name = "LBStatut"
        Me.LBStatut.Size = New System.Drawing.Size(67, 19)
        Me.LBStatut.TabIndex = 32
        Me.LBStatut.Text = "Statut"
        Me.LBStatut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBLact
        '
        Me.LBLact.Location = New System.Drawing.Point(211, 96)
        Me.LBLact.Name = "LBLact"
        Me.LBLact.Size = New System.Drawing.Size(64, 13)
        Me.LBLact.TabIndex = 33
        Me.LBLact.Text = "Lactation"
        Me.LBLact.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBAchat
        '
        Me.LBAchat.Location = New System.Drawing.Point(22, 57)
        Me.LBAchat.Name = "LBAchat"
        Me.LBAchat.Size = New System.Drawing.Size(115, 18)
        Me.LBAchat.TabIndex = 34
        Me.LBAchat.Text = "Date d'achat"
        Me.LBAchat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBAutre
        '
        Me.LBAutre.Location = New System.Drawing.Point(96, 628)
        Me.LBAutre.Name = "LBAutre"
        Me.LBAutre.Size = New System.Drawing.Size(86, 18)
        Me.LBAutre.TabIndex = 35
        Me.LBAutre.Text = "Autre"
        Me.LBAutre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBIndexMere
        '
        Me.LBIndexMere.Location = New System.Drawing.Point(403, 665)
        Me.LBIndexMere.Name = "LBIndexMere"
        Me.LBIndexMere.Size = New System.Drawing.Size(96, 27)
        Me.LBIndexMere.TabIndex = 36
        Me.LBIndexMere.Text = "IndexMere"
        Me.LBIndexMere.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBIndexPere
        '
        Me.LBIndexPere.Location = New System.Drawing.Point(403, 702)
        Me.LBIndexPere.Name = "LBIndexPere"
        Me.LBIndexPere.Size = New System.Drawing.Size(96, 18)
        Me.LBIndexPere.TabIndex = 37
        Me.LBIndexPere.Text = "IndexPere"
        Me.LBIndexPere.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBSexe
        '
        Me.LBSexe.Location = New System.Drawing.Point(451, 628)
        Me.LBSexe.Name = "LBSexe"
        Me.LBSexe.Size = New System.Drawing.Size(115, 18)
        Me.LBSexe.TabIndex = 38
        Me.LBSexe.Text = "Sexe"
        Me.LBSexe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBPhoto
        '
        Me.LBPhoto.BackColor = System.Drawing.Color.Transparent
        Me.LBPhoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBPhoto.Location = New System.Drawing.Point(19, 37)
        Me.LBPhoto.Name = "LBPhoto"
        Me.LBPhoto.Size = New System.Drawing.Size(48, 18)
        Me.LBPhoto.TabIndex = 39
        Me.LBPhoto.Text = "Fichier"
        Me.LBPhoto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LBVelaDepart
        '
        Me.LBVelaDepart.Location = New System.Drawing.Point(125, 683)
        Me.LBVelaDepart.Name = "LBVelaDepart"
        Me.LBVelaDepart.Size = New System.Drawing.Size(86, 19)
        Me.LBVelaDepart.TabIndex = 40
        Me.LBVelaDepart.Text = "VelaDepart"
        Me.LBVelaDepart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTOK
        '
        Me.BTOK.BackColor = System.Drawing.Color.Transparent
        Me.BTOK.Location = New System.Drawing.Point(278, 508)
        Me.BTOK.Name = "BTOK"
        Me.BTOK.Size = New System.Drawing.Size(87, 30)
        Me.BTOK.TabIndex = 10
        Me.BTOK.Text = "&OK"
        '
        'TBDateNais
        '
        Me.TBDateNais.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBDateNais.Enabled = False
        Me.TBDateNais.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBDateNais.Location = New System.Drawing.Point(144, 18)
        Me.TBDateNais.MaxLength = 10
        Me.TBDateNais.Name = "TBDateNais"
        Me.TBDateNais.ReadOnly = True
        Me.TBDateNais.Size = New System.Drawing.Size(96, 23)
        Me.TBDateNais.TabIndex = 5
        Me.TBDateNais.TabStop = False
        Me.TBDateNais.Text = ""
        '
        'TBDateAchat
        '
        Me.TBDateAchat.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBDateAchat.Enabled = False
        Me.TBDateAchat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBDateAchat.Location = New System.Drawing.Point(144, 55)
        Me.TBDateAchat.Name = "TBDateAchat"
        Me.TBDateAchat.ReadOnly = True
        Me.TBDateAchat.Size = New System.Drawing.Size(96, 23)
        Me.TBDateAchat.TabIndex = 6
        Me.TBDateAchat.TabStop = False
        Me.TBDateAchat.Text = ""
        '
        'BTAnnuler
        '
        Me.BTAnnuler.BackColor = System.Drawing.Color.Transparent
        Me.BTAnnuler.Location = New System.Drawing.Point(374, 508)
        Me.BTAnnuler.Name = "BTAnnuler"
        Me.BTAnnuler.Size = New System.Drawing.Size(87, 30)
        Me.BTAnnuler.TabIndex = 11
        Me.BTAnnuler.Text = "&Annuler"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Fichiers GIF|*.gjpg"
        Me.OpenFileDialog1.InitialDirectory = "C:\DorvaVex\Photos"
        Me.OpenFileDialog1.RestoreDirectory = True
        '
        'BTImage
        '
        Me.BTImage.BackColor = System.Drawing.Color.Transparent
        Me.BTImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTImage.Location = New System.Drawing.Point(317, 37)
        Me.BTImage.Name = "BTImage"
        Me.BTImage.Size = New System.Drawing.Size(57, 28)
        Me.BTImage.TabIndex = 6
        Me.BTImage.Text = "Ouvrir"
        '
        'BTEffacer
        '
        Me.BTEffacer.BackColor = System.Drawing.Color.Transparent
        Me.BTEffacer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTEffacer.Location = New System.Drawing.Point(99, 295)
        Me.BTEffacer.Name = "BTEffacer"
        Me.BTEffacer.Size = New System.Drawing.Size(168, 28)
        Me.BTEffacer.TabIndex = 7
        Me.BTEffacer.Text = "Ne pas mettre d'image"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LBPhoto)
        Me.GroupBox1.Controls.Add(Me.TBPhoto)
        Me.GroupBox1.Controls.Add(Me.BTImage)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.BTEffacer)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(346, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 333)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Image de l'animal"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Tb_nomComplet)
        Me.GroupBox2.Controls.Add(Me.LBNumero)
        Me.GroupBox2.Controls.Add(Me.TBNumero)
        Me.GroupBox2.Controls.Add(Me.LBNom)
        Me.GroupBox2.Controls.Add(Me.TBNom)
        Me.GroupBox2.Controls.Add(Me.LBControle)
        Me.GroupBox2.Controls.Add(Me.TBControle)
        Me.GroupBox2.Controls.Add(Me.LBAtq)
        Me.GroupBox2.Controls.Add(Me.TBATQ)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(10, 18)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(326, 198)
        Me.GroupBox2.TabIndex = 431
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Identifications"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 163)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 19)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Nom long"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Tb_nomComplet
        '
        Me.Tb_nomComplet.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Tb_nomComplet.Location = New System.Drawing.Point(115, 162)
        Me.Tb_nomComplet.MaxLength = 50
        Me.Tb_nomComplet.Name = "Tb_nomComplet"
        Me.Tb_nomComplet.Size = New System.Drawing.Size(183, 23)
        Me.Tb_nomComplet.TabIndex = 5
        Me.Tb_nomComplet.Text = ""
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.LBNais)
        Me.GroupBox3.Controls.Add(Me.TBDateNais)
        Me.GroupBox3.Controls.Add(Me.LBAchat)
        Me.GroupBox3.Controls.Add(Me.TBDateAchat)
        Me.GroupBox3.Controls.Add(Me.LBStatut)
        Me.GroupBox3.Controls.Add(Me.TBStatut)
        Me.GroupBox3.Controls.Add(Me.TBLact)
        Me.GroupBox3.Controls.Add(Me.LBLact)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 222)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(326, 128)
        Me.GroupBox3.TabIndex = 432
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.TBmere_eng)
        Me.GroupBox4.Controls.Add(Me.TBMere_numero)
        Me.GroupBox4.Controls.Add(Me.TBMere_nom)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Location = New System.Drawing.Point(10, 360)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(326, 129)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Mère"
        '
        'TBmere_eng
        '
        Me.TBmere_eng.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBmere_eng.Location = New System.Drawing.Point(125, 90)
        Me.TBmere_eng.MaxLength = 21
        Me.TBmere_eng.Name = "TBmere_eng"
        Me.TBmere_eng.Size = New System.Drawing.Size(182, 22)
        Me.TBmere_eng.TabIndex = 3
        Me.TBmere_eng.Text = ""
        '
        'TBMere_numero
        '
        Me.TBMere_numero.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBMere_numero.Location = New System.Drawing.Point(125, 55)
        Me.TBMere_numero.MaxLength = 20
        Me.TBMere_numero.Name = "TBMere_numero"
        Me.TBMere_numero.Size = New System.Drawing.Size(182, 22)
        Me.TBMere_numero.TabIndex = 2
        Me.TBMere_numero.Text = ""
        '
        'TBMere_nom
        '
        Me.TBMere_nom.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBMere_nom.Location = New System.Drawing.Point(125, 18)
        Me.TBMere_nom.MaxLength = 50
        Me.TBMere_nom.Name = "TBMere_nom"
        Me.TBMere_nom.Size = New System.Drawing.Size(182, 22)
        Me.TBMere_nom.TabIndex = 1
        Me.TBMere_nom.Text = ""
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(105, 19)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Enregistrement"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(56, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 18)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Numéro"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(74, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 18)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Nom"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(59, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 18)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Numéro"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(77, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 18)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Nom"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 93)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 19)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Enregistrement"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TBpere_nom
        '
        Me.TBpere_nom.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBpere_nom.Location = New System.Drawing.Point(125, 18)
        Me.TBpere_nom.MaxLength = 50
        Me.TBpere_nom.Name = "TBpere_nom"
        Me.TBpere_nom.Size = New System.Drawing.Size(182, 22)
        Me.TBpere_nom.TabIndex = 1
        Me.TBpere_nom.Text = ""
        '
        'tbpere_numero
        '
        Me.tbpere_numero.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tbpere_numero.Location = New System.Drawing.Point(125, 55)
        Me.tbpere_numero.MaxLength = 20
        Me.tbpere_numero.Name = "tbpere_numero"
        Me.tbpere_numero.Size = New System.Drawing.Size(182, 22)
        Me.tbpere_numero.TabIndex = 2
        Me.tbpere_numero.Text = ""
        '
        'tbpere_eng
        '
        Me.tbpere_eng.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tbpere_eng.Location = New System.Drawing.Point(125, 90)
        Me.tbpere_eng.MaxLength = 21
        Me.tbpere_eng.Name = "tbpere_eng"
        Me.tbpere_eng.Size = New System.Drawing.Size(182, 22)
        Me.tbpere_eng.TabIndex = 3
        Me.tbpere_eng.Text = ""
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.TBpere_nom)
        Me.GroupBox5.Controls.Add(Me.tbpere_numero)
        Me.GroupBox5.Controls.Add(Me.tbpere_eng)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Location = New System.Drawing.Point(347, 360)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(383, 129)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Père"
        '
        'FormIdentification
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(741, 552)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BTAnnuler)
        Me.Controls.Add(Me.BTOK)
        Me.Controls.Add(Me.LBVelaDepart)
        Me.Controls.Add(Me.LBSexe)
        Me.Controls.Add(Me.LBIndexPere)
        Me.Controls.Add(Me.LBIndexMere)
        Me.Controls.Add(Me.LBAutre)
        Me.Controls.Add(Me.TBVelaDepart)
        Me.Controls.Add(Me.TBsexe)
        Me.Controls.Add(Me.TBIndexPere)
        Me.Controls.Add(Me.TBIndexMere)
        Me.Controls.Add(Me.TBAutre)
        Me.Controls.Add(Me.TBAchat)
        Me.Controls.Add(Me.TBNais)
        Me.Controls.Add(Me.GroupBox5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormIdentification"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Édition des identifications"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
