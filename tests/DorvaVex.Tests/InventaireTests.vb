' The general summary, the inventories and the search screen of the main window, on a herd made
' here: four animals with their calvings, breedings and other events.
Imports System.Drawing
Imports System.IO

''' <summary>
''' Each test builds herd 909 with OuvrirTroupeau and disposes the main window in its Finally block,
''' so a failed assertion still closes the window. Only the shared page field and the files under
''' C:\DorvaVex outlast a test.
''' </summary>
Public Class InventaireTests

    ''' <summary>
    ''' Herd 909: 101 Belle (second lactation, bred on day -40, not pregnant on day -30, bred again
    ''' with SAILF on day -20), 102 Douce (first lactation, mastitis of the AG quarter), 103
    ''' Caramel (heifer bred once) and 104 Rousse (eliminated); the main window then opens on it.
    ''' </summary>
    Private Shared Function OuvrirTroupeau() As Form1
        ' The herd is created first, so the inserts below have their tables.
        NouveauTroupeau("909")
        ' Dates come from Jour(n), n days before today: the search test finds Belle's calving at
        ' Jour(100) under today minus 100. Animal rows set AnID 1 to 4 explicitly, and the RAnID
        ' of every later row points at one of them. Rousse alone has Statut 'E', and Caramel alone
        ' has Lact 0.
        For Each sql As String In New String() {
            "INSERT INTO Animal (AnID, Numero, Nom, Controle, ATQ, Nais, Statut, Lact, VelaDepart, Sexe) VALUES (1, '101', 'Belle', '11', '123451001', " & Jour(1500) & ", 'L', 2, 0, 'F')",
            "INSERT INTO Animal (AnID, Numero, Nom, Controle, ATQ, Nais, Statut, Lact, VelaDepart, Sexe) VALUES (2, '102', 'Douce', '12', '123452002', " & Jour(900) & ", 'L', 1, 0, 'F')",
            "INSERT INTO Animal (AnID, Numero, Nom, Controle, ATQ, Nais, Statut, Lact, VelaDepart, Sexe) VALUES (3, '103', 'Caramel', '13', '123453003', " & Jour(450) & ", 'L', 0, 0, 'F')",
            "INSERT INTO Animal (AnID, Numero, Nom, Controle, ATQ, Nais, Statut, Lact, VelaDepart, Sexe) VALUES (4, '104', 'Rousse', '14', '123454004', " & Jour(2000) & ", 'E', 3, 0, 'F')",
            "INSERT INTO Velage (RAnID, DateV, Lact) VALUES (1, " & Jour(800) & ", 1)",
            "INSERT INTO Velage (RAnID, DateV, Lact) VALUES (1, " & Jour(100) & ", 2)",
            "INSERT INTO Velage (RAnID, DateV, Lact) VALUES (2, " & Jour(60) & ", 1)",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (1, " & Jour(1500) & ", 'NAIS', 'MER#|55\TAU#|ROYAL\')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (1, " & Jour(800) & ", 'VELA', 'COM|facile\')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (1, " & Jour(100) & ", 'VELA', 'COM|normal\')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (1, " & Jour(40) & ", 'SAIL', 'TAU|ROYAL\')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (1, " & Jour(30) & ", 'NGST', '')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (1, " & Jour(30) & ", 'VACC', 'PROD|Bovishield\')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (1, " & Jour(20) & ", 'SAILF', 'TAU|BARON\')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (2, " & Jour(900) & ", 'NAIS', '')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (2, " & Jour(60) & ", 'VELA', '')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (2, " & Jour(15) & ", 'MAMM', 'QUART|AG\COM|gauche\')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (3, " & Jour(450) & ", 'NAIS', '')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (3, " & Jour(10) & ", 'SAIL', 'TAU|ROYAL\')",
            "INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (4, " & Jour(50) & ", 'ELIM', 'COM|vendue\')",
            "INSERT INTO Production (RAnID, DateP, Lait, Gras, Proteine, CCS, DateV, PC305) VALUES (1, " & Jour(70) & ", 38.5, 4.1, 3.3, 120, " & Jour(100) & ", 11000)",
            "INSERT INTO Production (RAnID, DateP, Lait, Gras, Proteine, CCS, DateV, PC305) VALUES (2, " & Jour(30) & ", 29.5, 3.9, 3.1, 250, " & Jour(60) & ", 9000)",
            "INSERT INTO mcode ([Index], [Desc]) VALUES ('VELA', 'Velage')",
            "INSERT INTO mcode ([Index], [Desc]) VALUES ('SAIL', 'Saillie')",
            "INSERT INTO mcode ([Index], [Desc]) VALUES ('QUART', 'Quartier')",
            "INSERT INTO mmcode ([Index], [Desc]) VALUES ('VELA', '1')",
            "INSERT INTO mmcode ([Index], [Desc]) VALUES ('SAIL', '1')"}
            ' Statements run one at a time in list order, the Animal rows ahead of the rows that
            ' refer to their AnID.
            Executer(sql)
        Next
        ' The main window opens only after every row is in, so its first load already sees them.
        Return OuvrirForm1()
    End Function

    ''' <summary>Whether anything but white is drawn in the rectangle (x, y, l, h) of the image.</summary>
    Private Shared Function Ecrit(ByVal image As Image, ByVal x As Integer, ByVal y As Integer, ByVal l As Integer, ByVal h As Integer) As Boolean
        ' GetPixel needs a Bitmap, so the image is copied; the caller's image is left untouched.
        Dim b As New Bitmap(image)
        ' The rectangle must lie inside the image, or GetPixel throws ArgumentOutOfRangeException.
        ' For example, (30, 384, 150, 8) scans columns 30 to 179 and rows 384 to 391.
        For i As Integer = x To x + l - 1
            For j As Integer = y To y + h - 1
                ' Colors are compared through ToArgb because Color equality also compares whether
                ' a color is named, so a pixel read back never equals Color.White.
                If b.GetPixel(i, j).ToArgb() <> Color.White.ToArgb() Then Return True
            Next
        Next
        ' An all-white rectangle, or one of width or height zero, gives False.
        Return False
    End Function

    ''' <summary>
    ''' Creates through BTNewInven and Form_Creation_Inven the inventory Custom_&lt;nom&gt; of the
    ''' given columns, sorted on tri; lignes are further list entries ("Date du dernier :VELA").
    ''' </summary>
    Private Shared Sub CreerInventaire(ByVal principale As Form1, ByVal nom As String, ByVal tri As String, ByVal colonnes() As String, ByVal ParamArray lignes() As String)
        ' The handler is registered before the click that opens the dialog, so it is ready when
        ' the dialog shows.
        Repondre(Of Form_Creation_Inven)(Sub(f)
                                             For Each c As String In colonnes
                                                 ' A name missing from LBCOLS gives IndexOf -1, and
                                                 ' SetSelected then throws
                                                 ' ArgumentOutOfRangeException, so the names must
                                                 ' match the list items exactly.
                                                 f.LBCOLS.SetSelected(f.LBCOLS.Items.IndexOf(c), True)
                                             Next
                                             ' The included columns come first in the dialog's
                                             ' list, and the lignes entries follow in the order
                                             ' given, as the edit test reads them back.
                                             f.BTInclure.PerformClick()
                                             For Each l As String In lignes
                                                 ' "Date du dernier :" is 17 characters long, so
                                                 ' Substring(17) leaves only the code, e.g. "VELA".
                                                 If l.StartsWith("Date du dernier :") Then
                                                     f.CBCodeP.SelectedItem = l.Substring(17)
                                                     f.Button1.PerformClick()
                                                 Else
                                                     ' Any other entry is split on ':'. "La date du
                                                     ' dernier :QUART: et son détail" gives "QUART" at
                                                     ' index 1, and its ending "détail" ticks CheckBox1,
                                                     ' which yields the Detail QUART column.
                                                     f.CBCodeS.SelectedItem = l.Split(":"c)(1)
                                                     f.CheckBox1.Checked = l.EndsWith("détail")
                                                     f.Button3.PerformClick()
                                                 End If
                                             Next
                                             ' Sort and file name are set before saving; the name
                                             ' "Essai" ends up as Custom_Essai.xml.
                                             f.CBTri.SelectedItem = tri
                                             f.SaveFileDialog1.FileName = nom
                                             ' Answers the save dialog that BTOK opens, so it must
                                             ' be registered before the click.
                                             RepondreDialogue()
                                             f.BTOK.PerformClick()
                                         End Sub)
        ' In a herd with no inventory open, this button opens the creation dialog filled by the
        ' handler above.
        principale.BTNewInven.PerformClick()
    End Sub

    ''' <summary>Selects inventory nom in ListView1, which shows it in DGInven.</summary>
    Private Shared Function Ouvrir(ByVal principale As Form1, ByVal nom As String) As DataTable
        ' Clearing first, then selecting only the item whose text matches, leaves at most one item
        ' selected. A name not in the list leaves nothing selected.
        principale.ListView1.SelectedItems.Clear()
        For Each item As ListViewItem In principale.ListView1.Items
            item.Selected = (item.Text = nom)
        Next
        ' Lets the selection handlers fill DGInven before its DataSource is read.
        Attendre()
        ' A DataSource that is not a DataTable makes CType throw InvalidCastException.
        Return CType(principale.DGInven.DataSource, DataTable)
    End Function

    ''' <summary>The Numero column of table t, in its order.</summary>
    Private Shared Function Numeros(ByVal t As DataTable, ByVal colonne As String) As String
        ' Values are joined in row order, e.g. "101,102,103". A DBNull cell makes CStr throw.
        Dim l As New List(Of String)
        For Each r As DataRow In t.Rows
            l.Add(CStr(r(colonne)))
        Next
        Return String.Join(",", l)
    End Function

    ''' <summary>The date n days before today as the inventories show it.</summary>
    Private Shared Function Le(ByVal n As Integer) As String
        ' A negative n gives a future date: Le(-261) is 261 days after today.
        Return Format(Date.Today.AddDays(-n), "yyyy-MM-dd")
    End Function

    ''' <summary>
    ''' Presses touche in controle of the main window through the control's own key events, down
    ''' then up. (Mono's SendKeys types only into the window that a window manager names active, and
    ''' under Xvfb there is none.)
    ''' </summary>
    Private Shared Sub Taper(ByVal controle As Control, ByVal touche As Keys)
        ' Focus is given and let settle before the key events, because some handlers act on the
        ' focused control.
        controle.Focus()
        Attendre()
        ' Declencher reaches the protected OnKeyDown and OnKeyUp. The KeyEventArgs carries the key
        ' with no modifier.
        For Each methode As String In {"OnKeyDown", "OnKeyUp"}
            Declencher(controle, methode, New KeyEventArgs(touche))
        Next
        ' Lets the work the key handlers started finish before the caller asserts.
        Attendre()
    End Sub

#Region "Sommaire général"

    <Fact>
    Public Sub Le_sommaire_general_dessine_le_dossier_de_l_animal_choisi()
        Dim principale As Form1 = OuvrirTroupeau()
        Try
            principale.TabControl2.SelectedIndex = 2
            principale.BTEntre.PerformClick()
            ' "1" is Belle's AnID, not her Numero '101'.
            Assert.Equal("1", principale.MemoireSommaireActif)
            ' Belle's reproduction box lists her three events since her last calving (VELA, SAIL,
            ' SAILF), one 12-pixel line each from y = 382, and nothing on the fourth line.
            Dim image As Image = ModuleInven.PBDossier.Image
            ' The lines are checked at 384, 396 and 408, 2 pixels into each 12-pixel line, over
            ' columns 30 to 179. The fourth line, at 420, must be blank.
            For ligne As Integer = 0 To 2
                Assert.True(Ecrit(image, 30, 384 + ligne * 12, 150, 8))
            Next
            Assert.False(Ecrit(image, 30, 384 + 3 * 12, 150, 8))
        Finally
            ' Dispose runs even when an assertion fails, so the next test starts without this
            ' window.
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Le_sommaire_general_s_imprime()
        Dim principale As Form1 = OuvrirTroupeau()
        Try
            principale.TabControl2.SelectedIndex = 2
            principale.BTEntre.PerformClick()
            ' No printer here: the print dialog's OK ends in the program's message.
            Dim message As String = Nothing
            ' Both answers are registered before the click: OK for the print dialog, and a capture
            ' of the message box's text.
            RepondreDialogue()
            RepondreMessage(DialogResult.OK, Sub(t) message = t)
            ' Find searches all child controls; if no match exists, index 0 throws.
            CType(principale.Controls.Find("BTImpSommaire", True)(0), Button).PerformClick()
            Assert.Equal("No printers are installed.", message)
            ' The page that the button's document prints, drawn as a preview would draw it (Mono's
            ' preview also wants a printer): the same lines in the print layout, 45 pixels right.
            Dim page As New Bitmap(850, 1100)
            Using g As Graphics = Graphics.FromImage(page)
                g.Clear(Color.White)
                ' The page handler is called directly with a graphics of an 850 by 1100 white
                ' bitmap and no sender.
                ModuleInven.MDessinDossier_Imprimer(Nothing, New Printing.PrintPageEventArgs(g, New Rectangle(0, 0, 850, 1100), New Rectangle(0, 0, 850, 1100), Nothing))
            End Using
            ' ouca reads "imp" after this print drawing.
            Assert.Equal("imp", ModuleInven.ouca)
            For ligne As Integer = 0 To 2
                ' x = 75 is the screen's 30 plus the 45-pixel shift, on the same rows 384, 396 and
                ' 408.
                Assert.True(Ecrit(page, 75, 384 + ligne * 12, 150, 8))
            Next
            Assert.False(Ecrit(page, 75, 384 + 3 * 12, 150, 8))
        Finally
            principale.Dispose()
        End Try
    End Sub

#End Region

#Region "Inventaires"

    ''' <summary>
    ''' These must match LBCOLS items exactly. The table later names "Velage prevu" as "Velage
    ''' Prevu".
    ''' </summary>
    Private Shared ReadOnly Colonnes As String() = {"Nom", "Numero", "Lactation", "JEL", "JDS", "Nbr Sailles", "Velage prevu", "JAV", "IVV 1"}

    <Fact>
    Public Sub Un_inventaire_se_cree_et_se_modifie()
        Dim principale As Form1 = OuvrirTroupeau()
        Try
            principale.MenuItemEcranInventaires.PerformClick()
            ' A fresh herd has no inventory in the list.
            Assert.Equal(0, principale.ListView1.Items.Count)
            ' The two extra entries become the PDate VELA, SDate QUART and Detail QUART columns
            ' checked further down.
            CreerInventaire(principale, "Essai", "Numero", Colonnes, "Date du dernier :VELA", "La date du dernier :QUART: et son détail")
            Assert.True(File.Exists("C:\DorvaVex\Inven\Custom_Essai.xml"))
            Assert.Equal("Custom_Essai", principale.ListView1.Items(0).Text)

            ' Edited: the dialog gets its columns back from the file, and drops Nom.
            Ouvrir(principale, "Custom_Essai")
            ' Once an inventory is open, the same button opens the dialog to edit it.
            Assert.Equal("Modification", principale.BTNewInven.Text)
            Dim relues As New List(Of String)
            ' The list is read before Nom is removed, so relues holds all nine columns and both
            ' entries.
            Repondre(Of Form_Creation_Inven)(Sub(f)
                                                 For Each l As Object In f.ListBox1.Items
                                                     relues.Add(CStr(l))
                                                 Next
                                                 f.ListBox1.SelectedItem = "Nom"
                                                 f.Button4.PerformClick()
                                                 ' The save dialog gets OK and the message that
                                                 ' follows gets Yes, its text dropped, all before
                                                 ' BTOK is clicked.
                                                 RepondreDialogue()
                                                 RepondreMessage(DialogResult.Yes, Sub(m) Return)
                                                 f.BTOK.PerformClick()
                                             End Sub)
            principale.BTNewInven.PerformClick()
            Assert.Equal(New List(Of String)(Colonnes) From {"Date du dernier :VELA", "La date du dernier :QUART: et son détail"}, relues)
            Dim t As DataTable = Ouvrir(principale, "Custom_Essai")
            Assert.False(t.Columns.Contains("Nom"))
            ' AnID and Identifiant lead, the chosen columns and entry columns follow, and
            ' TriNumero comes last; Nom is gone.
            Assert.Equal("AnID,Identifiant,Numero,Lactation,JEL,JDS,Nbr Sailles,Velage Prevu,JAV,IVV 1,PDate VELA,SDate QUART,Detail QUART,TriNumero", String.Join(",", t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Un_inventaire_s_ouvre_selon_les_filtres()
        Dim principale As Form1 = OuvrirTroupeau()
        Try
            principale.MenuItemEcranInventaires.PerformClick()
            CreerInventaire(principale, "Essai", "Numero", Colonnes, "La date du dernier :QUART: et son détail")
            Dim t As DataTable = Ouvrir(principale, "Custom_Essai")
            ' Three results, because Rousse, with Statut 'E', is left out at first. Sorting on
            ' Numero gives 101, 102, 103.
            Assert.Equal("Nombre de résultats : 3", principale.DGInven.CaptionText)
            Assert.Equal("101,102,103", Numeros(t, "Numero"))
            Dim belle As DataRow = t.Rows(0)
            ' The values follow the rows: 100 matches the calving at Jour(100), and 20 the SAILF
            ' at Jour(20). The 2 counts SAIL and SAILF, both after that calving. 700 is 800 minus
            ' 100, the two calvings apart. The date 261 days ahead is 281 days after the SAILF.
            Assert.Equal({"Belle", "2", "100", "20", "2", Le(-261), "261", "700"},
                         {belle("Nom"), belle("Lactation"), belle("JEL"), belle("JDS"), belle("Nbr Sailles"), belle("Velage Prevu"), belle("JAV"), belle("IVV 1")}.Select(Function(v) CStr(v)).ToArray())
            ' Douce's mastitis at Jour(15) gives Le(15), and its Info 'QUART|AG\' gives "AG".
            Assert.Equal({Le(15), "AG"}, {CStr(t.Rows(1)("SDate QUART")), CStr(t.Rows(1)("Detail QUART"))})
            Assert.Equal("1", CStr(t.Rows(2)("Nbr Sailles")))
            ' The eliminated animals' box adds Rousse; the heifers' box then takes Caramel away.
            For Each boite As CheckBox In {principale.CBInven_ELIM, principale.CBInven_taures}
                ' Space through the key events toggles each box: ELIM adds Rousse, and taures then
                ' drops Caramel, with Lact 0.
                Taper(boite, Keys.Space)
            Next
            Assert.True(principale.CBInven_ELIM.Checked)
            ' DataSource is read again rather than from t, since the filters reload the grid.
            Assert.Equal("101,102,104", Numeros(CType(principale.DGInven.DataSource, DataTable), "Numero"))
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Un_inventaire_personnalise_s_efface()
        Dim principale As Form1 = OuvrirTroupeau()
        Try
            principale.MenuItemEcranInventaires.PerformClick()
            CreerInventaire(principale, "Essai", "Numero", {"Numero"})
            Ouvrir(principale, "Custom_Essai")
            Dim question As String = Nothing
            RepondreMessage(DialogResult.Yes, Sub(t) question = t)
            ' Delete on the list asks the question captured above; Yes removes both the file and
            ' the list item.
            Taper(principale.ListView1, Keys.Delete)
            ' The question text ends with a space.
            Assert.Equal("Voulez-vous effacer le fichier : Custom_Essai ? ", question)
            Assert.False(File.Exists("C:\DorvaVex\Inven\Custom_Essai.xml"))
            Assert.Equal(0, principale.ListView1.Items.Count)
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Un_inventaire_se_copie()
        Dim principale As Form1 = OuvrirTroupeau()
        Try
            principale.MenuItemEcranInventaires.PerformClick()
            CreerInventaire(principale, "Essai", "Numero", {"Numero", "Nom", "Lactation"})
            Ouvrir(principale, "Custom_Essai")
            principale.BTCopieInven.PerformClick()
            ' TriNumero comes last, as the dialog's box of that name is ticked at first.
            Assert.Equal("Identifiant" & vbTab & "Nom" & vbTab & "Numero" & vbTab & "Lactation" & vbTab & "TriNumero" & vbTab & vbCrLf &
                         "101" & vbTab & "Belle" & vbTab & "101" & vbTab & "2" & vbTab & "00000000000000000101" & vbTab & vbCrLf &
                         "102" & vbTab & "Douce" & vbTab & "102" & vbTab & "1" & vbTab & "00000000000000000102" & vbTab & vbCrLf &
                         "103" & vbTab & "Caramel" & vbTab & "103" & vbTab & "0" & vbTab & "00000000000000000103" & vbTab & vbCrLf, Clipboard.GetText())
        Finally
            principale.Dispose()
        End Try
    End Sub

    ' The page the last preview drew: the program disposes the preview, and its canvas, once closed.
    Private Shared page As Image

    ''' <summary>The print preview that bouton opens, closed once it has shown.</summary>
    Private Shared Function OuvrirApercu(ByVal bouton As Button) As FormImpression
        ' The handler keeps the form and its canvas image, then closes the form, so the click
        ' below returns. The form object is still read afterwards for its properties.
        Dim vu As FormImpression = Nothing
        Repondre(Of FormImpression)(Sub(f)
                                        vu = f : page = f.Canvas.Image
                                        f.Close()
                                    End Sub)
        bouton.PerformClick()
        Return vu
    End Function

    <Fact>
    Public Sub Un_inventaire_s_affiche_en_apercu()
        Dim principale As Form1 = OuvrirTroupeau()
        Try
            principale.MenuItemEcranInventaires.PerformClick()
            CreerInventaire(principale, "Essai", "Numero", {"Numero", "Nom"})
            Ouvrir(principale, "Custom_Essai")
            ' "de 1" on Label2 means one page for three rows.
            Dim apercu As FormImpression = OuvrirApercu(principale.Bt_inven_apercu)
            Assert.Equal("Résultats de l'inventaire: Custom_Essai", apercu.Titre_Rapp)
            Assert.Equal("de 1", apercu.Label2.Text)
            ' Param_Rapp is indexed from 1, with the column name at (i, 1).
            Assert.Equal({"Identifiant", "Nom", "Numero"}, {apercu.Param_Rapp(1, 1), apercu.Param_Rapp(2, 1), apercu.Param_Rapp(3, 1)})
            ' The first row, Belle, is drawn on the preview's canvas at y = 50.
            Assert.True(Ecrit(page, 55, 52, 300, 10))
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Les_largeurs_des_colonnes_d_un_inventaire_s_enregistrent()
        Dim principale As Form1 = OuvrirTroupeau()
        Try
            principale.MenuItemEcranInventaires.PerformClick()
            CreerInventaire(principale, "Essai", "Numero", {"Numero", "Nom"})
            ' Each slash-separated number is a width that the next save raises by one. After the
            ' click, 80 turns into 81, 100 into 101 and 15 into 16, while the leading 5 stays.
            Assert.Equal("5/0/80/100/100/15/", ModuleSYNCHRO.LireDANSINI("INVEN", "Custom_Essai"))
            Ouvrir(principale, "Custom_Essai")
            principale.BT_Inven_Lcol.PerformClick()
            ' Each width is saved one pixel wider; the hidden anid column stays hidden.
            Assert.Equal("5/1/81/101/101/16/", ModuleSYNCHRO.LireDANSINI("INVEN", "Custom_Essai"))
            Ouvrir(principale, "Custom_Essai")
            ' Reopening applies the saved width, 81, to Identifiant.
            Assert.Equal(81, principale.DGInven.TableStyles(0).GridColumnStyles("Identifiant").Width)
        Finally
            principale.Dispose()
        End Try
    End Sub

