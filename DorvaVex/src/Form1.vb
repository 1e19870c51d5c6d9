Imports System.Web.Mail
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MenuItem_Notes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemInternet As System.Windows.Forms.MenuItem
    Friend WithEvents ContexMenuInternet As System.Windows.Forms.MenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Bt_tableauRegie As System.Windows.Forms.Button
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BT_vueZone As System.Windows.Forms.Button
    Friend WithEvents Bt_visuel As System.Windows.Forms.Button
    Friend WithEvents MenuItemProtocoles As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem33 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' HelpProvider adds help properties such as HelpString and HelpKeyword to other controls on
    ''' the form. Pressing F1 on one of those controls shows whatever was set for it.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' A Windows Forms Splitter resizes the control docked immediately before it in the docking
    ''' order. Changing the z-order of the panels around a splitter changes which panel it drags.
    ''' </summary>
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents TBEnter As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    ''' <summary>
    ''' MainMenu is attached through the form's Menu property, which differs from the MenuStrip
    ''' control model.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    ''' <summary>
    ''' Each TabPage shows its content only while it is the selected page of the TabControl that
    ''' owns it.
    ''' </summary>
    Friend WithEvents TPRegie As System.Windows.Forms.TabPage
    Friend WithEvents TPEntree As System.Windows.Forms.TabPage
    Friend WithEvents LBDossier As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TPDossier As System.Windows.Forms.TabPage
    Friend WithEvents TPInven As System.Windows.Forms.TabPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TPGraph As System.Windows.Forms.TabPage
    Friend WithEvents TPRecher As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TPRapp As System.Windows.Forms.TabPage
    Friend WithEvents PAEntre As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents PAInven As System.Windows.Forms.Panel
    Friend WithEvents PAgraph As System.Windows.Forms.Panel
    Friend WithEvents PARecher As System.Windows.Forms.Panel
    Friend WithEvents TCRegie As System.Windows.Forms.TabControl
    Friend WithEvents TPRoulette As System.Windows.Forms.TabPage
    Friend WithEvents TPGrille As System.Windows.Forms.TabPage
    Friend WithEvents BtRegie As System.Windows.Forms.Button
    Friend WithEvents BTEntre As System.Windows.Forms.Button
    Friend WithEvents BTInven As System.Windows.Forms.Button
    Friend WithEvents BTGraph As System.Windows.Forms.Button
    Friend WithEvents BTRecher As System.Windows.Forms.Button
    Friend WithEvents BTRapp As System.Windows.Forms.Button
    ''' <summary>
    ''' DataGrid is the earlier grid control, not DataGridView. It is bound through DataSource and
    ''' DataMember, and its columns are styled through DataGridTableStyle objects.
    ''' </summary>
    Friend WithEvents DGAnimaux As System.Windows.Forms.DataGrid
    Friend WithEvents BTCopieInven As System.Windows.Forms.Button
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents DGProduction As System.Windows.Forms.DataGrid
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents BTIden As System.Windows.Forms.Button
    Friend WithEvents LabelX As System.Windows.Forms.Label
    Friend WithEvents LabelY As System.Windows.Forms.Label
    Friend WithEvents LBRegie As System.Windows.Forms.ListBox
    ''' <summary>
    ''' LinkLabel raises LinkClicked, which is separate from the ordinary Click event, so handlers
    ''' for these links are wired to LinkClicked.
    ''' </summary>
    Friend WithEvents LBSaillie As System.Windows.Forms.LinkLabel
    Friend WithEvents LBTar As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents LBref As System.Windows.Forms.LinkLabel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LBVelage As System.Windows.Forms.LinkLabel
    Friend WithEvents PAInvenTop As System.Windows.Forms.Panel
    Friend WithEvents DGInven As System.Windows.Forms.DataGrid
    Friend WithEvents SplitterInven As System.Windows.Forms.Splitter
    Friend WithEvents PaInvenClient As System.Windows.Forms.Panel
    Friend WithEvents PARecherTop As System.Windows.Forms.Panel
    Friend WithEvents PARecherClient As System.Windows.Forms.Panel
    Friend WithEvents GBDateDeRecherche As System.Windows.Forms.GroupBox
    Friend WithEvents LaDebut As System.Windows.Forms.Label
    Friend WithEvents LaFin As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents LaCahine1 As System.Windows.Forms.Label
    Friend WithEvents MI_selectionnerTroupeau As System.Windows.Forms.MenuItem
    Friend WithEvents Lachaine2 As System.Windows.Forms.Label
    Friend WithEvents GBTexteRecherche As System.Windows.Forms.GroupBox
    Friend WithEvents BTRechercher As System.Windows.Forms.Button
    Friend WithEvents DGRecherche As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' Radio buttons that share a parent container are mutually exclusive. If RBet and RBou sit in
    ''' the same container, checking one clears the other.
    ''' </summary>
    Friend WithEvents RBet As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents RBou As System.Windows.Forms.RadioButton
    Friend WithEvents CBNotes As System.Windows.Forms.ComboBox
    Friend WithEvents CBChaine1 As System.Windows.Forms.ComboBox
    Friend WithEvents CBChaine2 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' DTDebut and DTfin each expose a DateTime Value. No code here requires the first to be
    ''' earlier than the second.
    ''' </summary>
    Friend WithEvents DTDebut As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents CBnotes2 As System.Windows.Forms.ComboBox
    Friend WithEvents Btcopy As System.Windows.Forms.Button
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents DTfin As System.Windows.Forms.DateTimePicker
    Friend WithEvents GBInven As System.Windows.Forms.GroupBox
    Friend WithEvents CBDictio As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Graph, panel and button components are types from the RentaRen library. There
    ''' are two sets, numbered 1 and 2, plus the unnumbered GraphProd and GraphProdPanel, and each
    ''' is a separate instance.
    ''' </summary>
    Friend WithEvents GraphProdPanel As RentaRen.DSAGraphProdPanel
    Friend WithEvents GraphProd As RentaRen.DSAGraphProd
    Friend WithEvents PanelGraphIndividuel As System.Windows.Forms.Panel
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents DsaGraphProd2 As RentaRen.DSAGraphProd
    Friend WithEvents DsaGraphProdPanel2 As RentaRen.DSAGraphProdPanel
    Friend WithEvents DsaGraphProdButtons2 As RentaRen.DSAGraphProdButtons
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents DsaGraphProdButtons1 As RentaRen.DSAGraphProdButtons
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents DsaGraphProdPanel1 As RentaRen.DSAGraphProdPanel
    Friend WithEvents DsaGraphProd1 As RentaRen.DSAGraphProd
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    ''' <summary>
    ''' TBenterDate holds free text, not a date type. Any date read from it must be converted from
    ''' its Text first.
    ''' </summary>
    Friend WithEvents TBenterDate As System.Windows.Forms.TextBox
    Friend WithEvents BTActualiserRoulette As System.Windows.Forms.Button
    Friend WithEvents CBfiltre As System.Windows.Forms.ComboBox
    Friend WithEvents LinkLabelDigestif As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelReproduction As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelFumier As System.Windows.Forms.LinkLabel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents LinkLabelMammaire As System.Windows.Forms.LinkLabel
    Friend WithEvents LAListeCodes As System.Windows.Forms.Label
    Friend WithEvents LinkLabelNombril As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelLocomoteur As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelRespiratoire As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelOcculaire As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelDivers As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelCutane As System.Windows.Forms.LinkLabel
    Friend WithEvents menuCreerUnAnimal As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemAssisstants As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' ImageList images are looked up by index or key. Controls that use this list show nothing for
    ''' an index beyond the list's Count.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MenuItemVELA As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemSAIL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemTAR As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemREF As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemOcuulaire As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemREspiratoire As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemDivers As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemCutane As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemDigestif As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemMammaire As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemNombil As System.Windows.Forms.MenuItem
    Friend WithEvents CBElimines As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItemLocomoteur As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemFumier As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemReproduction As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemREcherche As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemIdentification As System.Windows.Forms.MenuItem
    Friend WithEvents Splitter6 As System.Windows.Forms.Splitter
    Friend WithEvents PanelSousDGanimaux As System.Windows.Forms.Panel
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemEvenement As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents MenuItemEcranRegie As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemEcranEntree As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemEcranInventaires As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemEcranGraph As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemEcranREcherche As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemEcranRapp As System.Windows.Forms.MenuItem
    Friend WithEvents LinkLabelRegie As System.Windows.Forms.LinkLabel
    Friend WithEvents MenuItemRegie As System.Windows.Forms.MenuItem
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents CBLookFor As System.Windows.Forms.ComboBox
    Friend WithEvents CBfiltre_sec As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents GBfiltreREcher As System.Windows.Forms.GroupBox
    Friend WithEvents CBRecherElim As System.Windows.Forms.CheckBox
    Friend WithEvents CBrechertaure As System.Windows.Forms.CheckBox
    Friend WithEvents cbrechervaches As System.Windows.Forms.CheckBox
    Friend WithEvents BTRecher_apercu As System.Windows.Forms.Button
    Friend WithEvents Bt_inven_apercu As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents BT_Inven_Lcol As System.Windows.Forms.Button
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents PanelLimit_paysage As System.Windows.Forms.Panel
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_entreededante As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_dossierProduction As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_dossiergeneral As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Marcos As System.Windows.Forms.MenuItem
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' This field is a TextBox despite its Label prefix. Its Text is stored separately from the
    ''' String field LADescINVEN declared below.
    ''' </summary>
    Friend WithEvents LabelLADescINVEN As System.Windows.Forms.TextBox
    Friend WithEvents PanelrouletteVue As System.Windows.Forms.Panel
    Friend WithEvents LabelAucunAnimalSelectionne As System.Windows.Forms.Label
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents LBTitresCOL As System.Windows.Forms.ListBox
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem

