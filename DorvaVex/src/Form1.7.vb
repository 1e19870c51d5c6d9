Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Code généré par le Concepteur de Windows Form "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"1", "2"}, 0)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MI_selectionnerTroupeau = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MI_Patlq = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.menuCreerUnAnimal = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItemEcranRegie = New System.Windows.Forms.MenuItem
        Me.MenuItemEcranEntree = New System.Windows.Forms.MenuItem
        Me.MenuItemEcranGraph = New System.Windows.Forms.MenuItem
        Me.MenuItemEcranInventaires = New System.Windows.Forms.MenuItem
        Me.MenuItemEcranREcherche = New System.Windows.Forms.MenuItem
        Me.MenuItemEcranRapp = New System.Windows.Forms.MenuItem
        Me.MenuItemInternet = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem_entreededante = New System.Windows.Forms.MenuItem
        Me.MenuItem_dossierProduction = New System.Windows.Forms.MenuItem
        Me.MenuItem_dossiergeneral = New System.Windows.Forms.MenuItem
        Me.MenuItem_Roulette = New System.Windows.Forms.MenuItem
        Me.MenuItem_grille = New System.Windows.Forms.MenuItem
        Me.MenuItemREcherche = New System.Windows.Forms.MenuItem
        Me.MenuItemAssisstants = New System.Windows.Forms.MenuItem
        Me.MenuItemVELA = New System.Windows.Forms.MenuItem
        Me.MenuItemSAIL = New System.Windows.Forms.MenuItem
        Me.MenuItemTAR = New System.Windows.Forms.MenuItem
        Me.MenuItemREF = New System.Windows.Forms.MenuItem
        Me.MenuItemRegie = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItemOcuulaire = New System.Windows.Forms.MenuItem
        Me.MenuItemREspiratoire = New System.Windows.Forms.MenuItem
        Me.MenuItemDivers = New System.Windows.Forms.MenuItem
        Me.MenuItemCutane = New System.Windows.Forms.MenuItem
        Me.MenuItemDigestif = New System.Windows.Forms.MenuItem
        Me.MenuItemMammaire = New System.Windows.Forms.MenuItem
        Me.MenuItemNombil = New System.Windows.Forms.MenuItem
        Me.MenuItemLocomoteur = New System.Windows.Forms.MenuItem
        Me.MenuItemFumier = New System.Windows.Forms.MenuItem
        Me.MenuItemReproduction = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItemIdentification = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItemEvenement = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Marcos = New System.Windows.Forms.MenuItem
        Me.MenuItemProtocoles = New System.Windows.Forms.MenuItem
        Me.MenuItem33 = New System.Windows.Forms.MenuItem
        Me.MenuItemRegistreMedic = New System.Windows.Forms.MenuItem
        Me.MenuItemRegistreTaureaux = New System.Windows.Forms.MenuItem
        Me.MenuItem34 = New System.Windows.Forms.MenuItem
        Me.MIDeveloppement = New System.Windows.Forms.MenuItem
        Me.MenuItem32 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Notes = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.MenuItem29 = New System.Windows.Forms.MenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CBDictio = New System.Windows.Forms.ComboBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.BTActualiserRoulette = New System.Windows.Forms.Button
        Me.LAListeCodes = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.BTWeb = New System.Windows.Forms.Button
        Me.BtRegie = New System.Windows.Forms.Button
        Me.BTEntre = New System.Windows.Forms.Button
        Me.BTInven = New System.Windows.Forms.Button
        Me.BTGraph = New System.Windows.Forms.Button
        Me.BTRecher = New System.Windows.Forms.Button
        Me.BTRapp = New System.Windows.Forms.Button
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TPRegie = New System.Windows.Forms.TabPage
        Me.TCRegie = New System.Windows.Forms.TabControl
        Me.TPRoulette = New System.Windows.Forms.TabPage
        Me.Button1 = New System.Windows.Forms.Button
        Me.TrackBar2 = New System.Windows.Forms.TrackBar
        Me.PanelrouletteVue = New System.Windows.Forms.Panel
        Me.LBRegie = New System.Windows.Forms.ListBox
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.LabelY = New System.Windows.Forms.Label
        Me.LabelX = New System.Windows.Forms.Label
        Me.TPGrille = New System.Windows.Forms.TabPage
        Me.PAGrille_Regie_TOP = New System.Windows.Forms.Panel
        Me.Bt_tableauRegie = New System.Windows.Forms.Button
        Me.BT_apercu_GrilleRegie = New System.Windows.Forms.Button
        Me.BTRegieAssistant = New System.Windows.Forms.Button
        Me.BT_ActualierGrilRegie = New System.Windows.Forms.Button
        Me.PA_GrilleRegie_top = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.LB_FiltreRegie = New System.Windows.Forms.ListBox
        Me.GBRegieStat = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.GBRegie = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.CBfutur = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.CBpasse = New System.Windows.Forms.ComboBox
        Me.LabelPasse = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.TPEntree = New System.Windows.Forms.TabPage
        Me.PAEntre = New System.Windows.Forms.Panel
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.Panel18 = New System.Windows.Forms.Panel
        Me.LBDossier = New System.Windows.Forms.ListBox
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.TBEnter = New System.Windows.Forms.TextBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem31 = New System.Windows.Forms.MenuItem
        Me.MenuItem30 = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.ContexMenuRegie = New System.Windows.Forms.MenuItem
        Me.ContexMenuFiche = New System.Windows.Forms.MenuItem
        Me.ContexMenuGraphique = New System.Windows.Forms.MenuItem
        Me.ContexMenuInventaire = New System.Windows.Forms.MenuItem
        Me.ContexMenuRecherche = New System.Windows.Forms.MenuItem
        Me.ContexMenuRapport = New System.Windows.Forms.MenuItem
        Me.ContexMenuInternet = New System.Windows.Forms.MenuItem
        Me.TBenterDate = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Splitter4 = New System.Windows.Forms.Splitter
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.DsaGraphProd2 = New RentaRen.DSAGraphProd
        Me.DGProduction = New System.Windows.Forms.DataGrid
        Me.Label5 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.Bt_visuel = New System.Windows.Forms.Button
        Me.BT_vueZone = New System.Windows.Forms.Button
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.CBfiltre_sec = New System.Windows.Forms.ComboBox
        Me.LinkLabelRegie = New System.Windows.Forms.LinkLabel
        Me.LinkLabelCutane = New System.Windows.Forms.LinkLabel
        Me.LinkLabelDivers = New System.Windows.Forms.LinkLabel
        Me.LinkLabelOcculaire = New System.Windows.Forms.LinkLabel
        Me.LinkLabelRespiratoire = New System.Windows.Forms.LinkLabel
        Me.LinkLabelLocomoteur = New System.Windows.Forms.LinkLabel
        Me.LinkLabelNombril = New System.Windows.Forms.LinkLabel
        Me.LinkLabelMammaire = New System.Windows.Forms.LinkLabel
        Me.LinkLabelFumier = New System.Windows.Forms.LinkLabel
        Me.LinkLabelReproduction = New System.Windows.Forms.LinkLabel
        Me.LinkLabelDigestif = New System.Windows.Forms.LinkLabel
        Me.PanelGraphIndividuel = New System.Windows.Forms.Panel
        Me.DsaGraphProdButtons2 = New RentaRen.DSAGraphProdButtons
        Me.DsaGraphProdPanel2 = New RentaRen.DSAGraphProdPanel
        Me.LBVelage = New System.Windows.Forms.LinkLabel
        Me.LBref = New System.Windows.Forms.LinkLabel
        Me.LBTar = New System.Windows.Forms.LinkLabel
        Me.BTIden = New System.Windows.Forms.Button
        Me.LBSaillie = New System.Windows.Forms.LinkLabel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.CBfiltre = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.TPInven = New System.Windows.Forms.TabPage
        Me.PAInven = New System.Windows.Forms.Panel
        Me.SplitterInven = New System.Windows.Forms.Splitter
        Me.PaInvenClient = New System.Windows.Forms.Panel
        Me.PanelLimit_paysage = New System.Windows.Forms.Panel
        Me.Label18 = New System.Windows.Forms.Label
        Me.Panel19 = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.DGInven = New System.Windows.Forms.DataGrid
        Me.PAInvenTop = New System.Windows.Forms.Panel
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.BTNewInven = New System.Windows.Forms.Button
        Me.BTCopieInven = New System.Windows.Forms.Button
        Me.LBTitresCOL = New System.Windows.Forms.ListBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.LabelLADescINVEN = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.BT_Inven_Lcol = New System.Windows.Forms.Button
        Me.Bt_inven_apercu = New System.Windows.Forms.Button
        Me.GBInven = New System.Windows.Forms.GroupBox
        Me.CBInven_Actif = New System.Windows.Forms.CheckBox
        Me.CBInven_vaches = New System.Windows.Forms.CheckBox
        Me.CBInven_taures = New System.Windows.Forms.CheckBox
        Me.CBInven_ref = New System.Windows.Forms.CheckBox
        Me.CBInven_ELIM = New System.Windows.Forms.CheckBox
        Me.TPGraph = New System.Windows.Forms.TabPage
        Me.PAgraph = New System.Windows.Forms.Panel
        Me.DsaGraphProd1 = New RentaRen.DSAGraphProd
        Me.DsaGraphProdPanel1 = New RentaRen.DSAGraphProdPanel
        Me.DsaGraphProdButtons1 = New RentaRen.DSAGraphProdButtons
        Me.TPDossier = New System.Windows.Forms.TabPage
        Me.TPRecher = New System.Windows.Forms.TabPage
        Me.PARecher = New System.Windows.Forms.Panel
        Me.PARecherClient = New System.Windows.Forms.Panel
        Me.DGRecherche = New System.Windows.Forms.DataGrid
        Me.PARecherTop = New System.Windows.Forms.Panel
        Me.BTRecher_apercu = New System.Windows.Forms.Button
        Me.GBfiltreREcher = New System.Windows.Forms.GroupBox
        Me.cbrechervaches = New System.Windows.Forms.CheckBox
        Me.CBrechertaure = New System.Windows.Forms.CheckBox
        Me.CBRecherElim = New System.Windows.Forms.CheckBox
        Me.Btcopy = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CBNotes = New System.Windows.Forms.ComboBox
        Me.CBnotes2 = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GBTexteRecherche = New System.Windows.Forms.GroupBox
        Me.RBou = New System.Windows.Forms.RadioButton
        Me.RBet = New System.Windows.Forms.RadioButton
        Me.Lachaine2 = New System.Windows.Forms.Label
        Me.LaCahine1 = New System.Windows.Forms.Label
        Me.CBChaine1 = New System.Windows.Forms.ComboBox
        Me.CBChaine2 = New System.Windows.Forms.ComboBox
        Me.GBDateDeRecherche = New System.Windows.Forms.GroupBox
        Me.DTfin = New System.Windows.Forms.DateTimePicker
        Me.LaFin = New System.Windows.Forms.Label
        Me.LaDebut = New System.Windows.Forms.Label
        Me.DTDebut = New System.Windows.Forms.DateTimePicker
        Me.BTRechercher = New System.Windows.Forms.Button
        Me.TPRapp = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.DGAnimaux = New System.Windows.Forms.DataGrid
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.PanelSousDGanimaux = New System.Windows.Forms.Panel
        Me.Splitter6 = New System.Windows.Forms.Splitter
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.CBElimines = New System.Windows.Forms.CheckBox
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Panel14 = New System.Windows.Forms.Panel
        Me.CBLookFor = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.LabelAucunAnimalSelectionne = New System.Windows.Forms.Label
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TPRegie.SuspendLayout()
        Me.TCRegie.SuspendLayout()
        Me.TPRoulette.SuspendLayout()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TPGrille.SuspendLayout()
        Me.PAGrille_Regie_TOP.SuspendLayout()
        Me.PA_GrilleRegie_top.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GBRegieStat.SuspendLayout()
        Me.GBRegie.SuspendLayout()
        Me.TPEntree.SuspendLayout()
        Me.PAEntre.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel13.SuspendLayout()
        CType(Me.DGProduction, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel12.SuspendLayout()
        Me.PanelGraphIndividuel.SuspendLayout()
        Me.TPInven.SuspendLayout()
        Me.PAInven.SuspendLayout()
        Me.PaInvenClient.SuspendLayout()
        CType(Me.DGInven, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PAInvenTop.SuspendLayout()
        Me.GBInven.SuspendLayout()
        Me.TPGraph.SuspendLayout()
        Me.PAgraph.SuspendLayout()
        Me.TPRecher.SuspendLayout()
        Me.PARecher.SuspendLayout()
        Me.PARecherClient.SuspendLayout()
        CType(Me.DGRecherche, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PARecherTop.SuspendLayout()
        Me.GBfiltreREcher.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GBTexteRecherche.SuspendLayout()
        Me.GBDateDeRecherche.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DGAnimaux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.PanelSousDGanimaux.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem5, Me.MenuItem13, Me.MenuItemAssisstants, Me.MenuItem10, Me.MenuItem18})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MI_selectionnerTroupeau, Me.MenuItem3})
        Me.MenuItem1.Text = "Fichier"
        '
        'MI_selectionnerTroupeau
        '
        Me.MI_selectionnerTroupeau.Index = 0
        Me.MI_selectionnerTroupeau.Text = "Sélection d'un troupeau"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "Quitter"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.MenuItem6, Me.MenuItem9, Me.MenuItem16, Me.MI_Patlq, Me.MenuItem8, Me.MenuItem7, Me.menuCreerUnAnimal})
        Me.MenuItem5.Text = "Entrée"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 0
        Me.MenuItem4.Text = "Entrée croissance/production"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "Entrée du réservoir de lait"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 2
        Me.MenuItem9.Text = "Entrée multiple"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 3
        Me.MenuItem16.Text = "-"
        '
        'MI_Patlq
        '
        Me.MI_Patlq.Index = 4
        Me.MI_Patlq.Text = "Transfert de données TIP  (expérimental)"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 5
        Me.MenuItem8.Text = "Test"
        Me.MenuItem8.Visible = False
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "-"
        '
        'menuCreerUnAnimal
        '
        Me.menuCreerUnAnimal.Index = 7
        Me.menuCreerUnAnimal.Text = "Création d'un nouveau dossier d'animal  (achat)"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 2
        Me.MenuItem13.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemEcranRegie, Me.MenuItemEcranEntree, Me.MenuItemEcranGraph, Me.MenuItemEcranInventaires, Me.MenuItemEcranREcherche, Me.MenuItemEcranRapp, Me.MenuItemInternet, Me.MenuItem14, Me.MenuItem_entreededante, Me.MenuItem_dossierProduction, Me.MenuItem_dossiergeneral, Me.MenuItem_Roulette, Me.MenuItem_grille, Me.MenuItemREcherche})
        Me.MenuItem13.Text = "É&crans"
        '
        'MenuItemEcranRegie
        '
        Me.MenuItemEcranRegie.Index = 0
        Me.MenuItemEcranRegie.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.MenuItemEcranRegie.Text = "&Régie"
        '
        'MenuItemEcranEntree
        '
        Me.MenuItemEcranEntree.Index = 1
        Me.MenuItemEcranEntree.Shortcut = System.Windows.Forms.Shortcut.F6
        Me.MenuItemEcranEntree.Text = "&Fiche de l'animal"
        '
        'MenuItemEcranGraph
        '
        Me.MenuItemEcranGraph.Index = 2
        Me.MenuItemEcranGraph.Shortcut = System.Windows.Forms.Shortcut.F7
        Me.MenuItemEcranGraph.Text = "&Graphiques"
        '
        'MenuItemEcranInventaires
        '
        Me.MenuItemEcranInventaires.Index = 3
        Me.MenuItemEcranInventaires.Shortcut = System.Windows.Forms.Shortcut.F8
        Me.MenuItemEcranInventaires.Text = "&Inventaires"
        '
        'MenuItemEcranREcherche
        '
        Me.MenuItemEcranREcherche.Index = 4
        Me.MenuItemEcranREcherche.Shortcut = System.Windows.Forms.Shortcut.F9
        Me.MenuItemEcranREcherche.Text = "Re&cherche"
        '
        'MenuItemEcranRapp
        '
        Me.MenuItemEcranRapp.Index = 5
        Me.MenuItemEcranRapp.Shortcut = System.Windows.Forms.Shortcut.F10
        Me.MenuItemEcranRapp.Text = "Rapports"
        '
        'MenuItemInternet
        '
        Me.MenuItemInternet.Index = 6
        Me.MenuItemInternet.Shortcut = System.Windows.Forms.Shortcut.F11
        Me.MenuItemInternet.Text = "Internet"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 7
        Me.MenuItem14.Text = "-"
        '
        'MenuItem_entreededante
        '
        Me.MenuItem_entreededante.Index = 8
        Me.MenuItem_entreededante.Shortcut = System.Windows.Forms.Shortcut.F2
        Me.MenuItem_entreededante.Text = "Entrées de santé"
        '
        'MenuItem_dossierProduction
        '
        Me.MenuItem_dossierProduction.Index = 9
        Me.MenuItem_dossierProduction.Shortcut = System.Windows.Forms.Shortcut.F3
        Me.MenuItem_dossierProduction.Text = "Dossier de production"
        '
        'MenuItem_dossiergeneral
        '
        Me.MenuItem_dossiergeneral.Index = 10
        Me.MenuItem_dossiergeneral.Shortcut = System.Windows.Forms.Shortcut.F4
        Me.MenuItem_dossiergeneral.Text = "Dossier général"
        '
        'MenuItem_Roulette
        '
        Me.MenuItem_Roulette.Index = 11
        Me.MenuItem_Roulette.Shortcut = System.Windows.Forms.Shortcut.ShiftF2
        Me.MenuItem_Roulette.Text = "Roulette de régie"
        '
        'MenuItem_grille
        '
        Me.MenuItem_grille.Index = 12
        Me.MenuItem_grille.Shortcut = System.Windows.Forms.Shortcut.ShiftF3
        Me.MenuItem_grille.Text = "Grille de régie"
        '
        'MenuItemREcherche
        '
        Me.MenuItemREcherche.Index = 13
        Me.MenuItemREcherche.Shortcut = System.Windows.Forms.Shortcut.F12
        Me.MenuItemREcherche.Text = "&Rechercher un animal grâce à son numéro"
        Me.MenuItemREcherche.Visible = False
        '
        'MenuItemAssisstants
        '
        Me.MenuItemAssisstants.Index = 3
        Me.MenuItemAssisstants.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemVELA, Me.MenuItemSAIL, Me.MenuItemTAR, Me.MenuItemREF, Me.MenuItemRegie, Me.MenuItem15, Me.MenuItemOcuulaire, Me.MenuItemREspiratoire, Me.MenuItemDivers, Me.MenuItemCutane, Me.MenuItemDigestif, Me.MenuItemMammaire, Me.MenuItemNombil, Me.MenuItemLocomoteur, Me.MenuItemFumier, Me.MenuItemReproduction, Me.MenuItem11, Me.MenuItemIdentification, Me.MenuItem12, Me.MenuItemEvenement})
        Me.MenuItemAssisstants.Text = "Assistants"
        '
        'MenuItemVELA
        '
        Me.MenuItemVELA.Index = 0
        Me.MenuItemVELA.Text = "&Vêlage"
        '
        'MenuItemSAIL
        '
        Me.MenuItemSAIL.Index = 1
        Me.MenuItemSAIL.Text = "&Saillie et Chaleur"
        '
        'MenuItemTAR
        '
        Me.MenuItemTAR.Index = 2
        Me.MenuItemTAR.Text = "&Tarissement"
        '
        'MenuItemREF
        '
        Me.MenuItemREF.Index = 3
        Me.MenuItemREF.Text = "&Réforme"
        '
        'MenuItemRegie
        '
        Me.MenuItemRegie.Index = 4
        Me.MenuItemRegie.Text = "Régie"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 5
        Me.MenuItem15.Text = "-"
        '
        'MenuItemOcuulaire
        '
        Me.MenuItemOcuulaire.Index = 6
        Me.MenuItemOcuulaire.Text = "&Oculaire"
        '
        'MenuItemREspiratoire
        '
        Me.MenuItemREspiratoire.Index = 7
        Me.MenuItemREspiratoire.Text = "Respir&atoire"
        '
        'MenuItemDivers
        '
        Me.MenuItemDivers.Index = 8
        Me.MenuItemDivers.Text = "&Divers"
        '
        'MenuItemCutane
        '
        Me.MenuItemCutane.Index = 9
        Me.MenuItemCutane.Text = "&Cutané"
        '
        'MenuItemDigestif
        '
        Me.MenuItemDigestif.Index = 10
        Me.MenuItemDigestif.Text = "D&igestif"
        '
        'MenuItemMammaire
        '
        Me.MenuItemMammaire.Index = 11
        Me.MenuItemMammaire.Text = "&Mammaire"
        '
        'MenuItemNombil
        '
        Me.MenuItemNombil.Index = 12
        Me.MenuItemNombil.Text = "&Nombril"
        '
        'MenuItemLocomoteur
        '
        Me.MenuItemLocomoteur.Index = 13
        Me.MenuItemLocomoteur.Text = "&Locomoteur"
        '
        'MenuItemFumier
        '
        Me.MenuItemFumier.Index = 14
        Me.MenuItemFumier.Text = "&Fumier"
        '
        'MenuItemReproduction
        '
        Me.MenuItemReproduction.Index = 15
        Me.MenuItemReproduction.Text = "R&eproduction"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 16
        Me.MenuItem11.Text = "-"
        '
        'MenuItemIdentification
        '
        Me.MenuItemIdentification.Index = 17
        Me.MenuItemIdentification.Text = "Identific&ation"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 18
        Me.MenuItem12.Text = "-"
        Me.MenuItem12.Visible = False
        '
        'MenuItemEvenement
        '
        Me.MenuItemEvenement.Index = 19
        Me.MenuItemEvenement.Text = "Écran d'interprétation de codes"
        Me.MenuItemEvenement.Visible = False
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 4
        Me.MenuItem10.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Marcos, Me.MenuItemProtocoles, Me.MenuItem33, Me.MenuItemRegistreMedic, Me.MenuItemRegistreTaureaux, Me.MenuItem34, Me.MIDeveloppement, Me.MenuItem32, Me.MenuItem_Notes, Me.MenuItem25, Me.MenuItem21, Me.MenuItem2, Me.MenuItem17})
        Me.MenuItem10.Text = "Outils"
        '
        'MenuItem_Marcos
        '
        Me.MenuItem_Marcos.Index = 0
        Me.MenuItem_Marcos.Text = "Macros"
        '
        'MenuItemProtocoles
        '
        Me.MenuItemProtocoles.Index = 1
        Me.MenuItemProtocoles.Text = "Liste des protocoles"
        '
        'MenuItem33
        '
        Me.MenuItem33.Index = 2
        Me.MenuItem33.Text = "-"
        '
        'MenuItemRegistreMedic
        '
        Me.MenuItemRegistreMedic.Index = 3
        Me.MenuItemRegistreMedic.Text = "Liste des médicaments personnalisés"
        '
        'MenuItemRegistreTaureaux
        '
        Me.MenuItemRegistreTaureaux.Index = 4
        Me.MenuItemRegistreTaureaux.Text = "Liste des taureaux prioritaires"
        '
        'MenuItem34
        '
        Me.MenuItem34.Index = 5
        Me.MenuItem34.Text = "-"
        '
        'MIDeveloppement
        '
        Me.MIDeveloppement.Index = 6
        Me.MIDeveloppement.Text = "Diagramme des période de lactations"
        '
        'MenuItem32
        '
        Me.MenuItem32.Index = 7
        Me.MenuItem32.Text = "-"
        '
        'MenuItem_Notes
        '
        Me.MenuItem_Notes.Index = 8
        Me.MenuItem_Notes.Text = "Gestionnaire des notes de travail"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 9
        Me.MenuItem25.Text = "Tableau de Régie"
        Me.MenuItem25.Visible = False
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 10
        Me.MenuItem21.Text = "-"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 11
        Me.MenuItem2.Text = "Sélecteurs"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 12
        Me.MenuItem17.Text = "Options"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 5
        Me.MenuItem18.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem19, Me.MenuItem22, Me.MenuItem23, Me.MenuItem24, Me.MenuItem20, Me.MenuItem26, Me.MenuItem29})
        Me.MenuItem18.Text = "Aide"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 0
        Me.MenuItem19.Text = "Aide"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 1
        Me.MenuItem22.Text = "Nouveautés version 8.2"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 2
        Me.MenuItem23.Text = "Astuces"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 3
        Me.MenuItem24.Text = "-"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 4
        Me.MenuItem20.Text = "À propos"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 5
        Me.MenuItem26.Text = "Dossier de santé (Format visuel)"
        Me.MenuItem26.Visible = False
        '
        'MenuItem29
        '
        Me.MenuItem29.Index = 6
        Me.MenuItem29.Text = "Prototype"
        Me.MenuItem29.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.CBDictio)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.BTActualiserRoulette)
        Me.Panel1.Controls.Add(Me.LAListeCodes)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(920, 28)
        Me.Panel1.TabIndex = 3
        '
        'CBDictio
        '
        Me.CBDictio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CBDictio.BackColor = System.Drawing.SystemColors.Info
        Me.CBDictio.DropDownWidth = 250
        Me.CBDictio.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpKeyword(Me.CBDictio, "Liste des codes")
        Me.HelpProvider1.SetHelpNavigator(Me.CBDictio, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.CBDictio, "Liste des codes")
        Me.CBDictio.Location = New System.Drawing.Point(625, 5)
        Me.CBDictio.MaxDropDownItems = 35
        Me.CBDictio.Name = "CBDictio"
        Me.HelpProvider1.SetShowHelp(Me.CBDictio, True)
        Me.CBDictio.Size = New System.Drawing.Size(200, 17)
        Me.CBDictio.TabIndex = 7
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.Enabled = False
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Location = New System.Drawing.Point(5, 2)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(72, 22)
        Me.Button4.TabIndex = 10
        '
        'BTActualiserRoulette
        '
        Me.BTActualiserRoulette.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTActualiserRoulette.BackColor = System.Drawing.Color.White
        Me.BTActualiserRoulette.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTActualiserRoulette.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.BTActualiserRoulette.Location = New System.Drawing.Point(832, 2)
        Me.BTActualiserRoulette.Name = "BTActualiserRoulette"
        Me.BTActualiserRoulette.Size = New System.Drawing.Size(80, 22)
        Me.BTActualiserRoulette.TabIndex = 2
        Me.BTActualiserRoulette.Text = "Actualiser"
        '
        'LAListeCodes
        '
        Me.LAListeCodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LAListeCodes.BackColor = System.Drawing.Color.White
        Me.LAListeCodes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LAListeCodes.Location = New System.Drawing.Point(535, 2)
        Me.LAListeCodes.Name = "LAListeCodes"
        Me.LAListeCodes.Size = New System.Drawing.Size(295, 22)
        Me.LAListeCodes.TabIndex = 8
        Me.LAListeCodes.Text = " Liste des codes : "
        Me.LAListeCodes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(483, 7)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(44, 14)
        Me.Button2.TabIndex = 0
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(10, 10)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.White
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.AutoScrollMargin = New System.Drawing.Size(3, 4)
        Me.Panel2.AutoScrollMinSize = New System.Drawing.Size(5, 6)
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Controls.Add(Me.Panel8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.DockPadding.All = 1
        Me.Panel2.Location = New System.Drawing.Point(0, 28)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(80, 624)
        Me.Panel2.TabIndex = 4
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.Silver
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.BTWeb)
        Me.Panel9.Controls.Add(Me.BtRegie)
        Me.Panel9.Controls.Add(Me.BTEntre)
        Me.Panel9.Controls.Add(Me.BTInven)
        Me.Panel9.Controls.Add(Me.BTGraph)
        Me.Panel9.Controls.Add(Me.BTRecher)
        Me.Panel9.Controls.Add(Me.BTRapp)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(1, 19)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(78, 604)
        Me.Panel9.TabIndex = 10
        '
        'BTWeb
        '
        Me.BTWeb.BackColor = System.Drawing.Color.Transparent
        Me.BTWeb.BackgroundImage = CType(resources.GetObject("BTWeb.BackgroundImage"), System.Drawing.Image)
        Me.BTWeb.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTWeb.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTWeb.ForeColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpKeyword(Me.BTWeb, "INTERNET")
        Me.HelpProvider1.SetHelpNavigator(Me.BTWeb, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BTWeb, "INTERNET")
        Me.BTWeb.Image = CType(resources.GetObject("BTWeb.Image"), System.Drawing.Image)
        Me.BTWeb.Location = New System.Drawing.Point(-6, 476)
        Me.BTWeb.Name = "BTWeb"
        Me.HelpProvider1.SetShowHelp(Me.BTWeb, True)
        Me.BTWeb.Size = New System.Drawing.Size(88, 79)
        Me.BTWeb.TabIndex = 7
        Me.BTWeb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtRegie
        '
        Me.BtRegie.BackColor = System.Drawing.Color.Transparent
        Me.BtRegie.BackgroundImage = CType(resources.GetObject("BtRegie.BackgroundImage"), System.Drawing.Image)
        Me.BtRegie.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtRegie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtRegie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtRegie.ForeColor = System.Drawing.Color.Silver
        Me.HelpProvider1.SetHelpKeyword(Me.BtRegie, "Roulette de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.BtRegie, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BtRegie, "Roulette de regie")
        Me.BtRegie.Image = CType(resources.GetObject("BtRegie.Image"), System.Drawing.Image)
        Me.BtRegie.Location = New System.Drawing.Point(-6, 1)
        Me.BtRegie.Name = "BtRegie"
        Me.HelpProvider1.SetShowHelp(Me.BtRegie, True)
        Me.BtRegie.Size = New System.Drawing.Size(88, 79)
        Me.BtRegie.TabIndex = 0
        Me.BtRegie.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTEntre
        '
        Me.BTEntre.BackColor = System.Drawing.Color.Transparent
        Me.BTEntre.BackgroundImage = CType(resources.GetObject("BTEntre.BackgroundImage"), System.Drawing.Image)
        Me.BTEntre.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTEntre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTEntre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTEntre.ForeColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpKeyword(Me.BTEntre, "Entrees de sante")
        Me.HelpProvider1.SetHelpNavigator(Me.BTEntre, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BTEntre, "Entrees de sante")
        Me.BTEntre.Image = CType(resources.GetObject("BTEntre.Image"), System.Drawing.Image)
        Me.BTEntre.Location = New System.Drawing.Point(-6, 80)
        Me.BTEntre.Name = "BTEntre"
        Me.HelpProvider1.SetShowHelp(Me.BTEntre, True)
        Me.BTEntre.Size = New System.Drawing.Size(88, 79)
        Me.BTEntre.TabIndex = 1
        Me.BTEntre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTInven
        '
        Me.BTInven.BackColor = System.Drawing.Color.Transparent
        Me.BTInven.BackgroundImage = CType(resources.GetObject("BTInven.BackgroundImage"), System.Drawing.Image)
        Me.BTInven.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTInven.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTInven.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTInven.ForeColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpKeyword(Me.BTInven, "Inventaires")
        Me.HelpProvider1.SetHelpNavigator(Me.BTInven, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BTInven, "Inventaires")
        Me.BTInven.Image = CType(resources.GetObject("BTInven.Image"), System.Drawing.Image)
        Me.BTInven.Location = New System.Drawing.Point(-6, 238)
        Me.BTInven.Name = "BTInven"
        Me.HelpProvider1.SetShowHelp(Me.BTInven, True)
        Me.BTInven.Size = New System.Drawing.Size(88, 79)
        Me.BTInven.TabIndex = 3
        Me.BTInven.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTGraph
        '
        Me.BTGraph.BackColor = System.Drawing.Color.Transparent
        Me.BTGraph.BackgroundImage = CType(resources.GetObject("BTGraph.BackgroundImage"), System.Drawing.Image)
        Me.BTGraph.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTGraph.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTGraph.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTGraph.ForeColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpKeyword(Me.BTGraph, "Graphique de troupeau")
        Me.HelpProvider1.SetHelpNavigator(Me.BTGraph, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BTGraph, "Graphique de troupeau")
        Me.BTGraph.Image = CType(resources.GetObject("BTGraph.Image"), System.Drawing.Image)
        Me.BTGraph.Location = New System.Drawing.Point(-6, 159)
        Me.BTGraph.Name = "BTGraph"
        Me.HelpProvider1.SetShowHelp(Me.BTGraph, True)
        Me.BTGraph.Size = New System.Drawing.Size(88, 79)
        Me.BTGraph.TabIndex = 4
        Me.BTGraph.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTRecher
        '
        Me.BTRecher.BackColor = System.Drawing.Color.Transparent
        Me.BTRecher.BackgroundImage = CType(resources.GetObject("BTRecher.BackgroundImage"), System.Drawing.Image)
        Me.BTRecher.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTRecher.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTRecher.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTRecher.ForeColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpKeyword(Me.BTRecher, "Recherche")
        Me.HelpProvider1.SetHelpNavigator(Me.BTRecher, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BTRecher, "Recherche")
        Me.BTRecher.Image = CType(resources.GetObject("BTRecher.Image"), System.Drawing.Image)
        Me.BTRecher.Location = New System.Drawing.Point(-6, 317)
        Me.BTRecher.Name = "BTRecher"
        Me.HelpProvider1.SetShowHelp(Me.BTRecher, True)
        Me.BTRecher.Size = New System.Drawing.Size(88, 79)
        Me.BTRecher.TabIndex = 5
        Me.BTRecher.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTRapp
        '
        Me.BTRapp.BackColor = System.Drawing.Color.Transparent
        Me.BTRapp.BackgroundImage = CType(resources.GetObject("BTRapp.BackgroundImage"), System.Drawing.Image)
        Me.BTRapp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BTRapp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTRapp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTRapp.ForeColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpKeyword(Me.BTRapp, "Rapports")
        Me.HelpProvider1.SetHelpNavigator(Me.BTRapp, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BTRapp, "Rapports")
        Me.BTRapp.Image = CType(resources.GetObject("BTRapp.Image"), System.Drawing.Image)
        Me.BTRapp.Location = New System.Drawing.Point(-6, 396)
        Me.BTRapp.Name = "BTRapp"
        Me.HelpProvider1.SetShowHelp(Me.BTRapp, True)
        Me.BTRapp.Size = New System.Drawing.Size(88, 79)
        Me.BTRapp.TabIndex = 6
        Me.BTRapp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Transparent
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel8.Controls.Add(Me.Label2)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(1, 1)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(78, 18)
        Me.Panel8.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 14)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Raccourcis"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.SteelBlue
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter1.Location = New System.Drawing.Point(80, 28)
        Me.Splitter1.MinExtra = 934
        Me.Splitter1.MinSize = 20
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(5, 624)
        Me.Splitter1.TabIndex = 5
        Me.Splitter1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TPRegie)
        Me.TabControl1.Controls.Add(Me.TPEntree)
        Me.TabControl1.Controls.Add(Me.TPInven)
        Me.TabControl1.Controls.Add(Me.TPGraph)
        Me.TabControl1.Controls.Add(Me.TPDossier)
        Me.TabControl1.Controls.Add(Me.TPRecher)
        Me.TabControl1.Controls.Add(Me.TPRapp)
        Me.TabControl1.Location = New System.Drawing.Point(16, 40)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(632, 520)
        Me.TabControl1.TabIndex = 6
        Me.TabControl1.Visible = False
        '
        'TPRegie
        '
        Me.TPRegie.BackColor = System.Drawing.Color.Transparent
        Me.TPRegie.Controls.Add(Me.TCRegie)
        Me.HelpProvider1.SetHelpKeyword(Me.TPRegie, "Grille de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.TPRegie, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.TPRegie, "Grille de regie")
        Me.TPRegie.Location = New System.Drawing.Point(4, 22)
        Me.TPRegie.Name = "TPRegie"
        Me.HelpProvider1.SetShowHelp(Me.TPRegie, True)
        Me.TPRegie.Size = New System.Drawing.Size(624, 494)
        Me.TPRegie.TabIndex = 0
        Me.TPRegie.Text = "Regie"
        '
        'TCRegie
        '
        Me.TCRegie.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TCRegie.Controls.Add(Me.TPRoulette)
        Me.TCRegie.Controls.Add(Me.TPGrille)
        Me.TCRegie.Location = New System.Drawing.Point(8, 8)
        Me.TCRegie.Name = "TCRegie"
        Me.TCRegie.Padding = New System.Drawing.Point(0, 0)
        Me.TCRegie.SelectedIndex = 0
        Me.TCRegie.Size = New System.Drawing.Size(720, 448)
        Me.TCRegie.TabIndex = 1
        '
        'TPRoulette
        '
        Me.TPRoulette.BackColor = System.Drawing.Color.Transparent
        Me.TPRoulette.Controls.Add(Me.Button1)
        Me.TPRoulette.Controls.Add(Me.TrackBar2)
        Me.TPRoulette.Controls.Add(Me.PanelrouletteVue)
        Me.TPRoulette.Controls.Add(Me.LBRegie)
        Me.TPRoulette.Controls.Add(Me.TrackBar1)
        Me.TPRoulette.Controls.Add(Me.LabelY)
        Me.TPRoulette.Controls.Add(Me.LabelX)
        Me.TPRoulette.Cursor = System.Windows.Forms.Cursors.Hand
        Me.HelpProvider1.SetHelpKeyword(Me.TPRoulette, "Roulette de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.TPRoulette, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.TPRoulette, "Roulette de regie")
        Me.TPRoulette.Location = New System.Drawing.Point(4, 4)
        Me.TPRoulette.Name = "TPRoulette"
        Me.HelpProvider1.SetShowHelp(Me.TPRoulette, True)
        Me.TPRoulette.Size = New System.Drawing.Size(712, 422)
        Me.TPRoulette.TabIndex = 0
        Me.TPRoulette.Text = "Roulette"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Purple
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Button1.Location = New System.Drawing.Point(472, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(10, 10)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "56"
        '
        'TrackBar2
        '
        Me.TrackBar2.AutoSize = False
        Me.TrackBar2.BackColor = System.Drawing.Color.White
        Me.TrackBar2.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpProvider1.SetHelpKeyword(Me.TrackBar2, "Roulette de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.TrackBar2, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.TrackBar2, "Roulette de regie")
        Me.TrackBar2.LargeChange = 2
        Me.TrackBar2.Location = New System.Drawing.Point(470, 8)
        Me.TrackBar2.Maximum = 75
        Me.TrackBar2.Minimum = 45
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.HelpProvider1.SetShowHelp(Me.TrackBar2, True)
        Me.TrackBar2.Size = New System.Drawing.Size(20, 216)
        Me.TrackBar2.TabIndex = 10
        Me.TrackBar2.Value = 60
        Me.TrackBar2.Visible = False
        '
        'PanelrouletteVue
        '
        Me.PanelrouletteVue.BackColor = System.Drawing.Color.Transparent
        Me.PanelrouletteVue.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.HelpProvider1.SetHelpKeyword(Me.PanelrouletteVue, "Roulette de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.PanelrouletteVue, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.PanelrouletteVue, "Roulette de regie")
        Me.PanelrouletteVue.Location = New System.Drawing.Point(8, 216)
        Me.PanelrouletteVue.Name = "PanelrouletteVue"
        Me.HelpProvider1.SetShowHelp(Me.PanelrouletteVue, True)
        Me.PanelrouletteVue.Size = New System.Drawing.Size(488, 112)
        Me.PanelrouletteVue.TabIndex = 9
        '
        'LBRegie
        '
        Me.LBRegie.BackColor = System.Drawing.Color.Silver
        Me.LBRegie.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBRegie.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBRegie.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.HelpProvider1.SetHelpKeyword(Me.LBRegie, "Roulette de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.LBRegie, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.LBRegie, "Roulette de regie")
        Me.LBRegie.Location = New System.Drawing.Point(504, 240)
        Me.LBRegie.Name = "LBRegie"
        Me.HelpProvider1.SetShowHelp(Me.LBRegie, True)
        Me.LBRegie.Size = New System.Drawing.Size(110, 171)
        Me.LBRegie.TabIndex = 6
        Me.LBRegie.Visible = False
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.BackColor = System.Drawing.Color.White
        Me.TrackBar1.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpProvider1.SetHelpKeyword(Me.TrackBar1, "Roulette de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.TrackBar1, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.TrackBar1, "Roulette de regie")
        Me.TrackBar1.LargeChange = 2
        Me.TrackBar1.Location = New System.Drawing.Point(32, 40)
        Me.TrackBar1.Maximum = 15
        Me.TrackBar1.Name = "TrackBar1"
        Me.HelpProvider1.SetShowHelp(Me.TrackBar1, True)
        Me.TrackBar1.Size = New System.Drawing.Size(100, 20)
        Me.TrackBar1.TabIndex = 3
        '
        'LabelY
        '
        Me.LabelY.BackColor = System.Drawing.SystemColors.Control
        Me.LabelY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelY.Location = New System.Drawing.Point(40, 8)
        Me.LabelY.Name = "LabelY"
        Me.LabelY.Size = New System.Drawing.Size(32, 16)
        Me.LabelY.TabIndex = 1
        Me.LabelY.Text = "0"
        Me.LabelY.Visible = False
        '
        'LabelX
        '
        Me.LabelX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelX.Location = New System.Drawing.Point(8, 8)
        Me.LabelX.Name = "LabelX"
        Me.LabelX.Size = New System.Drawing.Size(32, 16)
        Me.LabelX.TabIndex = 0
        Me.LabelX.Text = "0"
        Me.LabelX.Visible = False
        '
        'TPGrille
        '
        Me.TPGrille.BackColor = System.Drawing.Color.Transparent
        Me.TPGrille.Controls.Add(Me.PAGrille_Regie_TOP)
        Me.TPGrille.Controls.Add(Me.PA_GrilleRegie_top)
        Me.TPGrille.DockPadding.Bottom = 1
        Me.TPGrille.Location = New System.Drawing.Point(4, 4)
        Me.TPGrille.Name = "TPGrille"
        Me.TPGrille.Size = New System.Drawing.Size(712, 422)
        Me.TPGrille.TabIndex = 1
        Me.TPGrille.Text = "Grille"
        '
        'PAGrille_Regie_TOP
        '
        Me.PAGrille_Regie_TOP.Controls.Add(Me.Bt_tableauRegie)
        Me.PAGrille_Regie_TOP.Controls.Add(Me.BT_apercu_GrilleRegie)
        Me.PAGrille_Regie_TOP.Controls.Add(Me.BTRegieAssistant)
        Me.PAGrille_Regie_TOP.Controls.Add(Me.BT_ActualierGrilRegie)
        Me.PAGrille_Regie_TOP.Location = New System.Drawing.Point(20, 104)
        Me.PAGrille_Regie_TOP.Name = "PAGrille_Regie_TOP"
        Me.PAGrille_Regie_TOP.Size = New System.Drawing.Size(493, 208)
        Me.PAGrille_Regie_TOP.TabIndex = 14
        '
        'Bt_tableauRegie
        '
        Me.Bt_tableauRegie.BackColor = System.Drawing.Color.White
        Me.Bt_tableauRegie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.Bt_tableauRegie, "TABLEAU_DE_REGIE")
        Me.HelpProvider1.SetHelpNavigator(Me.Bt_tableauRegie, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.Bt_tableauRegie, "TABLEAU_DE_REGIE")
        Me.Bt_tableauRegie.Location = New System.Drawing.Point(16, 120)
        Me.Bt_tableauRegie.Name = "Bt_tableauRegie"
        Me.HelpProvider1.SetShowHelp(Me.Bt_tableauRegie, True)
        Me.Bt_tableauRegie.Size = New System.Drawing.Size(100, 22)
        Me.Bt_tableauRegie.TabIndex = 4
        Me.Bt_tableauRegie.Text = "Format tableau"
        '
        'BT_apercu_GrilleRegie
        '
        Me.BT_apercu_GrilleRegie.BackColor = System.Drawing.Color.White
        Me.BT_apercu_GrilleRegie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.BT_apercu_GrilleRegie, "Grille de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.BT_apercu_GrilleRegie, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BT_apercu_GrilleRegie, "Grille de regie")
        Me.BT_apercu_GrilleRegie.Location = New System.Drawing.Point(13, 14)
        Me.BT_apercu_GrilleRegie.Name = "BT_apercu_GrilleRegie"
        Me.HelpProvider1.SetShowHelp(Me.BT_apercu_GrilleRegie, True)
        Me.BT_apercu_GrilleRegie.Size = New System.Drawing.Size(100, 22)
        Me.BT_apercu_GrilleRegie.TabIndex = 3
        Me.BT_apercu_GrilleRegie.Text = "Aperçu..."
        '
        'BTRegieAssistant
        '
        Me.BTRegieAssistant.BackColor = System.Drawing.Color.White
        Me.BTRegieAssistant.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.BTRegieAssistant, "Grille de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.BTRegieAssistant, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BTRegieAssistant, "Grille de regie")
        Me.BTRegieAssistant.Location = New System.Drawing.Point(13, 49)
        Me.BTRegieAssistant.Name = "BTRegieAssistant"
        Me.HelpProvider1.SetShowHelp(Me.BTRegieAssistant, True)
        Me.BTRegieAssistant.Size = New System.Drawing.Size(100, 22)
        Me.BTRegieAssistant.TabIndex = 2
        Me.BTRegieAssistant.Text = "Assistant"
        '
        'BT_ActualierGrilRegie
        '
        Me.BT_ActualierGrilRegie.BackColor = System.Drawing.Color.White
        Me.BT_ActualierGrilRegie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.BT_ActualierGrilRegie, "Grille de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.BT_ActualierGrilRegie, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BT_ActualierGrilRegie, "Grille de regie")
        Me.BT_ActualierGrilRegie.Location = New System.Drawing.Point(13, 83)
        Me.BT_ActualierGrilRegie.Name = "BT_ActualierGrilRegie"
        Me.HelpProvider1.SetShowHelp(Me.BT_ActualierGrilRegie, True)
        Me.BT_ActualierGrilRegie.Size = New System.Drawing.Size(100, 23)
        Me.BT_ActualierGrilRegie.TabIndex = 1
        Me.BT_ActualierGrilRegie.Text = "Rafraichir"
        Me.BT_ActualierGrilRegie.Visible = False
        '
        'PA_GrilleRegie_top
        '
        Me.PA_GrilleRegie_top.BackColor = System.Drawing.Color.Transparent
        Me.PA_GrilleRegie_top.Controls.Add(Me.GroupBox2)
        Me.PA_GrilleRegie_top.Controls.Add(Me.GBRegieStat)
        Me.PA_GrilleRegie_top.Controls.Add(Me.GBRegie)
        Me.PA_GrilleRegie_top.Dock = System.Windows.Forms.DockStyle.Top
        Me.PA_GrilleRegie_top.Location = New System.Drawing.Point(0, 0)
        Me.PA_GrilleRegie_top.Name = "PA_GrilleRegie_top"
        Me.PA_GrilleRegie_top.Size = New System.Drawing.Size(712, 83)
        Me.PA_GrilleRegie_top.TabIndex = 13
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LB_FiltreRegie)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(96, 72)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filtre"
        '
        'LB_FiltreRegie
        '
        Me.LB_FiltreRegie.BackColor = System.Drawing.Color.Silver
        Me.LB_FiltreRegie.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LB_FiltreRegie.ForeColor = System.Drawing.Color.SteelBlue
        Me.HelpProvider1.SetHelpKeyword(Me.LB_FiltreRegie, "Grille de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.LB_FiltreRegie, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.LB_FiltreRegie, "Grille de regie")
        Me.LB_FiltreRegie.Items.AddRange(New Object() {"Journalier", "Hebdomadaire", "Tout"})
        Me.LB_FiltreRegie.Location = New System.Drawing.Point(3, 17)
        Me.LB_FiltreRegie.Name = "LB_FiltreRegie"
        Me.HelpProvider1.SetShowHelp(Me.LB_FiltreRegie, True)
        Me.LB_FiltreRegie.Size = New System.Drawing.Size(87, 43)
        Me.LB_FiltreRegie.TabIndex = 11
        '
        'GBRegieStat
        '
        Me.GBRegieStat.Controls.Add(Me.Label24)
        Me.GBRegieStat.Controls.Add(Me.Label30)
        Me.GBRegieStat.Location = New System.Drawing.Point(302, 7)
        Me.GBRegieStat.Name = "GBRegieStat"
        Me.GBRegieStat.Size = New System.Drawing.Size(186, 72)
        Me.GBRegieStat.TabIndex = 10
        Me.GBRegieStat.TabStop = False
        Me.GBRegieStat.Text = "Achèvement de l'entrée de régie"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.OrangeRed
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(10, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(157, 16)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Passé : "
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.White
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(10, 46)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(157, 16)
        Me.Label30.TabIndex = 1
        Me.Label30.Text = "Aujourd'hui   : "
        '
        'GBRegie
        '
        Me.GBRegie.Controls.Add(Me.Label10)
        Me.GBRegie.Controls.Add(Me.CBfutur)
        Me.GBRegie.Controls.Add(Me.Label22)
        Me.GBRegie.Controls.Add(Me.CBpasse)
        Me.GBRegie.Controls.Add(Me.LabelPasse)
        Me.GBRegie.Controls.Add(Me.Label23)
        Me.HelpProvider1.SetHelpKeyword(Me.GBRegie, "Grille de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.GBRegie, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.GBRegie, "Grille de regie")
        Me.GBRegie.Location = New System.Drawing.Point(102, 7)
        Me.GBRegie.Name = "GBRegie"
        Me.HelpProvider1.SetShowHelp(Me.GBRegie, True)
        Me.GBRegie.Size = New System.Drawing.Size(194, 72)
        Me.GBRegie.TabIndex = 9
        Me.GBRegie.TabStop = False
        Me.GBRegie.Text = "Période d'affichage :"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(7, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(13, 20)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "à"
        '
        'CBfutur
        '
        Me.CBfutur.BackColor = System.Drawing.Color.LightBlue
        Me.CBfutur.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBfutur.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBfutur.ForeColor = System.Drawing.Color.Black
        Me.HelpProvider1.SetHelpKeyword(Me.CBfutur, "Grille de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.CBfutur, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.CBfutur, "Grille de regie")
        Me.CBfutur.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.CBfutur.Location = New System.Drawing.Point(28, 43)
        Me.CBfutur.MaxDropDownItems = 11
        Me.CBfutur.Name = "CBfutur"
        Me.HelpProvider1.SetShowHelp(Me.CBfutur, True)
        Me.CBfutur.Size = New System.Drawing.Size(40, 21)
        Me.CBfutur.TabIndex = 5
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(73, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(114, 16)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "jours dans le passé"
        '
        'CBpasse
        '
        Me.CBpasse.BackColor = System.Drawing.Color.OrangeRed
        Me.CBpasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBpasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBpasse.ForeColor = System.Drawing.Color.Black
        Me.HelpProvider1.SetHelpKeyword(Me.CBpasse, "Grille de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.CBpasse, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.CBpasse, "Grille de regie")
        Me.CBpasse.Items.AddRange(New Object() {"5", "4", "3", "2", "1", "0"})
        Me.CBpasse.Location = New System.Drawing.Point(29, 16)
        Me.CBpasse.Name = "CBpasse"
        Me.HelpProvider1.SetShowHelp(Me.CBpasse, True)
        Me.CBpasse.Size = New System.Drawing.Size(40, 21)
        Me.CBpasse.TabIndex = 4
        '
        'LabelPasse
        '
        Me.LabelPasse.Location = New System.Drawing.Point(7, 19)
        Me.LabelPasse.Name = "LabelPasse"
        Me.LabelPasse.Size = New System.Drawing.Size(24, 16)
        Me.LabelPasse.TabIndex = 6
        Me.LabelPasse.Text = "De"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(33, 42)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(129, 15)
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "jours dans le futur."
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TPEntree
        '
        Me.TPEntree.BackColor = System.Drawing.Color.Transparent
        Me.TPEntree.Controls.Add(Me.PAEntre)
        Me.TPEntree.Location = New System.Drawing.Point(4, 22)
        Me.TPEntree.Name = "TPEntree"
        Me.TPEntree.Size = New System.Drawing.Size(624, 494)
        Me.TPEntree.TabIndex = 1
        Me.TPEntree.Text = "Entree"
        '
        'PAEntre
        '
        Me.PAEntre.BackColor = System.Drawing.Color.Transparent
        Me.PAEntre.Controls.Add(Me.Panel16)
        Me.PAEntre.Controls.Add(Me.Splitter3)
        Me.PAEntre.Controls.Add(Me.TabControl2)
        Me.PAEntre.Controls.Add(Me.Label4)
        Me.PAEntre.Controls.Add(Me.Panel12)
        Me.PAEntre.Dock = System.Windows.Forms.DockStyle.Top
        Me.PAEntre.Location = New System.Drawing.Point(0, 0)
        Me.PAEntre.Name = "PAEntre"
        Me.PAEntre.Size = New System.Drawing.Size(624, 488)
        Me.PAEntre.TabIndex = 0
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.SystemColors.Control
        Me.Panel16.Controls.Add(Me.Panel18)
        Me.Panel16.Controls.Add(Me.Panel17)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel16.Location = New System.Drawing.Point(0, 256)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(624, 40)
        Me.Panel16.TabIndex = 10
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.LBDossier)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel18.DockPadding.Left = 5
        Me.Panel18.DockPadding.Right = 5
        Me.Panel18.Location = New System.Drawing.Point(0, 0)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(624, 2)
        Me.Panel18.TabIndex = 10
        '
        'LBDossier
        '
        Me.LBDossier.BackColor = System.Drawing.Color.LightGray
        Me.LBDossier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LBDossier.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.HelpProvider1.SetHelpKeyword(Me.LBDossier, "Entrees de sante")
        Me.HelpProvider1.SetHelpNavigator(Me.LBDossier, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.LBDossier, "Entrees de sante")
        Me.LBDossier.ItemHeight = 17
        Me.LBDossier.Location = New System.Drawing.Point(5, 0)
        Me.LBDossier.Name = "LBDossier"
        Me.HelpProvider1.SetShowHelp(Me.LBDossier, True)
        Me.LBDossier.Size = New System.Drawing.Size(614, 2)
        Me.LBDossier.TabIndex = 1
        '
        'Panel17
        '
        Me.Panel17.BackColor = System.Drawing.Color.Transparent
        Me.Panel17.Controls.Add(Me.TBEnter)
        Me.Panel17.Controls.Add(Me.TBenterDate)
        Me.Panel17.Controls.Add(Me.Label27)
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel17.DockPadding.Left = 5
        Me.Panel17.DockPadding.Right = 5
        Me.Panel17.Location = New System.Drawing.Point(0, 2)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(624, 38)
        Me.Panel17.TabIndex = 9
        '
        'TBEnter
        '
        Me.TBEnter.ContextMenu = Me.ContextMenu1
        Me.TBEnter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBEnter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpKeyword(Me.TBEnter, "Entrees de sante")
        Me.HelpProvider1.SetHelpNavigator(Me.TBEnter, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.TBEnter, "Entrees de sante")
        Me.TBEnter.Location = New System.Drawing.Point(83, 0)
        Me.TBEnter.Name = "TBEnter"
        Me.HelpProvider1.SetShowHelp(Me.TBEnter, True)
        Me.TBEnter.Size = New System.Drawing.Size(536, 20)
        Me.TBEnter.TabIndex = 3
        Me.TBEnter.Text = ""
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem31, Me.MenuItem30, Me.MenuItem28, Me.MenuItem27, Me.ContexMenuRegie, Me.ContexMenuFiche, Me.ContexMenuGraphique, Me.ContexMenuInventaire, Me.ContexMenuRecherche, Me.ContexMenuRapport, Me.ContexMenuInternet})
        '
        'MenuItem31
        '
        Me.MenuItem31.Index = 0
        Me.MenuItem31.Text = "Vue de la zone"
        '
        'MenuItem30
        '
        Me.MenuItem30.Index = 1
        Me.MenuItem30.Text = "-"
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 2
        Me.MenuItem28.Text = "Dossier de santé (format visuel)"
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 3
        Me.MenuItem27.Text = "-"
        '
        'ContexMenuRegie
        '
        Me.ContexMenuRegie.Index = 4
        Me.ContexMenuRegie.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.ContexMenuRegie.Text = "Régie"
        '
        'ContexMenuFiche
        '
        Me.ContexMenuFiche.Index = 5
        Me.ContexMenuFiche.Shortcut = System.Windows.Forms.Shortcut.F6
        Me.ContexMenuFiche.Text = "Fiche de l'animal"
        '
        'ContexMenuGraphique
        '
        Me.ContexMenuGraphique.Index = 6
        Me.ContexMenuGraphique.Shortcut = System.Windows.Forms.Shortcut.F7
        Me.ContexMenuGraphique.Text = "Graphiques"
        '
        'ContexMenuInventaire
        '
        Me.ContexMenuInventaire.Index = 7
        Me.ContexMenuInventaire.Shortcut = System.Windows.Forms.Shortcut.F8
        Me.ContexMenuInventaire.Text = "Inventaire"
        '
        'ContexMenuRecherche
        '
        Me.ContexMenuRecherche.Index = 8
        Me.ContexMenuRecherche.Shortcut = System.Windows.Forms.Shortcut.F9
        Me.ContexMenuRecherche.Text = "Recherche"
        '
        'ContexMenuRapport
        '
        Me.ContexMenuRapport.Index = 9
        Me.ContexMenuRapport.Shortcut = System.Windows.Forms.Shortcut.F10
        Me.ContexMenuRapport.Text = "Rappot"
        '
        'ContexMenuInternet
        '
        Me.ContexMenuInternet.Index = 10
        Me.ContexMenuInternet.Shortcut = System.Windows.Forms.Shortcut.F11
        Me.ContexMenuInternet.Text = "Internet"
        '
        'TBenterDate
        '
        Me.TBenterDate.ContextMenu = Me.ContextMenu1
        Me.TBenterDate.Dock = System.Windows.Forms.DockStyle.Left
        Me.TBenterDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpKeyword(Me.TBenterDate, "Entrees de sante")
        Me.HelpProvider1.SetHelpNavigator(Me.TBenterDate, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.TBenterDate, "Entrees de sante")
        Me.TBenterDate.Location = New System.Drawing.Point(5, 0)
        Me.TBenterDate.MaxLength = 10
        Me.TBenterDate.Name = "TBenterDate"
        Me.HelpProvider1.SetShowHelp(Me.TBenterDate, True)
        Me.TBenterDate.Size = New System.Drawing.Size(78, 20)
        Me.TBenterDate.TabIndex = 2
        Me.TBenterDate.Text = ""
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(0, 23)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(79, 16)
        Me.Label27.TabIndex = 35
        Me.Label27.Text = "waergesergser"
        '
        'Splitter3
        '
        Me.Splitter3.BackColor = System.Drawing.Color.SteelBlue
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter3.Location = New System.Drawing.Point(0, 296)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(624, 8)
        Me.Splitter3.TabIndex = 9
        Me.Splitter3.TabStop = False
        '
        'TabControl2
        '
        Me.TabControl2.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HelpProvider1.SetHelpKeyword(Me.TabControl2, "Entrees de sante")
        Me.HelpProvider1.SetHelpNavigator(Me.TabControl2, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.TabControl2, "Entrees de sante")
        Me.TabControl2.Location = New System.Drawing.Point(0, 304)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.HelpProvider1.SetShowHelp(Me.TabControl2, True)
        Me.TabControl2.Size = New System.Drawing.Size(624, 184)
        Me.TabControl2.TabIndex = 6
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(616, 158)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Entrées de santé  "
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Splitter4)
        Me.TabPage2.Controls.Add(Me.Panel13)
        Me.TabPage2.Controls.Add(Me.DGProduction)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(616, 158)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Dossier de production  "
        '
        'Splitter4
        '
        Me.Splitter4.BackColor = System.Drawing.Color.SteelBlue
        Me.Splitter4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter4.Location = New System.Drawing.Point(282, 16)
        Me.Splitter4.Name = "Splitter4"
        Me.Splitter4.Size = New System.Drawing.Size(5, 142)
        Me.Splitter4.TabIndex = 7
        Me.Splitter4.TabStop = False
        '
        'Panel13
        '
        Me.Panel13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel13.Controls.Add(Me.DsaGraphProd2)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel13.Location = New System.Drawing.Point(0, 16)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(287, 142)
        Me.Panel13.TabIndex = 6
        '
        'DsaGraphProd2
        '
        Me.DsaGraphProd2.afficherGrilleX = False
        Me.DsaGraphProd2.afficherGrilleY1 = False
        Me.DsaGraphProd2.afficherGrilleY2 = False
        Me.DsaGraphProd2.afficherLegende = False
        Me.DsaGraphProd2.AfficherMoyenneTroupeau = False
        Me.DsaGraphProd2.afficherTitres = False
        Me.DsaGraphProd2.barrerTailleRelative = True
        Me.DsaGraphProd2.Categorie = 1
        Me.DsaGraphProd2.CheminDSA = Nothing
        Me.DsaGraphProd2.ChoixLactation = 0
        Me.DsaGraphProd2.ConnexionDSA = Nothing
        Me.DsaGraphProd2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpKeyword(Me.DsaGraphProd2, "Fiche de l'animal-Dossier de production")
        Me.HelpProvider1.SetHelpNavigator(Me.DsaGraphProd2, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.DsaGraphProd2, "Fiche de l'animal-Dossier de production")
        Me.DsaGraphProd2.Location = New System.Drawing.Point(0, 0)
        Me.DsaGraphProd2.MotDePasse = Nothing
        Me.DsaGraphProd2.Name = "DsaGraphProd2"
        Me.DsaGraphProd2.NumeroAnimal = 0
        Me.DsaGraphProd2.Periode = "1 an"
        Me.DsaGraphProd2.RegroupementLactationnel = CType(2, Short)
        Me.DsaGraphProd2.Serie = 1
        Me.HelpProvider1.SetShowHelp(Me.DsaGraphProd2, True)
        Me.DsaGraphProd2.Size = New System.Drawing.Size(283, 138)
        Me.DsaGraphProd2.SujetCCS = False
        Me.DsaGraphProd2.SujetGras = False
        Me.DsaGraphProd2.SujetL2S = False
        Me.DsaGraphProd2.SujetLait = True
        Me.DsaGraphProd2.SujetMature = False
        Me.DsaGraphProd2.SujetProteines = False
        Me.DsaGraphProd2.SujetUree = False
        Me.DsaGraphProd2.TabIndex = 0
        '
        'DGProduction
        '
        Me.DGProduction.AllowNavigation = False
        Me.DGProduction.AllowSorting = False
        Me.DGProduction.BackgroundColor = System.Drawing.Color.Silver
        Me.DGProduction.CaptionVisible = False
        Me.DGProduction.DataMember = ""
        Me.DGProduction.Dock = System.Windows.Forms.DockStyle.Right
        Me.DGProduction.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.DGProduction, "Fiche de l'animal-Dossier de production")
        Me.HelpProvider1.SetHelpNavigator(Me.DGProduction, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.DGProduction, "Fiche de l'animal-Dossier de production")
        Me.DGProduction.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DGProduction.Location = New System.Drawing.Point(287, 16)
        Me.DGProduction.Name = "DGProduction"
        Me.DGProduction.ReadOnly = True
        Me.DGProduction.RowHeadersVisible = False
        Me.HelpProvider1.SetShowHelp(Me.DGProduction, True)
        Me.DGProduction.Size = New System.Drawing.Size(329, 142)
        Me.DGProduction.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.SteelBlue
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(616, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Dossier de production"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Transparent
        Me.TabPage3.DockPadding.All = 9
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(616, 158)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Dossier général"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.SteelBlue
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label4.Location = New System.Drawing.Point(0, 241)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(624, 15)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Entrées de santé"
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.Transparent
        Me.Panel12.Controls.Add(Me.Bt_visuel)
        Me.Panel12.Controls.Add(Me.BT_vueZone)
        Me.Panel12.Controls.Add(Me.ListBox1)
        Me.Panel12.Controls.Add(Me.CBfiltre_sec)
        Me.Panel12.Controls.Add(Me.LinkLabelRegie)
        Me.Panel12.Controls.Add(Me.LinkLabelCutane)
        Me.Panel12.Controls.Add(Me.LinkLabelDivers)
        Me.Panel12.Controls.Add(Me.LinkLabelOcculaire)
        Me.Panel12.Controls.Add(Me.LinkLabelRespiratoire)
        Me.Panel12.Controls.Add(Me.LinkLabelLocomoteur)
        Me.Panel12.Controls.Add(Me.LinkLabelNombril)
        Me.Panel12.Controls.Add(Me.LinkLabelMammaire)
        Me.Panel12.Controls.Add(Me.LinkLabelFumier)
        Me.Panel12.Controls.Add(Me.LinkLabelReproduction)
        Me.Panel12.Controls.Add(Me.LinkLabelDigestif)
        Me.Panel12.Controls.Add(Me.PanelGraphIndividuel)
        Me.Panel12.Controls.Add(Me.LBVelage)
        Me.Panel12.Controls.Add(Me.LBref)
        Me.Panel12.Controls.Add(Me.LBTar)
        Me.Panel12.Controls.Add(Me.BTIden)
        Me.Panel12.Controls.Add(Me.LBSaillie)
        Me.Panel12.Controls.Add(Me.PictureBox1)
        Me.Panel12.Controls.Add(Me.CBfiltre)
        Me.Panel12.Controls.Add(Me.Label28)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(0, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(624, 241)
        Me.Panel12.TabIndex = 4
        '
        'Bt_visuel
        '
        Me.Bt_visuel.BackColor = System.Drawing.Color.White
        Me.Bt_visuel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.Bt_visuel, "edition des identifications")
        Me.HelpProvider1.SetHelpNavigator(Me.Bt_visuel, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.Bt_visuel, "edition des identifications")
        Me.Bt_visuel.Location = New System.Drawing.Point(260, 153)
        Me.Bt_visuel.Name = "Bt_visuel"
        Me.HelpProvider1.SetShowHelp(Me.Bt_visuel, True)
        Me.Bt_visuel.Size = New System.Drawing.Size(100, 22)
        Me.Bt_visuel.TabIndex = 54
        Me.Bt_visuel.Text = "Format visuel"
        '
        'BT_vueZone
        '
        Me.BT_vueZone.BackColor = System.Drawing.Color.White
        Me.BT_vueZone.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.BT_vueZone, "edition des identifications")
        Me.HelpProvider1.SetHelpNavigator(Me.BT_vueZone, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BT_vueZone, "edition des identifications")
        Me.BT_vueZone.Location = New System.Drawing.Point(260, 125)
        Me.BT_vueZone.Name = "BT_vueZone"
        Me.HelpProvider1.SetShowHelp(Me.BT_vueZone, True)
        Me.BT_vueZone.Size = New System.Drawing.Size(100, 22)
        Me.BT_vueZone.TabIndex = 53
        Me.BT_vueZone.Text = "Vue de la zone"
        '
        'ListBox1
        '
        Me.ListBox1.BackColor = System.Drawing.SystemColors.Info
        Me.ListBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox1.Location = New System.Drawing.Point(530, 4)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(192, 210)
        Me.ListBox1.TabIndex = 49
        Me.ListBox1.Visible = False
        '
        'CBfiltre_sec
        '
        Me.CBfiltre_sec.BackColor = System.Drawing.SystemColors.Control
        Me.CBfiltre_sec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBfiltre_sec.ForeColor = System.Drawing.Color.Crimson
        Me.HelpProvider1.SetHelpKeyword(Me.CBfiltre_sec, "Entrees de sante")
        Me.HelpProvider1.SetHelpNavigator(Me.CBfiltre_sec, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.CBfiltre_sec, "Entrees de sante")
        Me.CBfiltre_sec.Location = New System.Drawing.Point(128, 211)
        Me.CBfiltre_sec.MaxDropDownItems = 25
        Me.CBfiltre_sec.Name = "CBfiltre_sec"
        Me.HelpProvider1.SetShowHelp(Me.CBfiltre_sec, True)
        Me.CBfiltre_sec.Size = New System.Drawing.Size(72, 21)
        Me.CBfiltre_sec.TabIndex = 37
        '
        'LinkLabelRegie
        '
        Me.LinkLabelRegie.AutoSize = True
        Me.LinkLabelRegie.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelRegie.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelRegie.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelRegie.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.LinkLabelRegie.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelRegie.LinkColor = System.Drawing.Color.PowderBlue
        Me.LinkLabelRegie.Location = New System.Drawing.Point(217, 207)
        Me.LinkLabelRegie.Name = "LinkLabelRegie"
        Me.LinkLabelRegie.Size = New System.Drawing.Size(46, 18)
        Me.LinkLabelRegie.TabIndex = 36
        Me.LinkLabelRegie.TabStop = True
        Me.LinkLabelRegie.Text = "RÉGIE"
        '
        'LinkLabelCutane
        '
        Me.LinkLabelCutane.ActiveLinkColor = System.Drawing.Color.Yellow
        Me.LinkLabelCutane.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelCutane.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelCutane.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelCutane.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelCutane.LinkColor = System.Drawing.Color.White
        Me.LinkLabelCutane.Location = New System.Drawing.Point(220, 144)
        Me.LinkLabelCutane.Name = "LinkLabelCutane"
        Me.LinkLabelCutane.Size = New System.Drawing.Size(56, 16)
        Me.LinkLabelCutane.TabIndex = 31
        Me.LinkLabelCutane.TabStop = True
        Me.LinkLabelCutane.Text = "Cutané"
        '
        'LinkLabelDivers
        '
        Me.LinkLabelDivers.ActiveLinkColor = System.Drawing.Color.Yellow
        Me.LinkLabelDivers.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelDivers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelDivers.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelDivers.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelDivers.LinkColor = System.Drawing.Color.White
        Me.LinkLabelDivers.Location = New System.Drawing.Point(221, 120)
        Me.LinkLabelDivers.Name = "LinkLabelDivers"
        Me.LinkLabelDivers.Size = New System.Drawing.Size(55, 16)
        Me.LinkLabelDivers.TabIndex = 30
        Me.LinkLabelDivers.TabStop = True
        Me.LinkLabelDivers.Text = "Divers"
        '
        'LinkLabelOcculaire
        '
        Me.LinkLabelOcculaire.ActiveLinkColor = System.Drawing.Color.Yellow
        Me.LinkLabelOcculaire.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelOcculaire.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelOcculaire.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelOcculaire.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelOcculaire.LinkColor = System.Drawing.Color.White
        Me.LinkLabelOcculaire.Location = New System.Drawing.Point(255, 40)
        Me.LinkLabelOcculaire.Name = "LinkLabelOcculaire"
        Me.LinkLabelOcculaire.Size = New System.Drawing.Size(80, 16)
        Me.LinkLabelOcculaire.TabIndex = 29
        Me.LinkLabelOcculaire.TabStop = True
        Me.LinkLabelOcculaire.Text = "Oculaire"
        '
        'LinkLabelRespiratoire
        '
        Me.LinkLabelRespiratoire.ActiveLinkColor = System.Drawing.Color.Yellow
        Me.LinkLabelRespiratoire.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelRespiratoire.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelRespiratoire.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelRespiratoire.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelRespiratoire.LinkColor = System.Drawing.Color.White
        Me.LinkLabelRespiratoire.Location = New System.Drawing.Point(223, 64)
        Me.LinkLabelRespiratoire.Name = "LinkLabelRespiratoire"
        Me.LinkLabelRespiratoire.Size = New System.Drawing.Size(97, 16)
        Me.LinkLabelRespiratoire.TabIndex = 28
        Me.LinkLabelRespiratoire.TabStop = True
        Me.LinkLabelRespiratoire.Text = "Respiratoire"
        '
        'LinkLabelLocomoteur
        '
        Me.LinkLabelLocomoteur.ActiveLinkColor = System.Drawing.Color.Yellow
        Me.LinkLabelLocomoteur.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelLocomoteur.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelLocomoteur.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelLocomoteur.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelLocomoteur.LinkColor = System.Drawing.Color.White
        Me.LinkLabelLocomoteur.Location = New System.Drawing.Point(359, 184)
        Me.LinkLabelLocomoteur.Name = "LinkLabelLocomoteur"
        Me.LinkLabelLocomoteur.Size = New System.Drawing.Size(97, 16)
        Me.LinkLabelLocomoteur.TabIndex = 27
        Me.LinkLabelLocomoteur.TabStop = True
        Me.LinkLabelLocomoteur.Text = "Locomoteur"
        '
        'LinkLabelNombril
        '
        Me.LinkLabelNombril.ActiveLinkColor = System.Drawing.Color.Yellow
        Me.LinkLabelNombril.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelNombril.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelNombril.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelNombril.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelNombril.LinkColor = System.Drawing.Color.White
        Me.LinkLabelNombril.Location = New System.Drawing.Point(383, 160)
        Me.LinkLabelNombril.Name = "LinkLabelNombril"
        Me.LinkLabelNombril.Size = New System.Drawing.Size(80, 16)
        Me.LinkLabelNombril.TabIndex = 26
        Me.LinkLabelNombril.TabStop = True
        Me.LinkLabelNombril.Text = "Nombril"
        '
        'LinkLabelMammaire
        '
        Me.LinkLabelMammaire.ActiveLinkColor = System.Drawing.Color.Yellow
        Me.LinkLabelMammaire.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelMammaire.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelMammaire.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelMammaire.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelMammaire.LinkColor = System.Drawing.Color.White
        Me.LinkLabelMammaire.Location = New System.Drawing.Point(399, 136)
        Me.LinkLabelMammaire.Name = "LinkLabelMammaire"
        Me.LinkLabelMammaire.Size = New System.Drawing.Size(80, 16)
        Me.LinkLabelMammaire.TabIndex = 25
        Me.LinkLabelMammaire.TabStop = True
        Me.LinkLabelMammaire.Text = "Mammaire"
        '
        'LinkLabelFumier
        '
        Me.LinkLabelFumier.ActiveLinkColor = System.Drawing.Color.Yellow
        Me.LinkLabelFumier.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelFumier.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelFumier.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelFumier.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelFumier.LinkColor = System.Drawing.Color.White
        Me.LinkLabelFumier.Location = New System.Drawing.Point(447, 64)
        Me.LinkLabelFumier.Name = "LinkLabelFumier"
        Me.LinkLabelFumier.Size = New System.Drawing.Size(56, 16)
        Me.LinkLabelFumier.TabIndex = 24
        Me.LinkLabelFumier.TabStop = True
        Me.LinkLabelFumier.Text = "Fumier"
        '
        'LinkLabelReproduction
        '
        Me.LinkLabelReproduction.ActiveLinkColor = System.Drawing.Color.Yellow
        Me.LinkLabelReproduction.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelReproduction.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelReproduction.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelReproduction.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelReproduction.LinkColor = System.Drawing.Color.White
        Me.LinkLabelReproduction.Location = New System.Drawing.Point(424, 88)
        Me.LinkLabelReproduction.Name = "LinkLabelReproduction"
        Me.LinkLabelReproduction.Size = New System.Drawing.Size(96, 16)
        Me.LinkLabelReproduction.TabIndex = 23
        Me.LinkLabelReproduction.TabStop = True
        Me.LinkLabelReproduction.Text = "Reproduction"
        '
        'LinkLabelDigestif
        '
        Me.LinkLabelDigestif.ActiveLinkColor = System.Drawing.Color.Yellow
        Me.LinkLabelDigestif.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelDigestif.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinkLabelDigestif.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelDigestif.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelDigestif.LinkColor = System.Drawing.Color.White
        Me.LinkLabelDigestif.Location = New System.Drawing.Point(365, 104)
        Me.LinkLabelDigestif.Name = "LinkLabelDigestif"
        Me.LinkLabelDigestif.Size = New System.Drawing.Size(56, 16)
        Me.LinkLabelDigestif.TabIndex = 22
        Me.LinkLabelDigestif.TabStop = True
        Me.LinkLabelDigestif.Text = "Digestif"
        '
        'PanelGraphIndividuel
        '
        Me.PanelGraphIndividuel.BackColor = System.Drawing.Color.Transparent
        Me.PanelGraphIndividuel.Controls.Add(Me.DsaGraphProdButtons2)
        Me.PanelGraphIndividuel.Controls.Add(Me.DsaGraphProdPanel2)
        Me.PanelGraphIndividuel.DockPadding.All = 4
        Me.PanelGraphIndividuel.Location = New System.Drawing.Point(608, 80)
        Me.PanelGraphIndividuel.Name = "PanelGraphIndividuel"
        Me.PanelGraphIndividuel.Size = New System.Drawing.Size(528, 230)
        Me.PanelGraphIndividuel.TabIndex = 20
        Me.PanelGraphIndividuel.Visible = False
        '
        'DsaGraphProdButtons2
        '
        Me.DsaGraphProdButtons2.afficherGrilleX = False
        Me.DsaGraphProdButtons2.afficherGrilleY1 = False
        Me.DsaGraphProdButtons2.afficherGrilleY2 = False
        Me.DsaGraphProdButtons2.afficherLegende = False
        Me.DsaGraphProdButtons2.afficherTitre = False
        Me.DsaGraphProdButtons2.ComposantDSAGraphProd = Me.DsaGraphProd2
        Me.HelpProvider1.SetHelpKeyword(Me.DsaGraphProdButtons2, "Fiche de l'animal-Dossier de production")
        Me.HelpProvider1.SetHelpNavigator(Me.DsaGraphProdButtons2, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.DsaGraphProdButtons2, "Fiche de l'animal-Dossier de production")
        Me.DsaGraphProdButtons2.Location = New System.Drawing.Point(96, 80)
        Me.DsaGraphProdButtons2.Name = "DsaGraphProdButtons2"
        Me.HelpProvider1.SetShowHelp(Me.DsaGraphProdButtons2, True)
        Me.DsaGraphProdButtons2.Size = New System.Drawing.Size(506, 38)
        Me.DsaGraphProdButtons2.TabIndex = 2
        '
        'DsaGraphProdPanel2
        '
        Me.DsaGraphProdPanel2.ComposantDSAGraphProd = Me.DsaGraphProd2
        Me.DsaGraphProdPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.HelpProvider1.SetHelpKeyword(Me.DsaGraphProdPanel2, "Fiche de l'animal-Dossier de production")
        Me.HelpProvider1.SetHelpNavigator(Me.DsaGraphProdPanel2, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.DsaGraphProdPanel2, "Fiche de l'animal-Dossier de production")
        Me.DsaGraphProdPanel2.Location = New System.Drawing.Point(4, 4)
        Me.DsaGraphProdPanel2.Name = "DsaGraphProdPanel2"
        Me.HelpProvider1.SetShowHelp(Me.DsaGraphProdPanel2, True)
        Me.DsaGraphProdPanel2.Size = New System.Drawing.Size(520, 159)
        Me.DsaGraphProdPanel2.TabIndex = 1
        '
        'LBVelage
        '
        Me.LBVelage.AutoSize = True
        Me.LBVelage.BackColor = System.Drawing.Color.Transparent
        Me.LBVelage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LBVelage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBVelage.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LBVelage.LinkColor = System.Drawing.Color.PowderBlue
        Me.LBVelage.Location = New System.Drawing.Point(213, 7)
        Me.LBVelage.Name = "LBVelage"
        Me.LBVelage.Size = New System.Drawing.Size(60, 18)
        Me.LBVelage.TabIndex = 0
        Me.LBVelage.TabStop = True
        Me.LBVelage.Text = "VÊLAGE"
        Me.LBVelage.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'LBref
        '
        Me.LBref.AutoSize = True
        Me.LBref.BackColor = System.Drawing.Color.Transparent
        Me.LBref.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LBref.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBref.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LBref.LinkColor = System.Drawing.Color.PowderBlue
        Me.LBref.Location = New System.Drawing.Point(448, 207)
        Me.LBref.Name = "LBref"
        Me.LBref.Size = New System.Drawing.Size(72, 18)
        Me.LBref.TabIndex = 0
        Me.LBref.TabStop = True
        Me.LBref.Text = "RÉFORME"
        '
        'LBTar
        '
        Me.LBTar.AutoSize = True
        Me.LBTar.BackColor = System.Drawing.Color.Transparent
        Me.LBTar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LBTar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBTar.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.LBTar.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LBTar.LinkColor = System.Drawing.Color.PowderBlue
        Me.LBTar.Location = New System.Drawing.Point(426, 7)
        Me.LBTar.Name = "LBTar"
        Me.LBTar.Size = New System.Drawing.Size(101, 18)
        Me.LBTar.TabIndex = 0
        Me.LBTar.TabStop = True
        Me.LBTar.Text = "TARISSEMENT"
        '
        'BTIden
        '
        Me.BTIden.BackColor = System.Drawing.Color.White
        Me.BTIden.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.BTIden, "edition des identifications")
        Me.HelpProvider1.SetHelpNavigator(Me.BTIden, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BTIden, "edition des identifications")
        Me.BTIden.Location = New System.Drawing.Point(256, 184)
        Me.BTIden.Name = "BTIden"
        Me.HelpProvider1.SetShowHelp(Me.BTIden, True)
        Me.BTIden.Size = New System.Drawing.Size(100, 22)
        Me.BTIden.TabIndex = 14
        Me.BTIden.Text = "Identification..."
        '
        'LBSaillie
        '
        Me.LBSaillie.AutoSize = True
        Me.LBSaillie.BackColor = System.Drawing.Color.Transparent
        Me.LBSaillie.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LBSaillie.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBSaillie.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.LBSaillie.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LBSaillie.LinkColor = System.Drawing.Color.PowderBlue
        Me.LBSaillie.Location = New System.Drawing.Point(284, 7)
        Me.LBSaillie.Name = "LBSaillie"
        Me.LBSaillie.Size = New System.Drawing.Size(141, 18)
        Me.LBSaillie.TabIndex = 0
        Me.LBSaillie.TabStop = True
        Me.LBSaillie.Text = "SAILLIE et CHALEUR"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(207, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(320, 228)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'CBfiltre
        '
        Me.CBfiltre.BackColor = System.Drawing.SystemColors.Control
        Me.CBfiltre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpKeyword(Me.CBfiltre, "Entrees de sante")
        Me.HelpProvider1.SetHelpNavigator(Me.CBfiltre, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.CBfiltre, "Entrees de sante")
        Me.CBfiltre.Items.AddRange(New Object() {"Tous", "Vêlage", "Reproduction", "Mammite", "Maladies", "Régie", "Laboratoire"})
        Me.CBfiltre.Location = New System.Drawing.Point(5, 212)
        Me.CBfiltre.MaxDropDownItems = 25
        Me.CBfiltre.Name = "CBfiltre"
        Me.HelpProvider1.SetShowHelp(Me.CBfiltre, True)
        Me.CBfiltre.Size = New System.Drawing.Size(115, 21)
        Me.CBfiltre.TabIndex = 0
        Me.CBfiltre.Text = "Tous"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(4, 198)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(44, 16)
        Me.Label28.TabIndex = 44
        Me.Label28.Text = "Filtres : "
        '
        'TPInven
        '
        Me.TPInven.BackColor = System.Drawing.Color.Transparent
        Me.TPInven.Controls.Add(Me.PAInven)
        Me.TPInven.Location = New System.Drawing.Point(4, 22)
        Me.TPInven.Name = "TPInven"
        Me.TPInven.Size = New System.Drawing.Size(624, 494)
        Me.TPInven.TabIndex = 3
        Me.TPInven.Text = "Inven"
        '
        'PAInven
        '
        Me.PAInven.AutoScroll = True
        Me.PAInven.AutoScrollMargin = New System.Drawing.Size(25, 25)
        Me.PAInven.AutoScrollMinSize = New System.Drawing.Size(25, 25)
        Me.PAInven.BackColor = System.Drawing.Color.Transparent
        Me.PAInven.Controls.Add(Me.SplitterInven)
        Me.PAInven.Controls.Add(Me.PaInvenClient)
        Me.PAInven.Controls.Add(Me.PAInvenTop)
        Me.PAInven.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PAInven.Location = New System.Drawing.Point(0, 0)
        Me.PAInven.Name = "PAInven"
        Me.PAInven.Size = New System.Drawing.Size(624, 494)
        Me.PAInven.TabIndex = 0
        '
        'SplitterInven
        '
        Me.SplitterInven.BackColor = System.Drawing.Color.SteelBlue
        Me.SplitterInven.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitterInven.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterInven.Location = New System.Drawing.Point(0, 200)
        Me.SplitterInven.Name = "SplitterInven"
        Me.SplitterInven.Size = New System.Drawing.Size(624, 5)
        Me.SplitterInven.TabIndex = 2
        Me.SplitterInven.TabStop = False
        '
        'PaInvenClient
        '
        Me.PaInvenClient.Controls.Add(Me.PanelLimit_paysage)
        Me.PaInvenClient.Controls.Add(Me.Label18)
        Me.PaInvenClient.Controls.Add(Me.Panel19)
        Me.PaInvenClient.Controls.Add(Me.Label17)
        Me.PaInvenClient.Controls.Add(Me.DGInven)
        Me.PaInvenClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PaInvenClient.DockPadding.Top = 9
        Me.PaInvenClient.Location = New System.Drawing.Point(0, 200)
        Me.PaInvenClient.Name = "PaInvenClient"
        Me.PaInvenClient.Size = New System.Drawing.Size(624, 294)
        Me.PaInvenClient.TabIndex = 1
        '
        'PanelLimit_paysage
        '
        Me.PanelLimit_paysage.BackColor = System.Drawing.Color.Red
        Me.PanelLimit_paysage.Location = New System.Drawing.Point(830, 8)
        Me.PanelLimit_paysage.Name = "PanelLimit_paysage"
        Me.PanelLimit_paysage.Size = New System.Drawing.Size(1, 500)
        Me.PanelLimit_paysage.TabIndex = 26
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(770, 12)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 16)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "Paysage"
        '
        'Panel19
        '
        Me.Panel19.BackColor = System.Drawing.Color.Red
        Me.Panel19.Location = New System.Drawing.Point(632, 8)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(1, 500)
        Me.Panel19.TabIndex = 25
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(477, 12)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(168, 16)
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "Limite pour l'impression Portrait"
        '
        'DGInven
        '
        Me.DGInven.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.DGInven.CaptionForeColor = System.Drawing.SystemColors.InfoText
        Me.DGInven.CaptionText = "Résultat"
        Me.DGInven.DataMember = ""
        Me.DGInven.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGInven.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGInven.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.DGInven, "Inventaires")
        Me.HelpProvider1.SetHelpNavigator(Me.DGInven, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.DGInven, "Inventaires")
        Me.DGInven.Location = New System.Drawing.Point(0, 9)
        Me.DGInven.Name = "DGInven"
        Me.HelpProvider1.SetShowHelp(Me.DGInven, True)
        Me.DGInven.Size = New System.Drawing.Size(624, 285)
        Me.DGInven.TabIndex = 0
        '
        'PAInvenTop
        '
        Me.PAInvenTop.BackColor = System.Drawing.Color.Transparent
        Me.PAInvenTop.Controls.Add(Me.ListView1)
        Me.PAInvenTop.Controls.Add(Me.BTNewInven)
        Me.PAInvenTop.Controls.Add(Me.BTCopieInven)
        Me.PAInvenTop.Controls.Add(Me.LBTitresCOL)
        Me.PAInvenTop.Controls.Add(Me.Label21)
        Me.PAInvenTop.Controls.Add(Me.LabelLADescINVEN)
        Me.PAInvenTop.Controls.Add(Me.Label20)
        Me.PAInvenTop.Controls.Add(Me.BT_Inven_Lcol)
        Me.PAInvenTop.Controls.Add(Me.Bt_inven_apercu)
        Me.PAInvenTop.Controls.Add(Me.GBInven)
        Me.PAInvenTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PAInvenTop.DockPadding.Left = 10
        Me.PAInvenTop.DockPadding.Right = 4
        Me.PAInvenTop.DockPadding.Top = 14
        Me.PAInvenTop.Location = New System.Drawing.Point(0, 0)
        Me.PAInvenTop.Name = "PAInvenTop"
        Me.PAInvenTop.Size = New System.Drawing.Size(624, 200)
        Me.PAInvenTop.TabIndex = 0
        '
        'ListView1
        '
        Me.ListView1.AutoArrange = False
        Me.ListView1.BackColor = System.Drawing.Color.Silver
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.HelpProvider1.SetHelpKeyword(Me.ListView1, "Inventaires")
        Me.HelpProvider1.SetHelpNavigator(Me.ListView1, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.ListView1, "Inventaires")
        Me.ListView1.HideSelection = False
        ListViewItem2.Checked = True
        ListViewItem2.StateImageIndex = 2
        Me.ListView1.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem2})
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
    End Sub

#End Region

End Class