#End Region

#Region "Recherche"

    ''' <summary>Searches for texte (a code of CBChaine1's list or free text) from day -200 to today.</summary>
    Private Shared Function Chercher(ByVal principale As Form1, ByVal texte As String) As DataTable
        ' Only events of the last 200 days count, so Belle's calving at Jour(800) and the births
        ' are left out.
        principale.DTDebut.Value = Date.Today.AddDays(-200)
        principale.DTfin.Value = Date.Today
        ' IndexOf gives -1 for text missing from the list, and the fallback then types that text
        ' as free text.
        principale.CBChaine1.SelectedIndex = principale.CBChaine1.Items.IndexOf(texte)
        If principale.CBChaine1.SelectedIndex = -1 Then principale.CBChaine1.Text = texte
        principale.BTRechercher.PerformClick()
        ' The results land in das1's table "Recherche", which the tests read.
        Return principale.das1.Tables("Recherche")
    End Function

    <Fact>
    Public Sub La_recherche_trouve_les_evenements_par_code_ou_par_texte()
        Dim principale As Form1 = OuvrirTroupeau()
        Try
            principale.MenuItemEcranREcherche.PerformClick()
            ' VELA from the list: the two calvings of the last 200 days.
            Dim t As DataTable = Chercher(principale, "VELA")
            Assert.Equal("Nombre de résultats : 2", principale.DGRecherche.CaptionText)
            Assert.Equal("101,102", Numeros(t, "Animal"))
            Assert.Equal({Format(Date.Today.AddDays(-100), "yyyy-MM-dd"), "VELA", "COM|normal\"}, {CStr(t.Rows(0)("Date")), CStr(t.Rows(0)("Événement")), CStr(t.Rows(0)("Détail"))})
            ' Typed text, run by Enter: "COM" is in Belle's calving, Douce's mastitis and Rousse's
            ' elimination.
            principale.CBChaine1.SelectedIndex = -1
            principale.CBChaine1.Text = "COM"
            ' Enter runs the search and moves the focus to CBChaine2. Belle's 'COM|facile' at -800
            ' falls outside the range, which leaves one event each for 101, 102 and 104.
            Taper(principale.CBChaine1, Keys.Enter)
            Assert.Equal("101,102,104", Numeros(principale.das1.Tables("Recherche"), "Animal"))
            Assert.True(principale.CBChaine2.Focused)
            ' Ticking "éliminés" runs it again without the eliminated animals.
            Taper(principale.CBRecherElim, Keys.Space)
            Assert.True(principale.CBRecherElim.Checked)
            Assert.Equal("101,102", Numeros(principale.das1.Tables("Recherche"), "Animal"))
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Une_recherche_sans_resultat_le_dit()
        Dim principale As Form1 = OuvrirTroupeau()
        Try
            principale.MenuItemEcranREcherche.PerformClick()
            ' No row holds "AVOR", so the search ends with zero rows, the caption says 0 and the
            ' grid is disabled.
            Assert.Equal(0, Chercher(principale, "AVOR").Rows.Count)
            Assert.Equal("Nombre de résultats : 0", principale.DGRecherche.CaptionText)
            Assert.False(principale.DGRecherche.Enabled)
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Une_recherche_se_copie()
        Dim principale As Form1 = OuvrirTroupeau()
        Try
            principale.MenuItemEcranREcherche.PerformClick()
            ' "SAIL" also matches SAILF. There are three events: Belle's at -20 and -40, newest
            ' first, then Caramel's at -10.
            Chercher(principale, "SAIL")
            principale.Btcopy.PerformClick()
            Dim lignes As String() = Clipboard.GetText().Split({vbCrLf}, StringSplitOptions.None)
            Assert.StartsWith("Numéro" & vbTab & "DateEVE" & vbTab & "Évenement", lignes(0))
            Assert.StartsWith("101" & vbTab & Format(Date.Today.AddDays(-20), "yyyy-MM-dd") & vbTab & "SAILF" & vbTab & "TAU|BARON\", lignes(1))
            Assert.StartsWith("101" & vbTab & Format(Date.Today.AddDays(-40), "yyyy-MM-dd") & vbTab & "SAIL" & vbTab, lignes(2))
            Assert.StartsWith("103" & vbTab & Format(Date.Today.AddDays(-10), "yyyy-MM-dd") & vbTab & "SAIL" & vbTab, lignes(3))
            ' A header, three rows, and an empty string after the last vbCrLf make 5 elements.
            Assert.Equal(5, lignes.Length)
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Une_recherche_s_affiche_en_apercu()
        Dim principale As Form1 = OuvrirTroupeau()
        Try
            principale.MenuItemEcranREcherche.PerformClick()
            ' The second search of two in a row.
            Chercher(principale, "SAIL")
            ' The preview must show this VELA result, not the earlier SAIL one.
            Chercher(principale, "VELA")
            Dim apercu As FormImpression = OuvrirApercu(principale.BTRecher_apercu)
            Assert.Equal("Résultats de la recherche conditionelle", apercu.Titre_Rapp)
            Assert.Equal("de 1", apercu.Label2.Text)
            Assert.Equal({"Animal", "Date", "Événement"}, {apercu.Param_Rapp(1, 1), apercu.Param_Rapp(2, 1), apercu.Param_Rapp(3, 1)})
            ' The band at y = 82 must be blank for VELA's result.
            Assert.True(Ecrit(page, 55, 52, 300, 10))
            Assert.False(Ecrit(page, 55, 82, 300, 10))
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Les_largeurs_des_colonnes_de_la_recherche_s_enregistrent()
        Dim principale As Form1 = OuvrirTroupeau()
        Try
            principale.MenuItemEcranREcherche.PerformClick()
            Chercher(principale, "VELA")
            ' The first search shows the Animal column at 50 pixels.
            Assert.Equal(50, principale.DGRecherche.TableStyles(0).GridColumnStyles("Animal").Width)
            ' The next search saves the widths shown, one pixel wider, and uses them.
            Chercher(principale, "VELA")
            Assert.StartsWith("10/1/51/51/", ModuleSYNCHRO.LireDANSINI("CONFIG", "DGRECHERCHE"))
            Assert.Equal(51, principale.DGRecherche.TableStyles(0).GridColumnStyles("Animal").Width)
        Finally
            principale.Dispose()
        End Try
    End Sub

#End Region
End Class