#End Region

    ''' <summary>
    ''' Because the field is Shared, all Form1 instances hold one single value, reachable as
    ''' Form1.vaani without an instance. It starts as Nothing.
    ''' </summary>
    Public Shared vaani As String
    ''' <summary>
    ''' The field shares the core of its name with the TextBox LabelLADescINVEN, but nothing here
    ''' ties them together. Updating one does not update the other.
    ''' </summary>
    Public LADescINVEN As String

    ''' <summary>
    ''' The start date is kept as an Integer, not a DateTime, and starts at 0 until assigned.
    ''' </summary>
    Private DateduDebut As Integer
    Private codePduDebut As String

    ''' <summary>
    ''' The connection is Public and Nothing until created. OleDb commands and adapters need their
    ''' Connection set to an open or openable connection before they run.
    ''' </summary>
    Public cnn1 As OleDb.OleDbConnection

    'Copie des Paramètres DE la FORM1
    Public MEMdernierPARAM As String
    ''' <summary>
    ''' This field starts at 0, which is also a valid first index. A value of 0 therefore cannot by
    ''' itself mean that nothing was chosen.
    ''' </summary>
    Public indexIDRoulette As Integer


    ''' <summary>
    ''' The A and B pairs each keep a code and a date as Strings. All four start as Nothing until
    ''' assigned.
    ''' </summary>
    Private CodeIntervalleA As String
    Private DateIntervalleA As String
    Private CodeIntervalleB As String
    Private DateIntervalleB As String

    ''' <summary>
    ''' Win32 Sleep blocks the calling thread for the given milliseconds. Called on the form's
    ''' thread, the window stops painting and answering input for that whole time.
    ''' </summary>
    Private Declare Sub Sleep Lib "kernel32" Alias "Sleep" (ByVal dwMilliseconds As Long)

    ''' <summary>
    ''' These coordinate fields are plain Integers and all start at 0. Nothing here enforces any
    ''' ordering between the start and end values.
    ''' </summary>
    Public DDZx As Integer
    Public DDzy As Integer
    Public DZx As Integer
    Public FZx As Integer
    Public DZy As Integer
    Public FZy As Integer


    ''' <summary>
    ''' This field is an Integer counter or selector rather than a Boolean, so any nonzero value may
    ''' be read as set.
    ''' </summary>
    Public SimuleDoubleClick As Integer

  ''' <summary>
  ''' These child-form references are Nothing until created. Keeping them as fields lets later calls
  ''' test for Nothing or reuse the same instance instead of opening another one.
  ''' </summary>
  Private frm_Internet As Form1_Conteneur
  Private frm_Rapp As FormRapp

End Class
