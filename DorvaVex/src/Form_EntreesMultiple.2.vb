Option Strict Off
Option Explicit On
Partial Public Class Form_EntreesMultiple
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'This call is required by the Windows Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_EntreesMultiple))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.DataGrid2 = New System.Windows.Forms.DataGrid()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.BtREstart = New System.Windows.Forms.Button()
        Me.BTAnnuler = New System.Windows.Forms.Button()
        Me.BTOK = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.TB_Detail = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TBEnter = New System.Windows.Forms.TextBox()
        Me.TBDate = New System.Windows.Forms.TextBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PanelInvisible = New System.Windows.Forms.Panel()
        Me.GBProtocoles = New System.Windows.Forms.GroupBox()
        Me.BT_vuProtocole = New System.Windows.Forms.Button()
        Me.CBprotocoles = New System.Windows.Forms.ComboBox()
        Me.GBVitam = New System.Windows.Forms.GroupBox()
        Me.CBVitam = New System.Windows.Forms.ComboBox()
        Me.GBTar = New System.Windows.Forms.GroupBox()
        Me.CB_INFM = New System.Windows.Forms.ComboBox()
        Me.GBCond = New System.Windows.Forms.GroupBox()
        Me.CBCond = New System.Windows.Forms.ComboBox()
        Me.GBVERM = New System.Windows.Forms.GroupBox()
        Me.CBVerm = New System.Windows.Forms.ComboBox()
        Me.GBVacc = New System.Windows.Forms.GroupBox()
        Me.CBVacc = New System.Windows.Forms.ComboBox()
        Me.PanelVisible = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.RB_Protocoles = New System.Windows.Forms.RadioButton()
        Me.RB_Ecornage = New System.Windows.Forms.RadioButton()
        Me.RB_Parage = New System.Windows.Forms.RadioButton()
        Me.RB_VERM = New System.Windows.Forms.RadioButton()
        Me.RBTar = New System.Windows.Forms.RadioButton()
        Me.RB_VACC = New System.Windows.Forms.RadioButton()
        Me.RBCond = New System.Windows.Forms.RadioButton()
        Me.RB_vitam = New System.Windows.Forms.RadioButton()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.CBALL = New System.Windows.Forms.CheckBox()
        Me.DataGrid1 = New System.Windows.Forms.DataGrid()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TBAge1 = New System.Windows.Forms.TextBox()
        Me.TBJEL1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TBJEL2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BTFiltre = New System.Windows.Forms.Button()
        Me.TBAge2 = New System.Windows.Forms.TextBox()
        Me.Bt_trouver = New System.Windows.Forms.Button()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.LBDossier = New System.Windows.Forms.ListBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel11.SuspendLayout()
        CType(Me.DataGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.PanelInvisible.SuspendLayout()
        Me.GBProtocoles.SuspendLayout()
        Me.GBVitam.SuspendLayout()
        Me.GBTar.SuspendLayout()
        Me.GBCond.SuspendLayout()
        Me.GBVERM.SuspendLayout()
        Me.GBVacc.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel12.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.AutoScrollMargin = New System.Drawing.Size(3, 3)
        Me.Panel1.AutoScrollMinSize = New System.Drawing.Size(3, 3)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.DockPadding.Bottom = 1
        Me.Panel1.DockPadding.Left = 1
        Me.Panel1.DockPadding.Right = 1
        Me.Panel1.DockPadding.Top = 29
        Me.Panel1.Location = New System.Drawing.Point(0, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(975, 524)
        Me.Panel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Panel11)
        Me.Panel3.Controls.Add(Me.Panel10)
        Me.Panel3.Controls.Add(Me.Panel9)
        Me.Panel3.Controls.Add(Me.Panel7)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.DockPadding.Bottom = 4
        Me.Panel3.DockPadding.Left = 4
        Me.Panel3.DockPadding.Right = 4
        Me.Panel3.DockPadding.Top = 9
        Me.Panel3.Location = New System.Drawing.Point(300, 29)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(674, 494)
        Me.Panel3.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(17, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(199, 16)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Sélectionnez l'événement à inscrire   "
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.DataGrid2)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.DockPadding.Bottom = 4
        Me.Panel11.DockPadding.Top = 4
        Me.Panel11.Location = New System.Drawing.Point(4, 222)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(666, 236)
        Me.Panel11.TabIndex = 3
        '
        'DataGrid2
        '
        Me.DataGrid2.BackgroundColor = System.Drawing.Color.Silver
        Me.DataGrid2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DataGrid2.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid2.DataMember = ""
        Me.DataGrid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid2.Location = New System.Drawing.Point(0, 4)
        Me.DataGrid2.Name = "DataGrid2"
        Me.DataGrid2.ReadOnly = True
        Me.DataGrid2.Size = New System.Drawing.Size(666, 228)
        Me.DataGrid2.TabIndex = 1
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.Transparent
        Me.Panel10.Controls.Add(Me.BtREstart)
        Me.Panel10.Controls.Add(Me.BTAnnuler)
        Me.Panel10.Controls.Add(Me.BTOK)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel10.Location = New System.Drawing.Point(4, 458)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(666, 32)
        Me.Panel10.TabIndex = 2
        '
        'BtREstart
        '
        Me.BtREstart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtREstart.Location = New System.Drawing.Point(190, 4)
        Me.BtREstart.Name = "BtREstart"
        Me.BtREstart.Size = New System.Drawing.Size(102, 24)
        Me.BtREstart.TabIndex = 2
        Me.BtREstart.Text = "Poursuivre  >>"
        Me.BtREstart.Visible = False
        '
        'BTAnnuler
        '
        Me.BTAnnuler.Location = New System.Drawing.Point(91, 4)
        Me.BTAnnuler.Name = "BTAnnuler"
        Me.BTAnnuler.Size = New System.Drawing.Size(80, 24)
        Me.BTAnnuler.TabIndex = 1
        Me.BTAnnuler.Text = "Fermer"
        '
        'BTOK
        '
        Me.BTOK.Location = New System.Drawing.Point(4, 4)
        Me.BTOK.Name = "BTOK"
        Me.BTOK.Size = New System.Drawing.Size(80, 24)
        Me.BTOK.TabIndex = 0
        Me.BTOK.Text = "Enregistrer"
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.Transparent
        Me.Panel9.Controls.Add(Me.TB_Detail)
        Me.Panel9.Controls.Add(Me.Label7)
        Me.Panel9.Controls.Add(Me.Label6)
        Me.Panel9.Controls.Add(Me.TBEnter)
        Me.Panel9.Controls.Add(Me.TBDate)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.DockPadding.Bottom = 1
        Me.Panel9.DockPadding.Left = 1
        Me.Panel9.DockPadding.Right = 1
        Me.Panel9.DockPadding.Top = 19
        Me.Panel9.Location = New System.Drawing.Point(4, 174)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(666, 48)
        Me.Panel9.TabIndex = 1
        '
        'TB_Detail
        '
        Me.TB_Detail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TB_Detail.Enabled = False
        Me.TB_Detail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_Detail.Location = New System.Drawing.Point(175, 19)
        Me.TB_Detail.MaxLength = 200
        Me.TB_Detail.Name = "TB_Detail"
        Me.TB_Detail.Size = New System.Drawing.Size(490, 20)
        Me.TB_Detail.TabIndex = 6
        Me.TB_Detail.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(73, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(335, 16)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Code de l'événement à inscrire aux dossiers"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(2, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Date"
        '
        'TBEnter
        '
        Me.TBEnter.Dock = System.Windows.Forms.DockStyle.Left
        Me.TBEnter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TBEnter.Location = New System.Drawing.Point(73, 19)
        Me.TBEnter.Name = "TBEnter"
        Me.TBEnter.ReadOnly = True
        Me.TBEnter.Size = New System.Drawing.Size(102, 20)
        Me.TBEnter.TabIndex = 3
        Me.TBEnter.Text = ""
        '
        'TBDate
        '
        Me.TBDate.Dock = System.Windows.Forms.DockStyle.Left
        Me.TBDate.Location = New System.Drawing.Point(1, 19)
        Me.TBDate.MaxLength = 10
        Me.TBDate.Name = "TBDate"
        Me.TBDate.Size = New System.Drawing.Size(72, 20)
        Me.TBDate.TabIndex = 2
        Me.TBDate.Text = ""
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Transparent
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.PanelInvisible)
        Me.Panel7.Controls.Add(Me.PanelVisible)
        Me.Panel7.Controls.Add(Me.Panel13)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(4, 9)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(666, 165)
        Me.Panel7.TabIndex = 0
        '
        'PanelInvisible
        '
        Me.PanelInvisible.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelInvisible.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelInvisible.Controls.Add(Me.GBProtocoles)
        Me.PanelInvisible.Controls.Add(Me.GBVitam)
        Me.PanelInvisible.Controls.Add(Me.GBTar)
        Me.PanelInvisible.Controls.Add(Me.GBCond)
        Me.PanelInvisible.Controls.Add(Me.GBVERM)
        Me.PanelInvisible.Controls.Add(Me.GBVacc)
        Me.PanelInvisible.Location = New System.Drawing.Point(248, 16)
        Me.PanelInvisible.Name = "PanelInvisible"
        Me.PanelInvisible.Size = New System.Drawing.Size(576, 168)
        Me.PanelInvisible.TabIndex = 10
        Me.PanelInvisible.Visible = False
        '
        'GBProtocoles
        '
        Me.GBProtocoles.BackColor = System.Drawing.Color.Transparent
        Me.GBProtocoles.Controls.Add(Me.BT_vuProtocole)
        Me.GBProtocoles.Controls.Add(Me.CBprotocoles)
        Me.GBProtocoles.Location = New System.Drawing.Point(-3, 56)
        Me.GBProtocoles.Name = "GBProtocoles"
        Me.GBProtocoles.Size = New System.Drawing.Size(201, 56)
        Me.GBProtocoles.TabIndex = 9
        Me.GBProtocoles.TabStop = False
        Me.GBProtocoles.Text = "Protocoles"
        '
        'BT_vuProtocole
        '
        Me.BT_vuProtocole.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BT_vuProtocole.Image = CType(resources.GetObject("BT_vuProtocole.Image"), System.Drawing.Image)
        Me.BT_vuProtocole.Location = New System.Drawing.Point(163, 21)
        Me.BT_vuProtocole.Name = "BT_vuProtocole"
        Me.BT_vuProtocole.Size = New System.Drawing.Size(32, 24)
        Me.BT_vuProtocole.TabIndex = 1
        '
        'CBprotocoles
        '
        Me.CBprotocoles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBprotocoles.DropDownWidth = 310
        Me.CBprotocoles.Location = New System.Drawing.Point(8, 23)
        Me.CBprotocoles.MaxDropDownItems = 25
        Me.CBprotocoles.Name = "CBprotocoles"
        Me.CBprotocoles.Size = New System.Drawing.Size(152, 21)
        Me.CBprotocoles.TabIndex = 0
        '
        'GBVitam
        '
        Me.GBVitam.Controls.Add(Me.CBVitam)
        Me.GBVitam.Location = New System.Drawing.Point(16, 49)
        Me.GBVitam.Name = "GBVitam"
        Me.GBVitam.Size = New System.Drawing.Size(202, 56)
        Me.GBVitam.TabIndex = 8
        Me.GBVitam.TabStop = False
        Me.GBVitam.Text = "Vitamines et suppléments"
        '
        'CBVitam
        '
        Me.CBVitam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBVitam.DropDownWidth = 210
        Me.CBVitam.Location = New System.Drawing.Point(8, 23)
        Me.CBVitam.MaxDropDownItems = 25
        Me.CBVitam.Name = "CBVitam"
        Me.CBVitam.Size = New System.Drawing.Size(184, 21)
        Me.CBVitam.TabIndex = 2
        '
        'GBTar
        '
        Me.GBTar.Controls.Add(Me.CB_INFM)
        Me.GBTar.Location = New System.Drawing.Point(6, -5)
        Me.GBTar.Name = "GBTar"
        Me.GBTar.Size = New System.Drawing.Size(202, 56)
        Me.GBTar.TabIndex = 6
        Me.GBTar.TabStop = False
        Me.GBTar.Text = "Infusion mammaire"
        '
        'CB_INFM
        '
        Me.CB_INFM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_INFM.DropDownWidth = 210
        Me.CB_INFM.Location = New System.Drawing.Point(8, 23)
        Me.CB_INFM.MaxDropDownItems = 25
        Me.CB_INFM.Name = "CB_INFM"
        Me.CB_INFM.Size = New System.Drawing.Size(184, 21)
        Me.CB_INFM.TabIndex = 1
        '
        'GBCond
        '
        Me.GBCond.Controls.Add(Me.CBCond)
        Me.GBCond.Location = New System.Drawing.Point(2, 105)
        Me.GBCond.Name = "GBCond"
        Me.GBCond.Size = New System.Drawing.Size(202, 56)
        Me.GBCond.TabIndex = 7
        Me.GBCond.TabStop = False
        Me.GBCond.Text = "Condition corporelle"
        '
        'CBCond
        '
        Me.CBCond.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBCond.DropDownWidth = 210
        Me.CBCond.Items.AddRange(New Object() {"", "   1/5  ou  1/9", "1.5/5  ou  2/9", "   2/5  ou  3/9", "2.5/5  ou  4/9", "   3/5  ou  5/9", "3.5/5  ou  6/9", "   4/5  ou  7/9", "4.5/5  ou  8/9", "   5/5  ou  9/9"})
        Me.CBCond.Location = New System.Drawing.Point(8, 23)
        Me.CBCond.MaxDropDownItems = 25
        Me.CBCond.Name = "CBCond"
        Me.CBCond.Size = New System.Drawing.Size(184, 21)
        Me.CBCond.TabIndex = 2
        '
        'GBVERM
        '
        Me.GBVERM.BackColor = System.Drawing.Color.Transparent
        Me.GBVERM.Controls.Add(Me.CBVerm)
        Me.GBVERM.Location = New System.Drawing.Point(208, 72)
        Me.GBVERM.Name = "GBVERM"
        Me.GBVERM.Size = New System.Drawing.Size(202, 56)
        Me.GBVERM.TabIndex = 5
        Me.GBVERM.TabStop = False
        Me.GBVERM.Text = "Vermifugation"
        '
        'CBVerm
        '
        Me.CBVerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBVerm.DropDownWidth = 210
        Me.CBVerm.Location = New System.Drawing.Point(8, 23)
        Me.CBVerm.MaxDropDownItems = 25
        Me.CBVerm.Name = "CBVerm"
        Me.CBVerm.Size = New System.Drawing.Size(184, 21)
        Me.CBVerm.TabIndex = 0
        '
        'GBVacc
        '
        Me.GBVacc.BackColor = System.Drawing.Color.Transparent
        Me.GBVacc.Controls.Add(Me.CBVacc)
        Me.GBVacc.Location = New System.Drawing.Point(208, 8)
        Me.GBVacc.Name = "GBVacc"
        Me.GBVacc.Size = New System.Drawing.Size(202, 56)
        Me.GBVacc.TabIndex = 4
        Me.GBVacc.TabStop = False
        Me.GBVacc.Text = "Vaccination"
        '
        'CBVacc
        '
        Me.CBVacc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBVacc.DropDownWidth = 210
        Me.CBVacc.Location = New System.Drawing.Point(8, 23)
        Me.CBVacc.MaxDropDownItems = 25
        Me.CBVacc.Name = "CBVacc"
        Me.CBVacc.Size = New System.Drawing.Size(184, 21)
        Me.CBVacc.TabIndex = 0
        '
        'PanelVisible
        '
        Me.PanelVisible.AutoScroll = True
        Me.PanelVisible.Location = New System.Drawing.Point(211, 40)
        Me.PanelVisible.Name = "PanelVisible"
        Me.PanelVisible.Size = New System.Drawing.Size(328, 80)
        Me.PanelVisible.TabIndex = 11
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.Transparent
        Me.Panel13.Controls.Add(Me.RB_Protocoles)
        Me.Panel13.Controls.Add(Me.RB_Ecornage)
        Me.Panel13.Controls.Add(Me.RB_Parage)
        Me.Panel13.Controls.Add(Me.RB_VERM)
        Me.Panel13.Controls.Add(Me.RBTar)
        Me.Panel13.Controls.Add(Me.RB_VACC)
        Me.Panel13.Controls.Add(Me.RBCond)
        Me.Panel13.Controls.Add(Me.RB_vitam)
        Me.Panel13.Location = New System.Drawing.Point(2, 8)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(206, 149)
        Me.Panel13.TabIndex = 13
        '
        'RB_Protocoles
        '
        Me.RB_Protocoles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_Protocoles.Location = New System.Drawing.Point(8, 133)
        Me.RB_Protocoles.Name = "RB_Protocoles"
        Me.RB_Protocoles.Size = New System.Drawing.Size(160, 16)
        Me.RB_Protocoles.TabIndex = 8
        Me.RB_Protocoles.Text = "Protocoles"
        '
        'RB_Ecornage
        '
        Me.RB_Ecornage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_Ecornage.Location = New System.Drawing.Point(8, -2)
        Me.RB_Ecornage.Name = "RB_Ecornage"
        Me.RB_Ecornage.Size = New System.Drawing.Size(80, 24)
        Me.RB_Ecornage.TabIndex = 1
        Me.RB_Ecornage.Text = "Écornage"
        '
        'RB_Parage
        '
        Me.RB_Parage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_Parage.Location = New System.Drawing.Point(8, 21)
        Me.RB_Parage.Name = "RB_Parage"
        Me.RB_Parage.Size = New System.Drawing.Size(152, 16)
        Me.RB_Parage.TabIndex = 2
        Me.RB_Parage.Text = "Parage d'onglons"
        '
        'RB_VERM
        '
        Me.RB_VERM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_VERM.Location = New System.Drawing.Point(8, 40)
        Me.RB_VERM.Name = "RB_VERM"
        Me.RB_VERM.Size = New System.Drawing.Size(97, 16)
        Me.RB_VERM.TabIndex = 3
        Me.RB_VERM.Text = "Vermifugation"
        '
        'RBTar
        '
        Me.RBTar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBTar.Location = New System.Drawing.Point(8, 59)
        Me.RBTar.Name = "RBTar"
        Me.RBTar.Size = New System.Drawing.Size(192, 16)
        Me.RBTar.TabIndex = 4
        Me.RBTar.Text = "Tarissement (infusion mammaire)"
        '
        'RB_VACC
        '
        Me.RB_VACC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_VACC.Location = New System.Drawing.Point(8, 78)
        Me.RB_VACC.Name = "RB_VACC"
        Me.RB_VACC.Size = New System.Drawing.Size(88, 16)
        Me.RB_VACC.TabIndex = 5
        Me.RB_VACC.Text = "Vaccination"
        '
        'RBCond
        '
        Me.RBCond.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBCond.Location = New System.Drawing.Point(8, 97)
        Me.RBCond.Name = "RBCond"
        Me.RBCond.Size = New System.Drawing.Size(123, 16)
        Me.RBCond.TabIndex = 6
        Me.RBCond.Text = "Condition corporelle"
        '
        'RB_vitam
        '
        Me.RB_vitam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RB_vitam.Location = New System.Drawing.Point(8, 115)
        Me.RB_vitam.Name = "RB_vitam"
        Me.RB_vitam.Size = New System.Drawing.Size(160, 16)
        Me.RB_vitam.TabIndex = 7
        Me.RB_vitam.Text = "Vitamines et suppléments"
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.SteelBlue
        Me.Splitter1.Location = New System.Drawing.Point(295, 29)
        Me.Splitter1.MinExtra = 55
        Me.Splitter1.MinSize = 55
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(5, 494)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Splitter2)
        Me.Panel2.Controls.Add(Me.Panel12)
        Me.Panel2.Controls.Add(Me.Panel8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.DockPadding.Bottom = 4
        Me.Panel2.DockPadding.Left = 4
        Me.Panel2.DockPadding.Right = 4
        Me.Panel2.DockPadding.Top = 4
        Me.Panel2.Location = New System.Drawing.Point(1, 29)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(294, 494)
        Me.Panel2.TabIndex = 0
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.Color.SteelBlue
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter2.Location = New System.Drawing.Point(4, 170)
        Me.Splitter2.MinExtra = 200
        Me.Splitter2.MinSize = 200
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(286, 8)
        Me.Splitter2.TabIndex = 6
        Me.Splitter2.TabStop = False
        '
        'Panel12
        '
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel12.Controls.Add(Me.CBALL)
        Me.Panel12.Controls.Add(Me.DataGrid1)
        Me.Panel12.Controls.Add(Me.Panel4)
        Me.Panel12.Controls.Add(Me.Bt_trouver)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.DockPadding.Bottom = 9
        Me.Panel12.DockPadding.Left = 4
        Me.Panel12.DockPadding.Right = 4
        Me.Panel12.DockPadding.Top = 4
        Me.Panel12.Location = New System.Drawing.Point(4, 4)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(286, 174)
        Me.Panel12.TabIndex = 5
        '
        'CBALL
        '
        Me.CBALL.BackColor = System.Drawing.SystemColors.Control
        Me.CBALL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CBALL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBALL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CBALL.Location = New System.Drawing.Point(8, 49)
        Me.CBALL.Name = "CBALL"
        Me.CBALL.Size = New System.Drawing.Size(13, 13)
        Me.CBALL.TabIndex = 16
        '
        'DataGrid1
        '
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.Silver
        Me.DataGrid1.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(4, 25)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.Size = New System.Drawing.Size(276, 66)
        Me.DataGrid1.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.Label12)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.TBAge1)
        Me.Panel4.Controls.Add(Me.TBJEL1)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.TBJEL2)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.BTFiltre)
        Me.Panel4.Controls.Add(Me.TBAge2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(4, 91)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(276, 72)
        Me.Panel4.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(2, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(226, 16)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Restreindre la liste des animaux affichés   "
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(180, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 16)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "jours"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(114, 49)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(14, 16)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "et"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(34, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(30, 16)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "entre"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(113, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 16)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "et"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(35, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "entre"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(182, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "jours"
        '
        'TBAge1
        '
        Me.TBAge1.Location = New System.Drawing.Point(65, 45)
        Me.TBAge1.MaxLength = 6
        Me.TBAge1.Name = "TBAge1"
        Me.TBAge1.Size = New System.Drawing.Size(48, 20)
        Me.TBAge1.TabIndex = 3
        Me.TBAge1.Text = ""
        '
        'TBJEL1
        '
        Me.TBJEL1.Location = New System.Drawing.Point(65, 22)
        Me.TBJEL1.MaxLength = 6
        Me.TBJEL1.Name = "TBJEL1"
        Me.TBJEL1.Size = New System.Drawing.Size(48, 20)
        Me.TBJEL1.TabIndex = 1
        Me.TBJEL1.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "JEL"
        '
        'TBJEL2
        '
        Me.TBJEL2.Location = New System.Drawing.Point(129, 22)
        Me.TBJEL2.MaxLength = 6
        Me.TBJEL2.Name = "TBJEL2"
        Me.TBJEL2.Size = New System.Drawing.Size(48, 20)
        Me.TBJEL2.TabIndex = 2
        Me.TBJEL2.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Âge "
        '
        'BTFiltre
        '
        Me.BTFiltre.Location = New System.Drawing.Point(221, 20)
        Me.BTFiltre.Name = "BTFiltre"
        Me.BTFiltre.Size = New System.Drawing.Size(48, 48)
        Me.BTFiltre.TabIndex = 5
        Me.BTFiltre.Text = "Activer le filtre"
        '
        'TBAge2
        '
        Me.TBAge2.Location = New System.Drawing.Point(129, 45)
        Me.TBAge2.MaxLength = 6
        Me.TBAge2.Name = "TBAge2"
        Me.TBAge2.Size = New System.Drawing.Size(48, 20)
        Me.TBAge2.TabIndex = 4
        Me.TBAge2.Text = ""
        '
        'Bt_trouver
        '
        Me.Bt_trouver.Dock = System.Windows.Forms.DockStyle.Top
        Me.Bt_trouver.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bt_trouver.Location = New System.Drawing.Point(4, 4)
        Me.Bt_trouver.Name = "Bt_trouver"
        Me.Bt_trouver.Size = New System.Drawing.Size(276, 21)
        Me.Bt_trouver.TabIndex = 8
        Me.Bt_trouver.Text = "Utilitaire de recherche..."
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.Label14)
        Me.Panel8.Controls.Add(Me.Panel5)
        Me.Panel8.Controls.Add(Me.Panel6)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel8.DockPadding.Left = 4
        Me.Panel8.DockPadding.Right = 4
        Me.Panel8.DockPadding.Top = 7
        Me.Panel8.Location = New System.Drawing.Point(4, 178)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(286, 312)
        Me.Panel8.TabIndex = 4
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(5, 1)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(167, 16)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "Dossier de l'animal sélectionné"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.LBDossier)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.DockPadding.Top = 4
        Me.Panel5.Location = New System.Drawing.Point(4, 207)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(276, 103)
        Me.Panel5.TabIndex = 1
        '
        'LBDossier
        '
        Me.LBDossier.BackColor = System.Drawing.Color.Silver
        Me.LBDossier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBDossier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LBDossier.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.LBDossier.HorizontalScrollbar = True
        Me.LBDossier.Location = New System.Drawing.Point(0, 4)
        Me.LBDossier.Name = "LBDossier"
        Me.LBDossier.Size = New System.Drawing.Size(276, 93)
        Me.LBDossier.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(4, 7)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(276, 200)
        Me.Panel6.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.SteelBlue
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(0, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(975, 23)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Entrée multiple "
        '
        'Form_EntreesMultiple
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(975, 528)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Panel1)
        Me.DockPadding.Top = 4
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(672, 500)
        Me.Name = "Form_EntreesMultiple"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrée multiple"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        CType(Me.DataGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.PanelInvisible.ResumeLayout(False)
        Me.GBProtocoles.ResumeLayout(False)
        Me.GBVitam.ResumeLayout(False)
        Me.GBTar.ResumeLayout(False)
        Me.GBCond.ResumeLayout(False)
        Me.GBVERM.ResumeLayout(False)
        Me.GBVacc.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
