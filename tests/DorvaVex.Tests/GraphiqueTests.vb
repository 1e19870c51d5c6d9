' The production charts' options panel and toolbar (RentaRen), FormZ's popup chart and the chart
' on the animal summary, run from the main window on a herd with production tests.
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports RentaRen

Public Class GraphiqueTests

    ' Today as the program's day number (days since 31-12-1840).
    Private Shared ReadOnly Aujourdhui As Integer = Jour(0)

    ''' <summary>The production tests' herd (two cows, their calvings and production tests).</summary>
    Private Shared Sub TroupeauDeProduction()
        ProductionTests.TroupeauDeProduction()
        ' Mono's file dialogs open on the desktop folder, and warn and wait where there is none.
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
    End Sub

    ''' <summary>
    ''' The points of the chart's series as its saved settings (.dsg) hold them: subject,
    ''' lactation (M for the herd average), days or month, value and number of tests.
    ''' </summary>
    Friend Shared Function Points(ByVal graphique As DSAGraphProd) As String
        Dim flux As New MemoryStream
        Dim ecrivain As New StreamWriter(flux)
        graphique.sauvegarderXML(ecrivain)
        ecrivain.Flush()
        flux.Position = 0
        Dim doc As New XmlDocument
        doc.Load(flux)
        Dim liste As New List(Of String)
        For Each serie As XmlElement In doc.GetElementsByTagName("Serie")
            Dim nom As String = CType(serie.GetElementsByTagName("Sujet")(0), XmlElement).GetAttribute("Numero") & "." &
                If(CBool(serie.GetAttribute("MOYTROUPEAU")), "M", serie.GetAttribute("LACTATION"))
            For Each p As XmlElement In serie.GetElementsByTagName("POINT")
                liste.Add(nom & ":" & p.GetAttribute("temps") & "=" & Math.Round(CDbl(p.GetAttribute("valeur")), 2) & "/" & p.GetAttribute("nbObs"))
            Next
        Next
        Return String.Join(" ", liste)
    End Function

    <Fact>
    Public Sub Le_panneau_d_options_change_ce_que_le_graphique_dessine()
        TroupeauDeProduction()
        Dim principale As Form1 = OuvrirForm1()
        Dim panneau As DSAGraphProdPanel = principale.DsaGraphProdPanel1
        Dim g As DSAGraphProd = principale.DsaGraphProd1
        Dim j As Func(Of Integer, Integer) = Function(n) Aujourdhui - n
        Dim vus As New List(Of String)
        Try
            principale.BTGraph.PerformClick()
            Attendre()
            ' Two years take in cow 101's first lactation (days 20 and 50 in milk).
            panneau.ListBoxPeriode.SelectedItem = "2 ans"
            vus.Add(Points(g))
            ' One series per lactation.
            panneau.ListBoxGroupementLactationnel.SelectedIndex = 1
            vus.Add(Points(g))
            ' Fat instead of milk.
            panneau.CheckBoxGRAS.Checked = True
            panneau.CheckBoxLAIT.Checked = False
            vus.Add(Points(g))
            ' By test date instead of days in milk.
            panneau.RadioButtonMensuel.Checked = True
            vus.Add(Points(g))
            ' Cow 102 alone (ChoisirAnimal), her only lactation, by days in milk; then the herd
            ' average beside it (the other cows' tests).
            panneau.CheckBoxLAIT.Checked = True
            panneau.CheckBoxGRAS.Checked = False
            panneau.RadioButtonLactationnel.Checked = True
            panneau.RadioButtonIndividuel.Checked = True
            Dialogue(Of ChoisirAnimal)(Sub(f)
                                           f.ListBoxAnimaux.SelectedItem = 2
                                           f.ButtonOK.PerformClick()
                                       End Sub)
            panneau.Button1.PerformClick()
            vus.Add(Points(g))
            panneau.CheckBoxAfficherMoyenneTroupeau.Checked = True
            vus.Add(Points(g))
            Assert.Equal(New String() {
                "1.0:10=28.5/2 1.0:20=30/1 1.0:40=33/2 1.0:50=35/1 1.0:70=36/1 1.0:90=27/1",
                "1.1:10=25/1 1.1:20=30/1 1.1:40=28/1 1.1:50=35/1 1.1:90=27/1 1.2:10=32/1 1.2:40=38/1 1.2:70=36/1",
                "2.1:10=4.4/1 2.1:20=4.1/1 2.1:40=4/1 2.1:50=3.9/1 2.1:90=3.9/1 2.2:10=4.2/1 2.2:40=3.8/1 2.2:70=3.7/1",
                String.Format("2.1:{0}=4.1/1 2.1:{1}=3.9/1 2.1:{2}=4.4/1 2.1:{3}=4/1 2.1:{4}=3.9/1 2.2:{5}=4.2/1 2.2:{4}=3.8/1 2.2:{6}=3.7/1",
                              j(480), j(450), j(140), j(110), j(60), j(90), j(30)),
                "1.1:10=25/1 1.1:40=28/1 1.1:90=27/1",
                "1.1:10=25/1 1.1:40=28/1 1.1:90=27/1 1.M:10=32/1 1.M:20=30/1 1.M:40=38/1 1.M:50=35/1 1.M:70=36/1"}, vus.ToArray())
        Finally
            FermerForm1(principale)
        End Try
    End Sub

    <Fact>
    Public Sub La_barre_d_outils_copie_imprime_exporte_et_rouvre_le_graphique()
        TroupeauDeProduction()
        Dim principale As Form1 = OuvrirForm1()
        Dim boutons As DSAGraphProdButtons = principale.DsaGraphProdButtons1
        Dim g As DSAGraphProd = principale.DsaGraphProd1
        Dim dossier As String = Path.Combine(Path.GetTempPath(), "graph" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dossier)
        Try
            principale.BTGraph.PerformClick()
            Attendre()
            Dim avant As String = Points(g)
            ' The toggles: legend and titles shown at first, grids hidden.
            For Each b As Button In New Button() {boutons.ButtonAfficherLegende, boutons.ButtonGrilleX, boutons.ButtonGrilleY1, boutons.ButtonGrilleY2, boutons.ButtonAfficherTitre}
                b.PerformClick()
            Next
            Assert.Equal(New Boolean() {False, True, True, True, False}, New Boolean() {g.afficherLegende, g.afficherGrilleX, g.afficherGrilleY1, g.afficherGrilleY2, g.afficherTitres})
            ' The clipboard holds the chart at its size (Mono's clipboard hands no image back, so
            ' its store is read).
            Clipboard.Clear()
            boutons.ButtonClipboard.PerformClick()
            Dim presse As Object = GetType(Clipboard).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Clipboard", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
            Dim copie As Bitmap = presse.GetType().GetField("image_source", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(presse)
            Assert.Equal(New Size(800, 600), copie.Size)
            Assert.True(Encre(copie) > 1000)
            Dialogue(Of FormModifierTitres)(Sub(f)
                                                f.TextBoxTitre.Text = "Lait du troupeau"
                                                f.ButtonOK.PerformClick()
                                            End Sub)
            boutons.ButtonChangeTitres.PerformClick()
            Dialogue(Of FormModifierAxes)(Sub(f)
                                              f.TextBoxY1Max.Text = "60"
                                              f.TextBoxY1Min.Text = "10"
                                              f.ButtonOK.PerformClick()
                                          End Sub)
            boutons.ButtonChangeAxes.PerformClick()
            Dim axes As New List(Of String)
            For Each a As AxeY In g.getAxes().Values
                axes.Add(a.getPositionRelativeCharte & ":" & a.getMinimum & "-" & a.getMaximum)
            Next
            Assert.Equal(New Object() {"Lait du troupeau", "1:10-60"}, New Object() {g.getTitre, String.Join(",", axes)})
            ' The exports, each through the save dialog.
            For Each ext As String In New String() {"dsg", "gif", "jpg", "csv"}
                RepondreFichier(Path.Combine(dossier, "charte." & ext))
                boutons.ButtonSaveAs.PerformClick()
            Next
            For Each ext As String In New String() {"gif", "jpg"}
                Using image As New Bitmap(Path.Combine(dossier, "charte." & ext))
                    Assert.Equal(New Size(801, 601), image.Size)
                    Assert.True(Encre(image) > 1000)
                End Using
            Next
            Assert.Equal(New String() {"Serie Production de lait", "10;28.5;2", "40;33;2", "70;36;1", "90;27;1"},
                         File.ReadAllLines(Path.Combine(dossier, "charte.csv")).Where(Function(l) l <> "").ToArray())
            ' Print: the dialog's OK prints the document, which wants a printer here; its page,
            ' drawn as a preview would draw it, holds the chart.
            RepondreDialogue()
            Assert.Throws(Of Printing.InvalidPrinterException)(Sub() boutons.ButtonImprimer.PerformClick())
            Dim page As New Bitmap(850, 1100)
            Using gr As Graphics = Graphics.FromImage(page)
                gr.Clear(Color.White)
                GetType(Printing.PrintDocument).GetMethod("OnPrintPage", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g.PrintDocumentCharte,
                    New Object() {New Printing.PrintPageEventArgs(gr, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)})
            End Using
            Assert.True(Encre(page) > 1000)
            ' The saved chart opens again, with its title and legend setting.
            g.setTitres("Autre", "", "")
            boutons.ButtonAfficherLegende.PerformClick()
            RepondreFichier(Path.Combine(dossier, "charte.dsg"))
            boutons.ButtonOpen.PerformClick()
            Assert.Equal(New Object() {"Lait du troupeau", False, avant}, New Object() {g.getTitre, boutons.afficherLegende, Points(g)})
        Finally
            FermerForm1(principale)
            Directory.Delete(dossier, True)
        End Try
    End Sub

    ''' <summary>How many pixels of the image are not white.</summary>
    Private Shared Function Encre(ByVal image As Bitmap) As Integer
        Dim n As Integer = 0
        For x As Integer = 0 To image.Width - 1 Step 2
            For y As Integer = 0 To image.Height - 1 Step 2
                Dim c As Color = image.GetPixel(x, y)
                If c.R < 200 OrElse c.G < 200 OrElse c.B < 200 Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact>
    Public Sub La_fenetre_surgissante_et_le_sommaire_dessinent_la_lactation_de_l_animal()
        TroupeauDeProduction()
        Dim principale As Form1 = OuvrirForm1()
        Dim popup As FormZ.opac = Nothing
        Try
            ' FormZ's popup for cow 101's second lactation.
            popup = New FormZ.opac("1", 2)
            Attendre()
            Assert.Equal("1.2:10=32/1 1.2:40=38/1 1.2:70=36/1", Points(popup.GP))
            ' The summary of cow 101 draws her chart (ModuleInven.GRA) in its box at (85, 140).
            principale.DGAnimaux.CurrentRowIndex = 0
            principale.TabControl2.SelectedIndex = 2
            principale.BTEntre.PerformClick()
            Attendre()
            Assert.Same(principale.DsaGraphProd2, ModuleInven.GRA)
            Assert.Equal("1.2:10=32/1 1.2:40=38/1 1.2:70=36/1", Points(ModuleInven.GRA))
            Dim page As New Bitmap(ModuleInven.PBDossier.Image)
            Dim seul As New Bitmap(page.Width, page.Height)
            Using gr As Graphics = Graphics.FromImage(seul)
                gr.Clear(Color.White)
                ModuleInven.GRA.afficher(gr, New Rectangle(85, 140, 541, 200))
            End Using
            Dim differents As Integer = 0
            For x As Integer = 85 To 625
                For y As Integer = 140 To 339
                    If page.GetPixel(x, y) <> seul.GetPixel(x, y) Then differents += 1
                Next
            Next
            Assert.Equal(0, differents)
            Assert.True(Encre(seul) > 1000)
        Finally
            If popup IsNot Nothing Then popup.Dispose()
            FermerForm1(principale)
        End Try
    End Sub
End Class
