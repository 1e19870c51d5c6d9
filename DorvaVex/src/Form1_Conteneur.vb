Public Class Form1_Conteneur
    Inherits System.Windows.Forms.Form

#Region " Code généré par le Concepteur Windows Form "

    ''' <summary>
    ''' Building the controls here comes first, so every handler below can rely on the browser,
    ''' combo boxes and address box existing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

#End Region

    Private forme1 As Form1

    ''' <summary>
    ''' Whatever TB_URL holds is handed to OuvrirDansSonProgramme, so the system opens it with its
    ''' default handler; any exception is shown in a message box.
    ''' </summary>
    Sub BT_web_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_web.Click
        Try
            Cursor = Cursors.WaitCursor

            OuvrirDansSonProgramme(Me.TB_URL.Text)

            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The caller passes the animal's ATQ number; CB_SiteWeb's text picks the branch, and each
    ''' branch fills TB_URL and loads the page in the embedded browser.
    ''' </summary>
    Sub webNavigate(ByVal animal As String, ByVal param As String)
        ' The breed defaults to HO when nothing is chosen in CBwebRace.
        Dim ladBreed As String = "HO"
        If CBwebRace.Text <> "" Then
            ladBreed = CBwebRace.Text
        End If
        ' Removes the CANF prefix so only the digits go into the query, e.g. CANF1234567 becomes
        ' 1234567.
        animal = Replace(animal, "CANF", "")
        ' The breed selector is hidden each time; only the Réseau laitier canadien branch shows it
        ' again.
        CBwebRace.Visible = False
        Label32.Visible = False
        Cursor = Cursors.WaitCursor

        If param <> "navigation" And CB_SiteWeb.Text = "Système d'aide DSALP" Then
            TB_URL.Text = "C:\DorvaVex\SysAide\HTMLHELP\SOURCE\dsa_laitier_producteur.htm"
            WebBrowser.Navigate("C:\DorvaVex\SysAide\HTMLHELP\SOURCE\dsa_laitier_producteur.htm")
            WebBrowser.Refresh()
            TB_URL.BackColor = Color.White
            TB_URL.ForeColor = Color.Black
        End If


        ' The journal page is loaded only when param is not "navigation".
        If param <> "navigation" And CB_SiteWeb.Text = "Journal DSALP" Then
            TB_URL.Text = "http://203.0.113.10/welrimex/journal/index.htm"
            WebBrowser.Navigate(TB_URL.Text)
            WebBrowser.Refresh()
            TB_URL.BackColor = Color.White
            TB_URL.ForeColor = Color.Black
        End If

        If CB_SiteWeb.Text = "Holstein Canada" Then
            Dim vaURL As String
            ' This query always sends Breed=HO, whatever CBwebRace holds.
            vaURL = "http://www.holstein.ca/animalinq/results.asp?Application=AnimalSearch&Language=French&Breed=HO&Country=CAN&Sex=F&RegNo=" + animal
            TB_URL.Text = vaURL
            WebBrowser.Navigate(vaURL)
            WebBrowser.Refresh()

            ' The page is still requested, but a number under seven characters replaces the URL
            ' with a red warning, e.g. 12345 has length 5 and triggers it.
            If (Len(animal) < 7) Then
                TB_URL.Text = "Pour que le lien soit établi avec le site Internet, vous devez inscrire au minimum les sept derniers chiffres dans le numéro ATQ."
                TB_URL.BackColor = Color.Tomato
                TB_URL.ForeColor = Color.White
            Else
                TB_URL.BackColor = Color.White
                TB_URL.ForeColor = Color.Black
            End If
        End If

        If CB_SiteWeb.Text = "Réseau laitier canadien" Then
            Dim vaURL As String
            CBwebRace.Visible = True
            Label32.Visible = True
            ' ladBreed comes from CBwebRace, e.g. JE gives breed=JE, and an empty choice gives HO.
            vaURL = "http://www.cdn.ca/francais/query/detail_ge.php?breed=" & ladBreed & "&country=CAN&sex=F&regnum=" + animal
            TB_URL.Text = vaURL
            WebBrowser.Navigate(vaURL)
            WebBrowser.Refresh()
            If (Len(animal) < 7) Then
                TB_URL.Text = "Pour que le lien soit établi avec le site Internet, vous devez inscrire au minimum les sept derniers chiffres dans le numéro ATQ."
                TB_URL.BackColor = Color.Tomato
                TB_URL.ForeColor = Color.White
            Else
                TB_URL.BackColor = Color.White
                TB_URL.ForeColor = Color.Black
            End If
        End If
        Cursor = Cursors.Default
    End Sub

    Sub CB_SiteWeb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_SiteWeb.SelectedIndexChanged
        Dim vaATQ As String
        ' Reads the ATQ of the animal whose anid is Form1.vaani (none in a new herd, which has no
        ' animal yet); "BD_SiteWEB" is not "navigation", so the journal branch can run.
        If Form1.vaani <> "" Then vaATQ = FetchUneLigne("Select ATQ From animal Where anid = " & Form1.vaani & " ")
        webNavigate(vaATQ, "BD_SiteWEB")
    End Sub

    Sub BT_WEB_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_WEB_Next.Click
        Try
            ' GoForward throws when there is no forward history; the empty Catch makes the button
            ' do nothing then.
            WebBrowser.GoForward()
        Catch
        End Try
    End Sub

    Sub Bt_Web_Prev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_Web_Prev.Click
        Try
            ' GoBack throws likewise at the start of history, and the exception is ignored.
            WebBrowser.GoBack()
        Catch
        End Try
    End Sub

    Sub BTImpSommaire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTImpSommaire.Click
        ' The animal id and the "imp" mode are set before the dialog, so they are in place when
        ' the page handler draws.
        vaani = Form1.vaani
        ouca = "imp"
        Try
            printFont = New Font("Arial", 10)
            Dim prtDoc As New Printing.PrintDocument
            prtDoc.DocumentName = "DSALP-Dossier Général d'un animal"
            lePrintDialog.Document = prtDoc
            If lePrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The PrintPage handler is attached only after OK, so a cancelled dialog prints
                ' nothing.
                AddHandler prtDoc.PrintPage, AddressOf MDessinDossier_Imprimer
                prtDoc.Print()
            End If

        Catch pError As Exception
            MessageBox.Show(pError.Message)
        End Try
    End Sub

End Class
