Partial Public Class Form_Velages
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_Annuler As System.Windows.Forms.Button
    Friend WithEvents LB_COM As System.Windows.Forms.Label
    Friend WithEvents LB_date As System.Windows.Forms.Label
    Friend WithEvents ChB_difficulte As System.Windows.Forms.CheckedListBox
    Friend WithEvents LB_REF As System.Windows.Forms.Label
    Friend WithEvents GBVeau1 As System.Windows.Forms.GroupBox
    Friend WithEvents TBNum1 As System.Windows.Forms.TextBox
    Friend WithEvents LBnum As System.Windows.Forms.Label
    Friend WithEvents TBNom1 As System.Windows.Forms.TextBox
    Friend WithEvents Lbnom1 As System.Windows.Forms.Label
    Friend WithEvents TBATQ1 As System.Windows.Forms.TextBox
    Friend WithEvents LBATQ As System.Windows.Forms.Label
    Friend WithEvents CBsex1 As System.Windows.Forms.ComboBox
    Friend WithEvents LBsex As System.Windows.Forms.Label
    Friend WithEvents LBvig As System.Windows.Forms.Label
    Friend WithEvents cbvig1 As System.Windows.Forms.ComboBox
    Friend WithEvents GBveau2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CBVig2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CBsex2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TBatq2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TBnom2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TBnum2 As System.Windows.Forms.TextBox
    Friend WithEvents CB_TAureaux As System.Windows.Forms.ComboBox
    Friend WithEvents Lbpere As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CBGros1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CBgros2 As System.Windows.Forms.ComboBox
    Friend WithEvents CBcom As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CBVENTE1 As System.Windows.Forms.ComboBox
    Friend WithEvents CBNBJOURS1 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxElim1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxElim2 As System.Windows.Forms.CheckBox
    Friend WithEvents CBVENTE2 As System.Windows.Forms.ComboBox
    Friend WithEvents CBNBJOURS2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_Velages))
        Me.TBDate = New System.Windows.Forms.TextBox()
        Me.BT_OK = New System.Windows.Forms.Button()
        Me.BT_Annuler = New System.Windows.Forms.Button()
        Me.LB_COM = New System.Windows.Forms.Label()
        Me.LB_date = New System.Windows.Forms.Label()
        Me.ChB_difficulte = New System.Windows.Forms.CheckedListBox()
        Me.LB_REF = New System.Windows.Forms.Label()
        Me.GBVeau1 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CBNBJOURS1 = New System.Windows.Forms.ComboBox()
        Me.CBVENTE1 = New System.Windows.Forms.ComboBox()
        Me.CBGros1 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LBvig = New System.Windows.Forms.Label()
        Me.cbvig1 = New System.Windows.Forms.ComboBox()
        Me.LBsex = New System.Windows.Forms.Label()
        Me.CBsex1 = New System.Windows.Forms.ComboBox()
        Me.LBATQ = New System.Windows.Forms.Label()
        Me.TBATQ1 = New System.Windows.Forms.TextBox()
        Me.TBNom1 = New System.Windows.Forms.TextBox()
        Me.LBnum = New System.Windows.Forms.Label()
        Me.TBNum1 = New System.Windows.Forms.TextBox()
        Me.Lbnom1 = New System.Windows.Forms.Label()
        Me.CheckBoxElim1 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GBveau2 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CBNBJOURS2 = New System.Windows.Forms.ComboBox()
        Me.CBVENTE2 = New System.Windows.Forms.ComboBox()
        Me.CheckBoxElim2 = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CBgros2 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CBVig2 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CBsex2 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TBatq2 = New System.Windows.Forms.TextBox()
        Me.TBnom2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TBnum2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CB_TAureaux = New System.Windows.Forms.ComboBox()
        Me.Lbpere = New System.Windows.Forms.Label()
        Me.CBcom = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GBVeau1.SuspendLayout()
        Me.GBveau2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TBDate
        '
        Me.TBDate.Location = New System.Drawing.Point(71, 14)
        Me.TBDate.MaxLength = 10
        Me.TBDate.Name = "TBDate"
        Me.TBDate.Size = New System.Drawing.Size(72, 20)
        Me.TBDate.TabIndex = 0
        Me.TBDate.Text = ""
        '
        'BT_OK
        '
        Me.BT_OK.BackColor = System.Drawing.Color.Transparent
        Me.BT_OK.Location = New System.Drawing.Point(278, 373)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.TabIndex = 5
        Me.BT_OK.Text = "&OK"
        '
        'BT_Annuler
        '
        Me.BT_Annuler.BackColor = System.Drawing.Color.Transparent
        Me.BT_Annuler.Location = New System.Drawing.Point(366, 373)
        Me.BT_Annuler.Name = "BT_Annuler"
        Me.BT_Annuler.TabIndex = 6
        Me.BT_Annuler.Text = "&Annuler"
        '
        'LB_COM
        '
        Me.LB_COM.BackColor = System.Drawing.Color.Transparent
        Me.LB_COM.Location = New System.Drawing.Point(21, 335)
        Me.LB_COM.Name = "LB_COM"
        Me.LB_COM.Size = New System.Drawing.Size(80, 16)
        Me.LB_COM.TabIndex = 5
        Me.LB_COM.Text = "Commentaire:"
        '
        'LB_date
        '
        Me.LB_date.BackColor = System.Drawing.Color.Transparent
        Me.LB_date.Location = New System.Drawing.Point(24, 17)
        Me.LB_date.Name = "LB_date"
        Me.LB_date.Size = New System.Drawing.Size(40, 16)
        Me.LB_date.TabIndex = 6
        Me.LB_date.Text = "Date"
        '
        'ChB_difficulte
        '
        Me.ChB_difficulte.CheckOnClick = True
        Me.ChB_difficulte.Items.AddRange(New Object() {"Aucune assistance", "Assistance légère", "Assistance forte", "Mauvaise présentation ", "Assistance par le vétérinaire", "Césarienne", "Foetotomie", "Torsion utérine"})
        Me.ChB_difficulte.Location = New System.Drawing.Point(24, 69)
        Me.ChB_difficulte.Name = "ChB_difficulte"
        Me.ChB_difficulte.Size = New System.Drawing.Size(144, 124)
        Me.ChB_difficulte.TabIndex = 1
        '
        'LB_REF
        '
        Me.LB_REF.BackColor = System.Drawing.Color.Transparent
        Me.LB_REF.Location = New System.Drawing.Point(24, 48)
        Me.LB_REF.Name = "LB_REF"
        Me.LB_REF.Size = New System.Drawing.Size(136, 16)
        Me.LB_REF.TabIndex = 8
        Me.LB_REF.Text = "Difficulté"
        '
        'GBVeau1
        '
        Me.GBVeau1.BackColor = System.Drawing.Color.Transparent
        Me.GBVeau1.Controls.Add(Me.Label13)
        Me.GBVeau1.Controls.Add(Me.Label10)
        Me.GBVeau1.Controls.Add(Me.Panel1)
        Me.GBVeau1.Controls.Add(Me.CBNBJOURS1)
        Me.GBVeau1.Controls.Add(Me.CBVENTE1)
        Me.GBVeau1.Controls.Add(Me.CBGros1)
        Me.GBVeau1.Controls.Add(Me.Label6)
        Me.GBVeau1.Controls.Add(Me.LBvig)
        Me.GBVeau1.Controls.Add(Me.cbvig1)
        Me.GBVeau1.Controls.Add(Me.LBsex)
        Me.GBVeau1.Controls.Add(Me.CBsex1)
        Me.GBVeau1.Controls.Add(Me.LBATQ)
        Me.GBVeau1.Controls.Add(Me.TBATQ1)
        Me.GBVeau1.Controls.Add(Me.TBNom1)
        Me.GBVeau1.Controls.Add(Me.LBnum)
        Me.GBVeau1.Controls.Add(Me.TBNum1)
        Me.GBVeau1.Controls.Add(Me.Lbnom1)
        Me.GBVeau1.Controls.Add(Me.CheckBoxElim1)
        Me.GBVeau1.Controls.Add(Me.Label8)
        Me.GBVeau1.Location = New System.Drawing.Point(192, 64)
        Me.GBVeau1.Name = "GBVeau1"
        Me.GBVeau1.Size = New System.Drawing.Size(248, 256)
        Me.GBVeau1.TabIndex = 3
        Me.GBVeau1.TabStop = False
        Me.GBVeau1.Text = "Veau"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(25, 234)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(215, 16)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Le veau n'apparaîtra pas dans les listes"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Panel1.Location = New System.Drawing.Point(16, 195)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(216, 3)
        Me.Panel1.TabIndex = 17
        '
        'CBNBJOURS1
        '
        Me.CBNBJOURS1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBNBJOURS1.Enabled = False
        Me.CBNBJOURS1.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.CBNBJOURS1.Location = New System.Drawing.Point(160, 210)
        Me.CBNBJOURS1.MaxDropDownItems = 25
        Me.CBNBJOURS1.Name = "CBNBJOURS1"
        Me.CBNBJOURS1.Size = New System.Drawing.Size(40, 21)
        Me.CBNBJOURS1.TabIndex = 15
        '
        'CBVENTE1
        '
        Me.CBVENTE1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBVENTE1.DropDownWidth = 150
        Me.CBVENTE1.Enabled = False
        Me.CBVENTE1.Items.AddRange(New Object() {"VLAI  =Vente au lait", "VABA =Vendu abattage"})
        Me.CBVENTE1.Location = New System.Drawing.Point(72, 210)
        Me.CBVENTE1.Name = "CBVENTE1"
        Me.CBVENTE1.Size = New System.Drawing.Size(50, 21)
        Me.CBVENTE1.TabIndex = 14
        '
        'CBGros1
        '
        Me.CBGros1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBGros1.Items.AddRange(New Object() {"", "Petit", "Moyen", "Gros"})
        Me.CBGros1.Location = New System.Drawing.Point(72, 160)
        Me.CBGros1.Name = "CBGros1"
        Me.CBGros1.Size = New System.Drawing.Size(160, 21)
        Me.CBGros1.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Grosseur"
        '
        'LBvig
        '
        Me.LBvig.Location = New System.Drawing.Point(10, 134)
        Me.LBvig.Name = "LBvig"
        Me.LBvig.Size = New System.Drawing.Size(56, 16)
        Me.LBvig.TabIndex = 11
        Me.LBvig.Text = "Vigeur"
        '
        'cbvig1
        '
        Me.cbvig1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbvig1.Items.AddRange(New Object() {"", "Vigoureux", "Faible", "Mort né"})
        Me.cbvig1.Location = New System.Drawing.Point(72, 130)
        Me.cbvig1.Name = "cbvig1"
        Me.cbvig1.Size = New System.Drawing.Size(160, 21)
        Me.cbvig1.TabIndex = 4
        '
        'LBsex
        '
        Me.LBsex.Location = New System.Drawing.Point(8, 106)
        Me.LBsex.Name = "LBsex"
        Me.LBsex.Size = New System.Drawing.Size(56, 16)
        Me.LBsex.TabIndex = 9
        Me.LBsex.Text = "Sexe"
        '
        'CBsex1
        '
        Me.CBsex1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBsex1.Items.AddRange(New Object() {"Mâle", "Femelle"})
        Me.CBsex1.Location = New System.Drawing.Point(72, 100)
        Me.CBsex1.Name = "CBsex1"
        Me.CBsex1.Size = New System.Drawing.Size(160, 21)
        Me.CBsex1.TabIndex = 3
        '
        'LBATQ
        '
        Me.LBATQ.Location = New System.Drawing.Point(10, 78)
        Me.LBATQ.Name = "LBATQ"
        Me.LBATQ.Size = New System.Drawing.Size(56, 16)
        Me.LBATQ.TabIndex = 7
        Me.LBATQ.Text = "ATQ"
        '
        'TBATQ1
        '
        Me.TBATQ1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBATQ1.Location = New System.Drawing.Point(72, 74)
        Me.TBATQ1.MaxLength = 21
        Me.TBATQ1.Name = "TBATQ1"
        Me.TBATQ1.Size = New System.Drawing.Size(160, 20)
        Me.TBATQ1.TabIndex = 2
        Me.TBATQ1.Text = ""
        '
        'TBNom1
        '
        Me.TBNom1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBNom1.Location = New System.Drawing.Point(72, 48)
        Me.TBNom1.MaxLength = 50
        Me.TBNom1.Name = "TBNom1"
        Me.TBNom1.Size = New System.Drawing.Size(160, 20)
        Me.TBNom1.TabIndex = 1
        Me.TBNom1.Text = ""
        '
        'LBnum
        '
        Me.LBnum.Location = New System.Drawing.Point(10, 27)
        Me.LBnum.Name = "LBnum"
        Me.LBnum.Size = New System.Drawing.Size(56, 16)
        Me.LBnum.TabIndex = 1
        Me.LBnum.Text = "Numéro"
        '
        'TBNum1
        '
        Me.TBNum1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBNum1.Location = New System.Drawing.Point(72, 24)
        Me.TBNum1.MaxLength = 20
        Me.TBNum1.Name = "TBNum1"
        Me.TBNum1.Size = New System.Drawing.Size(160, 20)
        Me.TBNum1.TabIndex = 0
        Me.TBNum1.Text = ""
        '
        'Lbnom1
        '
        Me.Lbnom1.Location = New System.Drawing.Point(10, 50)
        Me.Lbnom1.Name = "Lbnom1"
        Me.Lbnom1.Size = New System.Drawing.Size(86, 16)
        Me.Lbnom1.TabIndex = 3
        Me.Lbnom1.Text = "Nom court"
        '
        'CheckBoxElim1
        '
        Me.CheckBoxElim1.Location = New System.Drawing.Point(9, 209)
        Me.CheckBoxElim1.Name = "CheckBoxElim1"
        Me.CheckBoxElim1.Size = New System.Drawing.Size(71, 24)
        Me.CheckBoxElim1.TabIndex = 16
        Me.CheckBoxElim1.Text = "Éliminer"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(127, 214)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 18)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "dans"
        '
        'GBveau2
        '
        Me.GBveau2.BackColor = System.Drawing.Color.Transparent
        Me.GBveau2.Controls.Add(Me.Label12)
        Me.GBveau2.Controls.Add(Me.Label11)
        Me.GBveau2.Controls.Add(Me.CBNBJOURS2)
        Me.GBveau2.Controls.Add(Me.CBVENTE2)
        Me.GBveau2.Controls.Add(Me.CheckBoxElim2)
        Me.GBveau2.Controls.Add(Me.Panel2)
        Me.GBveau2.Controls.Add(Me.CBgros2)
        Me.GBveau2.Controls.Add(Me.Label7)
        Me.GBveau2.Controls.Add(Me.Label1)
        Me.GBveau2.Controls.Add(Me.CBVig2)
        Me.GBveau2.Controls.Add(Me.Label2)
        Me.GBveau2.Controls.Add(Me.CBsex2)
        Me.GBveau2.Controls.Add(Me.Label3)
        Me.GBveau2.Controls.Add(Me.TBatq2)
        Me.GBveau2.Controls.Add(Me.TBnom2)
        Me.GBveau2.Controls.Add(Me.Label5)
        Me.GBveau2.Controls.Add(Me.TBnum2)
        Me.GBveau2.Controls.Add(Me.Label4)
        Me.GBveau2.Controls.Add(Me.Label9)
        Me.GBveau2.Location = New System.Drawing.Point(450, 64)
        Me.GBveau2.Name = "GBveau2"
        Me.GBveau2.Size = New System.Drawing.Size(248, 256)
        Me.GBveau2.TabIndex = 7
        Me.GBveau2.TabStop = False
        Me.GBveau2.Text = "Veau2"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(25, 234)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(223, 16)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Le veau n'apparaîtra pas dans les listes"
        '
        'CBNBJOURS2
        '
        Me.CBNBJOURS2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBNBJOURS2.Enabled = False
        Me.CBNBJOURS2.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.CBNBJOURS2.Location = New System.Drawing.Point(161, 209)
        Me.CBNBJOURS2.MaxDropDownItems = 25
        Me.CBNBJOURS2.Name = "CBNBJOURS2"
        Me.CBNBJOURS2.Size = New System.Drawing.Size(40, 21)
        Me.CBNBJOURS2.TabIndex = 21
        '
        'CBVENTE2
        '
        Me.CBVENTE2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBVENTE2.DropDownWidth = 150
        Me.CBVENTE2.Enabled = False
        Me.CBVENTE2.Items.AddRange(New Object() {"VLAI  =Vente au lait", "VABA =Vendu abattage"})
        Me.CBVENTE2.Location = New System.Drawing.Point(71, 209)
        Me.CBVENTE2.Name = "CBVENTE2"
        Me.CBVENTE2.Size = New System.Drawing.Size(50, 21)
        Me.CBVENTE2.TabIndex = 20
        '
        'CheckBoxElim2
        '
        Me.CheckBoxElim2.Location = New System.Drawing.Point(8, 208)
        Me.CheckBoxElim2.Name = "CheckBoxElim2"
        Me.CheckBoxElim2.Size = New System.Drawing.Size(64, 24)
        Me.CheckBoxElim2.TabIndex = 19
        Me.CheckBoxElim2.Text = "Éliminer"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.ForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Panel2.Location = New System.Drawing.Point(16, 195)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(216, 3)
        Me.Panel2.TabIndex = 18
        '
        'CBgros2
        '
        Me.CBgros2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBgros2.Items.AddRange(New Object() {"", "Petit", "Moyen", "Gros"})
        Me.CBgros2.Location = New System.Drawing.Point(72, 160)
        Me.CBgros2.Name = "CBgros2"
        Me.CBgros2.Size = New System.Drawing.Size(160, 21)
        Me.CBgros2.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 166)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Grosseur"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 134)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Vigeur"
        '
        'CBVig2
        '
        Me.CBVig2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBVig2.Items.AddRange(New Object() {"", "Vigoureux", "Faible", "Mort né"})
        Me.CBVig2.Location = New System.Drawing.Point(72, 130)
        Me.CBVig2.Name = "CBVig2"
        Me.CBVig2.Size = New System.Drawing.Size(160, 21)
        Me.CBVig2.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Sexe"
        '
        'CBsex2
        '
        Me.CBsex2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBsex2.Items.AddRange(New Object() {"Mâle", "Femelle"})
        Me.CBsex2.Location = New System.Drawing.Point(72, 100)
        Me.CBsex2.Name = "CBsex2"
        Me.CBsex2.Size = New System.Drawing.Size(160, 21)
        Me.CBsex2.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "ATQ"
        '
        'TBatq2
        '
        Me.TBatq2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBatq2.Location = New System.Drawing.Point(72, 74)
        Me.TBatq2.MaxLength = 21
        Me.TBatq2.Name = "TBatq2"
        Me.TBatq2.Size = New System.Drawing.Size(160, 20)
        Me.TBatq2.TabIndex = 2
        Me.TBatq2.Text = ""
        '
        'TBnom2
        '
        Me.TBnom2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBnom2.Location = New System.Drawing.Point(72, 48)
        Me.TBnom2.MaxLength = 50
        Me.TBnom2.Name = "TBnom2"
        Me.TBnom2.Size = New System.Drawing.Size(160, 20)
        Me.TBnom2.TabIndex = 1
        Me.TBnom2.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Numéro"
        '
        'TBnum2
        '
        Me.TBnum2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBnum2.Location = New System.Drawing.Point(72, 24)
        Me.TBnum2.MaxLength = 20
        Me.TBnum2.Name = "TBnum2"
        Me.TBnum2.Size = New System.Drawing.Size(160, 20)
        Me.TBnum2.TabIndex = 0
        Me.TBnum2.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Nom court"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(206, 213)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 18)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "jours"
        '
        'CB_TAureaux
        '
        Me.CB_TAureaux.Location = New System.Drawing.Point(24, 228)
        Me.CB_TAureaux.MaxDropDownItems = 25
        Me.CB_TAureaux.Name = "CB_TAureaux"
        Me.CB_TAureaux.Size = New System.Drawing.Size(144, 21)
        Me.CB_TAureaux.TabIndex = 2
        '
        'Lbpere
        '
        Me.Lbpere.BackColor = System.Drawing.Color.Transparent
        Me.Lbpere.Location = New System.Drawing.Point(24, 212)
        Me.Lbpere.Name = "Lbpere"
        Me.Lbpere.Size = New System.Drawing.Size(80, 16)
        Me.Lbpere.TabIndex = 12
        Me.Lbpere.Text = "Père"
        '
        'CBcom
        '
        Me.CBcom.DropDownWidth = 488
        Me.CBcom.Location = New System.Drawing.Point(96, 332)
        Me.CBcom.MaxDropDownItems = 25
        Me.CBcom.Name = "CBcom"
        Me.CBcom.Size = New System.Drawing.Size(344, 21)
        Me.CBcom.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(125, 212)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 18)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "dans"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(208, 214)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 18)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "jours"
        '
        'Form_Velages
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(722, 416)
        Me.Controls.Add(Me.CBcom)
        Me.Controls.Add(Me.Lbpere)
        Me.Controls.Add(Me.CB_TAureaux)
        Me.Controls.Add(Me.GBveau2)
        Me.Controls.Add(Me.GBVeau1)
        Me.Controls.Add(Me.LB_REF)
        Me.Controls.Add(Me.ChB_difficulte)
        Me.Controls.Add(Me.LB_date)
        Me.Controls.Add(Me.LB_COM)
        Me.Controls.Add(Me.BT_Annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.TBDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Velages"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrée des vêlages et création des veaux"
        Me.GBVeau1.ResumeLayout(False)
        Me.GBveau2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
