' Production tests, the bulk tank, and the production charts (RentaRen) drawn from them, run from
' the main window on a herd with calvings and production tests.
Imports RentaRen

Public Class ProductionTests

    ' Today as the program's day number (days since 31-12-1840).
    Private Shared ReadOnly Aujourdhui As Integer = Jour(0)

    ' The herd's production tests: animal, days before today, milk, fat, protein, CCS, urea, and
    ' days before today of the calving that starts the lactation. Animal 1 (101) calved 500 and
    ' 100 days ago (lactations 1 and 2), animal 2 (102) 150 days ago (lactation 1).
    Private Shared ReadOnly Controles As Double()() = {
        New Double() {1, 480, 30, 4.1, 3.2, 150, 11, 500},
        New Double() {1, 450, 35, 3.9, 3.1, 220, 12, 500},
        New Double() {1, 90, 32, 4.2, 3.3, 100, 10, 100},
        New Double() {1, 60, 38, 3.8, 3.2, 400, 13, 100},
        New Double() {1, 30, 36, 3.7, 3.4, 800, 12, 100},
        New Double() {2, 140, 25, 4.4, 3.5, 90, 9, 150},
        New Double() {2, 110, 28, 4.0, 3.3, 130, 11, 150},
        New Double() {2, 60, 27, 3.9, 3.2, 200, 10, 150}}

    ''' <summary>
    ''' Reads the database directly, apart from any form, so a test checks what was really stored;
    ''' each call fills a new DataTable through a new OleDbCommand on the connection that
    ''' ClassDSAConnextion.ConnectToTroupeau returns.
    ''' </summary>
    Private Shared Function Lire(ByVal sql As String) As DataTable
        Dim table As New DataTable
        Dim adaptateur As New OleDb.OleDbDataAdapter
        adaptateur.SelectCommand = New OleDb.OleDbCommand(sql, ClassDSAConnextion.ConnectToTroupeau())
        adaptateur.Fill(table)
        Return table
    End Function

    ''' <summary>A new herd with two cows, their calvings (Velage and VELA events) and Controles.</summary>
    Friend Shared Sub TroupeauDeProduction()
        ' The herd is created first so that every row below goes into herd 808's tables.
        NouveauTroupeau("808")
        ' Birth (Nais) is a day number like Aujourdhui; Lact 2 here and 1 for cow 102 match the
        ' calvings written below.
        Executer("INSERT INTO Animal (AnID, Numero, Nom, Statut, Lact, VelaDepart, Sexe, Nais) VALUES (1, '101', 'Belle', 'L', 2, 0, 'F', ?)", Aujourdhui - 1500)
        Executer("INSERT INTO Animal (AnID, Numero, Nom, Statut, Lact, VelaDepart, Sexe, Nais) VALUES (2, '102', 'Douce', 'L', 1, 0, 'F', ?)", Aujourdhui - 900)
        ' Each triple is animal, days before today and lactation number; each calving is written
        ' both as a Velage row and as a VELA event.
        For Each velage As Integer() In New Integer()() {New Integer() {1, 500, 1}, New Integer() {1, 100, 2}, New Integer() {2, 150, 1}}
            Executer("INSERT INTO Velage (RAnID, DateV, Lact) VALUES (?, ?, ?)", velage(0), Aujourdhui - velage(1), velage(2))
            Executer("INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (?, ?, 'VELA', '')", velage(0), Aujourdhui - velage(1))
        Next
        For Each c As Double() In Controles
            ' Day offsets become day numbers; DateV repeats the calving day of the lactation the
            ' test belongs to, e.g. 500 days ago for the two oldest tests of cow 101.
            Executer("INSERT INTO Production (RAnID, DateP, Lait, Gras, Proteine, CCS, Uree, DateV) VALUES (?, ?, ?, ?, ?, ?, ?, ?)",
                     CInt(c(0)), Aujourdhui - CInt(c(1)), c(2), c(3), c(4), c(5), c(6), Aujourdhui - CInt(c(7)))
        Next
    End Sub

    <Fact>
    Public Sub Un_controle_s_enregistre_et_s_efface_depuis_la_fenetre_principale()
        TroupeauDeProduction()
        Dim principale As Form1 = OuvrirForm1()
        Try
            ' Entrée > croissance/production: a test of cow 101 today, 100 days after her calving.
            Dialogue(Of FormProduction)(Sub(f)
                                            f.CBListe.Focus()
                                            f.CBListe.Text = "101"
                                            f.TBLait.Focus()
                                            f.TBPoids.Text = "650"
                                            f.TBLait.Text = "40"
                                            f.TBGras.Text = "3.9"
                                            f.TBCCS.Text = "120"
                                            f.BTEnregistrer.PerformClick()
                                            f.BTAnnuler.PerformClick()
                                        End Sub)
            principale.MenuItem4.PerformClick()
            Dim ligne As DataRow = Lire("SELECT * FROM Production WHERE RAnID = 1 AND DateP = " & Aujourdhui).Rows(0)
            ' The form fills DateV and PC305 itself: today is 100 days after cow 101's latest
            ' calving, so DateV is that calving, and PC305 = floor(7300 × 40 / (34 − (100 − 45) /
            ' 13)) = floor(292000 / 29.77) = 9808. DateV and PC305 go through CInt so the
            ' comparison does not depend on their stored type.
            Assert.Equal(New Object() {650.0, 40.0, 3.9, 120.0, Aujourdhui - 100, CInt(Math.Floor(7300 * 40 / (34 - (100 - 45) / 13)))},
                         New Object() {ligne("Poids"), ligne("Lait"), ligne("Gras"), ligne("CCS"), CInt(ligne("DateV")), CInt(ligne("PC305"))})
            ' The cow's production record lists it first; a double-click opens it, and Supprimer
            ' (confirmed) removes it.
            principale.TabControl2.SelectedIndex = 1
            ' Shows the selected cow's production record; Attendre lets the window finish before
            ' the grid is read, and row 0, column 3 holds the new test's milk.
            principale.BTEntre.PerformClick()
            Attendre()
            Assert.Equal("40", CStr(principale.DGProduction.Item(0, 3)))
            Dialogue(Of FormProduction)(Sub(f)
                                            RepondreMessage(DialogResult.Yes)
                                            f.BTSupprimer.PerformClick()
                                            f.BTAnnuler.PerformClick()
                                        End Sub)
            ' The grid's double-click handler is non-public, so it is called by reflection; the
            ' Dialogue set up above acts on the FormProduction it opens, and the Yes answer
            ' confirms the removal.
            principale.GetType().GetMethod("DGProduction_DoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(principale, New Object() {principale.DGProduction, EventArgs.Empty})
            Assert.Equal(0, Lire("SELECT * FROM Production WHERE RAnID = 1 AND DateP = " & Aujourdhui).Rows.Count)
            ' Cow 101 had five tests in Controles, so once the new test is removed the refreshed
            ' grid is back to those five.
            Assert.Equal(5, CType(principale.DGProduction.DataSource, DataTable).Rows.Count)
        Finally
            ' Closing in Finally keeps a failed assertion from leaving the main window open for
            ' the next test.
            FermerForm1(principale)
        End Try
    End Sub

    <Fact>
    Public Sub Une_analyse_du_reservoir_s_enregistre_se_modifie_et_s_efface()
        TroupeauDeProduction()
        Dim principale As Form1 = OuvrirForm1()
        ' Reservoir rows are keyed by the day number of the first of their month, so this month
        ' and last month are turned into that form.
        Dim mois As Integer = CInt(Module1.ClassDSADate.DateToJulien(Format(Today, "01-MM-yyyy")))
        ' Last month's analysis, stored earlier.
        Dim avant As Date = Today.AddMonths(-1)
        Dim moisAvant As Integer = CInt(Module1.ClassDSADate.DateToJulien(Format(avant, "01-MM-yyyy")))
        Executer("INSERT INTO Reservoir (DateR, Lait, Gras, Proteine, CCS) VALUES (?, 5000, 3.8, 3.1, 200)", moisAvant)
        Dim lignes As New List(Of String)
        ' Appends one snapshot of the whole Reservoir table, each row as
        ' DateR:Lait/Gras/Proteine/CCS, closed by a "|" so the final assertion can tell the three
        ' snapshots apart.
        Dim lireMois As Action = Sub()
                                     For Each r As DataRow In Lire("SELECT * FROM Reservoir").Rows
                                         lignes.Add(r("DateR") & ":" & r("Lait") & "/" & r("Gras") & "/" & r("Proteine") & "/" & r("CCS"))
                                     Next
                                     lignes.Add("|")
                                 End Sub
        Dim lisibles As New List(Of Boolean)
        Try
            ' Entrée > réservoir: this month's analysis is added, last month's changed, then this month's removed.
            Dialogue(Of FormReservoir)(Sub(f)
                                           ' The month selected at opening, then the month just saved, are drawn readable.
                                           lisibles.Add(Lisible(f.DGReservoir, f.DGReservoir.CurrentRowIndex, 1))
                                           f.TBLait.Text = "5400"
                                           f.TBGras.Text = "3.9"
                                           f.TBProteine.Text = "3.2"
                                           f.TBCCS.Text = "210"
                                           f.BTEnregistrer.PerformClick()
                                           lireMois()
                                           lisibles.Add(Lisible(f.DGReservoir, f.DGReservoir.CurrentRowIndex, 1))
                                           ' Last month typed over the proposed date's digits, which loads it on leaving.
                                           f.TBDate.Focus()
                                           ' For a proposed date written as dd-MM-yyyy, the day
                                           ' and both separators are kept while month and year
                                           ' become last month's; in January the year changes too.
                                           f.TBDate.Text = f.TBDate.Text.Substring(0, 3) & Format(avant, "MM") & f.TBDate.Text.Substring(5, 1) & Format(avant, "yyyy")
                                           f.TBLait.Focus()
                                           f.TBLait.Text = "5500"
                                           ' Only milk is changed, so last month's stored fat,
                                           ' protein and CCS stay 3.8, 3.1 and 200.
                                           f.BTEnregistrer.PerformClick()
                                           lireMois()
                                           RepondreMessage(DialogResult.Yes)
                                           f.BTSupprimer.PerformClick()
                                           lireMois()
                                           f.BTAnnuler.PerformClick()
                                       End Sub)
            principale.MenuItem6.PerformClick()
            ' First snapshot: both months after the save; second: last month's milk goes from 5000
            ' to 5500 with this month's row untouched; third: only last month's row is left.
            Assert.Equal(New String() {moisAvant & ":5000/3.8/3.1/200", mois & ":5400/3.9/3.2/210", "|", moisAvant & ":5500/3.8/3.1/200", mois & ":5400/3.9/3.2/210", "|", moisAvant & ":5500/3.8/3.1/200", "|"}, lignes.ToArray())
            Assert.Equal(New Boolean() {True, True}, lisibles.ToArray())
        Finally
            FermerForm1(principale)
        End Try
    End Sub

    <Fact>
    Public Sub Le_graphique_du_troupeau_moyenne_le_lait_par_dizaine_de_jours_en_lait()
        TroupeauDeProduction()
        Dim principale As Form1 = OuvrirForm1()
        Try
            ' Days in milk are the calving offset minus the test offset: cow 101's lactation-2
            ' tests fall at 10, 40 and 70, and cow 102's at 10, 40 and 90. So day 10 averages (32
            ' + 25) / 2 = 28.5 and day 40 averages (38 + 28) / 2 = 33. Attendre lets the chart
            ' finish before its points are read.
            principale.BTGraph.PerformClick()
            Attendre()
            ' Last year's tests (all but the two of 480 and 450 days ago), by JEL in steps of 10.
            Assert.Equal("1.0:10=28.5/2 1.0:40=33/2 1.0:70=36/1 1.0:90=27/1", GraphiqueTests.Points(principale.DsaGraphProd1))
        Finally
            FermerForm1(principale)
        End Try
    End Sub

    <Fact>
    Public Sub Le_graphique_de_l_animal_montre_sa_derniere_lactation()
        TroupeauDeProduction()
        Dim principale As Form1 = OuvrirForm1()
        Try
            ' Row 0 is cow 101 (AnID 1). Her chart keeps only lactation 2, whose tests fall 10, 40
            ' and 70 days after the calving with milk 32, 38 and 36. The lactation-1 tests of 480
            ' and 450 days ago are left out.
            principale.DGAnimaux.CurrentRowIndex = 0
            principale.TabControl2.SelectedIndex = 1
            principale.BTEntre.PerformClick()
            Attendre()
            Assert.Equal(1, principale.DsaGraphProd2.NumeroAnimal)
            Assert.Equal("1.2:10=32/1 1.2:40=38/1 1.2:70=36/1", GraphiqueTests.Points(principale.DsaGraphProd2))
        Finally
            FermerForm1(principale)
        End Try
    End Sub
End Class
