Option Strict Off
Option Explicit On 

Imports ClasseDSA
Imports System.Data.OleDb
Imports System.Web.UI
Imports System.Xml.XPath
Imports System.Xml.Xsl
Imports System.Web.UI.WebControls
Imports System.Web.Services.Protocols
Imports System.Web.Services
Imports DorvaVex.WS_AbaleServiceWeb

Partial Public Class Form1
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        '
        'ListView1
        '
        Me.ListView1.LabelWrap = False
        Me.ListView1.LargeImageList = Me.ImageList1
        Me.ListView1.Location = New System.Drawing.Point(6, 8)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.HelpProvider1.SetShowHelp(Me.ListView1, True)
        Me.ListView1.Size = New System.Drawing.Size(306, 184)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.StateImageList = Me.ImageList1
        Me.ListView1.TabIndex = 27
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Liste des fichiers d'inventaires "
        Me.ColumnHeader1.Width = 266
        '
        'BTNewInven
        '
        Me.BTNewInven.BackColor = System.Drawing.Color.White
        Me.BTNewInven.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.BTNewInven, "Inventaires")
        Me.HelpProvider1.SetHelpNavigator(Me.BTNewInven, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BTNewInven, "Inventaires")
        Me.BTNewInven.Location = New System.Drawing.Point(592, 80)
        Me.BTNewInven.Name = "BTNewInven"
        Me.HelpProvider1.SetShowHelp(Me.BTNewInven, True)
        Me.BTNewInven.Size = New System.Drawing.Size(100, 22)
        Me.BTNewInven.TabIndex = 26
        Me.BTNewInven.Text = "Nouveau"
        '
        'BTCopieInven
        '
        Me.BTCopieInven.BackColor = System.Drawing.Color.White
        Me.BTCopieInven.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.BTCopieInven, "Inventaires")
        Me.HelpProvider1.SetHelpNavigator(Me.BTCopieInven, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BTCopieInven, "Inventaires")
        Me.BTCopieInven.Location = New System.Drawing.Point(560, 120)
        Me.BTCopieInven.Name = "BTCopieInven"
        Me.HelpProvider1.SetShowHelp(Me.BTCopieInven, True)
        Me.BTCopieInven.Size = New System.Drawing.Size(100, 22)
        Me.BTCopieInven.TabIndex = 25
        Me.BTCopieInven.Text = "Copier"
        '
        'LBTitresCOL
        '
        Me.LBTitresCOL.Location = New System.Drawing.Point(323, 150)
        Me.LBTitresCOL.Name = "LBTitresCOL"
        Me.LBTitresCOL.Size = New System.Drawing.Size(405, 43)
        Me.LBTitresCOL.TabIndex = 24
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(323, 134)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(206, 16)
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "Description des titres des colonnes:"
        '
        'LabelLADescINVEN
        '
        Me.LabelLADescINVEN.BackColor = System.Drawing.Color.White
        Me.LabelLADescINVEN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelLADescINVEN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpKeyword(Me.LabelLADescINVEN, "Inventaires")
        Me.HelpProvider1.SetHelpNavigator(Me.LabelLADescINVEN, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.LabelLADescINVEN, "Inventaires")
        Me.LabelLADescINVEN.Location = New System.Drawing.Point(438, 24)
        Me.LabelLADescINVEN.Multiline = True
        Me.LabelLADescINVEN.Name = "LabelLADescINVEN"
        Me.LabelLADescINVEN.ReadOnly = True
        Me.HelpProvider1.SetShowHelp(Me.LabelLADescINVEN, True)
        Me.LabelLADescINVEN.Size = New System.Drawing.Size(296, 63)
        Me.LabelLADescINVEN.TabIndex = 21
        Me.LabelLADescINVEN.TabStop = False
        Me.LabelLADescINVEN.Text = ""
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(438, 9)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(256, 16)
        Me.Label20.TabIndex = 20
        Me.Label20.Text = "Description de l'inventaire:"
        '
        'BT_Inven_Lcol
        '
        Me.HelpProvider1.SetHelpKeyword(Me.BT_Inven_Lcol, "Inventaires")
        Me.HelpProvider1.SetHelpNavigator(Me.BT_Inven_Lcol, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BT_Inven_Lcol, "Inventaires")
        Me.BT_Inven_Lcol.Location = New System.Drawing.Point(440, 95)
        Me.BT_Inven_Lcol.Name = "BT_Inven_Lcol"
        Me.HelpProvider1.SetShowHelp(Me.BT_Inven_Lcol, True)
        Me.BT_Inven_Lcol.Size = New System.Drawing.Size(203, 32)
        Me.BT_Inven_Lcol.TabIndex = 18
        Me.BT_Inven_Lcol.Text = "Conserver la largeur des colonnes pour l'inventaire à l'écran"
        '
        'Bt_inven_apercu
        '
        Me.Bt_inven_apercu.BackColor = System.Drawing.Color.White
        Me.Bt_inven_apercu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.Bt_inven_apercu, "Inventaires")
        Me.HelpProvider1.SetHelpNavigator(Me.Bt_inven_apercu, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.Bt_inven_apercu, "Inventaires")
        Me.Bt_inven_apercu.Location = New System.Drawing.Point(624, 104)
        Me.Bt_inven_apercu.Name = "Bt_inven_apercu"
        Me.HelpProvider1.SetShowHelp(Me.Bt_inven_apercu, True)
        Me.Bt_inven_apercu.Size = New System.Drawing.Size(100, 22)
        Me.Bt_inven_apercu.TabIndex = 17
        Me.Bt_inven_apercu.Text = "Aperçu..."
        '
        'GBInven
        '
        Me.GBInven.Controls.Add(Me.CBInven_Actif)
        Me.GBInven.Controls.Add(Me.CBInven_vaches)
        Me.GBInven.Controls.Add(Me.CBInven_taures)
        Me.GBInven.Controls.Add(Me.CBInven_ref)
        Me.GBInven.Controls.Add(Me.CBInven_ELIM)
        Me.HelpProvider1.SetHelpKeyword(Me.GBInven, "Inventaires")
        Me.HelpProvider1.SetHelpNavigator(Me.GBInven, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.GBInven, "Inventaires")
        Me.GBInven.Location = New System.Drawing.Point(320, 10)
        Me.GBInven.Name = "GBInven"
        Me.HelpProvider1.SetShowHelp(Me.GBInven, True)
        Me.GBInven.Size = New System.Drawing.Size(112, 119)
        Me.GBInven.TabIndex = 5
        Me.GBInven.TabStop = False
        Me.GBInven.Text = "Filtres: "
        '
        'CBInven_Actif
        '
        Me.CBInven_Actif.Checked = True
        Me.CBInven_Actif.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBInven_Actif.Location = New System.Drawing.Point(20, 59)
        Me.CBInven_Actif.Name = "CBInven_Actif"
        Me.CBInven_Actif.Size = New System.Drawing.Size(72, 16)
        Me.CBInven_Actif.TabIndex = 11
        Me.CBInven_Actif.Text = "Actifs (L)"
        '
        'CBInven_vaches
        '
        Me.CBInven_vaches.Checked = True
        Me.CBInven_vaches.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBInven_vaches.Location = New System.Drawing.Point(5, 20)
        Me.CBInven_vaches.Name = "CBInven_vaches"
        Me.CBInven_vaches.Size = New System.Drawing.Size(107, 16)
        Me.CBInven_vaches.TabIndex = 10
        Me.CBInven_vaches.Text = "Vaches (lact>0)"
        '
        'CBInven_taures
        '
        Me.CBInven_taures.Checked = True
        Me.CBInven_taures.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBInven_taures.Location = New System.Drawing.Point(5, 38)
        Me.CBInven_taures.Name = "CBInven_taures"
        Me.CBInven_taures.Size = New System.Drawing.Size(107, 16)
        Me.CBInven_taures.TabIndex = 9
        Me.CBInven_taures.Text = "Taures (lact=0)"
        '
        'CBInven_ref
        '
        Me.CBInven_ref.Checked = True
        Me.CBInven_ref.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBInven_ref.Location = New System.Drawing.Point(20, 78)
        Me.CBInven_ref.Name = "CBInven_ref"
        Me.CBInven_ref.Size = New System.Drawing.Size(92, 16)
        Me.CBInven_ref.TabIndex = 8
        Me.CBInven_ref.Text = "Réformés (R)"
        '
        'CBInven_ELIM
        '
        Me.CBInven_ELIM.Location = New System.Drawing.Point(20, 96)
        Me.CBInven_ELIM.Name = "CBInven_ELIM"
        Me.CBInven_ELIM.Size = New System.Drawing.Size(84, 16)
        Me.CBInven_ELIM.TabIndex = 7
        Me.CBInven_ELIM.Text = "Éliminés (E)"
        '
        'TPGraph
        '
        Me.TPGraph.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TPGraph.Controls.Add(Me.PAgraph)
        Me.TPGraph.Location = New System.Drawing.Point(4, 22)
        Me.TPGraph.Name = "TPGraph"
        Me.TPGraph.Size = New System.Drawing.Size(624, 494)
        Me.TPGraph.TabIndex = 4
        Me.TPGraph.Text = "Graph"
        '
        'PAgraph
        '
        Me.PAgraph.BackColor = System.Drawing.Color.Transparent
        Me.PAgraph.Controls.Add(Me.DsaGraphProd1)
        Me.PAgraph.Controls.Add(Me.DsaGraphProdPanel1)
        Me.PAgraph.Controls.Add(Me.DsaGraphProdButtons1)
        Me.PAgraph.DockPadding.Bottom = 4
        Me.PAgraph.DockPadding.Left = 4
        Me.PAgraph.DockPadding.Right = 4
        Me.PAgraph.Location = New System.Drawing.Point(-9, -10)
        Me.PAgraph.Name = "PAgraph"
        Me.PAgraph.Size = New System.Drawing.Size(576, 360)
        Me.PAgraph.TabIndex = 0
        '
        'DsaGraphProd1
        '
        Me.DsaGraphProd1.afficherGrilleX = False
        Me.DsaGraphProd1.afficherGrilleY1 = False
        Me.DsaGraphProd1.afficherGrilleY2 = False
        Me.DsaGraphProd1.afficherLegende = True
        Me.DsaGraphProd1.AfficherMoyenneTroupeau = False
        Me.DsaGraphProd1.afficherTitres = True
        Me.DsaGraphProd1.barrerTailleRelative = True
        Me.DsaGraphProd1.Categorie = 1
        Me.DsaGraphProd1.CheminDSA = Nothing
        Me.DsaGraphProd1.ChoixLactation = RentaRen.DSAGraphProd.typeChoixLactation.Naturel
        Me.DsaGraphProd1.ConnexionDSA = Nothing
        Me.DsaGraphProd1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpKeyword(Me.DsaGraphProd1, "Graphique de troupeau")
        Me.HelpProvider1.SetHelpNavigator(Me.DsaGraphProd1, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.DsaGraphProd1, "Graphique de troupeau")
        Me.DsaGraphProd1.Location = New System.Drawing.Point(4, 182)
        Me.DsaGraphProd1.MotDePasse = Nothing
        Me.DsaGraphProd1.Name = "DsaGraphProd1"
        Me.DsaGraphProd1.NumeroAnimal = 0
        Me.DsaGraphProd1.Periode = "1 an"
        Me.DsaGraphProd1.RegroupementLactationnel = CType(0, Short)
        Me.DsaGraphProd1.Serie = 2
        Me.HelpProvider1.SetShowHelp(Me.DsaGraphProd1, True)
        Me.DsaGraphProd1.Size = New System.Drawing.Size(568, 174)
        Me.DsaGraphProd1.SujetCCS = False
        Me.DsaGraphProd1.SujetGras = False
        Me.DsaGraphProd1.SujetL2S = False
        Me.DsaGraphProd1.SujetLait = True
        Me.DsaGraphProd1.SujetMature = False
        Me.DsaGraphProd1.SujetProteines = False
        Me.DsaGraphProd1.SujetUree = False
        Me.DsaGraphProd1.TabIndex = 2
        '
        'DsaGraphProdPanel1
        '
        Me.DsaGraphProdPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.DsaGraphProdPanel1.ComposantDSAGraphProd = Me.DsaGraphProd1
        Me.DsaGraphProdPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.HelpProvider1.SetHelpKeyword(Me.DsaGraphProdPanel1, "Graphique de troupeau")
        Me.HelpProvider1.SetHelpNavigator(Me.DsaGraphProdPanel1, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.DsaGraphProdPanel1, "Graphique de troupeau")
        Me.DsaGraphProdPanel1.Location = New System.Drawing.Point(4, 22)
        Me.DsaGraphProdPanel1.Name = "DsaGraphProdPanel1"
        Me.HelpProvider1.SetShowHelp(Me.DsaGraphProdPanel1, True)
        Me.DsaGraphProdPanel1.Size = New System.Drawing.Size(568, 160)
        Me.DsaGraphProdPanel1.TabIndex = 1
        '
        'DsaGraphProdButtons1
        '
        Me.DsaGraphProdButtons1.afficherGrilleX = False
        Me.DsaGraphProdButtons1.afficherGrilleY1 = False
        Me.DsaGraphProdButtons1.afficherGrilleY2 = False
        Me.DsaGraphProdButtons1.afficherLegende = True
        Me.DsaGraphProdButtons1.afficherTitre = True
        Me.DsaGraphProdButtons1.BackColor = System.Drawing.SystemColors.Control
        Me.DsaGraphProdButtons1.ComposantDSAGraphProd = Me.DsaGraphProd1
        Me.DsaGraphProdButtons1.Dock = System.Windows.Forms.DockStyle.Top
        Me.HelpProvider1.SetHelpKeyword(Me.DsaGraphProdButtons1, "Graphique de troupeau")
        Me.HelpProvider1.SetHelpNavigator(Me.DsaGraphProdButtons1, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.DsaGraphProdButtons1, "Graphique de troupeau")
        Me.DsaGraphProdButtons1.Location = New System.Drawing.Point(4, 0)
        Me.DsaGraphProdButtons1.Name = "DsaGraphProdButtons1"
        Me.HelpProvider1.SetShowHelp(Me.DsaGraphProdButtons1, True)
        Me.DsaGraphProdButtons1.Size = New System.Drawing.Size(568, 22)
        Me.DsaGraphProdButtons1.TabIndex = 0
        '
        'TPDossier
        '
        Me.TPDossier.BackColor = System.Drawing.Color.IndianRed
        Me.TPDossier.DockPadding.All = 5
        Me.TPDossier.Location = New System.Drawing.Point(4, 22)
        Me.TPDossier.Name = "TPDossier"
        Me.TPDossier.Size = New System.Drawing.Size(624, 494)
        Me.TPDossier.TabIndex = 2
        Me.TPDossier.Text = "Form1_conteneur.vb"
        '
        'TPRecher
        '
        Me.TPRecher.BackColor = System.Drawing.Color.Transparent
        Me.TPRecher.Controls.Add(Me.PARecher)
        Me.TPRecher.Location = New System.Drawing.Point(4, 22)
        Me.TPRecher.Name = "TPRecher"
        Me.TPRecher.Size = New System.Drawing.Size(624, 494)
        Me.TPRecher.TabIndex = 5
        Me.TPRecher.Text = "Recher"
        '
        'PARecher
        '
        Me.PARecher.BackColor = System.Drawing.Color.Transparent
        Me.PARecher.Controls.Add(Me.PARecherClient)
        Me.PARecher.Controls.Add(Me.PARecherTop)
        Me.PARecher.Location = New System.Drawing.Point(16, 24)
        Me.PARecher.Name = "PARecher"
        Me.PARecher.Size = New System.Drawing.Size(768, 336)
        Me.PARecher.TabIndex = 0
        '
        'PARecherClient
        '
        Me.PARecherClient.Controls.Add(Me.DGRecherche)
        Me.PARecherClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PARecherClient.DockPadding.Top = 5
        Me.PARecherClient.Location = New System.Drawing.Point(0, 88)
        Me.PARecherClient.Name = "PARecherClient"
        Me.PARecherClient.Size = New System.Drawing.Size(768, 248)
        Me.PARecherClient.TabIndex = 1
        '
        'DGRecherche
        '
        Me.DGRecherche.AlternatingBackColor = System.Drawing.SystemColors.Window
        Me.DGRecherche.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.DGRecherche.CaptionForeColor = System.Drawing.SystemColors.InfoText
        Me.DGRecherche.CaptionText = "Résultat"
        Me.DGRecherche.DataMember = ""
        Me.DGRecherche.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGRecherche.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGRecherche.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.DGRecherche, "recherche")
        Me.HelpProvider1.SetHelpNavigator(Me.DGRecherche, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.DGRecherche, "recherche")
        Me.DGRecherche.Location = New System.Drawing.Point(0, 5)
        Me.DGRecherche.Name = "DGRecherche"
        Me.HelpProvider1.SetShowHelp(Me.DGRecherche, True)
        Me.DGRecherche.Size = New System.Drawing.Size(768, 243)
        Me.DGRecherche.TabIndex = 0
        '
        'PARecherTop
        '
        Me.PARecherTop.BackColor = System.Drawing.Color.Transparent
        Me.PARecherTop.Controls.Add(Me.BTRecher_apercu)
        Me.PARecherTop.Controls.Add(Me.GBfiltreREcher)
        Me.PARecherTop.Controls.Add(Me.Btcopy)
        Me.PARecherTop.Controls.Add(Me.GroupBox1)
        Me.PARecherTop.Controls.Add(Me.GBTexteRecherche)
        Me.PARecherTop.Controls.Add(Me.GBDateDeRecherche)
        Me.PARecherTop.Controls.Add(Me.BTRechercher)
        Me.PARecherTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PARecherTop.Location = New System.Drawing.Point(0, 0)
        Me.PARecherTop.Name = "PARecherTop"
        Me.PARecherTop.Size = New System.Drawing.Size(768, 88)
        Me.PARecherTop.TabIndex = 0
        '
        'BTRecher_apercu
        '
        Me.BTRecher_apercu.BackColor = System.Drawing.Color.White
        Me.BTRecher_apercu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTRecher_apercu.Location = New System.Drawing.Point(592, 8)
        Me.BTRecher_apercu.Name = "BTRecher_apercu"
        Me.BTRecher_apercu.Size = New System.Drawing.Size(100, 22)
        Me.BTRecher_apercu.TabIndex = 16
        Me.BTRecher_apercu.Text = "Aperçu..."
        '
        'GBfiltreREcher
        '
        Me.GBfiltreREcher.Controls.Add(Me.cbrechervaches)
        Me.GBfiltreREcher.Controls.Add(Me.CBrechertaure)
        Me.GBfiltreREcher.Controls.Add(Me.CBRecherElim)
        Me.HelpProvider1.SetHelpKeyword(Me.GBfiltreREcher, "recherche")
        Me.HelpProvider1.SetHelpNavigator(Me.GBfiltreREcher, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.GBfiltreREcher, "recherche")
        Me.GBfiltreREcher.Location = New System.Drawing.Point(320, 5)
        Me.GBfiltreREcher.Name = "GBfiltreREcher"
        Me.HelpProvider1.SetShowHelp(Me.GBfiltreREcher, True)
        Me.GBfiltreREcher.Size = New System.Drawing.Size(98, 75)
        Me.GBfiltreREcher.TabIndex = 15
        Me.GBfiltreREcher.TabStop = False
        Me.GBfiltreREcher.Text = "Filtre : Sans les"
        '
        'cbrechervaches
        '
        Me.cbrechervaches.Location = New System.Drawing.Point(8, 48)
        Me.cbrechervaches.Name = "cbrechervaches"
        Me.cbrechervaches.Size = New System.Drawing.Size(64, 16)
        Me.cbrechervaches.TabIndex = 2
        Me.cbrechervaches.Text = "vaches"
        '
        'CBrechertaure
        '
        Me.CBrechertaure.Location = New System.Drawing.Point(8, 32)
        Me.CBrechertaure.Name = "CBrechertaure"
        Me.CBrechertaure.Size = New System.Drawing.Size(64, 16)
        Me.CBrechertaure.TabIndex = 1
        Me.CBrechertaure.Text = "taures"
        '
        'CBRecherElim
        '
        Me.CBRecherElim.Location = New System.Drawing.Point(8, 16)
        Me.CBRecherElim.Name = "CBRecherElim"
        Me.CBRecherElim.Size = New System.Drawing.Size(72, 16)
        Me.CBRecherElim.TabIndex = 0
        Me.CBRecherElim.Text = "éliminés"
        '
        'Btcopy
        '
        Me.Btcopy.BackColor = System.Drawing.Color.White
        Me.Btcopy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btcopy.Location = New System.Drawing.Point(592, 32)
        Me.Btcopy.Name = "Btcopy"
        Me.Btcopy.Size = New System.Drawing.Size(100, 22)
        Me.Btcopy.TabIndex = 14
        Me.Btcopy.Text = "Copier"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CBNotes)
        Me.GroupBox1.Controls.Add(Me.CBnotes2)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(424, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(160, 75)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Contenu des colonnes"
        '
        'CBNotes
        '
        Me.CBNotes.BackColor = System.Drawing.Color.White
        Me.HelpProvider1.SetHelpKeyword(Me.CBNotes, "recherche")
        Me.HelpProvider1.SetHelpNavigator(Me.CBNotes, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.CBNotes, "recherche")
        Me.CBNotes.Items.AddRange(New Object() {"Code COM", "Code REM", "Code MESS", "Code en Chaîne 1", "Code en Chaîne 2"})
        Me.CBNotes.Location = New System.Drawing.Point(46, 16)
        Me.CBNotes.Name = "CBNotes"
        Me.HelpProvider1.SetShowHelp(Me.CBNotes, True)
        Me.CBNotes.Size = New System.Drawing.Size(106, 21)
        Me.CBNotes.TabIndex = 9
        '
        'CBnotes2
        '
        Me.CBnotes2.Items.AddRange(New Object() {"", "Code COM", "Code REM", "Code MESS", "Code en Chaîne 1", "Code en Chaîne 2"})
        Me.CBnotes2.Location = New System.Drawing.Point(47, 46)
        Me.CBnotes2.Name = "CBnotes2"
        Me.CBnotes2.Size = New System.Drawing.Size(105, 21)
        Me.CBnotes2.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(5, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Notes1"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(4, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Notes2"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GBTexteRecherche
        '
        Me.GBTexteRecherche.Controls.Add(Me.RBou)
        Me.GBTexteRecherche.Controls.Add(Me.RBet)
        Me.GBTexteRecherche.Controls.Add(Me.Lachaine2)
        Me.GBTexteRecherche.Controls.Add(Me.LaCahine1)
        Me.GBTexteRecherche.Controls.Add(Me.CBChaine1)
        Me.GBTexteRecherche.Controls.Add(Me.CBChaine2)
        Me.GBTexteRecherche.Location = New System.Drawing.Point(151, 5)
        Me.GBTexteRecherche.Name = "GBTexteRecherche"
        Me.GBTexteRecherche.Size = New System.Drawing.Size(161, 75)
        Me.GBTexteRecherche.TabIndex = 6
        Me.GBTexteRecherche.TabStop = False
        Me.GBTexteRecherche.Text = "Texte et code recherché"
        '
        'RBou
        '
        Me.RBou.Appearance = System.Windows.Forms.Appearance.Button
        Me.RBou.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RBou.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.HelpProvider1.SetHelpKeyword(Me.RBou, "recherche")
        Me.HelpProvider1.SetHelpNavigator(Me.RBou, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.RBou, "recherche")
        Me.RBou.Location = New System.Drawing.Point(36, 33)
        Me.RBou.Name = "RBou"
        Me.RBou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.RBou, True)
        Me.RBou.Size = New System.Drawing.Size(20, 20)
        Me.RBou.TabIndex = 7
        Me.RBou.Text = "ou"
        '
        'RBet
        '
        Me.RBet.Appearance = System.Windows.Forms.Appearance.Button
        Me.RBet.Checked = True
        Me.RBet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.HelpProvider1.SetHelpKeyword(Me.RBet, "recherche")
        Me.HelpProvider1.SetHelpNavigator(Me.RBet, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.RBet, "recherche")
        Me.RBet.Location = New System.Drawing.Point(15, 33)
        Me.RBet.Name = "RBet"
        Me.RBet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.RBet, True)
        Me.RBet.Size = New System.Drawing.Size(20, 20)
        Me.RBet.TabIndex = 6
        Me.RBet.TabStop = True
        Me.RBet.Text = "et"
        '
        'Lachaine2
        '
        Me.Lachaine2.Location = New System.Drawing.Point(8, 54)
        Me.Lachaine2.Name = "Lachaine2"
        Me.Lachaine2.Size = New System.Drawing.Size(56, 16)
        Me.Lachaine2.TabIndex = 5
        Me.Lachaine2.Text = "Chaîne 2"
        '
        'LaCahine1
        '
        Me.LaCahine1.Location = New System.Drawing.Point(8, 17)
        Me.LaCahine1.Name = "LaCahine1"
        Me.LaCahine1.Size = New System.Drawing.Size(56, 13)
        Me.LaCahine1.TabIndex = 4
        Me.LaCahine1.Text = "Chaîne 1"
        '
        'CBChaine1
        '
        Me.CBChaine1.BackColor = System.Drawing.Color.White
        Me.HelpProvider1.SetHelpKeyword(Me.CBChaine1, "Recherche")
        Me.HelpProvider1.SetHelpNavigator(Me.CBChaine1, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.CBChaine1, "Recherche")
        Me.CBChaine1.Location = New System.Drawing.Point(70, 16)
        Me.CBChaine1.MaxDropDownItems = 25
        Me.CBChaine1.Name = "CBChaine1"
        Me.HelpProvider1.SetShowHelp(Me.CBChaine1, True)
        Me.CBChaine1.Size = New System.Drawing.Size(82, 21)
        Me.CBChaine1.TabIndex = 11
        '
        'CBChaine2
        '
        Me.CBChaine2.BackColor = System.Drawing.Color.White
        Me.HelpProvider1.SetHelpKeyword(Me.CBChaine2, "recherche")
        Me.HelpProvider1.SetHelpNavigator(Me.CBChaine2, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.CBChaine2, "recherche")
        Me.CBChaine2.Location = New System.Drawing.Point(70, 48)
        Me.CBChaine2.MaxDropDownItems = 25
        Me.CBChaine2.Name = "CBChaine2"
        Me.HelpProvider1.SetShowHelp(Me.CBChaine2, True)
        Me.CBChaine2.Size = New System.Drawing.Size(82, 21)
        Me.CBChaine2.TabIndex = 11
        '
        'GBDateDeRecherche
        '
        Me.GBDateDeRecherche.Controls.Add(Me.DTfin)
        Me.GBDateDeRecherche.Controls.Add(Me.LaFin)
        Me.GBDateDeRecherche.Controls.Add(Me.LaDebut)
        Me.GBDateDeRecherche.Controls.Add(Me.DTDebut)
        Me.GBDateDeRecherche.Location = New System.Drawing.Point(8, 5)
        Me.GBDateDeRecherche.Name = "GBDateDeRecherche"
        Me.GBDateDeRecherche.Size = New System.Drawing.Size(136, 75)
        Me.GBDateDeRecherche.TabIndex = 5
        Me.GBDateDeRecherche.TabStop = False
        Me.GBDateDeRecherche.Text = "Date de recherche"
        '
        'DTfin
        '
        Me.DTfin.CustomFormat = "dd-MM-yyyy"
        Me.DTfin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HelpProvider1.SetHelpKeyword(Me.DTfin, "recherche")
        Me.HelpProvider1.SetHelpNavigator(Me.DTfin, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.DTfin, "recherche")
        Me.DTfin.Location = New System.Drawing.Point(48, 48)
        Me.DTfin.Name = "DTfin"
        Me.HelpProvider1.SetShowHelp(Me.DTfin, True)
        Me.DTfin.Size = New System.Drawing.Size(80, 20)
        Me.DTfin.TabIndex = 13
        '
        'LaFin
        '
        Me.LaFin.Location = New System.Drawing.Point(7, 48)
        Me.LaFin.Name = "LaFin"
        Me.LaFin.Size = New System.Drawing.Size(32, 16)
        Me.LaFin.TabIndex = 3
        Me.LaFin.Text = "Fin"
        '
        'LaDebut
        '
        Me.LaDebut.Location = New System.Drawing.Point(6, 24)
        Me.LaDebut.Name = "LaDebut"
        Me.LaDebut.Size = New System.Drawing.Size(40, 16)
        Me.LaDebut.TabIndex = 2
        Me.LaDebut.Text = "Début"
        '
        'DTDebut
        '
        Me.DTDebut.CustomFormat = "dd-MM-yyyy"
        Me.DTDebut.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HelpProvider1.SetHelpKeyword(Me.DTDebut, "recherche")
        Me.HelpProvider1.SetHelpNavigator(Me.DTDebut, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.DTDebut, "recherche")
        Me.DTDebut.Location = New System.Drawing.Point(48, 24)
        Me.DTDebut.Name = "DTDebut"
        Me.HelpProvider1.SetShowHelp(Me.DTDebut, True)
        Me.DTDebut.Size = New System.Drawing.Size(80, 20)
        Me.DTDebut.TabIndex = 12
        Me.DTDebut.Value = New Date(1977, 3, 31, 0, 0, 0, 0)
        '
        'BTRechercher
        '
        Me.BTRechercher.BackColor = System.Drawing.Color.White
        Me.BTRechercher.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.BTRechercher, "recherche")
        Me.HelpProvider1.SetHelpNavigator(Me.BTRechercher, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BTRechercher, "recherche")
        Me.BTRechercher.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BTRechercher.ImageIndex = 1
        Me.BTRechercher.Location = New System.Drawing.Point(592, 64)
        Me.BTRechercher.Name = "BTRechercher"
        Me.HelpProvider1.SetShowHelp(Me.BTRechercher, True)
        Me.BTRechercher.Size = New System.Drawing.Size(100, 22)
        Me.BTRechercher.TabIndex = 8
        Me.BTRechercher.Text = "Chercher"
        '
        'TPRapp
        '
        Me.TPRapp.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpKeyword(Me.TPRapp, "Rapports")
        Me.HelpProvider1.SetHelpNavigator(Me.TPRapp, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.TPRapp, "Rapports")
        Me.TPRapp.Location = New System.Drawing.Point(4, 22)
        Me.TPRapp.Name = "TPRapp"
        Me.HelpProvider1.SetShowHelp(Me.TPRapp, True)
        Me.TPRapp.Size = New System.Drawing.Size(624, 494)
        Me.TPRapp.TabIndex = 6
        Me.TPRapp.Text = "FormRapp.vb"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 24)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(136, 104)
        Me.GroupBox3.TabIndex = 52
        Me.GroupBox3.TabStop = False
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(8, 31)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(120, 57)
        Me.Label34.TabIndex = 50
        Me.Label34.Text = "."
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(1, 10)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(77, 16)
        Me.Label33.TabIndex = 49
        Me.Label33.Text = "CodeS  : "
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DGAnimaux
        '
        Me.DGAnimaux.BackgroundColor = System.Drawing.Color.Silver
        Me.DGAnimaux.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.DGAnimaux.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGAnimaux.CaptionForeColor = System.Drawing.Color.Black
        Me.DGAnimaux.CaptionText = "Liste des animaux"
        Me.DGAnimaux.CaptionVisible = False
        Me.DGAnimaux.DataMember = ""
        Me.DGAnimaux.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGAnimaux.GridLineColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DGAnimaux.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpKeyword(Me.DGAnimaux, "DSA Laitier Producteur")
        Me.HelpProvider1.SetHelpNavigator(Me.DGAnimaux, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.DGAnimaux, "DSA Producteur Laitier")
        Me.DGAnimaux.Location = New System.Drawing.Point(0, 0)
        Me.DGAnimaux.Name = "DGAnimaux"
        Me.DGAnimaux.ReadOnly = True
        Me.DGAnimaux.RowHeadersVisible = False
        Me.DGAnimaux.SelectionBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.HelpProvider1.SetShowHelp(Me.DGAnimaux, True)
        Me.DGAnimaux.Size = New System.Drawing.Size(150, 415)
        Me.DGAnimaux.TabIndex = 6
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.PanelSousDGanimaux)
        Me.Panel5.Controls.Add(Me.Splitter6)
        Me.Panel5.Controls.Add(Me.Panel11)
        Me.Panel5.Controls.Add(Me.Panel10)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(0, 24)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(150, 600)
        Me.Panel5.TabIndex = 1
        '
        'PanelSousDGanimaux
        '
        Me.PanelSousDGanimaux.Controls.Add(Me.DGAnimaux)
        Me.PanelSousDGanimaux.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSousDGanimaux.Location = New System.Drawing.Point(0, 48)
        Me.PanelSousDGanimaux.Name = "PanelSousDGanimaux"
        Me.PanelSousDGanimaux.Size = New System.Drawing.Size(150, 415)
        Me.PanelSousDGanimaux.TabIndex = 9
        '
        'Splitter6
        '
        Me.Splitter6.BackColor = System.Drawing.SystemColors.Desktop
        Me.Splitter6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter6.Cursor = System.Windows.Forms.Cursors.HSplit
        Me.Splitter6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter6.Location = New System.Drawing.Point(0, 463)
        Me.Splitter6.MinExtra = 100
        Me.Splitter6.Name = "Splitter6"
        Me.Splitter6.Size = New System.Drawing.Size(150, 4)
        Me.Splitter6.TabIndex = 8
        Me.Splitter6.TabStop = False
        '
        'Panel11
        '
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.CBElimines)
        Me.Panel11.Controls.Add(Me.GroupBox3)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel11.DockPadding.All = 4
        Me.Panel11.Location = New System.Drawing.Point(0, 467)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(150, 133)
        Me.Panel11.TabIndex = 7
        '
        'CBElimines
        '
        Me.CBElimines.Location = New System.Drawing.Point(5, 0)
        Me.CBElimines.Name = "CBElimines"
    End Sub
#End Region
End Class
