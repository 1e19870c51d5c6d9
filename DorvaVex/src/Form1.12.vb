Option Strict Off
Option Explicit On

Imports System.Web.Mail
Imports Microsoft.StdFormat
Imports System.Data.OleDb
Imports System.DBNull
Imports System.String
Imports ClasseDSA.CDSAstring
Imports System.Drawing.Printing
Imports System.Drawing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Shared click handler for the seven section buttons. It works in three steps. First it
    ''' returns every movable panel and toolbar button to its parking place and resets all section
    ''' buttons and menu items. Next it sets EcranActive from the clicked button, or from the
    ''' selected sub-tab for Régie and the animal file. Last it moves only the active section's
    ''' panel into Panel6 and that section's buttons onto the Panel1 toolbar. Placement runs after
    ''' the reset, so whatever the previous section put in Panel6 or Panel1 has already been taken
    ''' away.
    ''' </summary>
    Public Sub Navigation(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtRegie.Click, BTEntre.Click, BTInven.Click, BTGraph.Click, BTRecher.Click, BTRapp.Click, BTWeb.Click

        LabelAucunAnimalSelectionne.Visible = False '14 02 04

        ' Parking step: each section's panel goes back to its own page of TabControl1, and its
        ' toolbar buttons go back to their home panels. TCRegie is re-docked so it fills its page
        ' again.
        TCRegie.Parent = TabControl1.TabPages(0)
        TCRegie.Dock = DockStyle.Fill
        TrackBar1.Parent = TPRoulette
        BT_apercu_GrilleRegie.Parent = PAGrille_Regie_TOP
        BTRegieAssistant.Parent = PAGrille_Regie_TOP
        Bt_tableauRegie.Parent = PAGrille_Regie_TOP

        PAEntre.Parent = TabControl1.TabPages(1)
        BTIden.Parent = Panel12
        Bt_visuel.Parent = Panel12
        BT_vueZone.Parent = Panel12

        ' DsaGraphProdButtons2 and BTImpSommaire are parked on other sections' pages;
        ' TabControl2_Click moves them to different holders when a file sub-tab is clicked.
        DsaGraphProdButtons2.Parent = TPGraph
        frm_Internet.BTImpSommaire.Parent = TPDossier

        ' Parking pages used are 0, 1, 2, 3, 5 and 6 of TabControl1; index 4 is not used here.
        PAInven.Parent = TabControl1.TabPages(2)
        Bt_inven_apercu.Parent = PAInvenTop
        BTCopieInven.Parent = PAInvenTop
        BTNewInven.Parent = PAInvenTop

        PAgraph.Parent = TabControl1.TabPages(3)
        DsaGraphProdButtons1.Parent = TPGraph

        PARecher.Parent = TabControl1.TabPages(5)
        BTRecher_apercu.Parent = PARecherTop
        BTRechercher.Parent = PARecherTop
        Btcopy.Parent = PARecherTop

        ' Report controls belong to frm_Rapp and web controls to frm_Internet; setting Parent
        ' moves them into this form's control tree, so they can be shown in Panel6 and Panel1.
        frm_Rapp.PARapp.Parent = TabControl1.TabPages(6)
        frm_Rapp.BTImpRapp.Parent = TabControl1.TabPages(6)
        frm_Rapp.BT_XML.Parent = TabControl1.TabPages(6)

        frm_Internet.WebPanel.Parent = TPDossier
        frm_Internet.BT_web.Parent = TPDossier
        frm_Internet.BT_WEB_Next.Parent = TPDossier
        frm_Internet.Bt_Web_Prev.Parent = TPDossier

        ' Reset look: every section button gets its plain image from IL_boutonsMenu, indexes 6 to
        ' 12. The clicked section later swaps in its highlighted image: Régie 6 to 0, inventory 7
        ' to 1, chart 8 to 2, search 9 to 3, reports 10 to 4, animal file 11 to 5, web 12 to 13.
        BTWeb.Image = frm_Internet.IL_boutonsMenu.Images(12)
        BtRegie.BackColor = System.Drawing.Color.DarkSlateGray
        BTRecher.BackColor = System.Drawing.Color.DarkSlateGray
        BTEntre.BackColor = System.Drawing.Color.DarkSlateGray
        BTInven.BackColor = System.Drawing.Color.DarkSlateGray
        BTRapp.BackColor = System.Drawing.Color.DarkSlateGray
        BTGraph.BackColor = System.Drawing.Color.DarkSlateGray
        BtRegie.Image = frm_Internet.IL_boutonsMenu.Images(6) 'resetter l'image bleue au bouton regie
        BTInven.Image = frm_Internet.IL_boutonsMenu.Images(7) 'resetter l'image bleue au bouton inven
        BTGraph.Image = frm_Internet.IL_boutonsMenu.Images(8) 'resetter l'image bleue au bouton graph
        BTRecher.Image = frm_Internet.IL_boutonsMenu.Images(9) 'resetter l'image bleue au bouton recher
        BTRapp.Image = frm_Internet.IL_boutonsMenu.Images(10) 'resetter l'image bleue au bouton rapp
        BTEntre.Image = frm_Internet.IL_boutonsMenu.Images(11) 'resetter l'image bleue au bouton dossier

        ' Section menu items are hidden and their shortcuts cleared. Ctrl+F2 and Ctrl+F3 then
        ' belong only to the items the active section turns back on, since Régie and the animal
        ' file reuse them for different items.
        MenuItemAssisstants.Visible = False
        MenuItem_entreededante.Visible = False : MenuItem_entreededante.Shortcut = Shortcut.None
        MenuItem_dossiergeneral.Visible = False : MenuItem_dossiergeneral.Shortcut = Shortcut.None
        MenuItem_dossierProduction.Visible = False : MenuItem_dossierProduction.Shortcut = Shortcut.None
        MenuItem_Roulette.Visible = False : MenuItem_Roulette.Shortcut = Shortcut.None
        MenuItem_grille.Visible = False : MenuItem_grille.Shortcut = Shortcut.None

        ' The animal list and lookup box are shown by default; only the chart section hides them
        ' again.
        DGAnimaux.Visible = True
        CBLookFor.Visible = True

        ' For Régie the screen type comes from the sub-tab already selected. For example, with
        ' TCRegie on its second tab, clicking BtRegie gives Regie_Grille. If the index matches no
        ' case, EcranActive keeps its previous value.
        If sender Is BtRegie Then

            Select Case TCRegie.SelectedIndex
                Case 0 'Regie_Roulette
                    EcranActive = TypeEcranActive.Regie_Roulette
                Case 1
                    EcranActive = TypeEcranActive.Regie_Grille
            End Select
        End If

        If sender Is BTEntre Then
            Select Case TabControl2.SelectedIndex
                Case 0 'Dossier_Sante
                    EcranActive = TypeEcranActive.Dossier_Sante
                Case 1
                    EcranActive = TypeEcranActive.Dossier_Production
                Case 2
                    EcranActive = TypeEcranActive.Dossier_General
            End Select
        End If

        ' Inventory, chart, search, reports and web each map to exactly one screen type.
        If sender Is BTInven Then
            EcranActive = TypeEcranActive.Inventaire
        End If

        If sender Is BTGraph Then
            EcranActive = TypeEcranActive.Graphique
        End If

        If sender Is BTRecher Then
            EcranActive = TypeEcranActive.Recherche
        End If

        If sender Is BTRapp Then
            EcranActive = TypeEcranActive.Rapport
        End If
        If sender Is BTWeb Then
            EcranActive = TypeEcranActive.Web
        End If

        If sender Is BtRegie Then 'regie
            BtRegie.Image = frm_Internet.IL_boutonsMenu.Images(0) 'bleue


            MenuItem_Roulette.Visible = True : MenuItem_Roulette.Shortcut = Shortcut.CtrlF2
            MenuItem_grille.Visible = True : MenuItem_grille.Shortcut = Shortcut.CtrlF3
            Label1.Text = "Régie" '14 02 04
            ' TCRegie leaves its parking page for Panel6 only when Régie is clicked.
            TCRegie.Parent = Panel6 '11 02 04
            TCRegie.Dock = DockStyle.Fill

            ' Any exception from drawing the roulette or filling the grid is caught without
            ' action, so the rest of the handler still runs.
            Try


                If EcranActive = TypeEcranActive.Regie_Roulette Then 'roulette
                    Faire_Regie_Roulette()
                End If
                If EcranActive = TypeEcranActive.Regie_Grille Then
                    ' Grid mode puts the three grid buttons on the Panel1 toolbar at Top 2, with
                    ' the first one 10 pixels right of Button4. For example, with Button4.Left 5
                    ' and Width 80, the preview button lands at Left 95. The grid and its
                    ' statistics are then filled for the current animal.
                    TrackBar1.Parent = TPRoulette

                    BT_apercu_GrilleRegie.Parent = Panel1
                    BT_apercu_GrilleRegie.Left = Button4.Left + Button4.Width + 10
                    BT_apercu_GrilleRegie.Top = 2

                    BTRegieAssistant.Parent = Panel1
                    BTRegieAssistant.Left = BT_apercu_GrilleRegie.Left + BT_apercu_GrilleRegie.Width + 10
                    BTRegieAssistant.Top = 2

                    Bt_tableauRegie.Parent = Panel1
                    Bt_tableauRegie.Left = BTRegieAssistant.Left + BTRegieAssistant.Width + 10
                    Bt_tableauRegie.Top = 2

                    Placer_Dans_Grille_Droite(DGRegie)
                    StatRegie()
                End If
            Catch ex As Exception

            End Try

        End If

        If sender Is BTEntre Then '11 02 04
            BTEntre.Image = frm_Internet.IL_boutonsMenu.Images(5) 'entree bleue
            MenuItem_entreededante.Visible = True : MenuItem_entreededante.Shortcut = Shortcut.CtrlF2
            MenuItem_dossiergeneral.Visible = True : MenuItem_dossiergeneral.Shortcut = Shortcut.CtrlF4
            MenuItem_dossierProduction.Visible = True : MenuItem_dossierProduction.Shortcut = Shortcut.CtrlF3


            ' The title uses the caption of the file sub-tab currently selected in TabControl2.
            Label1.Text = "Fiche de l'animal-" & TabControl2.TabPages(TabControl2.SelectedIndex).Text
            MenuItemAssisstants.Visible = True : MenuItemAssisstants.Shortcut = Shortcut.None
            ' The health record is always refilled for column 0 of DGAnimaux's current row,
            ' whatever file sub-tab is active. When the general or production sub-tab is selected,
            ' that file is filled as well.
            PAEntre.Parent = Panel6
            PAEntre.Dock = DockStyle.Fill
            BTEntre.BackColor = System.Drawing.Color.WhiteSmoke
            BTIden.Parent = Panel1
            BTIden.Left = Button4.Left + Button4.Width + 10
            BTIden.Top = 2
            Bt_visuel.Parent = Panel1
            Bt_visuel.Left = BTIden.Left + BTIden.Width + 10
            Bt_visuel.Top = 2
            BT_vueZone.Parent = Panel1
            BT_vueZone.Left = Bt_visuel.Left + Bt_visuel.Width + 10
            BT_vueZone.Top = 2
            'afficher sante
            If das1.Tables("animal").Rows.Count > 0 Then
                Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
            Else
                ' A new herd has no animal in the list, and so no record to show.
                LabelAucunAnimalSelectionne.Visible = True : PAEntre.Visible = False
            End If
            'end afficher sante
            Select Case EcranActive
                Case TypeEcranActive.Dossier_General
                    Faire_Dossier_General()
                Case TypeEcranActive.Dossier_Production
                    Faire_Dossier_Production()
            End Select


        End If
        'gestion du web navigate
        If EcranActive = TypeEcranActive.Web Then '11 02 04
            ' From here on, blocks test EcranActive instead of sender. Each runs when the resolved
            ' screen matches, including a value kept from an earlier click when no sub-tab case
            ' applied.
            frm_Internet.WebPanel.Parent = Panel6
            frm_Internet.WebPanel.Dock = DockStyle.Fill
            frm_Internet.BT_web.Parent = Panel1
            frm_Internet.BT_web.Left = Button4.Left + Button4.Width + 10
            frm_Internet.BT_web.Top = 2
            frm_Internet.Bt_Web_Prev.Parent = Panel1
            frm_Internet.Bt_Web_Prev.Left = frm_Internet.BT_web.Left + frm_Internet.BT_web.Width + 10
            frm_Internet.Bt_Web_Prev.Top = 2
            frm_Internet.BT_WEB_Next.Parent = Panel1
            frm_Internet.BT_WEB_Next.Left = frm_Internet.Bt_Web_Prev.Left + frm_Internet.Bt_Web_Prev.Width + 10
            frm_Internet.BT_WEB_Next.Top = 2
            BTWeb.Image = frm_Internet.IL_boutonsMenu.Images(13) 'bleue web
            Label1.Text = "Accès aux ressources Internet" '14 02 04

            ' The address comes from the ATQ of the animal whose anid equals vaani.
            ' DGAnimaux_CurrentCellChanged stores vaani from column 0 of the selected row; a new
            ' herd has no animal yet, and the page opened at start stays.
            If vaani <> "" Then frm_Internet.webNavigate(Module1.FetchUneLigne("Select ATQ From animal Where anid = " & vaani & " "), "navigation")

        End If
        'fin de gestion du web navigate

        If EcranActive = TypeEcranActive.Inventaire Then 'inven
            ' Inventory buttons are chained left to right, each 10 pixels past the previous one's
            ' right edge. With the preview button at 95 and 75 wide, the copy button lands at 180.
            BTInven.Image = frm_Internet.IL_boutonsMenu.Images(1) 'bleue
            Bt_inven_apercu.Parent = Panel1
            Bt_inven_apercu.Left = Button4.Left + Button4.Width + 10
            Bt_inven_apercu.Top = 2
            BTCopieInven.Parent = Panel1
            BTCopieInven.Left = Bt_inven_apercu.Left + Bt_inven_apercu.Width + 10
            BTCopieInven.Top = 2
            BTNewInven.Parent = Panel1
            BTNewInven.Left = BTCopieInven.Left + BTCopieInven.Width + 10
            BTNewInven.Top = 2


            PAInven.Parent = Panel6
            PAInven.Dock = DockStyle.Fill
            Label1.Text = "Inventaires" '14 02 04
            BTInven.BackColor = System.Drawing.Color.WhiteSmoke
            Placer_Dans_Grille_Droite(DGInven)
        End If

        If EcranActive = TypeEcranActive.Graphique Then 'graph
            ' Dock is cleared first because a docked control ignores manual Left and Top.
            DsaGraphProdButtons1.Dock = DockStyle.None
            DsaGraphProdButtons1.Parent = Panel1
            DsaGraphProdButtons1.Left = Button4.Left + Button4.Width + 10
            DsaGraphProdButtons1.Top = 2
            BTGraph.Image = frm_Internet.IL_boutonsMenu.Images(2) 'bleue

            PAgraph.Parent = Panel6
            PAgraph.Dock = DockStyle.Fill
            Label1.Text = "Graphiques" '14 02 04
            ' The chart is the only section that hides the animal list; the default at the top of
            ' the handler shows it again when another section is chosen.
            DGAnimaux.Visible = False '12 08 05
            CBLookFor.Visible = False 'm/a

            ' CheminDSA is set only on the first visit, while it is still empty, by joining the
            ' production folder path and LeTroup. A failure is shown in a message box, and the
            ' chart display is still attempted below.
            If DsaGraphProd1.CheminDSA = "" Then
                Try
                    DsaGraphProd1.CheminDSA = CheminDuDossierDelaProduction & LeTroup

                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

            End If

            ' Chart display errors are caught without action, so the button still turns
            ' WhiteSmoke.
            Try
                DsaGraphProdPanel1.ComposantDSAGraphProd.afficher(Nothing, Nothing)
            Catch ex As Exception
            End Try

            BTGraph.BackColor = System.Drawing.Color.WhiteSmoke
        End If

        ' All three search buttons get Top 2. Horizontally the order is preview, then Btcopy, then
        ' BTRechercher, each 10 pixels past the previous right edge.
        If EcranActive = TypeEcranActive.Recherche Then 'recher
            BTRecher.Image = frm_Internet.IL_boutonsMenu.Images(3) 'bleue
            BTRecher_apercu.Parent = Panel1
            BTRechercher.Parent = Panel1
            Btcopy.Parent = Panel1
            BTRecher_apercu.Left = Button4.Left + Button4.Width + 10
            BTRecher_apercu.Top = 2
            BTRechercher.Top = 2
            Btcopy.Top = 2

            Btcopy.Left = BTRecher_apercu.Left + BTRecher_apercu.Width + 10
            BTRechercher.Left = Btcopy.Left + Btcopy.Width + 10


            PARecher.Parent = Panel6
            PARecher.Dock = DockStyle.Fill
            Label1.Text = "Recherche" '14 02 04
            BTRecher.BackColor = System.Drawing.Color.WhiteSmoke
            Placer_Dans_Grille_Droite(DGRecherche)
        End If

        If EcranActive = TypeEcranActive.Rapport Then 'rapp
            BTRapp.Image = frm_Internet.IL_boutonsMenu.Images(4) 'bleue
            frm_Rapp.PARapp.Parent = Panel6
            frm_Rapp.PARapp.Dock = DockStyle.Fill
            Label1.Text = "Rapports" '14 02 04
            BTRapp.BackColor = System.Drawing.Color.WhiteSmoke


            frm_Rapp.BTImpRapp.Parent = Panel1
            frm_Rapp.BTImpRapp.Left = Button4.Left + Button4.Width + 10
            frm_Rapp.BTImpRapp.Top = 2
            frm_Rapp.BT_XML.Parent = Panel1
            frm_Rapp.BT_XML.Left = frm_Rapp.BTImpRapp.Left + frm_Rapp.BTImpRapp.Width + 10
            frm_Rapp.BT_XML.Top = 2
            ' BT_XML appears only while LBRapp's selected report is at index 2. It is hidden for
            ' any other index, including -1 when nothing is selected.
            If frm_Rapp.LBRapp.SelectedIndex = 2 Then
                frm_Rapp.BT_XML.Visible = True
            Else
                frm_Rapp.BT_XML.Visible = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs whenever the current cell of the animal list moves. It copies the IDIndex column to
    ''' CBLookFor and the column 0 id into vaani, then refreshes only the view that matches
    ''' EcranActive. vaani is set before the web and file views read it, so they show the new
    ''' animal.
    ''' </summary>
    Private Sub DGAnimaux_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGAnimaux.CurrentCellChanged
        CBLookFor.Text = DGAnimaux.Item(DGAnimaux.CurrentRowIndex, IDIndex)
        vaani = DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0)
        Label33.Text = Module1.CodeS_enEvidence
        Label34.Text = Module1.DernierXXX(vaani)

        If EcranActive = TypeEcranActive.Web Then
            frm_Internet.webNavigate(Module1.FetchUneLigne("Select ATQ From animal Where anid = " & vaani & " "), "DGanimaux")
        End If
        If EcranActive = TypeEcranActive.Inventaire Then
            Placer_Dans_Grille_Droite(DGInven)

        End If
        If EcranActive = TypeEcranActive.Recherche Then
            Placer_Dans_Grille_Droite(DGRecherche)
        End If
        If EcranActive = TypeEcranActive.Regie_Grille Then
            Placer_Dans_Grille_Droite(DGRegie)
        End If

        If EcranActive = TypeEcranActive.Dossier_Production Then
            Faire_Dossier_Production()

        End If
        If EcranActive = TypeEcranActive.Dossier_General Then
            Faire_Dossier_General()
        End If
        ' On all three file screens the row is selected while the list is briefly disabled, then
        ' the health record is refilled. On production and general screens, both that file and the
        ' health record are refreshed, in that order.
        If EcranActive = TypeEcranActive.Dossier_Sante Or EcranActive = TypeEcranActive.Dossier_Production Or EcranActive = TypeEcranActive.Dossier_General Then
            DGAnimaux.Enabled = False
            DGAnimaux.Select(DGAnimaux.CurrentRowIndex)

            DGAnimaux.Enabled = True
            Faire_Dossier_Sante(Me.DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        End If


        ' In roulette mode only the roulette background is redrawn on a row change.
        If EcranActive = TypeEcranActive.Regie_Roulette Then
            Dessine_Roulette_Fond()
        End If
        ' Focus goes back to the animal list, so keyboard row moves keep firing this handler.
        DGAnimaux.Focus()
    End Sub

    ''' <summary>
    ''' Handles sub-tab clicks inside the animal file. It resolves EcranActive from the tab index
    ''' with the same mapping as Navigation. It does not reset other sections; it only moves this
    ''' section's buttons and refills the file for the chosen tab.
    ''' </summary>
    Private Sub TabControl2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl2.Click

        Select Case TabControl2.SelectedIndex
            Case 0 'Dossier_Sante
                EcranActive = TypeEcranActive.Dossier_Sante
            Case 1
                EcranActive = TypeEcranActive.Dossier_Production
            Case 2
                EcranActive = TypeEcranActive.Dossier_General
        End Select

        Label27.Text = ""

        ' Bt_visuel and BT_vueZone are parked on Panel12 on every tab click. They return to the
        ' toolbar only for the health tab, while BTIden stays wherever it last was.
        DsaGraphProdButtons2.Parent = frm_Internet.Panel20
        frm_Internet.BTImpSommaire.Parent = TabControl2.TabPages(2)
        Bt_visuel.Parent = Panel12
        BT_vueZone.Parent = Panel12

        If EcranActive = TypeEcranActive.Dossier_Sante Then
            MenuItemAssisstants.Visible = True
            Label1.Text = "Fiche de l'animal-" & TabControl2.TabPages(0).Text '14 02 04
            ' The health tab sets TabControl2 to 30 pixels high and hides the individual chart
            ' panel. It also puts the three health buttons on the toolbar, chained from Button4,
            ' and shows both filter boxes.
            TabControl2.Height = 30
            PanelGraphIndividuel.Visible = False
            Splitter3.Enabled = True

            BTIden.Parent = Panel1

            BTIden.Left = Button4.Left + Button4.Width + 10
            BTIden.Top = 2
            Bt_visuel.Parent = Panel1
            Bt_visuel.Left = BTIden.Left + Bt_visuel.Width + 10
            Bt_visuel.Top = 2
            BT_vueZone.Parent = Panel1
            BT_vueZone.Left = Bt_visuel.Left + BT_vueZone.Width + 10
            BT_vueZone.Top = 2
            CBfiltre.Visible = True 'charte prod et sante
            CBfiltre_sec.Visible = True 'charte sante

        End If



        ' As in Navigation, the health record is filled for column 0 of DGAnimaux's current row.
        If EcranActive = TypeEcranActive.Dossier_Sante Then
            Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        End If
        If EcranActive = TypeEcranActive.Dossier_Production Then
            Faire_Dossier_Production()
        End If
        If EcranActive = TypeEcranActive.Dossier_General Then
            Faire_Dossier_General()
        End If

    End Sub

    ''' <summary>
    ''' Repeats Navigation's Régie logic for clicks on TCRegie's own tabs. It skips the reset of
    ''' other sections, because TCRegie is already in Panel6 only after BtRegie was clicked.
    ''' </summary>
    Private Sub TCRegie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TCRegie.Click
        Select Case TCRegie.SelectedIndex
            Case 0 'Regie_Roulette
                EcranActive = TypeEcranActive.Regie_Roulette
            Case 1
                EcranActive = TypeEcranActive.Regie_Grille
        End Select

        ' Errors from the roulette or grid refresh are caught without action, as in Navigation.
        Try

            If EcranActive = TypeEcranActive.Regie_Roulette Then 'roulette
                Faire_Regie_Roulette()
            End If
            If EcranActive = TypeEcranActive.Regie_Grille Then
                TrackBar1.Parent = TPRoulette
                BT_apercu_GrilleRegie.Parent = Panel1
                BT_apercu_GrilleRegie.Left = Button4.Left + Button4.Width + 10
                BT_apercu_GrilleRegie.Top = 2

                BTRegieAssistant.Parent = Panel1
                BTRegieAssistant.Left = BT_apercu_GrilleRegie.Left + BT_apercu_GrilleRegie.Width + 10
                BTRegieAssistant.Top = 2

                Bt_tableauRegie.Parent = Panel1
                Bt_tableauRegie.Left = BTRegieAssistant.Left + Bt_tableauRegie.Width + 10
                Bt_tableauRegie.Top = 2

                Placer_Dans_Grille_Droite(DGRegie)
                StatRegie()
            End If
        Catch ex As Exception

        End Try

    End Sub



#End Region

End Class
