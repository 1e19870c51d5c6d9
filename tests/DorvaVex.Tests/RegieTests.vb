' The Régie screen: the wheel, the task grid, its print preview, the table view and the assistant,
' on a herd whose Regie table is filled here as the outside engine would fill it.
Imports System.Drawing

Public Class RegieTests

    ''' <summary>Today on the program's day scale (ClasseDSA.DSADate.DateToJulien).</summary>
    Private Shared ReadOnly Aujourdhui As Integer = Jour(0)

    ''' <summary>
    ''' A herd of four cows with their Regie rows: one CH row each carrying the wheel's marker
    ''' (InfoAffiRoulette: comment|JEL|JDS|||||mark|x|y|colour|), a protocol for 102 and 103
    ''' yesterday, 101's heat today and 103's vaccine in two days, all still to do (empty Etat). The
    ''' Regie IDs of the protocols are the cows' ATQs. ECRANOUVERTURE picks Form1's first screen.
    ''' </summary>
    Private Shared Sub TroupeauRegie(Optional ByVal ecran As String = "ROULETTE")
        NouveauTroupeau("606")
        Dim registre As String = "Software\\WELRIMEX\\DSALP\\"
        Module1.EcrireRegistre(registre, "Gpoint", 4)
        Module1.EcrireRegistre(registre, "LigneTAR", 60)
        Module1.EcrireRegistre(registre, "ECRANOUVERTURE", ecran)
        Module1.EcrireRegistre(registre, "PointRegie", "CarrePlein")
        Module1.EcrireRegistre(registre, "Skin", "#ffb5d2ea")
        ' The grid of an earlier main window of this test process.
        Module1.DGRegie = Nothing
        ExecuterLignes("INSERT INTO Animal (AnID, Numero, Nom, Nais, Statut, Lact, VelaDepart, Sexe) VALUES (?, ?, ?, ?, 'L', 1, 0, 'F')",
                 {1, "101", "Belle", Aujourdhui - 1200}, {2, "102", "Douce", Aujourdhui - 1300},
                 {3, "103", "Fleur", Aujourdhui - 1400}, {4, "104", "Rose", Aujourdhui - 900})
        ExecuterLignes("INSERT INTO Evenement (RAnID, DateE, Eve, Info) SELECT AnID, Nais, 'NAIS', '' FROM Animal WHERE AnID > 0", New Object() {})
        ExecuterLignes("INSERT INTO Regie (Ind, Ranid, ID, Datee, TypeAction, Detail, Etat, CodeAentrer, Periode, InfoCouleurRoulette, InfoAffiRoulette) VALUES (?, ?, ?, ?, ?, ?, '', ?, ?, ?, ?)",
                 {1, 1, "101", Aujourdhui, "CH", "Chaleur prévue", "", "present", "RED", "Vêlée|40|||||R|120|100|RED|"},
                 {2, 2, "102", Aujourdhui + 20, "CH", "Chaleur prévue", "", "future", "VERT", "Saillie|80|20|||||300|120|VERT|"},
                 {3, 3, "103", Aujourdhui + 30, "CH", "Chaleur prévue", "", "future", "BLEU", "Gestante|200|90|||||150|350|BLEU|"},
                 {4, 4, "104", Aujourdhui + 40, "CH", "Chaleur prévue", "", "future", "BLEU", "Gestante|220|110|||||330|300|BLEU|"},
                 {5, 2, "CA123450102", Aujourdhui - 1, "RX", "Protocole OvSynch", "RX", "passe", Nothing, Nothing},
                 {6, 3, "CA123450103", Aujourdhui - 1, "RX", "Protocole OvSynch", "RX", "passe", Nothing, Nothing},
                 {7, 3, "103", Aujourdhui + 2, "RE+VACCIN", "Vaccin", "VACC", "future", Nothing, Nothing})
    End Sub

    ''' <summary>
    ''' Closes the main window and leaves the shared state as a new program finds it: no grid (the
    ''' next main window builds its own) and the wheel as first screen.
    ''' </summary>
    Private Shared Sub Fermer(ByVal principale As Form1)
        principale.Dispose()
        Module1.DGRegie = Nothing
        Module1.EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "ECRANOUVERTURE", "ROULETTE")
    End Sub

    ''' <summary>Runs sql on the herd once for each row of values (Nothing as Null).</summary>
    Private Shared Sub ExecuterLignes(ByVal sql As String, ByVal ParamArray lignes As Object()())
        For Each ligne As Object() In lignes
            Executer(sql, Array.ConvertAll(ligne, Function(v) If(v, DBNull.Value)))
        Next
    End Sub

    ''' <summary>Raises a control's event as the user's mouse or keyboard would (OnMouseDown...).</summary>
    Private Shared Sub Declencher(ByVal c As Control, ByVal methode As String, ByVal e As EventArgs)
        Fenetres.Declencher(c, methode, e)
        Attendre(100)
    End Sub

    Private Shared Function Souris(ByVal bouton As MouseButtons, ByVal x As Integer, ByVal y As Integer, Optional ByVal clics As Integer = 1) As MouseEventArgs
        Return New MouseEventArgs(bouton, clics, x, y, 0)
    End Function

    ''' <summary>
    ''' What the screen shows of a control, its window brought to the screen's corner first: each new
    ''' window of the test process opens further down and right, partly off the screen.
    ''' </summary>
    Friend Shared Function Ecran(ByVal c As Control) As Bitmap
        c.FindForm().Location = Point.Empty
        Attendre(200)
        Dim image As New Bitmap(c.Width, c.Height)
        Using g As Graphics = Graphics.FromImage(image)
            g.CopyFromScreen(c.PointToScreen(Point.Empty), Point.Empty, image.Size)
        End Using
        Return image
    End Function

    ''' <summary>Whether anything dark is drawn in the zone of a white page.</summary>
    Private Shared Function Ecrit(ByVal image As Bitmap, ByVal zone As Rectangle) As Boolean
        For x As Integer = zone.Left To zone.Right
            For y As Integer = zone.Top To zone.Bottom
                If image.GetPixel(x, y).GetBrightness() < 0.5 Then Return True
            Next
        Next
        Return False
    End Function

    Private Shared Function Couleur(ByVal image As Bitmap, ByVal x As Integer, ByVal y As Integer) As Integer
        Return image.GetPixel(x, y).ToArgb()
    End Function

    <Fact>
    Public Sub La_roulette_place_les_animaux_et_les_compte_par_couleur()
        TroupeauRegie()
        Dim principale As Form1 = OuvrirForm1()
        Try
            Assert.Equal(TypeEcranActive.Regie_Roulette, Module1.EcranActive)
            Dim roulette As Bitmap = Ecran(principale.TPRoulette)
            ' Markers of 12 pixels (Gpoint 4 x 3) at the x and y of InfoAffiRoulette.
            Assert.Equal(Color.Red.ToArgb(), Couleur(roulette, 126, 101))
            Assert.Equal(Color.DarkGreen.ToArgb(), Couleur(roulette, 306, 121))
            Assert.Equal(Color.Blue.ToArgb(), Couleur(roulette, 156, 351))
            Assert.Equal(Color.Blue.ToArgb(), Couleur(roulette, 336, 301))

            ' The legend, drawn again as Dessin draws it with the expected counts, is unchanged.
            Dim noms As String() = {"Vêlées: 1", "Saillies: 1", "Gestantes: 2", "Taries GST: 0", "Génisses: 0", "Veaux: 0"}
            Dim brosses As Brush() = {Brushes.Red, Brushes.DarkGreen, Brushes.Blue, Brushes.Purple, Brushes.Plum, Brushes.Black}
            Using g As Graphics = Graphics.FromHwnd(principale.TPRoulette.Handle)
                g.FillRectangle(New SolidBrush(Color.WhiteSmoke), New Rectangle(492, 22, principale.LBRegie.Width + 2, 130))
                For i As Integer = 0 To 5
                    g.DrawString(noms(i), New Font("Arial", 10, FontStyle.Bold), Brushes.White, 501, 31 + 20 * i, New StringFormat)
                    g.DrawString(noms(i), New Font("Arial", 10, FontStyle.Bold), brosses(i), 500, 30 + 20 * i, New StringFormat)
                Next
                g.FillRectangle(New SolidBrush(Module1.cool), New Rectangle(495, 156, principale.LBRegie.Width, 30))
                g.DrawString("Total : 4", New Font("Arial", 12, FontStyle.Bold), Brushes.WhiteSmoke, 501, 161, New StringFormat)
                g.DrawString("Total : 4", New Font("Arial", 12, FontStyle.Bold), Brushes.Black, 500, 160, New StringFormat)
            End Using
            Dim attendue As Bitmap = Ecran(principale.TPRoulette)
            For x As Integer = 492 To 492 + principale.LBRegie.Width + 4
                For y As Integer = 22 To 185
                    Assert.Equal(Couleur(attendue, x, y), Couleur(roulette, x, y))
                Next
            Next
        Finally
            Fermer(principale)
        End Try
    End Sub

    <Fact>
    Public Sub Une_zone_ou_une_couleur_de_la_roulette_liste_ses_animaux()
        TroupeauRegie()
        Dim principale As Form1 = OuvrirForm1()
        Try
            ' Hovering over 102's marker labels it in its colour under the wheel.
            Declencher(principale.TPRoulette, "OnMouseMove", Souris(MouseButtons.None, 305, 125))
            Assert.Equal(Color.DarkGreen.ToArgb(), Couleur(Ecran(principale.PanelrouletteVue), 306, 40))

            ' A zone dragged over 103 and 104 lists them and makes the first one current.
            Declencher(principale.TPRoulette, "OnMouseDown", Souris(MouseButtons.Left, 140, 290))
            Declencher(principale.TPRoulette, "OnMouseMove", Souris(MouseButtons.Left, 345, 365))
            Declencher(principale.TPRoulette, "OnMouseUp", Souris(MouseButtons.Left, 345, 365))
            Assert.True(principale.LBRegie.Visible)
            Assert.Equal(2, principale.LBRegie.Items.Count)
            Assert.StartsWith("103  Gestante|", CStr(principale.LBRegie.Items(0)))
            Assert.EndsWith("(4", CStr(principale.LBRegie.Items(1)))
            Assert.Equal("3", Form1.vaani)

            ' Clicking the second entry makes 104 the current animal.
            principale.LBRegie.SelectedIndex = 1
            Declencher(principale.LBRegie, "OnClick", EventArgs.Empty)
            Assert.Equal("4", Form1.vaani)
            Assert.Equal("104", principale.CBLookFor.Text)

            ' The green of the legend lists the animals in saillie.
            Declencher(principale.TPRoulette, "OnMouseMove", Souris(MouseButtons.None, 520, 58))
            Declencher(principale.TPRoulette, "OnMouseDown", Souris(MouseButtons.Left, 520, 58))
            Declencher(principale.TPRoulette, "OnMouseUp", Souris(MouseButtons.Left, 520, 58))
            Assert.Equal(1, principale.LBRegie.Items.Count)
            Assert.EndsWith("(2", CStr(principale.LBRegie.Items(0)))
        Finally
            Fermer(principale)
        End Try
    End Sub

    <Fact>
    Public Sub La_taille_des_points_et_la_ligne_de_tarissement_se_reglent_et_se_gardent()
        TroupeauRegie()
        Dim principale As Form1 = OuvrirForm1()
        Try
            Assert.Equal(4, principale.TrackBar1.Value)
            Assert.Equal(60, principale.TrackBar2.Value)
            ' 103's marker at (150, 350) grows from 12 to 18 pixels.
            Assert.NotEqual(Color.Blue.ToArgb(), Couleur(Ecran(principale.TPRoulette), 166, 366))
            principale.TrackBar1.Value = 6
            Declencher(principale.TrackBar1, "OnScroll", EventArgs.Empty)
            Assert.Equal(Color.Blue.ToArgb(), Couleur(Ecran(principale.TPRoulette), 166, 366))

            ' The button at the end of the dry-off line shows its slider, which moves the line.
            principale.Button1.PerformClick()
            Assert.True(principale.TrackBar2.Visible)
            principale.TrackBar2.Value = 50
            Declencher(principale.TrackBar2, "OnScroll", EventArgs.Empty)
            Assert.Equal("50", principale.Button1.Text)
            Assert.Equal(New Point(414, 100 - principale.Button1.Height), principale.Button1.Location)
            ' The purple line from (414, 100) to the centre (240, 240) passes by (327, 170).
            Dim roulette As Bitmap = Ecran(principale.TPRoulette)
            Dim violet As Boolean = False
            For x As Integer = 326 To 328
                For y As Integer = 169 To 171
                    violet = violet Or Couleur(roulette, x, y) = Color.Purple.ToArgb()
                Next
            Next
            Assert.True(violet)

            ' Closing the program keeps both settings.
            principale.Close()
            Assert.Equal(6, CInt(Module1.LireRegistre("Software\\WELRIMEX\\DSALP\\", "Gpoint", 0)))
            Assert.Equal(50, CInt(Module1.LireRegistre("Software\\WELRIMEX\\DSALP\\", "LigneTAR", 0)))
        Finally
            Fermer(principale)
        End Try
    End Sub

    <Fact>
    Public Sub La_grille_liste_les_actions_de_la_periode_et_du_filtre()
        TroupeauRegie("GRILLE")
        Dim principale As Form1 = OuvrirForm1()
        Try
            Assert.Equal(TypeEcranActive.Regie_Grille, Module1.EcranActive)
            Assert.Equal(1, principale.TCRegie.SelectedIndex)
            ' 3 days back and 7 ahead, heats and protocols: yesterday's two protocols, today's heat.
            Assert.Equal({"CA123450102", "CA123450103", "101"}, Identifiants())
            Assert.Equal("Passé : 0 / 2", principale.Label24.Text)
            Assert.Equal("Aujourd'hui : 0 / 1", principale.Label30.Text)

            principale.CBpasse.SelectedItem = "0"
            Assert.Equal({"101"}, Identifiants())
            Assert.Equal("Complété", principale.Label24.Text)
            principale.LB_FiltreRegie.SelectedIndex = 2
            Assert.Equal({"101", "103"}, Identifiants())

            ' With the ATQ chosen as identifier (Selecteurs, read by DLookup), its last 4 digits.
            ExecuterLignes("UPDATE Selecteurs SET Selection = ?", {"4"})
            principale.CBpasse.SelectedItem = "3"
            Assert.Equal({"0102", "0103", "101", "103"}, Identifiants())
            ' A click on the reloaded grid's last row makes it current, and its cow the current animal.
            Cliquer(Module1.DGRegie, 3)
            Assert.Equal(3, Module1.DGRegie.CurrentRowIndex)
            Assert.Equal("3", Form1.vaani)

            ' Ctrl+F2 shows the wheel and Ctrl+F3 the grid again.
            Assert.Equal(Shortcut.CtrlF2, principale.MenuItem_Roulette.Shortcut)
            Assert.Equal(Shortcut.CtrlF3, principale.MenuItem_grille.Shortcut)
            principale.MenuItem_Roulette.PerformClick()
            Assert.Equal(TypeEcranActive.Regie_Roulette, Module1.EcranActive)
            principale.MenuItem_grille.PerformClick()
            Assert.Equal(TypeEcranActive.Regie_Grille, Module1.EcranActive)
            Assert.Equal(1, principale.TCRegie.SelectedIndex)
        Finally
            Fermer(principale)
        End Try
    End Sub

    ''' <summary>The grid's ID column, row by row.</summary>
    Private Shared Function Identifiants() As String()
        Attendre()
        Dim table As DataTable = CType(Module1.DGRegie.DataSource, DataTable)
        Dim ids As New List(Of String)
        For i As Integer = 0 To table.Rows.Count - 1
            ids.Add(CStr(Module1.DGRegie(i, 3)))
        Next
        Return ids.ToArray()
    End Function

    <Fact>
    Public Sub L_apercu_de_la_grille_se_pagine_s_oriente_et_s_imprime()
        TroupeauRegie("GRILLE")
        Dim principale As Form1 = OuvrirForm1()
        Try
            Dim pages As String = "", apercu As Boolean, largeur, lignes As Integer, imprime, suite As Boolean
            Repondre(Of FormImpression)(
                Sub(f)
                    pages = f.Label2.Text
                    apercu = Ecrit(CType(f.Canvas.Image, Bitmap), New Rectangle(60, 53, 540, 42))
                    f.RBPaysage.PerformClick()
                    largeur = f.Canvas.Width
                    lignes = f.LigneParPage
                    ' The print handler draws on a page image as it would on the printer's page.
                    Dim page As New Bitmap(850, 1100)
                    Using g As Graphics = Graphics.FromImage(page)
                        g.Clear(Color.White)
                        Dim e As New Printing.PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)
                        f.pd_PrintPage(Nothing, e)
                        suite = e.HasMorePages
                    End Using
                    imprime = Ecrit(page, New Rectangle(60, 53, 700, 42))
                    f.Close()
                End Sub)
            principale.BT_apercu_GrilleRegie.PerformClick()
            ' The three rows of the grid on one page, in the preview and on paper.
            Assert.Equal("de 1", pages)
            Assert.True(apercu)
            Assert.Equal(920, largeur)
            Assert.Equal(45, lignes)
            Assert.True(imprime)
            Assert.False(suite)
        Finally
            Fermer(principale)
        End Try
    End Sub

    <Fact>
    Public Sub Le_tableau_de_regie_se_pagine_et_ouvre_la_fiche_et_l_assistant()
        TroupeauRegie("GRILLE")
        ' 30 more animals with a task tomorrow: 33 rows, two pages of 30.
        For ranid As Integer = 11 To 40
            ExecuterLignes("INSERT INTO Regie (Ind, Ranid, ID, Datee, TypeAction, Detail, Etat, Periode) VALUES (?, ?, ?, ?, 'RE', 'Parage', '', 'future')",
                     {100 + ranid, ranid, CStr(ranid), Aujourdhui + 1})
        Next
        Dim principale As Form1 = OuvrirForm1()
        Try
            Dim etiquettes As New List(Of String), points As New List(Of Integer)
            Dim fiche As String = "", assistant As String = "", animaux As Integer
            Repondre(Of FormUsine)(
                Sub(f)
                    etiquettes.Add(f.Label1.Text)
                    points.Add(f.uneRegieVie.Controls.OfType(Of Button).Count())
                    f.Button1.PerformClick()
                    etiquettes.Add(f.Label1.Text)
                    points.Add(f.uneRegieVie.Controls.OfType(Of Button).Count())
                    f.Button2.PerformClick()
                    etiquettes.Add(f.Label1.Text)
                    Dim protocole As Button = CType(f.uneRegieVie.Controls("5"), Button)
                    Repondre(Of FormZ)(Sub(z)
                                           fiche = z.vaani
                                           z.Close()
                                       End Sub)
                    Declencher(protocole, "OnMouseDown", Souris(MouseButtons.Right, 2, 2))
                    Repondre(Of Form_AssistantEntreRegie)(Sub(a)
                                                              assistant = a.quelAssistant
                                                              animaux = a.CLB_Combine.Items.Count
                                                              a.Close()
                                                          End Sub)
                    Declencher(protocole, "OnMouseDown", Souris(MouseButtons.Left, 2, 2, 2))
                    f.Close()
                End Sub)
            principale.Bt_tableauRegie.PerformClick()
            Assert.Equal({"1/2", "2/2", "1/2"}, etiquettes.ToArray())
            ' Page 1: the 3 cows and 27 more, 32 tasks; page 2: the last 3.
            Assert.Equal({32, 3}, points.ToArray())
            Assert.Equal("2", fiche)
            Assert.Equal("RX", assistant)
            Assert.Equal(2, animaux)
        Finally
            Fermer(principale)
        End Try
    End Sub

    <Fact>
    Public Sub L_assistant_inscrit_la_chaleur_et_l_annulation_aux_animaux_coches()
        TroupeauRegie("GRILLE")
        ExecuterLignes("INSERT INTO Protocole (Ind, Nom, Description, Protocole) VALUES (1, 'OvSynch', 'Synchronisation', ?)", {"GNRH\X|7\PF2A\X|2\GNRH\"})
        Dim principale As Form1 = OuvrirForm1()
        Try
            ' Today's heat of 101 (third row): heat chosen, insemination tried, protocol viewed.
            Dim jour As String = "", inseminer, oeil As Boolean, vu As String = ""
            Repondre(Of Form_AssistantEntreRegie)(
                Sub(a)
                    jour = a.CB_DateChal.Text
                    a.RBInsimination.Checked = True
                    inseminer = a.Panel2.Controls.OfType(Of Form_AssistantEntreRegie.ListeIA)().Count() = 0 AndAlso
                                a.GBTaureaux.Controls.OfType(Of Form_AssistantEntreRegie.ListeIA)().Single().Enabled
                    a.RadioButton_CHAL.Checked = True
                    Dim protocoles As Form_AssistantEntreRegie.ListePROTOCOLES = a.Panel2.Controls.OfType(Of Form_AssistantEntreRegie.ListePROTOCOLES)().Single()
                    protocoles.SelectedIndex = 1
                    oeil = protocoles.bouton.Image IsNot Nothing
                    Repondre(Of Form_ProtocoelVoir)(Sub(v)
                                                        vu = v.LigneProtocol
                                                        v.Close()
                                                    End Sub)
                    protocoles.bouton.PerformClick()
                    protocoles.SelectedIndex = 0
                    a.BT_enregistrer.PerformClick()
                End Sub)
            Module1.DGRegie.CurrentCell = New DataGridCell(2, 1)
            principale.BTRegieAssistant.PerformClick()
            Assert.Equal(Format(Date.Today, "dd-MM-yyyy"), jour)
            Assert.True(inseminer)
            Assert.True(oeil)
            Assert.Equal("GNRH\X|7\PF2A\X|2\GNRH\", vu)
            Assert.Equal("CHAL", Module1.FetchUneLigne("SELECT Eve FROM Evenement WHERE RAnID = 1 AND DateE = " & Aujourdhui).TrimEnd(vbNullChar))
            Assert.StartsWith("Complété", CStr(Module1.DGRegie(2, 6)))
            Assert.Equal("Complété", principale.Label30.Text)

            ' Yesterday's protocol, cancelled for 102 and for 103 checked as well: the herd's code
            ' dictionary makes ANUL a detail (mmcode 0), kept under POUB as no event holds it.
            Repondre(Of Form_AssistantEntreRegie)(
                Sub(a)
                    a.CheckBox_RX_Annuler.Checked = True
                    a.CLB_Combine.SetItemChecked(1, True)
                    a.BT_enregistrer.PerformClick()
                End Sub)
            Module1.DGRegie.CurrentCell = New DataGridCell(0, 1)
            principale.BTRegieAssistant.PerformClick()
            For Each ranid As Integer In {2, 3}
                Dim annulation As String() = Module1.FetchUneLigne("SELECT Eve, Info FROM Evenement WHERE RAnID = " & ranid & " AND DateE = " & (Aujourdhui - 1)).Split(vbNullChar)
                Assert.Equal("POUB", annulation(0))
                Assert.StartsWith("ANUL|", annulation(1))
            Next
            Assert.Equal("Régie complété à 100% ", principale.Label24.Text)
        Finally
            Fermer(principale)
        End Try
    End Sub

    ' The Régie grid, its date column, the assistant and the table view.

    <Fact>
    Public Sub La_grille_de_regie_se_construit_dans_son_onglet_et_suit_l_animal_et_la_largeur()
        TroupeauRegie()
        Dim principale As Form1 = OuvrirForm1()
        Try
            ' Built at start by BT_ActualierGrilRegie_Click, filling the grid tab.
            Assert.Same(principale.TPGrille, Module1.DGRegie.Parent)
            Assert.Equal(DockStyle.Fill, Module1.DGRegie.Dock)
            principale.MenuItem_grille.PerformClick()
            ' A row chosen in the grid makes its cow the current animal.
            Module1.DGRegie.CurrentCell = New DataGridCell(1, 1)
            Attendre()
            Assert.Equal("3", Form1.vaani)
            ' The Detail column takes half of the width that the fixed columns leave.
            Dim detail As DataGridColumnStyle = Module1.DGRegie.TableStyles(0).GridColumnStyles("Detail")
            Dim avant As Integer = detail.Width
            principale.Width -= 200
            Attendre()
            Assert.Equal(avant - 100, Module1.DGRegie.TableStyles(0).GridColumnStyles("Detail").Width)
        Finally
            Fermer(principale)
        End Try
    End Sub

    <Fact>
    Public Sub La_colonne_des_dates_prend_la_couleur_de_la_periode()
        TroupeauRegie()
        Dim fenetre As New Form With {.Size = New Size(800, 300)}
        Dim grille As New ClassGrilleRegie With {.Parent = fenetre, .Dock = DockStyle.Fill}
        Try
            fenetre.Show()
            grille.ChargerLaTable(CStr(Aujourdhui - 3), CStr(Aujourdhui + 7), 0)
            Dim image As Bitmap = Ecran(grille)
            ' Yesterday's two protocols on orange-red, today's heat on white, in black text.
            For ligne As Integer = 0 To 2
                Dim cellule As Rectangle = grille.GetCellBounds(ligne, 2)
                Assert.Equal(If(ligne < 2, Color.OrangeRed, Color.White).ToArgb(), Couleur(image, cellule.X + 3, cellule.Y + 3))
                Assert.True(Ecrit(image, cellule))
            Next
        Finally
            fenetre.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub L_assistant_se_prepare_pour_un_traitement_RX_plus()
        TroupeauRegie()
        Dim assistant As New Form_AssistantEntreRegie With {.quelAssistant = "RX+", .CodeAentrer = "RX", .Detail = "Protocole OvSynch",
                                                            .Datee = Format(Date.Today.AddDays(-1), "yyyy-MM-dd"), .anid = "2"}
        Try
            assistant.CLB_Combine.Items.Add("CA123450102   ,5,2", True)
            assistant.ConfigureAsssitant()
            assistant.Show()
            Attendre()
            Assert.Same(assistant.Panel2, assistant.PanelRE.Parent)
            Assert.Equal(Format(Date.Today.AddDays(-1), "dd-MM-yyyy"), assistant.TBDate.Text)
            Assert.True(assistant.CheckBox_RX_Annuler.Visible)
            Assert.False(assistant.TB_detail.Visible)
            ' Protocol, bull, hormone, dewormer and vaccine lists, and three rows of medication.
            Dim listes As List(Of Control) = assistant.Panel2.Controls.OfType(Of Form_AssistantEntreRegie.ListeChoix)().Cast(Of Control)().ToList()
            Assert.Equal(5, listes.Count)
            Dim taureaux As Form_AssistantEntreRegie.ListeIA = assistant.Panel2.Controls.OfType(Of Form_AssistantEntreRegie.ListeIA)().Single()
            Dim medicaments As GroupBox = assistant.Panel2.Controls.OfType(Of GroupBox)().Single()
            Assert.Equal(3, medicaments.Controls.OfType(Of Form_AssistantEntreRegie.ListeMEDIC)().Count())
            Dim doses As Form_AssistantEntreRegie.Dose() = medicaments.Controls.OfType(Of Form_AssistantEntreRegie.Dose)().ToArray()
            Assert.Equal(3, doses.Length)
            Assert.Equal(3, medicaments.Controls.OfType(Of Form_AssistantEntreRegie.Voie)().Count())
            ' A dose takes digits only; Enter on the protocols goes on to the bull.
            Dim lettre As New KeyPressEventArgs("a"c)
            Declencher(doses(0), "OnKeyPress", lettre)
            Assert.True(lettre.Handled)
            Declencher(assistant.Panel2.Controls.OfType(Of Form_AssistantEntreRegie.ListePROTOCOLES)().Single(), "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Same(taureaux, assistant.ActiveControl)
            ' Cancelling the treatment turns the inputs off.
            assistant.CheckBox_RX_Annuler.Checked = True
            Assert.False(taureaux.Enabled)
            Assert.False(medicaments.Enabled)
        Finally
            assistant.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Le_tableau_de_regie_place_les_taches_et_leurs_etiquettes()
        TroupeauRegie()
        Dim tableau As New FormUsine
        Try
            tableau.Show()
            Attendre()
            Assert.Same(tableau, tableau.uneRegieVie.Parent)
            Assert.Equal("1/1", tableau.Label1.Text)
            ' The 5 tasks from 10 days back to 20 ahead.
            Assert.Equal(5, tableau.uneRegieVie.Controls.OfType(Of Button)().Count())
            ' Hovering over 102's protocol labels it; moving over the table hides the labels.
            Declencher(tableau.uneRegieVie.Controls("5"), "OnMouseHover", EventArgs.Empty)
            Assert.True(tableau.uneRegieVie.LB_flot.Visible)
            Assert.Equal("     102   RX : Protocole OvSynch", tableau.uneRegieVie.LB_flot.Text)
            Declencher(tableau.uneRegieVie, "OnMouseMove", Souris(MouseButtons.None, 600, 400))
            Assert.False(tableau.uneRegieVie.LB_flot.Visible)
            ' Escape closes it.
            Declencher(tableau.uneRegieVie, "OnKeyDown", New KeyEventArgs(Keys.Escape))
            Assert.False(tableau.Visible)
        Finally
            tableau.Dispose()
        End Try
    End Sub
End Class
