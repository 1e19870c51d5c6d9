<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Options
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TBDate As System.Windows.Forms.TextBox
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_Annuler As System.Windows.Forms.Button
    Friend WithEvents LB_date As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents treeView1 As System.Windows.Forms.TreeView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents NumeroATQ As System.Windows.Forms.TabPage
    Friend WithEvents RouletteRegie As System.Windows.Forms.TabPage
    Friend WithEvents PANumeroATQ As System.Windows.Forms.Panel
    Friend WithEvents PaRouletteRegie As System.Windows.Forms.Panel
    Friend WithEvents PaCanvas As System.Windows.Forms.Panel
    Friend WithEvents CBATQ As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Codeenevidancec As System.Windows.Forms.TabPage
    Friend WithEvents CBCodeP As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PACodeEnEvidance As System.Windows.Forms.Panel
    Friend WithEvents CBCodeS_enEvidence As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CB_NVASTE_EnEvidance As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Couleurdesecrans As System.Windows.Forms.TabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Pacouleurdesecrans As System.Windows.Forms.Panel
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PAListeCodes As System.Windows.Forms.Panel
    Friend WithEvents CBBarreTitre As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CBListeCodes As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ListeCodes As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents RB_LOV_TOUT As System.Windows.Forms.RadioButton
    Friend WithEvents RB_LOV_CINQ_ANS As System.Windows.Forms.RadioButton
    Friend WithEvents RB_LOV_DEUX_ANS As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents LabelInfoLOV As System.Windows.Forms.Label
    Friend WithEvents PanelLOV As System.Windows.Forms.Panel
    Friend WithEvents EcranOuverture As System.Windows.Forms.TabPage
    Friend WithEvents RB_Roulette As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Grille As System.Windows.Forms.RadioButton
    Friend WithEvents PanelOuverture As System.Windows.Forms.Panel
    Friend WithEvents ValidationTaureaux As System.Windows.Forms.TabPage
    Friend WithEvents CBValidTaureaux As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PanelValidTaureaux As System.Windows.Forms.Panel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_Options))
        Me.TBDate = New System.Windows.Forms.TextBox
        Me.BT_OK = New System.Windows.Forms.Button
        Me.BT_Annuler = New System.Windows.Forms.Button
        Me.LB_date = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.treeView1 = New System.Windows.Forms.TreeView
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.ListeCodes = New System.Windows.Forms.TabPage
        Me.PAListeCodes = New System.Windows.Forms.Panel
        Me.CBBarreTitre = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.CBListeCodes = New System.Windows.Forms.CheckBox
        Me.Codeenevidancec = New System.Windows.Forms.TabPage
        Me.PACodeEnEvidance = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.CB_NVASTE_EnEvidance = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.CBCodeS_enEvidence = New System.Windows.Forms.ComboBox
        Me.CBCodeP = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.NumeroATQ = New System.Windows.Forms.TabPage
        Me.PANumeroATQ = New System.Windows.Forms.Panel
        Me.Label13 = New System.Windows.Forms.Label
        Me.CBATQ = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.RouletteRegie = New System.Windows.Forms.TabPage
        Me.PaRouletteRegie = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Couleurdesecrans = New System.Windows.Forms.TabPage
        Me.Pacouleurdesecrans = New System.Windows.Forms.Panel
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.PanelLOV = New System.Windows.Forms.Panel
        Me.LabelInfoLOV = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.RB_LOV_DEUX_ANS = New System.Windows.Forms.RadioButton
        Me.RB_LOV_CINQ_ANS = New System.Windows.Forms.RadioButton
        Me.RB_LOV_TOUT = New System.Windows.Forms.RadioButton
        Me.EcranOuverture = New System.Windows.Forms.TabPage
        Me.PanelOuverture = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.RB_Grille = New System.Windows.Forms.RadioButton
        Me.RB_Roulette = New System.Windows.Forms.RadioButton
        Me.PaCanvas = New System.Windows.Forms.Panel
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.ValidationTaureaux = New System.Windows.Forms.TabPage
        Me.PanelValidTaureaux = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.CBValidTaureaux = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.ListeCodes.SuspendLayout()
        Me.PAListeCodes.SuspendLayout()
        Me.Codeenevidancec.SuspendLayout()
        Me.PACodeEnEvidance.SuspendLayout()
        Me.NumeroATQ.SuspendLayout()
        Me.PANumeroATQ.SuspendLayout()
        Me.RouletteRegie.SuspendLayout()
        Me.PaRouletteRegie.SuspendLayout()
        Me.Couleurdesecrans.SuspendLayout()
        Me.Pacouleurdesecrans.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.PanelLOV.SuspendLayout()
        Me.EcranOuverture.SuspendLayout()
        Me.PanelOuverture.SuspendLayout()
        Me.ValidationTaureaux.SuspendLayout()
        Me.PanelValidTaureaux.SuspendLayout()
        Me.SuspendLayout()
        '
        'TBDate
        '
        Me.TBDate.Location = New System.Drawing.Point(96, 286)
        Me.TBDate.MaxLength = 10
        Me.TBDate.Name = "TBDate"
        Me.TBDate.Size = New System.Drawing.Size(86, 22)
        Me.TBDate.TabIndex = 0
        Me.TBDate.Text = ""
        Me.TBDate.Visible = False
        '
        'BT_OK
        '
        Me.BT_OK.Location = New System.Drawing.Point(298, 277)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.Size = New System.Drawing.Size(90, 26)
        Me.BT_OK.TabIndex = 5
        Me.BT_OK.Text = "&OK"
        '
        'BT_Annuler
        '
        Me.BT_Annuler.Location = New System.Drawing.Point(403, 277)
        Me.BT_Annuler.Name = "BT_Annuler"
        Me.BT_Annuler.Size = New System.Drawing.Size(90, 26)
        Me.BT_Annuler.TabIndex = 6
        Me.BT_Annuler.Text = "&Annuler"
        '
        'LB_date
        '
        Me.LB_date.Location = New System.Drawing.Point(19, 286)
        Me.LB_date.Name = "LB_date"
        Me.LB_date.Size = New System.Drawing.Size(48, 19)
        Me.LB_date.TabIndex = 6
        Me.LB_date.Text = "Date"
        Me.LB_date.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(450, 19)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Choisissez le mode d'affichage des points de la roulette de régie."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 19)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Afficher les"
        '
        'treeView1
        '
        Me.treeView1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.treeView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treeView1.FullRowSelect = True
        Me.treeView1.HideSelection = False
        Me.treeView1.ImageIndex = -1
        Me.treeView1.Location = New System.Drawing.Point(10, 9)
        Me.treeView1.Name = "treeView1"
        Me.treeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Liste des options", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Affichages", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Code en évidence"), New System.Windows.Forms.TreeNode("Couleur des écrans"), New System.Windows.Forms.TreeNode("Liste des codes et barre de titre"), New System.Windows.Forms.TreeNode("Roulette de régie")}), New System.Windows.Forms.TreeNode("Préférences", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Écran à l'ouverture"), New System.Windows.Forms.TreeNode("Liste de choix"), New System.Windows.Forms.TreeNode("Numéros ATQ"), New System.Windows.Forms.TreeNode("Validation de l'identification des taureaux")})})})
        Me.treeView1.SelectedImageIndex = -1
        Me.treeView1.Size = New System.Drawing.Size(230, 259)
        Me.treeView1.Sorted = True
        Me.treeView1.TabIndex = 13
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.ListeCodes)
        Me.TabControl1.Controls.Add(Me.Codeenevidancec)
        Me.TabControl1.Controls.Add(Me.NumeroATQ)
        Me.TabControl1.Controls.Add(Me.RouletteRegie)
        Me.TabControl1.Controls.Add(Me.Couleurdesecrans)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.EcranOuverture)
        Me.TabControl1.Controls.Add(Me.ValidationTaureaux)
        Me.TabControl1.Location = New System.Drawing.Point(58, 332)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(814, 286)
        Me.TabControl1.TabIndex = 15
        Me.TabControl1.Visible = False
        '
        'ListeCodes
        '
        Me.ListeCodes.BackColor = System.Drawing.SystemColors.Control
        Me.ListeCodes.Controls.Add(Me.PAListeCodes)
        Me.ListeCodes.Location = New System.Drawing.Point(4, 25)
        Me.ListeCodes.Name = "ListeCodes"
        Me.ListeCodes.Size = New System.Drawing.Size(806, 257)
        Me.ListeCodes.TabIndex = 0
        Me.ListeCodes.Text = "ListeCodes"
        '
        'PAListeCodes
        '
        Me.PAListeCodes.BackColor = System.Drawing.Color.Transparent
        Me.PAListeCodes.Controls.Add(Me.CBBarreTitre)
        Me.PAListeCodes.Controls.Add(Me.Label3)
        Me.PAListeCodes.Controls.Add(Me.CBListeCodes)
        Me.PAListeCodes.Location = New System.Drawing.Point(10, 9)
        Me.PAListeCodes.Name = "PAListeCodes"
        Me.PAListeCodes.Size = New System.Drawing.Size(508, 240)
        Me.PAListeCodes.TabIndex = 0
        '
        'CBBarreTitre
        '
        Me.CBBarreTitre.Location = New System.Drawing.Point(10, 81)
        Me.CBBarreTitre.Name = "CBBarreTitre"
        Me.CBBarreTitre.Size = New System.Drawing.Size(345, 37)
        Me.CBBarreTitre.TabIndex = 16
        Me.CBBarreTitre.Text = "Afficher la barre des titre d'écran"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(480, 19)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Affichage de la liste des codes  et de la barre de titre"
        '
        'CBListeCodes
        '
        Me.CBListeCodes.Location = New System.Drawing.Point(10, 46)
        Me.CBListeCodes.Name = "CBListeCodes"
        Me.CBListeCodes.Size = New System.Drawing.Size(499, 34)
        Me.CBListeCodes.TabIndex = 14
        Me.CBListeCodes.Text = "Afficher la liste des codes dans barre des boutons au haut de l'écran principal"
        '
        'Codeenevidancec
        '
        Me.Codeenevidancec.Controls.Add(Me.PACodeEnEvidance)
        Me.Codeenevidancec.Location = New System.Drawing.Point(4, 25)
        Me.Codeenevidancec.Name = "Codeenevidancec"
        Me.Codeenevidancec.Size = New System.Drawing.Size(731, 257)
        Me.Codeenevidancec.TabIndex = 3
        Me.Codeenevidancec.Text = "Code en évidance"
        '
        'PACodeEnEvidance
        '
        Me.PACodeEnEvidance.BackColor = System.Drawing.Color.Transparent
        Me.PACodeEnEvidance.Controls.Add(Me.Label9)
        Me.PACodeEnEvidance.Controls.Add(Me.Label8)
        Me.PACodeEnEvidance.Controls.Add(Me.CB_NVASTE_EnEvidance)
        Me.PACodeEnEvidance.Controls.Add(Me.Label7)
        Me.PACodeEnEvidance.Controls.Add(Me.CBCodeS_enEvidence)
        Me.PACodeEnEvidance.Controls.Add(Me.CBCodeP)
        Me.PACodeEnEvidance.Controls.Add(Me.Label5)
        Me.PACodeEnEvidance.Controls.Add(Me.Label6)
        Me.PACodeEnEvidance.Location = New System.Drawing.Point(10, 13)
        Me.PACodeEnEvidance.Name = "PACodeEnEvidance"
        Me.PACodeEnEvidance.Size = New System.Drawing.Size(537, 230)
        Me.PACodeEnEvidance.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(19, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(471, 37)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Les codes en évidence sont affichés avec des couleurs différantes dans le dossier d'entrées de données."
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(19, 83)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(480, 37)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "__________________________________________________"
        '
        'CB_NVASTE_EnEvidance
        '
        Me.CB_NVASTE_EnEvidance.Checked = True
        Me.CB_NVASTE_EnEvidance.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CB_NVASTE_EnEvidance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_NVASTE_EnEvidance.Location = New System.Drawing.Point(19, 55)
        Me.CB_NVASTE_EnEvidance.Name = "CB_NVASTE_EnEvidance"
        Me.CB_NVASTE_EnEvidance.Size = New System.Drawing.Size(490, 28)
        Me.CB_NVASTE_EnEvidance.TabIndex = 19
        Me.CB_NVASTE_EnEvidance.Text = "Mettre en évidence les codes : NAIS, VELA, AVOR, SAILF, TAR, ELIM"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(19, 194)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(183, 26)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Liste des code secondaires"
        '
        'CBCodeS_enEvidence
        '
        Me.CBCodeS_enEvidence.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBCodeS_enEvidence.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBCodeS_enEvidence.ForeColor = System.Drawing.Color.Red
        Me.CBCodeS_enEvidence.Location = New System.Drawing.Point(211, 194)
        Me.CBCodeS_enEvidence.MaxDropDownItems = 25
        Me.CBCodeS_enEvidence.Name = "CBCodeS_enEvidence"
        Me.CBCodeS_enEvidence.Size = New System.Drawing.Size(77, 25)
        Me.CBCodeS_enEvidence.TabIndex = 17
        '
        'CBCodeP
        '
        Me.CBCodeP.BackColor = System.Drawing.SystemColors.Window
        Me.CBCodeP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBCodeP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBCodeP.ForeColor = System.Drawing.Color.Magenta
        Me.CBCodeP.Location = New System.Drawing.Point(211, 166)
        Me.CBCodeP.MaxDropDownItems = 25
        Me.CBCodeP.Name = "CBCodeP"
        Me.CBCodeP.Size = New System.Drawing.Size(77, 25)
        Me.CBCodeP.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(19, 166)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(183, 19)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Liste des codes principaux"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(19, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(471, 46)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Vous pouvez choisir un code principal et un code secondaire qui seront en évidence dans le dossier d'entrées de données."
        '
        'NumeroATQ
        '
        Me.NumeroATQ.BackColor = System.Drawing.SystemColors.Control
        Me.NumeroATQ.Controls.Add(Me.PANumeroATQ)
        Me.NumeroATQ.Location = New System.Drawing.Point(4, 25)
        Me.NumeroATQ.Name = "NumeroATQ"
        Me.NumeroATQ.Size = New System.Drawing.Size(806, 257)
        Me.NumeroATQ.TabIndex = 1
        Me.NumeroATQ.Text = "NumeroATQ"
        '
        'PANumeroATQ
        '
        Me.PANumeroATQ.BackColor = System.Drawing.Color.Transparent
        Me.PANumeroATQ.Controls.Add(Me.Label13)
        Me.PANumeroATQ.Controls.Add(Me.CBATQ)
        Me.PANumeroATQ.Controls.Add(Me.Label2)
        Me.PANumeroATQ.Controls.Add(Me.Label4)
        Me.PANumeroATQ.Location = New System.Drawing.Point(10, 9)
        Me.PANumeroATQ.Name = "PANumeroATQ"
        Me.PANumeroATQ.Size = New System.Drawing.Size(480, 231)
        Me.PANumeroATQ.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(148, 57)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(192, 18)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = " derniers chiffre de l'ATQ"
        '
        'CBATQ
        '
        Me.CBATQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBATQ.Items.AddRange(New Object() {"4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21"})
        Me.CBATQ.Location = New System.Drawing.Point(86, 52)
        Me.CBATQ.Name = "CBATQ"
        Me.CBATQ.Size = New System.Drawing.Size(58, 24)
        Me.CBATQ.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(19, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(279, 19)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Affichage des numéros ATQ"
        '
        'RouletteRegie
        '
        Me.RouletteRegie.BackColor = System.Drawing.SystemColors.Control
        Me.RouletteRegie.Controls.Add(Me.PaRouletteRegie)
        Me.RouletteRegie.Location = New System.Drawing.Point(4, 25)
        Me.RouletteRegie.Name = "RouletteRegie"
        Me.RouletteRegie.Size = New System.Drawing.Size(806, 257)
        Me.RouletteRegie.TabIndex = 2
        Me.RouletteRegie.Text = "RouletteRegie"
        '
        'PaRouletteRegie
        '
        Me.PaRouletteRegie.BackColor = System.Drawing.Color.Transparent
        Me.PaRouletteRegie.Controls.Add(Me.PictureBox1)
        Me.PaRouletteRegie.Controls.Add(Me.RadioButton4)
        Me.PaRouletteRegie.Controls.Add(Me.RadioButton3)
        Me.PaRouletteRegie.Controls.Add(Me.RadioButton2)
        Me.PaRouletteRegie.Controls.Add(Me.RadioButton1)
        Me.PaRouletteRegie.Controls.Add(Me.Label1)
        Me.PaRouletteRegie.Location = New System.Drawing.Point(10, 9)
        Me.PaRouletteRegie.Name = "PaRouletteRegie"
        Me.PaRouletteRegie.Size = New System.Drawing.Size(508, 222)
        Me.PaRouletteRegie.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(10, 37)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(57, 166)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(67, 166)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(192, 19)
        Me.RadioButton4.TabIndex = 8
        Me.RadioButton4.Text = "Rond simple"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(67, 120)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(192, 28)
        Me.RadioButton3.TabIndex = 7
        Me.RadioButton3.Text = "Rond encerclé de noir"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(67, 83)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(192, 19)
        Me.RadioButton2.TabIndex = 6
        Me.RadioButton2.Text = "Carré simple"
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(67, 37)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(163, 28)
        Me.RadioButton1.TabIndex = 5
        Me.RadioButton1.Text = "Carré encadré de noir"
        '
        'Couleurdesecrans
        '
        Me.Couleurdesecrans.Controls.Add(Me.Pacouleurdesecrans)
        Me.Couleurdesecrans.Location = New System.Drawing.Point(4, 25)
        Me.Couleurdesecrans.Name = "Couleurdesecrans"
        Me.Couleurdesecrans.Size = New System.Drawing.Size(806, 257)
        Me.Couleurdesecrans.TabIndex = 4
        Me.Couleurdesecrans.Text = "Couleur des écrans"
        '
        'Pacouleurdesecrans
        '
        Me.Pacouleurdesecrans.BackColor = System.Drawing.Color.Transparent
        Me.Pacouleurdesecrans.Controls.Add(Me.Button6)
        Me.Pacouleurdesecrans.Controls.Add(Me.Button5)
        Me.Pacouleurdesecrans.Controls.Add(Me.Button4)
        Me.Pacouleurdesecrans.Controls.Add(Me.Button3)
        Me.Pacouleurdesecrans.Controls.Add(Me.Button2)
        Me.Pacouleurdesecrans.Controls.Add(Me.Button1)
        Me.Pacouleurdesecrans.Controls.Add(Me.Label10)
        Me.Pacouleurdesecrans.Location = New System.Drawing.Point(10, 9)
        Me.Pacouleurdesecrans.Name = "Pacouleurdesecrans"
        Me.Pacouleurdesecrans.Size = New System.Drawing.Size(489, 231)
        Me.Pacouleurdesecrans.TabIndex = 0
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.Location = New System.Drawing.Point(259, 166)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(202, 28)
        Me.Button6.TabIndex = 7
        Me.Button6.Text = "Rétablir la couleur par défaut."
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.Location = New System.Drawing.Point(259, 138)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(202, 28)
        Me.Button5.TabIndex = 6
        Me.Button5.Text = "Rétablir la couleur par défaut."
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Location = New System.Drawing.Point(259, 111)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(202, 27)
        Me.Button4.TabIndex = 5
        Me.Button4.Text = "Rétablir la couleur par défaut."
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Location = New System.Drawing.Point(259, 83)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(202, 28)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Rétablir la couleur par défaut."
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Location = New System.Drawing.Point(259, 52)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(202, 31)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Rétablir la couleur par défaut."
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(38, 65)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(202, 46)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Sélectionner une couleur..."
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(19, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(298, 19)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Choississez la couleur de fond des écrans"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.PanelLOV)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(806, 257)
        Me.TabPage1.TabIndex = 5
        Me.TabPage1.Text = "Liste de choix"
        '
        'PanelLOV
        '
        Me.PanelLOV.BackColor = System.Drawing.Color.Transparent
        Me.PanelLOV.Controls.Add(Me.LabelInfoLOV)
        Me.PanelLOV.Controls.Add(Me.Label11)
        Me.PanelLOV.Controls.Add(Me.RB_LOV_DEUX_ANS)
        Me.PanelLOV.Controls.Add(Me.RB_LOV_CINQ_ANS)
        Me.PanelLOV.Controls.Add(Me.RB_LOV_TOUT)
        Me.PanelLOV.Location = New System.Drawing.Point(6, 9)
        Me.PanelLOV.Name = "PanelLOV"
        Me.PanelLOV.Size = New System.Drawing.Size(503, 231)
        Me.PanelLOV.TabIndex = 0
        '
        'LabelInfoLOV
        '
        Me.LabelInfoLOV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfoLOV.Location = New System.Drawing.Point(10, 167)
        Me.LabelInfoLOV.Name = "LabelInfoLOV"
        Me.LabelInfoLOV.Size = New System.Drawing.Size(470, 46)
        Me.LabelInfoLOV.TabIndex = 4
        Me.LabelInfoLOV.Text = "Cette sélection vous donne toutes les informations disponibles dans votre troupeau. Mais le temps d'ouverture des écrans peut être un peu plus long selon la quantité d'information dans votre troupeau."
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(4, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(486, 46)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Vous pouvez choisir combien de temps dans le passé le logiciel doit chercher pour remplir les listes de choix (Ex:Liste des taureaux, liste des infusions mammaires, liste de commentaires, etc.)"
        '
        'RB_LOV_DEUX_ANS
        '
        Me.RB_LOV_DEUX_ANS.Location = New System.Drawing.Point(5, 125)
        Me.RB_LOV_DEUX_ANS.Name = "RB_LOV_DEUX_ANS"
        Me.RB_LOV_DEUX_ANS.Size = New System.Drawing.Size(264, 27)
        Me.RB_LOV_DEUX_ANS.TabIndex = 2
        Me.RB_LOV_DEUX_ANS.Text = "Les deux dernières années seulement"
        '
        'RB_LOV_CINQ_ANS
        '
        Me.RB_LOV_CINQ_ANS.Location = New System.Drawing.Point(5, 97)
        Me.RB_LOV_CINQ_ANS.Name = "RB_LOV_CINQ_ANS"
        Me.RB_LOV_CINQ_ANS.Size = New System.Drawing.Size(259, 28)
        Me.RB_LOV_CINQ_ANS.TabIndex = 1
        Me.RB_LOV_CINQ_ANS.Text = "Les cinq dernières années seulement"
        '
        'RB_LOV_TOUT
        '
        Me.RB_LOV_TOUT.Checked = True
        Me.RB_LOV_TOUT.Location = New System.Drawing.Point(5, 72)
        Me.RB_LOV_TOUT.Name = "RB_LOV_TOUT"
        Me.RB_LOV_TOUT.Size = New System.Drawing.Size(249, 27)
        Me.RB_LOV_TOUT.TabIndex = 0
        Me.RB_LOV_TOUT.TabStop = True
        Me.RB_LOV_TOUT.Text = "Depuis le début du troupeau"
        '
        'EcranOuverture
        '
        Me.EcranOuverture.Controls.Add(Me.PanelOuverture)
        Me.EcranOuverture.Location = New System.Drawing.Point(4, 25)
        Me.EcranOuverture.Name = "EcranOuverture"
        Me.EcranOuverture.Size = New System.Drawing.Size(806, 257)
        Me.EcranOuverture.TabIndex = 6
        Me.EcranOuverture.Text = "Écran à l'ouverture"
        '
        'PanelOuverture
        '
        Me.PanelOuverture.BackColor = System.Drawing.Color.Transparent
        Me.PanelOuverture.Controls.Add(Me.Label12)
        Me.PanelOuverture.Controls.Add(Me.RB_Grille)
        Me.PanelOuverture.Controls.Add(Me.RB_Roulette)
        Me.PanelOuverture.Location = New System.Drawing.Point(4, 6)
        Me.PanelOuverture.Name = "PanelOuverture"
        Me.PanelOuverture.Size = New System.Drawing.Size(505, 225)
        Me.PanelOuverture.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(10, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(470, 47)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Vous pouvez choisir dans quel onglet de l'écran de régie le programme doit s'ouvrir au démarrage."
        '
        'RB_Grille
        '
        Me.RB_Grille.Location = New System.Drawing.Point(19, 92)
        Me.RB_Grille.Name = "RB_Grille"
        Me.RB_Grille.Size = New System.Drawing.Size(125, 28)
        Me.RB_Grille.TabIndex = 1
        Me.RB_Grille.Text = "Grille"
        '
        'RB_Roulette
        '
        Me.RB_Roulette.Checked = True
        Me.RB_Roulette.Location = New System.Drawing.Point(19, 65)
        Me.RB_Roulette.Name = "RB_Roulette"
        Me.RB_Roulette.Size = New System.Drawing.Size(125, 27)
        Me.RB_Roulette.TabIndex = 0
        Me.RB_Roulette.TabStop = True
        Me.RB_Roulette.Text = "Roulette"
        '
        'PaCanvas
        '
        Me.PaCanvas.BackColor = System.Drawing.SystemColors.Window
        Me.PaCanvas.BackgroundImage = CType(resources.GetObject("PaCanvas.BackgroundImage"), System.Drawing.Image)
        Me.PaCanvas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PaCanvas.Location = New System.Drawing.Point(251, 9)
        Me.PaCanvas.Name = "PaCanvas"
        Me.PaCanvas.Size = New System.Drawing.Size(528, 259)
        Me.PaCanvas.TabIndex = 16
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        Me.ColorDialog1.FullOpen = True
        '
        'ValidationTaureaux
        '
        Me.ValidationTaureaux.Controls.Add(Me.PanelValidTaureaux)
        Me.ValidationTaureaux.Location = New System.Drawing.Point(4, 25)
        Me.ValidationTaureaux.Name = "ValidationTaureaux"
        Me.ValidationTaureaux.Size = New System.Drawing.Size(806, 257)
        Me.ValidationTaureaux.TabIndex = 7
        Me.ValidationTaureaux.Text = "ValidationTaureaux"
        '
        'PanelValidTaureaux
        '
        Me.PanelValidTaureaux.BackColor = System.Drawing.Color.Transparent
        Me.PanelValidTaureaux.Controls.Add(Me.Label15)
        Me.PanelValidTaureaux.Controls.Add(Me.CBValidTaureaux)
        Me.PanelValidTaureaux.Controls.Add(Me.Label14)
        Me.PanelValidTaureaux.Location = New System.Drawing.Point(10, 9)
        Me.PanelValidTaureaux.Name = "PanelValidTaureaux"
        Me.PanelValidTaureaux.Size = New System.Drawing.Size(478, 191)
        Me.PanelValidTaureaux.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(456, 46)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Cochez la case plus bas pour activer la validation sur l'identification du taureaux lors des l'entrées de données."
        '
        'CBValidTaureaux
        '
        Me.CBValidTaureaux.Location = New System.Drawing.Point(16, 64)
        Me.CBValidTaureaux.Name = "CBValidTaureaux"
        Me.CBValidTaureaux.Size = New System.Drawing.Size(192, 24)
        Me.CBValidTaureaux.TabIndex = 5
        Me.CBValidTaureaux.Text = "Activer la validation"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 112)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(456, 46)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Le format valide pour les identification est "
        '
        'Form_Options
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(794, 317)
        Me.Controls.Add(Me.PaCanvas)
        Me.Controls.Add(Me.treeView1)
        Me.Controls.Add(Me.LB_date)
        Me.Controls.Add(Me.BT_Annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.TBDate)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Options"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.TabControl1.ResumeLayout(False)
        Me.ListeCodes.ResumeLayout(False)
        Me.PAListeCodes.ResumeLayout(False)
        Me.Codeenevidancec.ResumeLayout(False)
        Me.PACodeEnEvidance.ResumeLayout(False)
        Me.NumeroATQ.ResumeLayout(False)
        Me.PANumeroATQ.ResumeLayout(False)
        Me.RouletteRegie.ResumeLayout(False)
        Me.PaRouletteRegie.ResumeLayout(False)
        Me.Couleurdesecrans.ResumeLayout(False)
        Me.Pacouleurdesecrans.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.PanelLOV.ResumeLayout(False)
        Me.EcranOuverture.ResumeLayout(False)
        Me.PanelOuverture.ResumeLayout(False)
        Me.ValidationTaureaux.ResumeLayout(False)
        Me.PanelValidTaureaux.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
