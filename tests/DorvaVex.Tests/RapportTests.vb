' The reports screen (FormRapp's panel, borrowed by the main window) and ModuleRapport, and the
' register's XML export, on a herd made here. What a report draws is checked in what the drawing
' code reads (TableResul, das1) and in the rows inked on its canvas.
Imports System.Drawing

Public Class RapportTests

    ''' <summary>
    ''' Herd 710: cows 101 Belle (calved 50 days ago of a bull calf 5555, bred by IA 20 days ago)
    ''' and 102 Douce (calved 80 days ago, heat 12 days ago), 103 Rousse eliminated 10 days ago,
    ''' heifers 201 Praline (heat 5 days ago, a protocol under way since 3 days) and 202 Noisette
    ''' (bred 40 and 8 days ago). The last production test is 60 days old. Regie holds the heat
    ''' rows that the outside engine writes.
    ''' </summary>
    Private Shared Function FaireTroupeau() As String
        Dim dossier As String = NouveauTroupeau("710")
        Dim lignes As New List(Of String) From {
            "UPDATE InfoTroupeau SET Indicatif='H710', NoControle='7100', NomTroupeau='Troupeau 710'",
            "UPDATE Selecteurs SET ChaleurTaure='400', ChaleurVache='30'",
            "INSERT INTO Animal (AnID, Numero, Nom, Controle, ATQ, Nais, Statut, Lact, VelaDepart, Sexe) VALUES (1, '101', 'Belle', '11', '100000001', " & Jour(1500) & ", 'L', 2, 0, 'F')",
            "INSERT INTO Animal (AnID, Numero, Nom, Controle, ATQ, Nais, Statut, Lact, VelaDepart, Sexe) VALUES (2, '102', 'Douce', '12', '100000002', " & Jour(900) & ", 'L', 1, 0, 'F')",
            "INSERT INTO Animal (AnID, Numero, Nom, Controle, ATQ, Nais, Statut, Lact, VelaDepart, Sexe) VALUES (3, '103', 'Rousse', '13', '100000003', " & Jour(2000) & ", 'E', 3, 0, 'F')",
            "INSERT INTO Animal (AnID, Numero, Nom, Controle, ATQ, Nais, Statut, Lact, VelaDepart, Sexe) VALUES (4, '201', 'Praline', '21', '100000004', " & Jour(500) & ", 'L', 0, 0, 'F')",
            "INSERT INTO Animal (AnID, Numero, Nom, Controle, ATQ, Nais, Statut, Lact, VelaDepart, Sexe) VALUES (5, '202', 'Noisette', '22', '100000005', " & Jour(600) & ", 'L', 0, 0, 'F')",
            "INSERT INTO Velage (RAnID, DateV, Lact) VALUES (1, " & Jour(50) & ", 2)",
            "INSERT INTO Velage (RAnID, DateV, Lact) VALUES (2, " & Jour(80) & ", 1)",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (1, " & Jour(50) & ", 'VELA', 'MA|5555\GR\COM|VIG(Vigoureux)\')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (1, " & Jour(20) & ", 'SAIL', 'IA|HOBARON\')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (2, " & Jour(80) & ", 'VELA', '')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (2, " & Jour(12) & ", 'CHAL', '')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (3, " & Jour(10) & ", 'ELIM', 'COM|CodePatlq 32\')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (4, " & Jour(500) & ", 'NAIS', '')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (4, " & Jour(5) & ", 'CHAL', '')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (4, " & Jour(3) & ", 'RX', 'RVET|IA;0+21\RVET|PF2A;7\')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (5, " & Jour(600) & ", 'NAIS', '')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (5, " & Jour(40) & ", 'SAIL', 'IA|HOROYAL\')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (5, " & Jour(8) & ", 'SAILF', 'IA|HOROYAL\')",
            "INSERT INTO Production (RAnID, DateP, Lait, Gras, DateV) VALUES (2, " & Jour(60) & ", 29.5, 3.9, " & Jour(80) & ")",
            "INSERT INTO Regie (Ranid, ID, Datee, TypeAction, Lactation, CodeChal, DernSail, CodeRXChal) VALUES (4, '201', " & Jour(5) & ", 'CH', 0, 'C', 0, '|" & Jour(-4) & "\PF2A')",
            "INSERT INTO Regie (Ranid, ID, Datee, TypeAction, Lactation, CodeChal, DernSail, CodeRXChal) VALUES (2, '102', " & Jour(12) & ", 'CH', 1, 'C', 0, '')",
            "INSERT INTO Regie (Ranid, ID, Datee, TypeAction, Lactation, CodeChal, DernSail, CodeRXChal) VALUES (1, '101', " & Jour(20) & ", 'CH', 2, 'S', " & Jour(20) & ", '')"}
        For Each sql As String In lignes
            Executer(sql)
        Next
        Return dossier
    End Function

    ''' <summary>
    ''' Opens the main window on herd 710 and goes to the reports screen (BTRapp, F10). The window
    ''' opens as in a new program: no Régie grid or finished loading left in Module1 by an earlier
    ''' window of this process.
    ''' </summary>
    Private Shared Function OuvrirRapports() As Form1
        ' The registry is shared: the herd last opened is this one, so FormOuvrir warns of nothing.
        EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "FT", "a710.dsa")
        Dim principale As Form1 = OuvrirForm1()
        principale.BTRapp.PerformClick()
        Attendre()
        Return principale
    End Function

    ''' <summary>A control of the main window by name (FormRapp's controls are borrowed there).</summary>
    Private Shared Function Controle(Of T As Control)(ByVal principale As Form1, ByVal nom As String) As T
        Return DirectCast(principale.Controls.Find(nom, True)(0), T)
    End Function

    ''' <summary>Chooses report i in LBRapp; the report must be made without an error message.</summary>
    Private Shared Sub Choisir(ByVal principale As Form1, ByVal i As Integer)
        Dim message As String = Nothing
        Dim guetteur As EventHandler = RepondreMessage(DialogResult.OK, Sub(t) message = t)
        Controle(Of ListBox)(principale, "LBRapp").SelectedIndex = i
        Attendre()
        RemoveHandler Application.Idle, guetteur
        Assert.True(message Is Nothing, message)
    End Sub

    ''' <summary>Whether the canvas holds ink (dark pixels) in the box x1-x2, y1-y2.</summary>
    Private Shared Function Encre(ByVal principale As Form1, ByVal x1 As Integer, ByVal x2 As Integer, ByVal y1 As Integer, ByVal y2 As Integer) As Boolean
        Dim image As Bitmap = DirectCast(Controle(Of PictureBox)(principale, "PBRApp").Image, Bitmap)
        For y As Integer = y1 To y2
            For x As Integer = x1 To x2
                If image.GetPixel(x, y).R < 128 Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' The rows drawn on a list page, up to the last one inked: DessinCanvas writes row k at
    ''' y = 50 + 15 k, and the register leaves an empty row under each heading.
    ''' </summary>
    Private Shared Function LignesDessinees(ByVal principale As Form1) As Integer
        Dim n As Integer = 0
        For k As Integer = 0 To 59
            If Encre(principale, 55, 675, 50 + 15 * k + 3, 50 + 15 * k + 12) Then n = k + 1
        Next
        Return n
    End Function

    ''' <summary>The rows drawn on a heat calendar: AfficheChaleur writes the animal of row k at y = 104 + 18 k.</summary>
    Private Shared Function AnimauxDessines(ByVal principale As Form1) As Integer
        Dim k As Integer = 0
        While k < 40 AndAlso Encre(principale, 52, 110, 104 + 18 * k + 3, 104 + 18 * k + 14)
            k += 1
        End While
        Return k
    End Function

    ''' <summary>The rows of the das1 table that the list and register drawings read.</summary>
    Private Shared Function Lignes(ByVal nom As String) As List(Of String)
        Dim resultat As New List(Of String)
        For Each r As DataRow In ModuleRapport.das1.Tables(nom).Rows
            resultat.Add(String.Join("|", r.ItemArray))
        Next
        Return resultat
    End Function

    <Fact>
    Public Sub Le_calendrier_des_chaleurs_des_taures_se_dessine()
        FaireTroupeau()
        Dim principale As Form1 = OuvrirRapports()
        Try
            Choisir(principale, 0)
            Assert.Equal(New String() {Nothing, "\201\4\" & Jour(5) & "\C\|" & Jour(-4) & "\PF2A"}, ModuleRapport.TableResul)
            Assert.Equal(1, AnimauxDessines(principale))
        Finally
            FermerForm1(principale)
        End Try
    End Sub

    <Fact>
    Public Sub Le_calendrier_des_chaleurs_des_vaches_se_dessine()
        FaireTroupeau()
        Dim principale As Form1 = OuvrirRapports()
        Try
            Choisir(principale, 1)
            Assert.Equal(New String() {Nothing, "\101\1\" & Jour(20) & "\S\" & Format(Date.Today.AddDays(-20), "dd-MM-yyyy"), "\102\2\" & Jour(12) & "\C\"}, ModuleRapport.TableResul)
            Assert.Equal(2, AnimauxDessines(principale))
        Finally
            FermerForm1(principale)
        End Try
    End Sub

    <Fact>
    Public Sub Le_registre_se_dresse_sur_la_plage_de_dates()
        FaireTroupeau()
        Dim principale As Form1 = OuvrirRapports()
        Try
            Choisir(principale, 2)
            Dim registre As List(Of String) = Lignes("patlq")
            ' Blocks 20-21 calvings, 50 breedings, 70 other events; the rest are headings.
            Dim evenements As List(Of String) = registre.FindAll(Function(l) Array.IndexOf(New String() {"20", "21", "50", "70"}, l.Split("|"c)(0)) >= 0)
            Dim d As Func(Of Integer, String) = Function(n) Format(Date.Today.AddDays(-n), "yyyy-MM-dd")
            Assert.Equal(New String() {
                "20|VELA|" & d(50) & "|101|[MA]-[ 3 ]-[1]-[ V ]| 5555",
                "50|IA|" & d(40) & "|202|HOROYAL|",
                "50|IA|" & d(20) & "|101|HOBARON|",
                "50|IA|" & d(8) & "|202|HOROYAL|",
                "70|ELIM|" & d(10) & "|103|Élimination     CodePatlq 32|"}, evenements.ToArray())
            Assert.Equal(13, registre.Count)
            Assert.Equal(13, LignesDessinees(principale))
        Finally
            FermerForm1(principale)
        End Try
    End Sub

    <Theory>
    <InlineData(3, "Tout", "101,102,103,201,202,999")>
    <InlineData(4, "Elimine", "103,999")>
    <InlineData(5, "PasElimine", "101,102,201,202")>
    Public Sub Les_listes_d_animaux_se_dessinent(ByVal rapport As Integer, ByVal table As String, ByVal numeros As String)
        FaireTroupeau()
        Dim principale As Form1 = OuvrirRapports()
        Try
            Choisir(principale, rapport)
            Dim liste As List(Of String) = Lignes(table)
            Assert.Equal(numeros, String.Join(",", liste.ConvertAll(Function(l) l.Split("|"c)(0))))
            ' Number, the ATQ's last four digits, name, control, birth, status (and the sort key).
            Dim n As Func(Of Integer, String) = Function(j) Format(Date.Today.AddDays(-j), "dd-MM-yyyy")
            Dim animaux As New Dictionary(Of String, String) From {
                {"101", "101|0001|Belle|11|" & n(1500) & "|L"}, {"102", "102|0002|Douce|12|" & n(900) & "|L"},
                {"103", "103|0003|Rousse|13|" & n(2000) & "|E"}, {"201", "201|0004|Praline|21|" & n(500) & "|L"},
                {"202", "202|0005|Noisette|22|" & n(600) & "|L"}, {"999", "999|||||E"}}
            For Each l As String In liste
                Assert.Equal(animaux(l.Split("|"c)(0)), l.Substring(0, l.LastIndexOf("|"c)))
            Next
            Assert.Equal(liste.Count, LignesDessinees(principale))
        Finally
            FermerForm1(principale)
        End Try
    End Sub

    <Fact>
    Public Sub La_plage_de_dates_part_de_la_derniere_production()
        FaireTroupeau()
        Dim principale As Form1 = OuvrirRapports()
        Try
            Choisir(principale, 2)
            Assert.Equal(Date.Today.AddDays(-60), Controle(Of DateTimePicker)(principale, "DTDateRapp").Value.Date)
            Assert.Equal(CStr(Jour(60)) & "-" & CStr(Jour(0)), ModuleRapport.DateDebutRAPP & "-" & ModuleRapport.DateFinRAPP)
            ' A later start rebuilds the register: the calving and the breeding before it leave.
            Controle(Of DateTimePicker)(principale, "DTDateRapp").Value = Date.Today.AddDays(-30)
            Attendre()
            Assert.Equal(CStr(Jour(30)), ModuleRapport.DateDebutRAPP)
            Dim registre As List(Of String) = Lignes("patlq")
            Assert.DoesNotContain(registre, Function(l) l.StartsWith("20|"))
            Assert.Equal(2, registre.FindAll(Function(l) l.StartsWith("50|")).Count)
        Finally
            FermerForm1(principale)
        End Try
    End Sub

    <Fact>
    Public Sub Les_pages_d_une_liste_se_choisissent()
        FaireTroupeau()
        For n As Integer = 301 To 370
            Executer("INSERT INTO Animal (AnID, Numero, Nais, Statut, Lact, VelaDepart, Sexe) VALUES (?, ?, ?, 'L', 0, 0, 'F')", n, CStr(n), Jour(400))
        Next
        Dim principale As Form1 = OuvrirRapports()
        Try
            Choisir(principale, 3)
            Dim parPage As Integer = ModuleRapport.LigneParPage
            Dim pages As ComboBox = Controle(Of ComboBox)(principale, "CBPagesRAPP")
            Assert.Equal((76 - 1) \ parPage + 1, pages.Items.Count)
            Assert.Equal(parPage, LignesDessinees(principale))
            pages.SelectedIndex = pages.Items.Count - 1
            Attendre()
            Assert.Equal(76 - (pages.Items.Count - 1) * parPage, LignesDessinees(principale))
        Finally
            FermerForm1(principale)
        End Try
    End Sub

    <Fact>
    Public Sub L_impression_passe_par_le_dialogue_et_dessine_ses_pages()
        FaireTroupeau()
        Dim principale As Form1 = OuvrirRapports()
        Try
            Choisir(principale, 3)
            Dim vus As New List(Of String)
            Dim dialogue As EventHandler = RepondreA("DialogForm", Sub(f)
                                                                      vus.Add(f.Text)
                                                                      DirectCast(f.AcceptButton, Button).PerformClick()
                                                                  End Sub)
            Dim message As EventHandler = RepondreMessage(DialogResult.OK, Sub(t) vus.Add(t))
            Controle(Of Button)(principale, "BTImpRapp").PerformClick()
            Attendre()
            RemoveHandler Application.Idle, dialogue
            RemoveHandler Application.Idle, message
            ' No printer here: the job goes through the print dialog, then Mono refuses to print.
            Assert.Equal(New String() {"Print", "No printers are installed."}, vus.ToArray())
            Dim document As Printing.PrintDocument = Module1.lePrintDialog.Document
            Assert.Equal("DSALP-Liste de tous les animaux", document.DocumentName)
            ' What a printer would get: the job's page handler drawing on a page image.
            Using page As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(page)
                Dim e As New Printing.PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), New Printing.PageSettings())
                GetType(Printing.PrintDocument).GetMethod("OnPrintPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(document, New Object() {e})
                Assert.False(e.HasMorePages)
            End Using
            Assert.Equal(ModuleRapport.das1.Tables("Tout").Rows.Count, ModuleRapport.IndRowIMP)
            Assert.Equal(2, ModuleRapport.NoDePage)
        Finally
            FermerForm1(principale)
        End Try
    End Sub

    <Fact>
    Public Sub Le_registre_s_exporte_en_XML_et_s_ouvre()
        Dim dossier As String = FaireTroupeau()
        ' The desktop's opener: this one notes the file it is given.
        Dim bin As String = IO.Path.Combine(dossier, "bin")
        IO.Directory.CreateDirectory(bin)
        IO.File.WriteAllText(IO.Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > '" & dossier & "/ouvert.txt'" & vbLf)
        Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("chmod", "+x " & bin & "/xdg-open") With {.UseShellExecute = False}).WaitForExit()
        Dim chemin As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & chemin)
        EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "REGISTRE_XML", "1")
        Dim principale As Form1 = OuvrirRapports()
        Try
            Choisir(principale, 2)
            Dim messages As New List(Of String)
            Dialogue(Of FormXML)(Sub(f) f.BtOK.PerformClick())
            Dim erreur As EventHandler = Nothing
            ' Yes to showing the file; a message after that would be an error.
            Dim question As EventHandler = RepondreMessage(DialogResult.Yes, Sub(t)
                                                                                 messages.Add(t)
                                                                                 erreur = RepondreMessage(DialogResult.OK, Sub(t2) messages.Add(t2))
                                                                             End Sub)
            Controle(Of Button)(principale, "BT_XML").PerformClick()
            Dim ouvert As String = IO.Path.Combine(dossier, "ouvert.txt")
            For i As Integer = 1 To 25
                If IO.File.Exists(ouvert) Then Exit For
                Attendre()
            Next
            RemoveHandler Application.Idle, question
            RemoveHandler Application.Idle, erreur
            Dim fichier As String = "C:/DorvaVex/xml/ValactaXML-7100-" & Format(Date.Today, "yyyy-MM-dd") & ".xml"
            Assert.Equal(1, messages.Count)
            Assert.Equal(IO.Path.Combine(dossier, fichier), IO.File.ReadAllText(ouvert).Trim())

            Dim xml As New Xml.XmlDocument
            xml.Load(fichier)
            Dim d As Func(Of Integer, String) = Function(n) Format(Date.Today.AddDays(-n), "yyyy-MM-dd")
            Dim lire As Func(Of String, String, String) = Function(chemin_, attribut) xml.SelectSingleNode(chemin_).Attributes(attribut).Value
            Assert.Equal("04047100", lire("/Interface", "Destination"))
            Assert.Equal("H710", lire("/Interface/Herds", "HerdNo"))
            Assert.Equal(3, xml.SelectNodes("/Interface/Females").Count)
            Assert.Equal(d(50), lire("/Interface/Females[@BarnName='101']/StartLactations", "StartDate"))
            Assert.Equal("M", lire("/Interface/Females[@BarnName='101']/StartLactations/CalfInfos", "Sex"))
            Assert.Equal("03", lire("/Interface/Females[@BarnName='101']/StartLactations/CalfInfos", "CalfSizeCd"))
            Assert.Equal(d(20), lire("/Interface/Females[@BarnName='101']/Breedings", "ServiceDate"))
            Assert.Equal(2, xml.SelectNodes("/Interface/Females[@BarnName='202']/Breedings[@NbBreeding='2']").Count)
            Assert.Equal("1", lire("/Interface/Females[@BarnName='202']", "IsHeifer"))
            Assert.Equal("32", lire("/Interface/Females[@BarnName='103']/HerdExits", "LeftHerdCd1"))
            Assert.Equal(d(10), lire("/Interface/Females[@BarnName='103']/EndLactations", "EndDate"))
            Assert.Equal("HOBARON", lire("/Interface/Males[@ID=/Interface/Females[@BarnName='101']/Breedings/@SireId]", "SireAiCd"))
            Assert.Equal(2, xml.SelectNodes("/Interface/Males").Count)
        Finally
            Environment.SetEnvironmentVariable("PATH", chemin)
            FermerForm1(principale)
        End Try
    End Sub

    ' AJOUT_RX, the cows' heat calendar and the heifers' crosstab, called as the visit calendar (CalendrierMarcel)
    ' calls them, once Main has opened the herd.

    <Fact>
    Public Sub AJOUT_RX_donne_les_etapes_a_venir_du_protocole()
        FaireTroupeau()
        Module1.start()
        ' RX 3 days ago: IA on that day (past, left out) and 21 days later, PF2A 7 days later.
        Assert.Equal("|" & Jour(-18) & "\IA|" & Jour(-4) & "\PF2A", ModuleRapport.AJOUT_RX("4"))
        Assert.Equal("", ModuleRapport.AJOUT_RX("1"))
    End Sub

    <Fact>
    Public Sub CalendrierChaleurVache_donne_la_prochaine_chaleur_des_vaches()
        FaireTroupeau()
        Module1.start()
        ModuleRapport.CalendrierChaleurVache(Nothing, Nothing)
        Assert.Equal(New String() {Nothing, "\101\1\" & Jour(20) & "\S\" & Format(Date.Today.AddDays(-20), "dd-MM-yyyy") & vbCr, "\102\2\" & Jour(12) & "\C\" & vbCr}, ModuleRapport.TableResulVACHE)
    End Sub

    <Fact>
    Public Sub CalendrierChaleurTaure_lit_la_requete_croisee_des_taures()
        FaireTroupeau()
        Module1.start()
        ModuleRapport.FormImpression_Load(Nothing, Nothing)
        ' The module's connection is made once, for the herd open when it is first used; other
        ' tests of this process opened other folders before.
        ModuleRapport.cnn1PUB = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)
        Module1.RefaireCalculRAPP = True
        Dim message As String = Nothing
        Dim guetteur As EventHandler = RepondreMessage(DialogResult.OK, Sub(t) message = t)
        ModuleRapport.CalendrierChaleurTaure(Nothing, Nothing)
        RemoveHandler Application.Idle, guetteur
        Assert.True(message Is Nothing, message)
        ' The crosstab: one row per heifer, one column per event code.
        Dim info As DataTable = ModuleRapport.das1.Tables("Info")
        Assert.Equal("CHAL(" & Jour(5) & "):", info.Select("RAnID=4")(0)("CHAL"))
        Assert.Equal("SAILF(" & Jour(8) & "):IA|HOROYAL\", info.Select("RAnID=5")(0)("SAILF"))
        ' 202 is in calf (SAILF); 201's heat, with her protocol's steps.
        Assert.Equal(New String() {Nothing, "\201\4\" & Jour(5) & "\C\" & Format(Date.Today.AddDays(-500), "dd-MM-yyyy") & vbCr & "|" & Jour(-18) & "\IA|" & Jour(-4) & "\PF2A"}, ModuleRapport.TableResulTAURE)
    End Sub
End Class
