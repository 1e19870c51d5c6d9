' The animal and its record: the main window's jobs on a herd made here, checked
' against what they showed or wrote.

Public Class AnimalTests

    ''' <summary>
    ''' A herd of three cows born about four years ago: 101 Belle and 102 Douce in the herd, 103
    ''' Vieille eliminated; each has its NAIS event.
    ''' </summary>
    Private Shared Sub Troupeau()
        NouveauTroupeau("707")
        ' Jour(n) is used as the day number n days back. Every cow is born on Jour(1500), so a
        ' heat on Jour(30) lies 1500 − 30 = 1470 days after birth.
        Dim nais As Integer = Jour(1500)
        ' Each row holds AnID, number, name and Statut. Only 103 has Statut E, and its ELIM event
        ' below matches that status.
        For Each a As Object() In New Object() {New Object() {1, "101", "Belle", "L"}, New Object() {2, "102", "Douce", "L"}, New Object() {3, "103", "Vieille", "E"}}
            Executer("INSERT INTO Animal (AnID, Numero, Nom, Nais, Statut, Lact, VelaDepart, Sexe) VALUES (?, ?, ?, ?, ?, 0, 0, 'F')", a(0), a(1), a(2), nais, a(3))
            Executer("INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (?, ?, 'NAIS', '')", a(0), nais)
        Next
        Executer("INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (3, ?, 'ELIM', 'VABA\')", Jour(10))
        ' AffElim False keeps eliminated animals out of the lists. This is why 103 is missing from
        ' the look-up list until the eliminated box is checked.
        Module1.EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "AffElim", False)
        Module1.EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "ECRANOUVERTURE", "ROULETTE")
    End Sub

    ''' <summary>A key pressed on a control, through the control's own key events.</summary>
    Private Shared Sub Touche(ByVal ctl As Control, ByVal touche As Keys)
        ' The same KeyEventArgs goes to the key-down handler so its Handled flag can be read back.
        ' The key-up is raised only when key-down left that flag false.
        Dim e As New KeyEventArgs(touche)
        Declencher(ctl, "OnKeyDown", e)
        If Not e.Handled Then Declencher(ctl, "OnKeyUp", New KeyEventArgs(touche))
        Attendre(50)
    End Sub

    ''' <summary>A character typed on a control.</summary>
    Private Shared Sub Tape(ByVal ctl As Control, ByVal c As Char)
        Declencher(ctl, "OnKeyPress", New KeyPressEventArgs(c))
        Attendre(50)
    End Sub

    ''' <summary>
    ''' While it lives, answers every message box with the button of Reponse (the first button when
    ''' the box has none) and keeps the texts, so an unexpected message shows in the test.
    ''' </summary>
    Private Class Repondeur
        Implements IDisposable
        ''' <summary>
        ''' Textes holds every message text in the order shown, plus what Sur adds. Tests compare it
        ''' with the expected texts or require it to be empty.
        ''' </summary>
        Public ReadOnly Textes As New List(Of String)
        ''' <summary>
        ''' Reponse is read when a box is first seen. Setting it before the action that shows the
        ''' box therefore decides that box's answer, and a box already taken keeps its answer.
        ''' </summary>
        Public Reponse As DialogResult = DialogResult.OK
        ''' <summary>
        ''' Idle fires again and again while a box stays open. Because Add returns False for a form
        ''' already in the set, each box is recorded and answered once.
        ''' </summary>
        Private ReadOnly Vues As New HashSet(Of Form)
        Private ReadOnly Guetteur As EventHandler

        Public Sub New()
            Guetteur = Sub()
                           For Each f As Form In Application.OpenForms
                               ' A message box is recognised only by its form's type name and by
                               ' being visible.
                               If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso Vues.Add(f) Then
                                   Textes.Add(TexteDuMessage(f))
                                   Dim voulu As DialogResult = Reponse
                                   Dim boite As Form = f
                                   ' The click is posted through BeginInvoke instead of being done
                                   ' inside the Idle handler. It therefore runs from the box's own
                                   ' message loop after this scan of the open forms ends.
                                   f.BeginInvoke(New MethodInvoker(Sub()
                                                                       Dim choisi As Button = Nothing
                                                                       For Each b As Control In boite.Controls
                                                                           ' If several buttons carry the wanted DialogResult,
                                                                           ' the last one in the Controls order is clicked.
                                                                           If TypeOf b Is Button AndAlso (choisi Is Nothing OrElse CType(b, Button).DialogResult = voulu) Then choisi = CType(b, Button)
                                                                       Next
                                                                       choisi.PerformClick()
                                                                   End Sub))
                               End If
                           Next
                       End Sub
            AddHandler Application.Idle, Guetteur
        End Sub

        ''' <summary>
        ''' Runs action on the window of type T when it opens, as Repondre does; an exception there
        ''' is kept with the texts and closes the window.
        ''' </summary>
        Public Sub Sur(Of T As Form)(ByVal action As Action(Of T))
            ' Exceptions are caught inside the window's handler, so a failing step neither leaves
            ' a modal window open to stall the test nor escapes into the code that opened it. The
            ' text in Textes then makes an Assert.Empty on it fail.
            Repondre(Of T)(Sub(fenetre)
                               Try
                                   action(fenetre)
                               Catch ex As Exception
                                   Textes.Add(ex.ToString())
                                   fenetre.Close()
                               End Try
                           End Sub)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' After Dispose no box is answered, so every message a test triggers must come inside
            ' its Using block.
            RemoveHandler Application.Idle, Guetteur
        End Sub
    End Class

    Private Shared Function Liste(ByVal items As IEnumerable) As List(Of String)
        Dim l As New List(Of String)
        For Each o As Object In items
            ' CStr gives each item as text, so lists compare with string arrays and Contains.
            l.Add(CStr(o))
        Next
        Return l
    End Function

    ''' <summary>The main window on the health record (F6) of the animal with this number.</summary>
    Private Shared Function Dossier(ByVal numero As String) As Form1
        Dim f As Form1 = Ouvrir()
        ' The animal is made current before the record screen opens, so the record shown is that
        ' animal's.
        f.CBLookFor.SelectedItem = numero
        f.MenuItemEcranEntree.PerformClick()
        Attendre()
        Return f
    End Function

    ''' <summary>Enters a coded line on a day in the health record, as typed and confirmed.</summary>
    Private Shared Sub Entrer(ByVal f As Form1, ByVal ligne As String, ByVal jourJ As Date)
        ' The date box takes the dd-MM-yyyy form. Enter in the code box confirms the date and the
        ' code together.
        f.TBenterDate.Text = Format(jourJ, "dd-MM-yyyy")
        f.TBEnter.Text = ligne
        Touche(f.TBEnter, Keys.Enter)
    End Sub

    ''' <summary>Selects the health-record line holding this text.</summary>
    Private Shared Sub Choisir(ByVal f As Form1, ByVal texte As String)
        For i As Integer = 0 To f.LBDossier.Items.Count - 1
            ' The first line containing the text is taken. " ^" therefore finds only a line with
            ' nothing between the space and the caret, and " SAIL^" finds the first breeding line.
            If CStr(f.LBDossier.Items(i)).Contains(texte) Then f.LBDossier.SelectedIndex = i : Attendre(50) : Exit Sub
        Next
        ' A missing line fails the test here, rather than letting an entry go to whichever line
        ' was selected before.
        Throw New Exception("pas de ligne " & texte)
    End Sub

    ''' <summary>
    ''' The main window, with the screen, animal and Régie grid that an earlier window left in
    ''' Module1 reset as the program starts them.
    ''' </summary>
    Private Shared Function Ouvrir() As Form1
        ' EcranActive is shared in Module1, so it is reset before each opening in case an earlier
        ' window left another screen in it.
        Module1.EcranActive = Module1.TypeEcranActive.Regie_Roulette
        Return OuvrirForm1()
    End Function

    ''' <summary>
    ''' Closes the main window and leaves Module1 as the program starts it, with no last herd
    ''' recorded, as after an installation.
    ''' </summary>
    Private Shared Sub Fermer(ByVal f As Form1)
        f.Dispose()
        ' DGRegie, EcranActive and the FT value outlive the window, so they are cleared for the
        ' next test.
        Module1.DGRegie = Nothing
        Module1.EcranActive = Module1.TypeEcranActive.Regie_Roulette
        Module1.EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "FT", "")
    End Sub

    <Fact>
    Public Sub Choisir_l_animal_courant()
        Troupeau()
        Using r As New Repondeur
            Dim f As Form1 = Ouvrir()
            Try
                ' The empty first entry lets the box be cleared. 103 is absent because it is
                ' eliminated and AffElim is False.
                Assert.Equal(New String() {"", "101", "102"}, Liste(f.CBLookFor.Items).ToArray())
                ' A pick in the look-up list makes that animal current.
                f.CBLookFor.SelectedItem = "102"
                Attendre()
                ' vaani holds the current animal's AnID as text, and 102 is AnID 2.
                Assert.Equal("2", Form1.vaani)
                ' Its row in the list is drawn readable.
                Assert.True(Lisible(f.DGAnimaux, f.DGAnimaux.CurrentRowIndex, 2))
                ' Typing on the grid sends the typing to the empty look-up box, whose type-ahead
                ' completes the number.
                Tape(f.DGAnimaux, "1"c)
                Assert.Equal("", f.CBLookFor.Text)
                Tape(f.CBLookFor, "1"c)
                ' 101 is the first number starting with "1", so the completion picks it and AnID 1
                ' becomes current.
                Assert.Equal("101", f.CBLookFor.Text)
                Assert.Equal("1", Form1.vaani)
                ' Showing the eliminated animals refreshes the list and rebuilds the pick lists.
                Executer("INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (2, ?, 'SAIL', 'IA|123HO4567\')", Jour(5))
                f.CBElimines.Checked = True
                Attendre()
                Assert.Contains("103", Liste(f.CBLookFor.Items))
                ' A count of exactly 1 shows the rebuild adds the bull once.
                Assert.Equal(1L, CLng(Executer("SELECT Count(*) FROM ListeDeChoix WHERE [TYPE] = 'IA' AND info1 = '123HO4567'")))
                f.CBLookFor.SelectedItem = "103"
                Attendre()
                Assert.Equal("3", Form1.vaani)
                ' The code dictionary lists the event codes with their description.
                Assert.Contains("VELA   =   Vêlage", Liste(f.CBDictio.Items))
                ' Double-click on Label3 gives every column of the animal list the same width.
                r.Reponse = DialogResult.Yes
                Declencher(f.Label3, "OnDoubleClick", EventArgs.Empty)
                Attendre()
                ' The INI value holds the column count first, then one width per column. In
                ' "3/30/30/40", 3 + 1 = 4 fields, and the check covers the fields between the
                ' count and the last one, here 30 and 30.
                Dim largeurs() As String = ModuleSYNCHRO.LireDANSINI("CONFIG", "DGANIMAUX").Split("/"c)
                Assert.Equal(CInt(largeurs(0)) + 1, largeurs.Length)
                Assert.All(largeurs.Skip(1).Take(largeurs.Length - 2), Sub(l) Assert.Equal("30", l))
                Assert.Single(r.Textes)
                ' "Actualiser" keeps the animal chosen: the record shown and an entry typed there are 102's.
                f.CBLookFor.SelectedItem = "102"
                ' Actualiser comes between the pick and the screen change, so the test shows the
                ' refresh does not move the current animal.
                f.BTActualiserRoulette.PerformClick()
                f.MenuItemEcranEntree.PerformClick()
                Attendre()
                Choisir(f, " ^")
                Entrer(f, "CHAL", Date.Today)
                ' Info looks the entry up under AnID 2, so it would be missed had it been recorded
                ' for another animal.
                Assert.NotNull(Info(2, "CHAL", Date.Today))
                Choisir(f, " CHAL^")
            Finally
                Fermer(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Le_dossier_sante_montre_production_evenements_et_photo()
        Troupeau()
        ' Production 30 days back, a breeding 20 days back and a photo file give the record data
        ' from each source.
        Executer("INSERT INTO Production (RAnID, DateP, Lait, Gras) VALUES (1, ?, 31.5, 4.1)", Jour(30))
        Executer("INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (1, ?, 'SAIL', 'IA|TAUREAU\')", Jour(20))
        Executer("UPDATE Animal SET Photo = '101.jpg' WHERE AnID = 1")
        ' A 16 × 16 bitmap saved as JPEG is enough for the photo box to load an image.
        Using b As New Drawing.Bitmap(16, 16)
            b.Save("C:\DorvaVex\Photos\101.jpg", Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Using r As New Repondeur
            Dim f As Form1 = Dossier("101")
            Try
                Dim lignes As List(Of String) = Liste(f.LBDossier.Items)
                ' Lines run by date, so the NAIS of 1500 days back comes first and the breeding of
                ' 20 days back second.
                Assert.Equal(3, lignes.Count)
                Assert.EndsWith(" NAIS^", lignes(0))
                ' A line reads as the dd-MM-yyyy date, a space, the code, a caret, then the stored
                ' detail.
                Assert.Equal(Format(Date.Today.AddDays(-20), "dd-MM-yyyy") & " SAIL^IA|TAUREAU\", lignes(1))
                ' CStr formats with the current culture, so this string matches only where the
                ' decimal separator is a point.
                Assert.Equal("31.5", CStr(f.das1.Tables("Production").Rows(0)("lait")))
                Assert.Equal("101", f.unInfo.LB_Num.Text)
                Assert.NotNull(f.unInfo.Photo.Image)
                ' The owner-drawn line paints its code.
                Using image As New Drawing.Bitmap(400, 17), g As Drawing.Graphics = Drawing.Graphics.FromImage(image)
                    ' A new Bitmap starts fully transparent, so the two pixels differ only if
                    ' drawing item 1 left different colours at the corner and at (80, 8).
                    Declencher(f.LBDossier, "OnDrawItem", New DrawItemEventArgs(g, f.LBDossier.Font, New Drawing.Rectangle(0, 0, 400, 17), 1, DrawItemState.None))
                    Assert.NotEqual(image.GetPixel(0, 0), image.GetPixel(80, 8))
                End Using
                ' The category filter keeps its codes, the code filter its code or detail.
                f.CBfiltre.SelectedItem = "Reproduction"
                Attendre()
                Assert.Equal(3, f.LBDossier.Items.Count)
                f.CBfiltre.SelectedItem = "Vêlage"
                Attendre()
                Assert.Equal(1, f.LBDossier.Items.Count)
                f.CBfiltre.SelectedItem = "CHAL"
                f.CBfiltre_sec.SelectedItem = "IA"
                Attendre()
                Assert.Contains(" SAIL^IA|TAUREAU\", CStr(f.LBDossier.Items(0)))
                ' No message box may appear while the record loads or while it is filtered.
                Assert.Empty(r.Textes)
            Finally
                Fermer(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Entrer_modifier_et_detruire_un_evenement_par_son_code()
        Troupeau()
        ' This test has no calving date, and it lies 30 days back, after the calving entered 600
        ' days back.
        Executer("INSERT INTO Production (RAnID, DateP, Lait) VALUES (1, ?, 30)", Jour(30))
        Dim velage As Date = Date.Today.AddDays(-600)
        Using r As New Repondeur
            Dim f As Form1 = Dossier("101")
            Try
                ' A calving: its event, the Velage row, the lactation and the tests that follow it.
                Choisir(f, " ^")
                ' Lact goes from 0, as set in Troupeau, to 1 in both Velage and Animal. The
                ' production test takes Jour(velage) as its DateV.
                Entrer(f, "VELA", velage)
                Assert.Empty(r.Textes)
                Assert.Equal("VELA", Executer("SELECT Eve FROM Evenement WHERE RAnID = 1 AND DateE = ?", Jour(velage)))
                Assert.Equal(1L, CLng(Executer("SELECT Lact FROM Velage WHERE RAnID = 1 AND DateV = ?", Jour(velage))))
                Assert.Equal(1L, CLng(Executer("SELECT Lact FROM Animal WHERE AnID = 1")))
                Assert.Equal(CLng(Jour(velage)), CLng(Executer("SELECT DateV FROM Production WHERE RAnID = 1")))
                ' A breeding with its detail, then edited and deleted from its line.
                Dim saillie As Date = Date.Today.AddDays(-40)
                Choisir(f, " ^")
                ' A detail follows the code after a backslash and is stored with a closing
                ' backslash. "SAIL\IA|TAUREAU1" gives the Info "IA|TAUREAU1\".
                Entrer(f, "SAIL\IA|TAUREAU1", saillie)
                Assert.Equal("IA|TAUREAU1\", Executer("SELECT Info FROM Evenement WHERE RAnID = 1 AND Eve = 'SAIL'"))
                Choisir(f, " SAIL^")
                ' Selecting an existing line loads it into the entry box as the code, a backslash
                ' and the stored detail.
                Assert.Equal("SAIL\IA|TAUREAU1\", f.TBEnter.Text)
                Entrer(f, "SAIL\IA|TAUREAU2", saillie)
                Assert.Equal("IA|TAUREAU2\", Executer("SELECT Info FROM Evenement WHERE RAnID = 1 AND Eve = 'SAIL'"))
                Choisir(f, " SAIL^")
                ' An empty entry on a selected line deletes that line's event, so no SAIL Info is
                ' left.
                Entrer(f, "", saillie)
                Assert.Null(Executer("SELECT Info FROM Evenement WHERE RAnID = 1 AND Eve = 'SAIL'"))
                Assert.Empty(r.Textes)
                ' A wrong code and a wrong date are refused.
                Choisir(f, " ^")
                Entrer(f, "ZZZZ", Date.Today)
                f.TBenterDate.Text = "45-13-2020"
                f.TBEnter.Text = "CHAL"
                Touche(f.TBEnter, Keys.Enter)
                ' Each refusal shows its own box, in order: first the unknown code, then the date
                ' 45-13-2020, which has neither day 45 nor month 13.
                Assert.Equal(New String() {" Le code 'ZZZZ' n'existe pas.", "Argument incorrect pour l'encodage de date."}, r.Textes.ToArray())
                ' Two rows remain, NAIS and VELA. This shows the edit replaced the one SAIL row,
                ' the delete removed it, and neither refused entry was written.
                Assert.Equal(2L, CLng(Executer("SELECT Count(*) FROM Evenement WHERE RAnID = 1")))
                ' Ctrl+digit adds that macro; Ctrl+M adds the one chosen in FormMacro.
                Module1.Macro(3) = "COM|note"
                f.TBEnter.Text = "CHAL"
                ' Ctrl+3 appends Macro(3) after a backslash, as a detail of the code already
                ' typed.
                Touche(f.TBEnter, Keys.Control Or Keys.D3)
                Assert.Equal("CHAL\COM|note", f.TBEnter.Text)
                ' Macro.txt holds one macro per line as code, tab, description. The double-click
                ' in FormMacro picks the only one.
                IO.File.WriteAllText("C:\DorvaVex\Macro.txt", "ECMU" & vbTab & "mucus" & vbCrLf)
                ' The handler is set before Ctrl+M so that it is already waiting when the macro
                ' window opens from inside the key handling.
                r.Sur(Of FormMacro)(Sub(m) Declencher(m.DGMacro, "OnDoubleClick", EventArgs.Empty))
                Touche(f.TBEnter, Keys.Control Or Keys.M)
                Assert.Equal("CHAL\COM|note\ECMU", f.TBEnter.Text)
            Finally
                Fermer(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub L_intervalle_entre_deux_evenements()
        Troupeau()
        Executer("INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (1, ?, 'CHAL', '')", Jour(30))
        Using r As New Repondeur
            Dim f As Form1 = Dossier("101")
            Try
                Choisir(f, " NAIS^")
                ' Mouse down on the NAIS line and mouse up 20 pixels lower, with the CHAL line
                ' selected, mark the two ends of the interval.
                Declencher(f.LBDossier, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                Choisir(f, " CHAL^")
                Declencher(f.LBDossier, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 25, 0))
                ' NAIS is 1500 days back and the heat 30 days back, which gives 1470.
                Assert.Equal("L'intervalle entre le code NAIS et CHAL est de 1470 jours.", f.Label27.Text)
            Finally
                Fermer(f)
            End Try
        End Using
    End Sub

    ''' <summary>Types the text into the next input box of this title and confirms it.</summary>
    Private Shared Sub Saisir(ByVal titre As String, ByVal texte As String)
        ' guetteur is declared as Nothing first so the lambda can name itself in RemoveHandler. It
        ' unhooks on its first match, so only the next box with that exact title is answered.
        Dim guetteur As EventHandler = Nothing
        guetteur = Sub()
                       For Each f As Form In Application.OpenForms
                           If f.Text = titre AndAlso f.Visible Then
                               RemoveHandler Application.Idle, guetteur
                               Dim boite As Form = f
                               f.BeginInvoke(New MethodInvoker(Sub()
                                                                   ' First throws when the box has no TextBox, or no
                                                                   ' button whose DialogResult is OK.
                                                                   boite.Controls.OfType(Of TextBox)().First().Text = texte
                                                                   boite.Controls.OfType(Of Button)().First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                                                               End Sub))
                               Exit For
                           End If
                       Next
                   End Sub
        AddHandler Application.Idle, guetteur
    End Sub

    ''' <summary>The info of the animal's event of this code on a day, Nothing when there is none.</summary>
    Private Shared Function Info(ByVal anid As Integer, ByVal eve As String, ByVal jourJ As Date) As Object
        Return Executer("SELECT Info FROM Evenement WHERE RAnID = ? AND Eve = ? AND DateE = ?", anid, eve, Jour(jourJ))
    End Function

    ''' <summary>Opens an assistant by its menu item or link, fills it in and confirms it.</summary>
    Private Shared Sub Assistant(Of T As Form)(ByVal r As Repondeur, ByVal ouvreur As Object, ByVal remplir As Action(Of T))
        ' The handler is set before the opening so it is waiting when the window appears, whether
        ' or not the opening call returns first.
        r.Sur(Of T)(remplir)
        If TypeOf ouvreur Is LinkLabel Then
            ' LinkLabel has no PerformClick, so a link is clicked through OnLinkClicked with its
            ' first link. Any other opener is cast to MenuItem.
            Declencher(ouvreur, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(CType(ouvreur, LinkLabel).Links(0)))
        Else
            CType(ouvreur, MenuItem).PerformClick()
        End If
        Attendre()
    End Sub

    <Fact>
    Public Sub Les_assistants_inscrivent_leur_ligne_codee()
        Troupeau()
        ' j(n) is the date n days back. Each assistant below gets its own day so that Info, which
        ' looks up by code and date, finds its row even where two write the same code, as the
        ' ocular and respiratory ones both write SX.
        Dim j As Func(Of Integer, Date) = Function(n) Date.Today.AddDays(-n)
        Using r As New Repondeur
            Dim f As Form1 = Dossier("101")
            Try
                ' Hovering a link previews its assistant.
                Declencher(f.LinkLabelCutane, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 2, 2, 0))
                Assert.True(f.ListBox1.Visible)
                Assert.Equal("---Cutané---", f.ListBox1.Items(1))
                Declencher(f.LinkLabelCutane, "OnMouseLeave", EventArgs.Empty)
                Assert.False(f.ListBox1.Visible)

                ' A calving by difficulty, with its heifer calf created.
                Assistant(Of Form_Velages)(r, f.LBVelage, Sub(a)
                                                           a.TBDate.Text = Format(j(300), "dd-MM-yyyy")
                                                           ' The Césarienne difficulty also becomes a DYST
                                                           ' event with the detail CES on the calving day.
                                                           a.ChB_difficulte.SetItemChecked(a.ChB_difficulte.Items.IndexOf("Césarienne"), True)
                                                           a.TBNum1.Text = "201"
                                                           a.cbvig1.Text = "Vigoureux"
                                                           a.BT_OK.PerformClick()
                                                       End Sub)
                ' The VELA detail names the calf: FE, its number 201 and an empty ATQ.
                Assert.Contains("FE|201 [ATQ=]\", CStr(Info(1, "VELA", j(300))))
                Assert.Equal("CES\", Info(1, "DYST", j(300)))
                Dim veau As Object = Executer("SELECT AnID FROM Animal WHERE Numero = '201' AND Nais = ?", Jour(j(300)))
                ' The calf now exists as an animal born on the calving day, and its NAIS detail
                ' names its mother by number.
                Assert.Contains("MER#|101\", CStr(Info(CInt(veau), "NAIS", j(300))))
                ' A bull calf needs no number.
                Assistant(Of Form_Velages)(r, f.LBVelage, Sub(a)
                                                           a.TBDate.Text = Format(j(700), "dd-MM-yyyy")
                                                           a.CBsex1.Text = "Mâle"
                                                           a.cbvig1.Text = "Vigoureux"
                                                           a.BT_OK.PerformClick()
                                                           a.Close()
                                                       End Sub)
                ' MA followed by an empty number shows the bull calf was recorded without one.
                Assert.Contains("MA| [ATQ=]\", CStr(Info(1, "VELA", j(700))))

                Assistant(Of Form_SAIL)(r, f.LBSaillie, Sub(a)
                                                         a.TBDate.Text = Format(j(60), "dd-MM-yyyy")
                                                         a.CBSaillie.Checked = True
                                                         a.RB_insemination.Checked = True
                                                         a.CB_TAureaux.Text = "123HO4567"
                                                         a.BT_OK.PerformClick()
                                                     End Sub)
                Assert.Equal("IA|123HO4567\", Info(1, "SAIL", j(60)))
                Assistant(Of Form_TAR)(r, f.MenuItemTAR, Sub(a)
                                                          a.DTDate.Value = j(30)
                                                          a.CBcom.Text = "tarie"
                                                          a.BT_OK.PerformClick()
                                                      End Sub)
                Assert.Equal("COM|tarie\", Info(1, "TAR", j(30)))
                ' This protocol with Ind 1 is copied as it is into the RX event that the Régie
                ' assistant writes.
                Executer("INSERT INTO Protocole (Ind, Nom, Description, Protocole) VALUES (1, 'SYNCH', 'Synchronisation', 'RVET|GNRH;0\RVET|PF2A;7\')")
                Dim vu As String = ""
                Assistant(Of Form_REGIE)(r, f.LinkLabelRegie, Sub(a)
                                                               a.DTDate.Value = j(55)
                                                               a.CB_Ecornage.Checked = True
                                                               a.CB_parage.Checked = True
                                                               a.CBprotocoles.SelectedIndex = 1
                                                               ' This handler is registered inside the Régie
                                                               ' assistant, before its view button, because the
                                                               ' viewer opens from there.
                                                               r.Sur(Of Form_ProtocoelVoir)(Sub(v)
                                                                                                vu = v.Text
                                                                                                v.Close()
                                                                                            End Sub)
                                                               a.BT_vuProtocole.PerformClick()
                                                               a.BT_OK.PerformClick()
                                                           End Sub)
                ' The viewer's title ends with the protocol's name and description.
                Assert.EndsWith(": SYNCH    Description : Synchronisation", vu)
                Assert.NotNull(Info(1, "ECN", j(55)))
                Assert.NotNull(Info(1, "PARE", j(55)))
                Assert.Equal("RVET|GNRH;0\RVET|PF2A;7\", Info(1, "RX", j(55)))
                Assistant(Of Form_Occulaire)(r, f.LinkLabelOcculaire, Sub(a)
                                                                       a.TBDate.Text = Format(j(54), "dd-MM-yyyy")
                                                                       a.ChB_oculaire.SetItemChecked(a.ChB_oculaire.Items.IndexOf("Ulcère"), True)
                                                                       a.CLBoeil.SetItemChecked(a.CLBoeil.Items.IndexOf("Oeil droit"), True)
                                                                       a.BT_OK.PerformClick()
                                                                   End Sub)
                ' The ulcer and the right eye give OEIL|ULCERE, then OEIL and D, each part closed
                ' by a backslash.
                Assert.Equal("OEIL|ULCERE\OEIL\D\", Info(1, "SX", j(54)))
                Assistant(Of Form_Respiratoire)(r, f.LinkLabelRespiratoire, Sub(a)
                                                                             a.TBDate.Text = Format(j(53), "dd-MM-yyyy")
                                                                             a.ChB_repi.SetItemChecked(a.ChB_repi.Items.IndexOf("Toux"), True)
                                                                             a.BT_OK.PerformClick()
                                                                         End Sub)
                Assert.Equal("SRES|TOUX\", Info(1, "SX", j(53)))
                Assistant(Of Form_Divers)(r, f.LinkLabelDivers, Sub(a)
                                                                 a.TBDate.Text = Format(j(52), "dd-MM-yyyy")
                                                                 a.ChB_repro.SetItemChecked(a.ChB_repro.Items.IndexOf("Fièvre vitulaire"), True)
                                                                 a.CB_chair.Text = "   3/5  ou  5/9"
                                                                 a.BT_OK.PerformClick()
                                                             End Sub)
                ' Only the first figure of the body condition choice "3/5 ou 5/9" is kept, as
                ' COND|3.
                Assert.Equal("COND|3\", Info(1, "FV", j(52)))
                Assistant(Of Form_Cutane)(r, f.LinkLabelCutane, Sub(a)
                                                                 a.TBDate.Text = Format(j(51), "dd-MM-yyyy")
                                                                 a.ChB_cutane.SetItemChecked(a.ChB_cutane.Items.IndexOf("Poux"), True)
                                                                 a.BT_OK.PerformClick()
                                                             End Sub)
                Assert.Equal("PRSE|POUX\", Info(1, "PRST", j(51)))
                Assistant(Of Form_Digestif)(r, f.LinkLabelFumier, Sub(a)
                                                                   a.TBDate.Text = Format(j(49), "dd-MM-yyyy")
                                                                   a.ChB_digestif.SetItemChecked(a.ChB_digestif.Items.IndexOf("Diarrhée"), True)
                                                                   a.BT_OK.PerformClick()
                                                               End Sub)
                Assert.NotNull(Info(1, "DIAR", j(49)))
                Assistant(Of Form_Mammaire)(r, f.LinkLabelMammaire, Sub(a)
                                                                     a.TBDate.Text = Format(j(48), "dd-MM-yyyy")
                                                                     a.ComboBox1.Text = "Stade 1 (lait anormal seulement)"
                                                                     a.clbQuartier.SetItemChecked(0, True)
                                                                     a.BT_OK.PerformClick()
                                                                 End Sub)
                ' Stage 1 and the first quarter in the list give MAM1, SMAM and AVG.
                Assert.Equal("MAM1\SMAM\AVG\", Info(1, "MAMM", j(48)))
                Assistant(Of Form_Nombril)(r, f.LinkLabelNombril, Sub(a)
                                                                   a.TBDate.Text = Format(j(47), "dd-MM-yyyy")
                                                                   a.ChB_nombril.SetItemChecked(a.ChB_nombril.Items.IndexOf("Hernie"), True)
                                                                   a.BT_OK.PerformClick()
                                                               End Sub)
                Assert.NotNull(Info(1, "HERN", j(47)))
                Assistant(Of Form_Locomoteur)(r, f.LinkLabelLocomoteur, Sub(a)
                                                                         a.TBDate.Text = Format(j(46), "dd-MM-yyyy")
                                                                         a.ChB_loco.SetItemChecked(a.ChB_loco.Items.IndexOf("Piétin"), True)
                                                                         a.CLBendroit.SetItemChecked(a.CLBendroit.Items.IndexOf("Onglon"), True)
                                                                         a.BT_OK.PerformClick()
                                                                     End Sub)
                Assert.Equal("SLOC|PIETIN\ONGL\", Info(1, "PLOC", j(46)))
                Assistant(Of Form_reproduction)(r, f.LinkLabelReproduction, Sub(a)
                                                                             a.TBDate.Text = Format(j(45), "dd-MM-yyyy")
                                                                             a.ChB_repro.SetItemChecked(a.ChB_repro.Items.IndexOf("Rétention placentaire"), True)
                                                                             a.BT_OK.PerformClick()
                                                                         End Sub)
                Assert.NotNull(Info(1, "RP", j(45)))

                ' A culling and an elimination of 102, renumbered as asked.
                f.CBLookFor.SelectedItem = "102"
                Attendre()
                Assert.Equal("2", Form1.vaani)
                Assistant(Of Form_REF)(r, f.LBref, Sub(a)
                                                    a.ChB_REF.SetItemChecked(a.ChB_REF.Items.IndexOf("Mammite"), True)
                                                    a.ChB_ELIM.SetItemChecked(a.ChB_ELIM.Items.IndexOf("Abattoir"), True)
                                                    a.CBModifNum.Checked = True
                                                    a.BT_OK.PerformClick()
                                                End Sub)
                ' REF and ELIM are dated today. Abattoir is written VABA, the same detail as 103's
                ' elimination in Troupeau.
                Assert.Equal("MAMM\", Info(2, "REF", Date.Today))
                Assert.Equal("VABA\", Info(2, "ELIM", Date.Today))
                ' The new number is the old one, then -R, then the last two digits of the current
                ' year.
                Assert.Equal("102-R" & Format(Date.Today, "yy"), Executer("SELECT Numero FROM Animal WHERE AnID = 2"))
                Assert.Equal("E", Executer("SELECT Statut FROM Animal WHERE AnID = 2"))
                ' The choice to renumber is remembered in the registry as the text TRUE.
                Assert.Equal("TRUE", Module1.LireRegistre("Software\\WELRIMEX\\DSALP\\", "MODIFnumELIM", ""))
                Assert.Empty(r.Textes)
            Finally
                Fermer(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub L_identification_s_enregistre()
        Troupeau()
        Using b As New Drawing.Bitmap(16, 16)
            b.Save("C:\DorvaVex\Photos\102.jpg", Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        ' Both the file and the Photo field name 102.jpg before the identification window opens.
        Executer("UPDATE Animal SET Photo = '102.jpg' WHERE AnID = 2")
        Using r As New Repondeur
            Dim f As Form1 = Dossier("102")
            Try
                Dim photo As Boolean
                ' Identity, parents and the photo taken off, saved from the menu item.
                r.Sur(Of FormIdentification)(Sub(i)
                                                    ' The picture is checked before Effacer clears it,
                                                    ' so photo records that the window had loaded it.
                                                    photo = i.PictureBox2.Image IsNot Nothing
                                                    i.BTEffacer.PerformClick()
                                                    i.TBNom.Text = "Douce2"
                                                    i.TBMere_nom.Text = "Rose"
                                                    i.tbpere_numero.Text = "123HO4567"
                                                    i.BTOK.PerformClick()
                                                End Sub)
                f.MenuItemIdentification.PerformClick()
                Attendre()
                Assert.True(photo)
                Assert.Equal("Douce2", Executer("SELECT Nom FROM Animal WHERE AnID = 2"))
                ' Appending "" turns a null Photo into "", so the check passes whether clearing
                ' wrote an empty text or a null.
                Assert.Equal("", Executer("SELECT Photo FROM Animal WHERE AnID = 2") & "")
                Dim nais As String = CStr(Executer("SELECT Info FROM Evenement WHERE RAnID = 2 AND Eve = 'NAIS'"))
                Assert.Contains("MERN|Rose\", nais)
                Assert.Contains("TAU#|123HO4567\", nais)
                ' The current animal's grid row shows the new name in column 3 once the window is
                ' closed.
                Assert.Equal("Douce2", f.DGAnimaux.Item(f.DGAnimaux.CurrentRowIndex, 3))
                ' A double-click on the photo opens it too, where a photo is picked from the folder.
                r.Sur(Of FormIdentification)(Sub(i)
                                                 ' The file dialog's answer is set up before BTImage
                                                 ' opens it.
                                                 RepondreFichier("102.jpg")
                                                 i.BTImage.PerformClick()
                                                 ' The photo name is passed out through Textes and
                                                 ' cleared after its check, so the later Assert.Empty
                                                 ' sees only real message boxes.
                                                 r.Textes.Add("photo " & i.TBPhoto.Text)
                                                 i.BTOK.PerformClick()
                                             End Sub)
                Declencher(f.unInfo.Photo, "OnDoubleClick", EventArgs.Empty)
                Attendre()
                Assert.Equal("photo 102.jpg", r.Textes.Last())
                r.Textes.Clear()
                Assert.Equal("102.jpg", Executer("SELECT Photo FROM Animal WHERE AnID = 2"))
                Assert.Empty(r.Textes)
            Finally
                Fermer(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Creer_un_animal()
        Troupeau()
        Using r As New Repondeur
            Dim f As Form1 = Dossier("101")
            Try
                r.Sur(Of Form_CreerAnimal)(Sub(c)
                                                  ' The animal is born 400 days back and bought 5 days
                                                  ' back. Its row is found by both day numbers, and
                                                  ' each date gets its own event, NAIS and ACH.
                                                  c.TBDate.Text = Format(Date.Today.AddDays(-400), "dd-MM-yyyy")
                                                  c.TBNum1.Text = "104"
                                                  c.TBNom1.Text = "Neuve"
                                                  c.TBCom.Text = "calme"
                                                  c.TB_nomcomplet.Text = "Beauchamp Cannelle"
                                                  c.CBDateAchat.Checked = True
                                                  c.TBdateACH.Text = Format(Date.Today.AddDays(-5), "dd-MM-yyyy")
                                                  c.BT_OK.PerformClick()
                                              End Sub)
                f.menuCreerUnAnimal.PerformClick()
                Attendre()
                Dim anid As Object = Executer("SELECT AnID FROM Animal WHERE Numero = '104' AND Nom = 'Neuve' AND Nais = ? AND Achat = ?", Jour(400), Jour(5))
                Assert.NotNull(anid)
                Assert.NotNull(Info(CInt(anid), "NAIS", Date.Today.AddDays(-400)))
                Assert.NotNull(Info(CInt(anid), "ACH", Date.Today.AddDays(-5)))
                Assert.Contains("104", Liste(f.CBLookFor.Items))
                ' Its identification, confirmed unchanged, keeps the comment and the long name.
                f.CBLookFor.SelectedItem = "104"
                r.Sur(Of FormIdentification)(Sub(i) i.BTOK.PerformClick())
                f.MenuItemIdentification.PerformClick()
                Attendre()
                ' Confirming without change keeps the comment and the long name in the NAIS
                ' detail, as COM and VEN parts.
                Assert.Equal("COM|calme\VEN|Beauchamp Cannelle\", Info(CInt(anid), "NAIS", Date.Today.AddDays(-400)))
                Assert.Empty(r.Textes)
                ' A number already used is refused.
                r.Sur(Of Form_CreerAnimal)(Sub(c)
                                                  c.TBNum1.Text = "101"
                                                  ' OK on a number already in use shows the message
                                                  ' and leaves the window open, so Annuler closes it.
                                                  c.BT_OK.PerformClick()
                                                  c.BT_Annuler.PerformClick()
                                              End Sub)
                f.menuCreerUnAnimal.PerformClick()
                Attendre()
                Assert.Equal(New String() {"Le numéro de l'animal doit être unique dans la base de donnée."}, r.Textes.ToArray())
                ' There is still only one animal numbered 101.
                Assert.Equal(1L, CLng(Executer("SELECT Count(*) FROM Animal WHERE Numero = '101'")))
            Finally
                Fermer(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Un_nouveau_troupeau_s_ouvre_et_recoit_son_premier_animal()
        ' A new installation: no herd file, no last herd recorded.
        NouveauDossier()
        Module1.EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "FT", "")
        Using r As New Repondeur
            ' Herd number 12345 passes the form's letters-and-digits check. The form closes itself
            ' after creating the file, which ends ShowDialog below.
            r.Sur(Of Form_InstalFichier)(Sub(i)
                                             i.TBIndicatif.Text = "12345" : i.TBNomTroupeau.Text = "Les Saules" : i.TBNomProducteur.Text = "Ferme Roy"
                                             i.BTCreer.PerformClick()
                                         End Sub)
            Using installation As New Form_InstalFichier
                installation.ShowDialog()
            End Using
            Dim f As Form1 = Ouvrir()
            Try
                ' The herd holds only its reserved animal, eliminated: the list is empty.
                Assert.Equal("DSA-Laitier producteur / Les Saules  [Ferme Roy]", f.Text)
                Assert.Equal(0, f.das1.Tables("animal").Rows.Count)
                ' Every screen is opened once on the empty herd. A message box from any of them
                ' would make the final Assert.Empty fail.
                For Each ecran As MenuItem In {f.MenuItemEcranRegie, f.MenuItemEcranEntree, f.MenuItemEcranGraph, f.MenuItemEcranInventaires, f.MenuItemEcranREcherche, f.MenuItemEcranRapp, f.MenuItemInternet}
                    ecran.PerformClick()
                    Attendre()
                Next
                ' The first animal is created from the Régie grid, empty in a new herd.
                f.MenuItemEcranRegie.PerformClick()
                f.MenuItem_grille.PerformClick()
                r.Sur(Of Form_CreerAnimal)(Sub(c)
                                                  c.TBNum1.Text = "1"
                                                  c.TBNom1.Text = "Première"
                                                  c.BT_OK.PerformClick()
                                              End Sub)
                f.menuCreerUnAnimal.PerformClick()
                Attendre()
                Assert.Equal(1, f.das1.Tables("animal").Rows.Count)
                ' The created animal becomes current, and vaani holds its AnID as text.
                Assert.Equal(CStr(Executer("SELECT AnID FROM Animal WHERE Numero = '1'")), Form1.vaani)
                Assert.Empty(r.Textes)
            Finally
                Fermer(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub L_entree_multiple_inscrit_le_code_pour_chaque_animal()
        Troupeau()
        Dim jourJ As Date = Date.Today.AddDays(-3)
        Using r As New Repondeur
            Dim f As Form1 = Dossier("101")
            Try
                Executer("INSERT INTO Protocole (Ind, Nom, Description, Protocole) VALUES (1, 'SYNCH', 'Synchronisation', 'RVET|GNRH;0\')")
                Dim listes, trouve As Integer
                Dim vu As String = ""
                r.Sur(Of Form_EntreesMultiple)(Sub(m)
                                                      ' The filter by age, a search in the list, the protocol view.
                                                      m.TBAge1.Text = "1400"
                                                      m.TBAge2.Text = "1600"
                                                      m.BTFiltre.PerformClick()
                                                      listes = m.das1.Tables("animalListe").Rows.Count
                                                      ' Saisir is armed before the search button so the
                                                      ' search prompt gets "douce". The lowercase text
                                                      ' still finds Douce, row 1 after 101.
                                                      Saisir("Recherche dans la liste de sélection des animaux", "douce")
                                                      ' Any box the search raises is answered Cancel.
                                                      r.Reponse = DialogResult.Cancel
                                                      m.Bt_trouver.PerformClick()
                                                      trouve = m.DataGrid1.CurrentRowIndex
                                                      m.RB_Protocoles.Checked = True
                                                      m.CBprotocoles.SelectedIndex = 1
                                                      r.Sur(Of Form_ProtocoelVoir)(Sub(v)
                                                                                       vu = v.Text
                                                                                       v.Close()
                                                                                   End Sub)
                                                      m.BT_vuProtocole.PerformClick()
                                                      ' Dehorning for all of them.
                                                      r.Reponse = DialogResult.Yes
                                                      m.CBALL.Checked = True
                                                      m.RB_Ecornage.Checked = True
                                                      m.TBDate.Text = Format(jourJ, "dd-MM-yyyy")
                                                      m.BTOK.PerformClick()
                                                      ' The window stays open after OK, so Annuler closes
                                                      ' it.
                                                      m.BTAnnuler.PerformClick()
                                                  End Sub)
                f.MenuItem9.PerformClick()
                Attendre()
                Assert.Equal(2, listes)
                Assert.Equal(1, trouve)
                Assert.EndsWith(": SYNCH    Description : Synchronisation", vu)
                Assert.NotNull(Info(1, "ECN", jourJ))
                Assert.NotNull(Info(2, "ECN", jourJ))
                ' Both listed animals get ECN on that day, and EntreesMultiple holds one row per
                ' animal.
                Assert.Equal(2L, CLng(Executer("SELECT Count(*) FROM EntreesMultiple WHERE Code = 'ECN' AND DateM = ?", Jour(jourJ))))
                Assert.Equal("Opération terminée sans erreur.", r.Textes.Last())
            Finally
                Fermer(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Le_dossier_visuel_et_la_vue_de_la_zone()
        Troupeau()
        ' A heat 30 days back, a test 20 days back after a calving 300 days back, and that
        ' calving's Velage row give the record and the life graph their data.
        Executer("INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (1, ?, 'CHAL', '')", Jour(30))
        Executer("INSERT INTO Production (RAnID, DateP, Lait, DateV) VALUES (1, ?, 30, ?)", Jour(20), Jour(300))
        Executer("INSERT INTO Velage (RAnID, DateV, Lact) VALUES (1, ?, 1)", Jour(300))
        Using r As New Repondeur
            Dim f As Form1 = Dossier("101")
            Try
                ' FormZ: the health list, the points of the life graph from the year before last, its
                ' background on the screen as drawn in its picture, and a year back.
                Dim sante, points, annee, anneePassee, ecran, fond As Integer
                r.Sur(Of FormZ)(Sub(z)
                                       sante = z.unDS.Items.Count
                                       Attendre()
                                       Using b As New Drawing.Bitmap(1, 1), g As Drawing.Graphics = Drawing.Graphics.FromImage(b)
                                           ' One screen pixel at (2, 100) of the graph is compared
                                           ' with the same pixel of its picture. Equal values show
                                           ' the screen there carries the picture's own pixel,
                                           ' painted during the pause before.
                                           g.CopyFromScreen(z.uneVie.PointToScreen(New Drawing.Point(2, 100)), Drawing.Point.Empty, b.Size)
                                           ecran = b.GetPixel(0, 0).ToArgb()
                                       End Using
                                       fond = CType(z.uneVie.Image, Drawing.Bitmap).GetPixel(2, 100).ToArgb()
                                       ' Each point of the life graph is a Button on the picture
                                       ' box, and two are expected.
                                       points = z.uneVie.Controls.OfType(Of Button)().Count()
                                       annee = ClassVie.AnDepart
                                       ' BtPasse moves the graph's first year, read from the
                                       ' shared ClassVie.AnDepart, back by one.
                                       z.BtPasse.PerformClick()
                                       anneePassee = ClassVie.AnDepart
                                       z.Close()
                                   End Sub)
                Declencher(f.Bt_visuel, "OnClick", EventArgs.Empty)
                Attendre()
                Assert.Equal(3, sante)
                Assert.Equal(2, points)
                Assert.Equal(fond, ecran)
                Assert.Equal(Year(Date.Today) - 2, annee)
                Assert.Equal(annee - 1, anneePassee)
                ' Form_Zone from the chosen line, scrolled by 365, 30, 7 and 1 days.
                Choisir(f, " CHAL^")
                Dim pas As New List(Of Integer)
                r.Sur(Of Form_Zone)(Sub(z)
                                           ' The scroll value is a day number on the scale of
                                           ' Jour, starting at the selected CHAL day.
                                           pas.Add(z.HScrollBar1.Value)
                                           ' The buttons come in pairs, back then forward, by 365,
                                           ' 30, 7 and 1 days. Each pair returns to the start: d,
                                           ' d − 365, d, d − 30, and so on.
                                           For Each b As Button In New Button() {z.Button7, z.Button8, z.Button5, z.Button6, z.Button3, z.Button4, z.Button1, z.Button2}
                                               b.PerformClick()
                                               pas.Add(z.HScrollBar1.Value)
                                           Next
                                           z.Close()
                                       End Sub)
                Declencher(f.BT_vueZone, "OnClick", EventArgs.Empty)
                Attendre()
                Dim d As Integer = Jour(30)
                Assert.Equal(New Integer() {d, d - 365, d, d - 30, d, d - 7, d, d - 1, d}, pas.ToArray())
                Assert.Empty(r.Textes)
            Finally
                Fermer(f)
            End Try
        End Using
    End Sub

End Class
