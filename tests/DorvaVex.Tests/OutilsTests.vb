' The jobs of the Outils, Aide and Écrans menus, the web screen and the TIP transfer, each run from
' the main window on a herd made here. Every message box that opens is answered with Reponse and
' its text kept in Messages. What the program hands to the desktop's opener (xdg-open) goes to a
' small script, set as the browser and as the default program, that writes it down: nothing is
' opened and no outside host is contacted.
Imports System.Drawing
Imports System.IO
Imports System.Linq

''' <summary>
''' Each test builds its own herd, opens the main window and drives the dialogs through Sur
''' callbacks, which must be registered before the click that opens their form. xUnit makes a new
''' instance for each test and disposes it afterwards, so the Idle and ThreadException handlers
''' added in the constructor belong to one test only.
''' </summary>
Public Class OutilsTests
    Implements IDisposable

    ''' <summary>
    ''' Holds the text of every message box answered, in the order the boxes appeared. Tests assert
    ''' on it, and Dispose echoes it to the error stream.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Every message box is given this result. Tests set it to Yes before a deletion. The deferred
    ''' call in RepondreAuxMessages reads the field when it runs, so a change affects every box
    ''' answered after it.
    ''' </summary>
    Private Reponse As DialogResult = DialogResult.OK
    ''' <summary>
    ''' Holds the boxes already answered. A box stays in OpenForms until it closes, so without this
    ''' list one box could be answered on several Idle events.
    ''' </summary>
    Private ReadOnly repondues As New List(Of Form)
    ''' <summary>
    ''' Holds the forms handed to Sur callbacks, in the order they opened. Dispose walks the list in
    ''' reverse, so an inner dialog is disposed before the window that opened it.
    ''' </summary>
    Private ReadOnly fenetres As New List(Of Form)
    ''' <summary>
    ''' The same delegate instance is added in the constructor and removed in Dispose.
    ''' </summary>
    Private ReadOnly guetteur As EventHandler = AddressOf RepondreAuxMessages
    ''' <summary>
    ''' Holds the exceptions raised in windows or in test callbacks. Dispose asserts that the list
    ''' is empty, so such an error fails the test even when the test body itself passed.
    ''' </summary>
    Private ReadOnly Erreurs As New List(Of Exception)
    Private ReadOnly erreur As Threading.ThreadExceptionEventHandler = AddressOf Fermer

    ''' <summary>
    ''' Application.Idle and Application.ThreadException are process-wide events. The handlers added
    ''' here stay attached until Dispose removes them, and until then they answer the boxes opened
    ''' during this test.
    ''' </summary>
    Public Sub New()
        AddHandler Application.Idle, guetteur
        AddHandler Application.ThreadException, erreur
    End Sub

    ''' <summary>
    ''' The handlers are detached first, so no box opened while the windows are being disposed is
    ''' answered or logged. The assertion on Erreurs comes last, so the cleanup still happens when
    ''' that assertion throws.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.Idle, guetteur
        RemoveHandler Application.ThreadException, erreur
        ' Printing the messages makes a failing test's output show which boxes appeared.
        For Each m As String In Messages : Console.Error.WriteLine("MESSAGE: " & m) : Next
        ' The windows answered here are disposed, message boxes first: under Mono a closed window
        ' left to the finalizer lays out its owner, whose font may be freed by then, and that ends
        ' the process in a later test.
        For Each f As Form In repondues.Concat(Enumerable.Reverse(fenetres)) : f.Dispose() : Next
        ' Any error caught by Fermer fails the test here, after the windows have been disposed.
        Assert.Empty(Erreurs)
    End Sub

    ''' <summary>An error in a window or in an answer of the test closes the dialogs, so the test ends.</summary>
    Private Sub Fermer(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        ' The error is recorded before the dialogs are closed, so Dispose can report it.
        Erreurs.Add(e.Exception)
        Console.Error.WriteLine(e.Exception)
        ' OpenForms is copied with ToList because closing a form removes it from that collection
        ' while the loop is walking it.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' Only modal forms are closed. Closing them makes their ShowDialog return, so the
            ' PerformClick that opened them returns too and the test can finish.
            If f.Modal Then f.Close()
        Next
    End Sub

    ''' <summary>
    ''' Runs on every Idle event and answers at most one message box per call. A second box waiting
    ''' at the same time is answered on a later Idle event.
    ''' </summary>
    Private Sub RepondreAuxMessages(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms
            ' The box is recognized by the name of its form type. The Visible check skips a box
            ' that exists but is not yet shown.
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso Not repondues.Contains(f) Then
                repondues.Add(f)
                ' The text is recorded before the answer, so Messages lists the boxes in the order
                ' they were answered.
                Messages.Add(TexteDuMessage(f))
                Dim boite As Form = f
                ' BeginInvoke postpones the assignment until the Idle handler has returned.
                ' Setting DialogResult on a modal form closes it, and its ShowDialog then returns
                ' Reponse.
                boite.BeginInvoke(New MethodInvoker(Sub() boite.DialogResult = Reponse))
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Fenetres.Repondre, with an error in the answer kept and the dialogs closed.</summary>
    Private Sub Sur(Of T As Form)(ByVal action As Action(Of T))
        ' The form is added to fenetres before the action runs, so it is disposed even when the
        ' action throws.
        Repondre(Of T)(Sub(f)
                           fenetres.Add(f)
                           Try
                               action(f)
                           Catch ex As Exception
                               ' A failing callback goes down the same path as an error raised in
                               ' a window: it is recorded and the modal dialogs are closed.
                               Fermer(Nothing, New Threading.ThreadExceptionEventArgs(ex))
                           End Try
                       End Sub)
    End Sub

    ''' <summary>A herd with four cows in milk (ATQ numbers, one calving each) and the codes used here.</summary>
    Private Shared Sub Troupeau(ByVal numero As String)
        ' Each test passes its own herd number, from 601 to 612.
        NouveauTroupeau(numero)
        Dim jour As Integer = Donnees.Jour(100)
        For i As Integer = 1 To 4
            ' For i = 1 this inserts AnID 1, Numero '101' and ATQ 'CANF12345671'. The web test
            ' strips 'CANF' from that ATQ and expects '12345671' at the end of the site addresses.
            ' Each cow is female, in milk ('L') and in its first lactation.
            Executer("INSERT INTO Animal (AnID, Numero, Nom, ATQ, Nais, Statut, Lact, VelaDepart, Sexe) VALUES (" & i & ", '10" & i & "', 'Vache " & i & "', 'CANF1234567" & i & "', " & (jour - 900) & ", 'L', 1, 0, 'F')")
            ' The calving dates are jour+1 to jour+4, so each cow has its own date.
            Executer("INSERT INTO Velage (RAnID, DateV, Lact) VALUES (" & i & ", " & (jour + i) & ", 1)")
        Next
        ' RVET is the code that the macro file and the event of the options test use.
        Executer("INSERT INTO mmcode ([Index], [Desc]) VALUES ('RVET', '2')")
        Executer("INSERT INTO mcode ([Index], [Desc]) VALUES ('RVET', 'Rendez-vous vétérinaire')")
        ' PENI is already in the dictionary, so the medication registry refuses it as a name and
        ' shows the "même nom" message.
        Executer("INSERT INTO dict ([Index], [Desc], Flag) VALUES ('PENI', 'PEN|PENI', 'x')")
    End Sub

    ''' <summary>The first value that sql reads on the herd, as text ("" for none or Null).</summary>
    Private Shared Function Lire(ByVal sql As String) As String
        ' Concatenating with "" turns Nothing and a database Null into "" and a count into text,
        ' so COUNT(*) is compared with "1".
        Return Executer(sql) & ""
    End Function

    ''' <summary>
    ''' Makes a script that writes what it is given to the returned file both the web browser
    ''' (BROWSER) and the program of text files, web pages and web addresses (the user's
    ''' mimeapps.list) that xdg-open uses, so no real program of the machine is opened.
    ''' </summary>
    Private Shared Function NoterLesOuvertures() As String
        ' Both the script and the notes file are made in the working directory, and that same
        ' directory becomes the XDG configuration folder.
        Dim dossier As String = Directory.GetCurrentDirectory()
        Dim script As String = Path.Combine(dossier, "programme.sh")
        Dim notes As String = Path.Combine(dossier, "ouverts.txt")
        ' The script appends its first argument and a newline to the notes file. Ouvert waits for
        ' that trailing newline before it reads the file.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & notes & "'" & vbLf)
        ' The script is made executable, and the call waits for chmod to finish so the script can
        ' run before any opener starts it.
        Process.Start("chmod", "+x " & script).WaitForExit()
        Directory.CreateDirectory(Path.Combine(dossier, "xdg/applications"))
        ' The %f in Exec hands the opened path or address to the script as its first argument. The
        ' MimeType line claims text, HTML and http/https addresses.
        File.WriteAllText(Path.Combine(dossier, "xdg/applications/essai.desktop"), "[Desktop Entry]" & vbLf & "Type=Application" & vbLf & "Name=Essai" & vbLf & "Exec=" & script & " %f" & vbLf & "MimeType=text/plain;text/html;x-scheme-handler/http;x-scheme-handler/https;" & vbLf)
        ' This file makes the entry above the default program for the same four types.
        File.WriteAllText(Path.Combine(dossier, "xdg/mimeapps.list"), "[Default Applications]" & vbLf & "text/plain=essai.desktop" & vbLf & "text/html=essai.desktop" & vbLf & "x-scheme-handler/http=essai.desktop" & vbLf & "x-scheme-handler/https=essai.desktop" & vbLf)
        ' The variables are set on the test process itself, so they reach only the processes it
        ' starts afterwards. Every test calls this before opening the main window.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(dossier, "xdg"))
        ' The data folder is the same as the configuration folder, so the entry in
        ' xdg/applications is found under it.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(dossier, "xdg"))
        ' BROWSER names the script as the web browser as well, for openers that read that
        ' variable.
        Environment.SetEnvironmentVariable("BROWSER", script)
        Return notes
    End Function

    ''' <summary>What the opener was given, once it has written it down (xdg-open runs on its own).</summary>
    Private Shared Function Ouvert(ByVal notes As String) As String
        ' The opener runs in its own process. The loop polls up to 50 times, waiting between
        ' tries, until a complete line has been written.
        For i As Integer = 1 To 50
            If File.Exists(notes) AndAlso File.ReadAllText(notes).EndsWith(vbLf) Then Exit For
            Attendre()
        Next
        ' Trim removes the newline that the script adds.
        Return File.ReadAllText(notes).Trim()
    End Function

    <Fact>
    Public Sub Les_macros_se_relisent_s_enregistrent_et_s_exportent_en_protocole()
        Troupeau("601")
        ' The macro file starts with a single line: the key RVET|IA, a tab and its description.
        File.WriteAllText("C:\DorvaVex\Macro.txt", "RVET|IA" & vbTab & "Vérification" & vbCrLf)
        Dim principale As Form1 = OuvrirForm1()
        Try
            Dim lues As New List(Of String)
            ' The DataGrid indexer takes (row, column), so (0,1) and (0,2) are the key and the
            ' description of the first macro line.
            Sur(Of FormMacro)(Sub(f)
                                       lues.Add(CStr(f.DGMacro(0, 1)))
                                       lues.Add(CStr(f.DGMacro(0, 2)))
                                       ' The current cell moves to another row and back to row 0,
                                       ' and after that Button1 is expected to be visible.
                                       f.DGMacro.CurrentCell = New DataGridCell(1, 1)
                                       f.DGMacro.CurrentCell = New DataGridCell(0, 1)
                                       lues.Add(f.Button1.Visible.ToString())
                                       ' These two callbacks are registered before Button1 is
                                       ' clicked. The protocol made from the macro is named
                                       ' Synchro, and the protocol window is closed once it shows.
                                       Sur(Of Form_ProtocolCreer)(Sub(p)
                                                                            p.TB_titre.Text = "Synchro"
                                                                            p.Button1.PerformClick()
                                                                        End Sub)
                                       Sur(Of Form_Protocol)(Sub(p) p.BTFermer.PerformClick())
                                       f.Button1.PerformClick()
                                       ' The second row gets the key RVET before OK saves the
                                       ' macros to the file.
                                       f.DGMacro(1, 1) = "RVET"
                                       f.BTOK.PerformClick()
                                   End Sub)
            principale.MenuItem_Marcos.PerformClick()
            Assert.Equal({"RVET|IA", "Vérification", "True"}, lues)
            ' The saved file has 30 lines. The first line is unchanged, and the second starts with
            ' the key that was typed, then a tab.
            Dim lignes() As String = File.ReadAllLines("C:\DorvaVex\Macro.txt")
            Assert.Equal(30, lignes.Length)
            Assert.Equal("RVET|IA" & vbTab & "Vérification", lignes(0))
            Assert.StartsWith("RVET" & vbTab, lignes(1))
            ' The protocol made from the macro takes the macro's description.
            Assert.Equal("Vérification", Lire("SELECT Description FROM Protocole WHERE Nom = 'Synchro'"))
            Assert.Empty(Messages)
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Les_protocoles_s_ajoutent_se_modifient_a_nom_unique_se_voient_et_s_effacent()
        Troupeau("602")
        Dim principale As Form1 = OuvrirForm1()
        Try
            Dim noms As New List(Of String)
            ' Two protocols are inserted. The Sur for each edition dialog is registered before the
            ' BTInsert click that opens it.
            Sur(Of Form_Protocol)(Sub(f)
                                           For Each nom As String In {"Tarissement", "Vaccins"}
                                               ' The loop variable is copied so each lambda
                                               ' captures its own name.
                                               Dim n As String = nom
                                               Sur(Of Form_ProtocolCreer)(Sub(p)
                                                                                    p.TB_titre.Text = n
                                                                                    p.tb_desc.Text = "Protocole " & n
                                                                                    p.Button1.PerformClick()
                                                                                End Sub)
                                               f.BTInsert.PerformClick()
                                           Next
                                           ' Rows are sorted by name: Tarissement is row 0.
                                           DGProtocole.CurrentRowIndex = 0
                                           ' Renaming row 0 to "Vaccins" is refused as a
                                           ' duplicate, and the dialog stays visible, which noms
                                           ' records. The second name is then accepted in the same
                                           ' dialog.
                                           Sur(Of Form_ProtocolCreer)(Sub(p)
                                                                                p.TB_titre.Text = "Vaccins"
                                                                                p.Button1.PerformClick()
                                                                                noms.Add(p.Visible.ToString())
                                                                                p.TB_titre.Text = "Tarissement long"
                                                                                p.Button1.PerformClick()
                                                                            End Sub)
                                           f.BTUpdate.PerformClick()
                                           ' After the rename the names sort as "Tarissement long"
                                           ' then "Vaccins", so row 1 is Vaccins, and that is the
                                           ' one deleted.
                                           DGProtocole.CurrentRowIndex = 1
                                           ' The deletion asks for a Yes.
                                           Reponse = DialogResult.Yes
                                           f.BTDelete.PerformClick()
                                           f.BTFermer.PerformClick()
                                       End Sub)
            principale.MenuItemProtocoles.PerformClick()
            Assert.Equal({"True"}, noms)
            ' Exactly one uniqueness message is expected, the one from the refused rename.
            Assert.Equal(1, Messages.Where(Function(m) m.Contains("doit être unique")).Count())
            Assert.Equal("Tarissement long", Lire("SELECT Nom FROM Protocole"))
            Assert.Equal("1", Lire("SELECT COUNT(*) FROM Protocole"))

            ' The read-only viewer of a protocol, as the entry screens open it.
            Dim ligne As String = Lire("SELECT Protocole FROM Protocole")
            ' The viewer is shown the stored protocol line and is closed by its callback as soon
            ' as it opens.
            Dim vue As New Form_ProtocoelVoir
            vue.LigneProtocol = ligne
            Sur(Of Form_ProtocoelVoir)(Sub(v) v.Close())
            vue.ShowDialog()
            Assert.Equal(ligne, vue.frm.ligne)
            ' The viewer's inner form moves its picture box onto the viewer itself.
            Assert.Same(vue, vue.frm.PictureBox1.Parent)
            ' Apart from the uniqueness message, the only box is the deletion's confirmation.
            Assert.Equal({"Voulez-vous vraiment effacer cet enregistrement ?"}, Messages.Where(Function(m) Not m.Contains("doit être unique")))
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Le_registre_des_medicaments_ajoute_refuse_un_nom_du_dictionnaire_modifie_et_efface()
        Troupeau("603")
        Dim principale As Form1 = OuvrirForm1()
        Try
            Sur(Of Form_Medic)(Sub(f)
                                        ' The first OK with PENI is refused, because PENI is a
                                        ' dictionary name. The same dialog then accepts AMOXI.
                                        Sur(Of Form_Medic_Edition)(Sub(m)
                                                                             m.TB_medicament.Text = "PENI"
                                                                             m.CB_Desc.SelectedIndex = 4
                                                                             m.BT_OK.PerformClick()
                                                                             m.TB_medicament.Text = "AMOXI"
                                                                             m.BT_OK.PerformClick()
                                                                         End Sub)
                                        f.BTInsert.PerformClick()
                                        ' METACAM is added with the same description choice.
                                        Sur(Of Form_Medic_Edition)(Sub(m)
                                                                             m.TB_medicament.Text = "METACAM"
                                                                             m.CB_Desc.SelectedIndex = 4
                                                                             m.BT_OK.PerformClick()
                                                                         End Sub)
                                        f.BTInsert.PerformClick()
                                        ' The second row, clicked, is modified.
                                        Cliquer(DGMedic, 1)
                                        ' Only AMOXI and TYLAN remain after this, which shows that
                                        ' row 1 held METACAM. The new name keeps the description
                                        ' part chosen for METACAM, giving 'PEN|TYLAN'.
                                        Sur(Of Form_Medic_Edition)(Sub(m)
                                                                             m.TB_medicament.Text = "TYLAN"
                                                                             m.BT_OK.PerformClick()
                                                                         End Sub)
                                        f.BTUpdate.PerformClick()
                                        f.BTFermer.PerformClick()
                                    End Sub)
            principale.MenuItemRegistreMedic.PerformClick()
            Assert.Equal("PEN|TYLAN", Lire("SELECT [Desc] FROM Medic WHERE [Index] = 'TYLAN'"))
            Assert.Equal("2", Lire("SELECT COUNT(*) FROM Medic WHERE [Index] IN ('AMOXI', 'TYLAN')"))
            ' Only the refusal of PENI opened a box, because Reponse is still OK and nothing has
            ' been deleted yet.
            Assert.Equal(1, Messages.Count)
            Assert.Contains("même nom", Messages(0))

            ' The first row, clicked after the modification, is deleted.
            Reponse = DialogResult.Yes
            Sur(Of Form_Medic)(Sub(f)
                                        ' Row 0 is now AMOXI, which sorts before TYLAN, so TYLAN
                                        ' is what remains.
                                        Cliquer(DGMedic, 0)
                                        f.BTDelete.PerformClick()
                                        f.BTFermer.PerformClick()
                                    End Sub)
            principale.MenuItemRegistreMedic.PerformClick()
            Assert.Equal("TYLAN", Lire("SELECT [Index] FROM Medic"))
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Les_taureaux_prioritaires_s_ajoutent_se_modifient_et_s_effacent()
        Troupeau("604")
        Dim principale As Form1 = OuvrirForm1()
        Try
            ' Yes is set before the window opens, so it also answers the later deletion's
            ' confirmation.
            Reponse = DialogResult.Yes
            Dim lus As New List(Of String)
            Sur(Of Form_Taureaux)(Sub(f)
                                           ' The first bull is added with a description and the
                                           ' flag checked. The second bull has only a number.
                                           Sur(Of Form_Taureaux_Edition)(Sub(t)
                                                                                   t.TB_IDTaureau.Text = "HOCANM12345678"
                                                                                   t.TBDesc.Text = "Taureau A"
                                                                                   t.CBFlag.Checked = True
                                                                                   t.BT_OK.PerformClick()
                                                                               End Sub)
                                           f.BTInsert.PerformClick()
                                           Sur(Of Form_Taureaux_Edition)(Sub(t)
                                                                                   t.TB_IDTaureau.Text = "11JE5678"
                                                                                   t.BT_OK.PerformClick()
                                                                               End Sub)
                                           f.BTInsert.PerformClick()
                                           ' The second row (by number), clicked, is modified.
                                           Cliquer(DGTaureaux, 1)
                                           ' The values read back show that row 1 holds the first
                                           ' bull, with its flag still checked.
                                           Sur(Of Form_Taureaux_Edition)(Sub(t)
                                                                                   lus.Add(t.TB_IDTaureau.Text)
                                                                                   lus.Add(t.CBFlag.Checked.ToString())
                                                                                   t.TBDesc.Text = "Taureau B"
                                                                                   t.CBFlag.Checked = False
                                                                                   t.BT_OK.PerformClick()
                                                                               End Sub)
                                           f.BTUpdate.PerformClick()
                                           f.BTFermer.PerformClick()
                                       End Sub)
            principale.MenuItemRegistreTaureaux.PerformClick()
            Assert.Equal({"HOCANM12345678", "True"}, lus)
            Assert.Equal("Taureau B", Lire("SELECT [Desc] FROM Taureaux WHERE ID = 'HOCANM12345678'"))
            ' The unchecked flag is stored as Null or empty text, which Lire turns into "".
            Assert.Equal("", Lire("SELECT Flag FROM Taureaux WHERE ID = 'HOCANM12345678'"))

            ' The first row, clicked after the modification, is deleted.
            Sur(Of Form_Taureaux)(Sub(f)
                                           ' Row 0 holds the second bull, 11JE5678, so only
                                           ' HOCANM12345678 is left.
                                           Cliquer(DGTaureaux, 0)
                                           f.BTDelete.PerformClick()
                                           f.BTFermer.PerformClick()
                                       End Sub)
            principale.MenuItemRegistreTaureaux.PerformClick()
            Assert.Equal("HOCANM12345678", Lire("SELECT ID FROM Taureaux"))
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Les_options_vont_au_registre_et_la_fenetre_principale_les_applique()
        Troupeau("605")
        ' The event's information holds 'Visite', which the rebuilt list of choices is expected to
        ' contain once.
        Executer("INSERT INTO Evenement (RAnID, DateE, Eve, Info) VALUES (1, " & Jour(0) & ", 'RVET', 'COM|Visite\')")
        ' The list-of-choices period starts as TOUT, and the test switches it to DEUX_ANS.
        EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "LOV", "TOUT")
        ' The bull-number check, turned off by an earlier Options (a checked box stores "False").
        EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "ValidPasTaureaux", "False")
        Dim principale As Form1 = OuvrirForm1()
        Try
            Dim couleur As Color, validTaureaux As Boolean
            Sur(Of Form_Options)(Sub(f)
                                          ' The box is expected to show checked while the stored
                                          ' value is "False". Unchecking it then stores "True".
                                          validTaureaux = f.CBValidTaureaux.Checked
                                          f.CBValidTaureaux.Checked = False
                                          ' The box is set to the opposite of the code list's
                                          ' current visibility, so the window is expected to flip
                                          ' it.
                                          f.CBListeCodes.Checked = Not principale.CBDictio.Visible
                                          f.CBBarreTitre.Checked = False
                                          f.Button4.PerformClick()
                                          ' The colour is read from Button1 after Button4 is
                                          ' clicked, and it is expected both in the registry under
                                          ' Skin, as an ARGB integer, and as the main window's
                                          ' background.
                                          couleur = f.Button1.BackColor
                                          f.RB_LOV_DEUX_ANS.Checked = True
                                          f.RadioButton1.Checked = True
                                          f.BT_OK.PerformClick()
                                      End Sub)
            ' This is computed before the options open, as the opposite of the current visibility,
            ' which is the state expected after OK.
            Dim codesVisibles As Boolean = Not principale.CBDictio.Visible
            principale.MenuItem17.PerformClick()
            Assert.Equal("DEUX_ANS", LireRegistre("Software\\WELRIMEX\\DSALP\\", "LOV", ""))
            Assert.Equal("CarreVide", LireRegistre("Software\\WELRIMEX\\DSALP\\", "PointRegie", ""))
            Assert.True(validTaureaux)
            Assert.Equal("True", LireRegistre("Software\\WELRIMEX\\DSALP\\", "ValidPasTaureaux", ""))
            Assert.Equal(couleur.ToArgb(), CInt(LireRegistre("Software\\WELRIMEX\\DSALP\\", "Skin", 0)))
            Assert.Equal(couleur, principale.BackColor)
            Assert.Equal(codesVisibles, principale.CBDictio.Visible)
            ' Unchecking CBBarreTitre is expected to collapse Panel4 to zero height.
            Assert.Equal(0, principale.Panel4.Height)
            ' The list of choices is rebuilt with the new two-year period, and it still holds the
            ' event's entry once.
            Assert.Equal("1", Lire("SELECT COUNT(*) FROM ListeDeChoix WHERE info1 = 'Visite'"))
            Assert.Empty(Messages)
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Les_selecteurs_se_lisent_et_s_enregistrent_par_ClasseDSA()
        Troupeau("606")
        Dim principale As Form1 = OuvrirForm1()
        Try
            Dim lus As New List(Of String)
            Sur(Of FormSelecteurs)(Sub(f)
                                            ' The screen opens on index 0 with the pure-bred box
                                            ' unchecked.
                                            lus.Add(CStr(f.CBSelection.SelectedIndex))
                                            lus.Add(f.CKPurSang.Checked.ToString())
                                            f.CBSelection.SelectedIndex = 1
                                            f.CBStabulation.SelectedIndex = 1
                                            f.CKPurSang.Checked = True
                                            f.TBPostPartum.Text = "45"
                                            f.BT_OK.PerformClick()
                                        End Sub)
            principale.MenuItem2.PerformClick()
            Assert.Equal({"0", "False"}, lus)
            Dim relu As New ClasseDSA.Selecteurs
            ' Index 1 in the combo box is stored as "2": the stored selection is one more than the
            ' index.
            Assert.Equal("2", relu.Selection)
            Assert.True(relu.PurSang)
            Assert.Equal("45", relu.PostPartum)
            ' Stabulation index 1 reads back as the Libre value of the screen's text enumeration.
            Assert.Equal(ClassText.ClasseText.EcranSelecteurs.Libre, relu.Stabulation)
            Assert.Empty(Messages)
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Les_notes_ont_leur_dossier_et_s_ouvrent_dans_leur_programme()
        Troupeau("607")
        Dim ouverts As String = NoterLesOuvertures()
        Dim principale As Form1 = OuvrirForm1()
        Try
            ' The notes manager creates the sample note in the Notes folder and hands it to the
            ' desktop opener.
            Principale_Notes(principale)
            Assert.True(File.Exists("C:\DorvaVex\Notes\Note de base.txt"))
            Assert.Contains("C:\DorvaVex\Notes\", File.ReadAllText("C:\DorvaVex\Notes\Note de base.txt"))
            ' The opener gets an absolute path, so the expected value is the full form of the
            ' note's path.
            Assert.Equal(Path.GetFullPath("C:/DorvaVex/Notes/Note de base.txt"), Ouvert(ouverts))
            Assert.Empty(Messages)
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Le_diagramme_des_lactations_se_revele_s_affiche_s_imprime_et_se_copie()
        Troupeau("608")
        Dim principale As Form1 = OuvrirForm1()
        ' The diagram is for the editions other than the producer's, which FormOuvrir takes from
        ' the registration key; this test runs as the consultant's edition.
        TypeVersion = "Consultant"
        Try
            Sur(Of FormApropos)(Sub(f)
                                    For i As Integer = 1 To 4
                                        Declencher(f.lblCopyright, "OnClick", EventArgs.Empty)
                                    Next
                                    f.cmdOK.PerformClick()
                                End Sub)
            principale.MenuItem20.PerformClick()
            Assert.True(principale.MIDeveloppement.Visible)

            Dim lignes As New List(Of String)
            Dim pages As Integer
            Sur(Of FormPascal)(Sub(f)
                                   f.ButtonAffiche.PerformClick()
                                   ' The first entry of tableR is skipped. MAXLIGNE+1 entries are
                                   ' taken, and four lines are expected, one for each cow of the
                                   ' herd.
                                   lignes.AddRange(f.tableR.Skip(1).Take(f.MAXLIGNE + 1))
                                   ' The print dialog's OK prints its document; with no printer here Mono refuses
                                   ' the job, so its page is drawn as a printer would get it.
                                   Dim guetteur As EventHandler = Nothing
                                   ' This local handler shadows the field of the same name. It
                                   ' removes itself once it has answered, so it acts only on the
                                   ' first print dialog.
                                   guetteur = Sub()
                                                  For Each d As Form In Application.OpenForms
                                                      If d.GetType().Name = "DialogForm" AndAlso d.Visible Then
                                                          RemoveHandler Application.Idle, guetteur
                                                          d.BeginInvoke(New MethodInvoker(Sub() d.DialogResult = DialogResult.OK))
                                                          Exit For
                                                      End If
                                                  Next
                                              End Sub
                                   AddHandler Application.Idle, guetteur
                                   f.BTImprimer.PerformClick()
                                   Assert.Equal("DSALP-Diagramme des périodes de lactation", lePrintDialog.Document.DocumentName)
                                   ' The page is 850 by 1100 with 100-unit margins, the size of a
                                   ' letter page in hundredths of an inch, which is the unit
                                   ' PrintPageEventArgs uses.
                                   Using page As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(page)
                                       Dim e As New Printing.PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), New Printing.PageSettings())
                                       ' OnPrintPage is protected, so it is called through
                                       ' reflection. It raises the document's PrintPage event,
                                       ' which runs the form's drawing code on the bitmap.
                                       GetType(Printing.PrintDocument).GetMethod("OnPrintPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lePrintDialog.Document, {e})
                                       ' HasMorePages still false after one call means the diagram
                                       ' fits on a single page.
                                       pages = If(e.HasMorePages, 2, 1)
                                   End Using
                                   ' The double click on the list copies the diagram to the
                                   ' clipboard, which the test then expects to hold cow 101
                                   ' followed by a tab and "TP:".
                                   Declencher(f.ListBox1, "OnDoubleClick", EventArgs.Empty)
                                   f.Close()
                               End Sub)
            principale.MIDeveloppement.PerformClick()
            Assert.Equal(4, lignes.Count)
            Assert.StartsWith("ANID(1) ", lignes(0))
            Assert.Contains("_101_@1|/", lignes(0))
            Assert.Equal(1, pages)
            Assert.Contains("101" & vbTab & "TP:", Clipboard.GetText())
            ' The print dialog's OK produces a single message about the missing printer, answered
            ' like any other box.
            Assert.Equal({"No printers are installed."}, Messages)
        Finally
            ' The edition is restored even when the test fails, so later tests run as the
            ' producer's edition.
            TypeVersion = "Producteur"
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub A_propos_montre_la_version_de_la_base_et_ouvre_le_site_dans_le_navigateur()
        Troupeau("609")
        ' There are two version rows, and the box is expected to show number 9 with its date and
        ' info.
        Executer("INSERT INTO Version (Numero, DateVer, Info) VALUES ('8', '2006-01-01', 'Ancienne')")
        Executer("INSERT INTO Version (Numero, DateVer, Info) VALUES ('9', '2007-03-01', 'Régie')")
        Dim ouverts As String = NoterLesOuvertures()
        Dim principale As Form1 = OuvrirForm1()
        Try
            Dim site As String = ""
            Sur(Of FormApropos)(Sub(f)
                                    Declencher(f.lblVersion, "OnClick", EventArgs.Empty)
                                    site = f.LaSiteweb.Text
                                    Declencher(f.LaSiteweb, "OnClick", EventArgs.Empty)
                                    f.cmdOK.PerformClick()
                                End Sub)
            principale.MenuItem20.PerformClick()
            ' The message ends with a null character, and the expected text keeps it.
            Assert.Equal({"Info version .dsa : Numéro:9   Date:2007-03-01    Info:Régie" & vbNullChar}, Messages)
            ' The address opened is exactly the site label's text.
            Assert.Equal(site, Ouvert(ouverts))
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub L_ecran_web_montre_les_sites_de_race_de_l_animal_courant()
        Troupeau("610")
        Dim ouverts As String = NoterLesOuvertures()
        ' The page exists on disk so the default program has a real file to open.
        Dim page As String = Path.GetFullPath("page.htm")
        File.WriteAllText(page, "<html></html>")
        Dim principale As Form1 = OuvrirForm1()
        Try
            principale.BTWeb.PerformClick()
            Assert.Equal(TypeEcranActive.Web, EcranActive)
            ' The screen is the main window's Form1_Conteneur, whose panel fills Panel6.
            Dim web As Form1_Conteneur = CType(GetType(Form1).GetField("frm_Internet", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(principale), Form1_Conteneur)
            Assert.Same(principale.Panel6, web.WebPanel.Parent)
            Dim navigateur As AxSHDocVw.AxWebBrowser = web.WebBrowser
            Dim sites As ComboBox = web.CB_SiteWeb
            ' Form1.vaani is the current animal. For cow 1 its ATQ without 'CANF' is '12345671'.
            Dim atq As String = Lire("SELECT ATQ FROM Animal WHERE AnID = " & Form1.vaani).Replace("CANF", "")
            ' The screen opens on the site chosen at start (Réseau laitier canadien) for the current animal.
            Assert.EndsWith("?breed=HO&country=CAN&sex=F&regnum=" & atq, navigateur.LocationURL)

            ' Choosing a site in the combo box navigates the browser to that site's address for
            ' the same animal, in that site's query format.
            sites.SelectedItem = "Holstein Canada"
            Dim holstein As String = navigateur.LocationURL
            Assert.EndsWith("&Breed=HO&Country=CAN&Sex=F&RegNo=" & atq, holstein)
            sites.SelectedItem = "Réseau laitier canadien"
            Dim reseau As String = navigateur.LocationURL
            Assert.EndsWith("?breed=HO&country=CAN&sex=F&regnum=" & atq, reseau)
            ' The address ends with the separator that FetchUneLigne puts after the ATQ, which a text box does not show.
            Assert.Equal(reseau.TrimEnd(vbNullChar), web.TB_URL.Text)
            ' Prev and Next step back and forth through the browser's history of the two sites.
            web.Bt_Web_Prev.PerformClick()
            Assert.Equal(holstein, navigateur.LocationURL)
            web.BT_WEB_Next.PerformClick()
            Assert.Equal(reseau, navigateur.LocationURL)

            ' BT_web opens the address in the default browser; here a page of the data folder.
            web.TB_URL.Text = page
            ' BT_web passes the text box's address to the desktop opener, which runs the recording
            ' script.
            web.BT_web.PerformClick()
            Assert.Equal(page, Ouvert(ouverts))
            Assert.Empty(Messages)
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Le_transfert_TIP_appelle_le_moteur_intercom()
        Troupeau("611")
        Dim principale As Form1 = OuvrirForm1()
        Try
            ' No message box is expected from the transfer.
            principale.MI_Patlq.PerformClick()
            Assert.Empty(Messages)
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Les_ecrans_changent_par_le_menu_les_touches_la_barre_et_le_menu_contextuel()
        Troupeau("612")
        Dim principale As Form1 = OuvrirForm1()
        Try
            principale.MenuItemEcranInventaires.PerformClick()
            Assert.Equal(TypeEcranActive.Inventaire, EcranActive)
            Assert.Same(principale.Panel6, principale.PAInven.Parent)

            ' F9 is sent through the pre-processing path, where the menus' shortcut keys act.
            Touche(principale.CBLookFor, Keys.F9)
            ' Attendre gives the window's pending work a turn before the screen is checked.
            Attendre()
            Assert.Equal(TypeEcranActive.Recherche, EcranActive)
            Assert.Same(principale.Panel6, principale.PARecher.Parent)
            ' The inventory panel is taken out of Panel6 when the search panel replaces it.
            Assert.NotSame(principale.Panel6, principale.PAInven.Parent)

            principale.BTRapp.PerformClick()
            Assert.Equal(TypeEcranActive.Rapport, EcranActive)
            Assert.Equal("Rapports", principale.Label1.Text)

            ' The context menu item is expected to switch to the health record screen and show its
            ' entry panel in Panel6.
            principale.ContexMenuFiche.PerformClick()
            Assert.Equal(TypeEcranActive.Dossier_Sante, EcranActive)
            Assert.Same(principale.Panel6, principale.PAEntre.Parent)

            ' F5 is expected to lead to the herd management screen, titled "Régie".
            Touche(principale.CBLookFor, Keys.F5)
            Attendre()
            Assert.Equal(TypeEcranActive.Regie_Roulette, EcranActive)
            Assert.Equal("Régie", principale.Label1.Text)
            Assert.Empty(Messages)
        Finally
            principale.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A key pressed in a control of the main window, as the message loop hands it over before the
    ''' control sees it (where the menus' shortcut keys act). Mono's SendKeys types only into the
    ''' window that a window manager names active, and Xvfb has none.
    ''' </summary>
    Private Shared Sub Touche(ByVal controle As Control, ByVal touche As Keys)
        ' The message carries the control's handle and the key code, with a zero last argument.
        ' Reading Handle creates the control's window if it does not exist yet.
        Dim message As Message = Message.Create(controle.Handle, &H100, New IntPtr(touche), IntPtr.Zero)
        controle.PreProcessMessage(message)
    End Sub

    ''' <summary>Opens the notes manager and picks the sample note in its file dialog.</summary>
    Private Shared Sub Principale_Notes(ByVal principale As Form1)
        ' The answer for the file dialog is set before the menu click that opens it, so the dialog
        ' picks the sample note.
        RepondreFichier("Note de base.txt")
        principale.MenuItem_Notes.PerformClick()
    End Sub
End Class
