''' <summary>
''' Dialog that collects an animal's birth date, an optional purchase date and its identifiers. The
''' OK button validates them in a fixed order, and CreerAnimal then writes one Animal row plus its
''' events. The key handlers move the focus along the fields, filter what can be typed, and route
''' every date keystroke through module1.SetFromatDate.
''' </summary>
Public Class Form_CreerAnimal
    Inherits System.Windows.Forms.Form
    Public vaani As String
    ''' <summary>
    ''' Set to True only when CreerAnimal runs to its end, so a caller can read it after the dialog
    ''' closes to decide whether its list needs reloading; it stays False when the user cancels or
    ''' the Animal insert fails.
    ''' </summary>
    Public RafraichirLaListe As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
        ' KeyValue 46, 13 and 27 are Keys.Delete, Keys.Enter and Keys.Escape. Enter advances to
        ' the purchase date field, while Escape only moves the focus to the cancel button, whose
        ' own KeyDown closes the dialog on a second Escape.
        If e.KeyValue = 46 Then e.Handled = True
        If e.KeyValue = 13 Then TBdateACH.Focus()
        If e.KeyValue = 27 Then BT_Annuler.Focus()
    End Sub

    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
        If e.KeyChar = ChrW(System.Windows.Forms.Keys.Back) Then 'laisser passer le retour arrière
            e.Handled = True
            Exit Sub
        End If
        Dim sTemp() As Char = Me.TBDate.Text.ToCharArray()
        ' And binds tighter than Or, so the test is (a digit from 0 to 9) Or the second
        ' comparison.
        If e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = CChar(CStr(System.Windows.Forms.Keys.Escape)) Then
            ' SetFromatDate gets the caret position and the typed character and returns the caret
            ' position to restore afterwards.
            Me.TBDate.SelectionStart = module1.SetFromatDate(Me.TBDate, Me.TBDate.SelectionStart, e.KeyChar, Me.TBDate.Text)
        Else
            e.Handled = True
        End If
        ' Handled is always True on exit, so the TextBox itself never inserts a typed character;
        ' any change to the date text comes from SetFromatDate.
        e.Handled = True
    End Sub

    Private Sub TBDateACH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBdateACH.KeyDown
        If e.KeyValue = 46 Then e.Handled = True
        ' Enter moves on to the animal number field, continuing the chain started in
        ' TBDate_KeyDown.
        If e.KeyValue = 13 Then TBNum1.Focus()
        If e.KeyValue = 27 Then BT_Annuler.Focus()
    End Sub

    Private Sub TBDateACH_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBdateACH.KeyPress
        If e.KeyChar = ChrW(System.Windows.Forms.Keys.Back) Then 'laisser passer le retour arrière
            e.Handled = True
            Exit Sub
        End If
        Dim sTemp() As Char = Me.TBdateACH.Text.ToCharArray()
        If e.KeyChar >= Chr(48) And e.KeyChar <= Chr(57) Or e.KeyChar = CChar(CStr(System.Windows.Forms.Keys.Escape)) Then
            Me.TBdateACH.SelectionStart = module1.SetFromatDate(Me.TBdateACH, Me.TBdateACH.SelectionStart, e.KeyChar, Me.TBdateACH.Text)
        Else
            e.Handled = True
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Prefills both date boxes with today as dd-MM-yyyy and puts the caret at position 0. It also
    ''' attaches F1 help from the help file in NomFichierAide, opened on the keyword index.
    ''' </summary>
    Private Sub Form_CreerAnimal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim HlpPrv As HelpProvider = New HelpProvider
        backColor = cool
        Me.TBDate.Text = Format(Date.Today, "dd-MM-yyyy")
        Me.TBDate.Focus()
        Me.TBDate.SelectionStart = 0
        Me.TBDate.SelectionLength = 0

        HlpPrv.HelpNamespace = NomFichierAide
        HlpPrv.SetHelpKeyword(Me, "Creation d'un nouveau dossier d'animal (achat)")
        HlpPrv.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HlpPrv.SetHelpString(Me, "Creation d'un nouveau dossier d'animal (achat)")

        TBdateACH.Text = Format(Date.Today, "dd-MM-yyyy")
        TBdateACH.SelectionStart = 0
        TBdateACH.SelectionLength = 0

        ' When Barre is True, OK is disabled, so the dialog can only be cancelled and nothing is
        ' written.
        If Barre = True Then
            Me.BT_OK.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the number is free, that is when FetchUneLigne gives back an empty string
    ''' for the lookup. Quotes are doubled inside the literal, so O'NEIL becomes WHERE
    ''' Numero='O''NEIL'.
    ''' </summary>
    Public Function ValidUniciteNumero(ByVal Num As String) As Boolean
        Dim sSQLMm As String
        sSQLMm = "SELECT numero FROM Animal WHERE Numero='" & Replace(Num, "'", "''") & "' "
        Return FetchUneLigne(sSQLMm) = ""
    End Function

    ''' <summary>
    ''' Same lookup as ValidUniciteNumero, applied to the ATQ column; True means no existing row
    ''' matched.
    ''' </summary>
    Public Function ValidUniciteATQ(ByVal Atq As String) As Boolean
        Dim sSQLMm As String
        sSQLMm = "SELECT Atq FROM Animal WHERE Atq='" & Replace(Atq, "'", "''") & "' "
        Return FetchUneLigne(sSQLMm) = ""
    End Function

    ''' <summary>
    ''' Checks run in this order: birth date, then the optional purchase date and its comparison
    ''' with birth, then number present, number unique, and ATQ unique if given. Only after all of
    ''' them pass is anything inserted. Each failure shows a message, puts the focus on the faulty
    ''' field and exits.
    ''' </summary>
    Private Sub BT_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        Dim jac As Integer, NaisFinale As Integer
        Try
            ' Any exception from the conversion or the CInt is caught, so text that cannot be
            ' turned into a date number is rejected here before anything touches the database.
            NaisFinale = CInt(ClassDSADate.DateToJulien(TBDate.Text))
        Catch
            Me.Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            Me.TBDate.Focus()
            Me.TBDate.SelectionStart = 0
            Me.TBDate.SelectionLength = 0
            Exit Sub
        End Try
        ' A value of 0 means no purchase date. CreerAnimal tests for the string "0" to omit the
        ' Achat column and the ACH event, so text left in the hidden purchase box is ignored when
        ' the box is unchecked.
        jac = 0
        If CBDateAchat.Checked = True Then
            Try
                jac = CInt(ClassDSADate.DateToJulien(TBdateACH.Text))
            Catch
                Me.Cursor = Cursors.Default
                MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
                Me.TBdateACH.Focus()
                Me.TBdateACH.SelectionStart = 0
                Me.TBdateACH.SelectionLength = 0
                Exit Sub
            End Try
            ' The two converted integers are compared directly; equal values pass, so a purchase
            ' on the birth day is accepted.
            If jac < NaisFinale Then
                MsgBox("La date d'achat doit être plus grande ou égale à la date de naisssance.", MsgBoxStyle.Critical, "Date erronée")
                Me.TBdateACH.Focus()
                Me.TBdateACH.SelectionStart = 0
                Me.TBdateACH.SelectionLength = 0
                Exit Sub
            End If
        End If

        ' From here on, every early exit resets the cursor to Default before leaving.
        Me.Cursor = Cursors.WaitCursor

        'comparaison avec la base de donnée................

        If Me.TBNum1.Text = "" Then
            MsgBox("Vous devez remplir la case Numéro pour pouvoir créer un nouvel animal.", MsgBoxStyle.Exclamation)
            Me.TBNum1.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If Me.TBNum1.Text <> "" And ValidUniciteNumero(Me.TBNum1.Text) = False Then
            MsgBox("Le numéro de l'animal doit être unique dans la base de donnée.", MsgBoxStyle.Exclamation)
            Me.TBNum1.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' ATQ is optional, so uniqueness is only checked when one is typed; any number of animals
        ' can be saved with an empty ATQ.
        If Me.TBATQ1.Text <> "" Then
            If ValidUniciteATQ(Me.TBATQ1.Text) = False Then
                MsgBox("Le numéro ATQ de l'animal doit être unique dans la base de donnée.", MsgBoxStyle.Exclamation)
                Me.TBATQ1.Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' Builds the NAIS event info as key|value pieces, each closed by a backslash. Comment
        ' "calme" with long name "BELLE" gives COM|calme\VEN|BELLE\, and the long name alone gives
        ' VEN|BELLE\. This is why the KeyPress filters of both boxes reject | and \.
        Dim Vinfo As String
        If TBCom.Text <> "" Then Vinfo = "COM|" & Me.TBCom.Text & "\"
        If TB_nomcomplet.Text <> "" Then Vinfo = Vinfo & "VEN|" & Me.TB_nomcomplet.Text & "\"

        If Me.TBNum1.Text <> "" Then
            CreerAnimal(Me.TBNum1.Text, Me.TBNom1.Text, Me.TBcontrol.Text, Me.TBATQ1.Text, NaisFinale.ToString(), CStr(jac), Vinfo)
            ' The dialog closes only when CreerAnimal ran to its end; after a failed insert it stays
            ' open so the user can retry or cancel.
            If RafraichirLaListe Then Me.Close()
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Takes the next ANID from ClassAnimal.IndexSuivant and inserts the animal with fixed values
    ''' Statut 'L', Lact 0, Sexe 'F' and VelaDepart 0. The dates nais and ach are spliced in
    ''' unquoted as integer text, while the text fields have their quotes doubled.
    ''' </summary>
    Private Sub CreerAnimal(ByVal numero As String, ByVal nom As String, ByVal control As String, ByVal ATQ As String, ByVal nais As String, ByVal ach As String, ByVal info As String)
        Dim sSQL As String
        Dim Anid As String = CStr(CInt(ClassAnimal.IndexSuivant))
        sSQL = "INSERT INTO Animal (ANID,Numero,Nom,Controle,ATQ,Nais,Statut,Lact,Achat,Sexe,VelaDepart) "
        sSQL = sSQL & "Values (" & Anid & ",'" & Replace(numero, "'", "''") & "','" & Replace(nom, "'", "''") & "','" & Replace(control, "'", "''") & "','" & Replace(ATQ, "'", "''") & "'," & nais & ",'L',0," & ach & ",'F',0)"
        ' With no purchase date, the whole statement is rebuilt without the Achat column, so no 0
        ' is stored as a purchase date.
        If ach = "0" Then
            sSQL = "INSERT INTO Animal (ANID,Numero,Nom,Controle,ATQ,Nais,Statut,Lact,Sexe,VelaDepart) "
            sSQL = sSQL & "Values (" & Anid & ",'" & Replace(numero, "'", "''") & "','" & Replace(nom, "'", "''") & "','" & Replace(control, "'", "''") & "','" & Replace(ATQ, "'", "''") & "'," & nais & ",'L',0,'F',0)"
        End If
        ' If the Animal insert throws, a message is shown and the method leaves: no events are
        ' written and RafraichirLaListe stays False.
        Try
            Call FetchUneLigne(sSQL)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("L'animal n'a pas pu être créé : " & ex.Message, MsgBoxStyle.Critical, "Erreur")
            Exit Sub
        End Try
        ' The event inserts sit outside the Try, so an exception from them leaves the method
        ' before RafraichirLaListe is set. The NAIS event is dated at birth and carries the
        ' COM/VEN info string.
        sSQL = "INSERT INTO Evenement (RANID,Datee,EVE,info) "
        sSQL = sSQL & "Values (" & Anid & "," & nais & ",'NAIS','" & Replace(info, "'", "''") & "')"
        Call FetchUneLigne(sSQL)
        ' The ACH event is written only when a purchase date was given, dated with that day
        ' number.
        If ach <> "0" Then
            sSQL = "INSERT INTO Evenement (RANID,Datee,EVE) "
            sSQL = sSQL & "Values (" & Anid & "," & ach & ",'ACH')"
            Call FetchUneLigne(sSQL)
        End If
        RafraichirLaListe = True
    End Sub

    Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
        ' Escape on the cancel button closes the form; the other fields only move the focus here,
        ' so two presses of Escape close the dialog.
        If e.KeyValue = 27 Then Close()
    End Sub

    Private Sub BT_Annuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
        Close()
    End Sub

    Private Sub ChB_ELIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = 27 Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then TBCom.Focus()
    End Sub

    Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        If e.KeyValue = 27 Then BT_Annuler.Focus()
    End Sub

    Private Sub TBCom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBCom.KeyDown
        If e.KeyValue = 27 Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then BT_OK.Focus()
    End Sub

    Private Sub TBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBCom.KeyPress
        Select Case e.KeyChar
            ' Blocks punctuation including the | and \ separators used in the info string, and the
            ' quote characters.
            Case "|", ","c, ":"c, """"c, "'"c, "`"c, "\"c, "^"c, "@"c
                e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' Enter walks the fields in this order: TBNum1, TBNom1, TBcontrol, TBATQ1, TB_nomcomplet,
    ''' TBCom, then the OK button.
    ''' </summary>
    Private Sub TBNum1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBNum1.KeyDown
        If e.KeyValue = 27 Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then TBNom1.Focus()
    End Sub

    Private Sub TBNom1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBNom1.KeyDown
        If e.KeyValue = 27 Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then TBcontrol.Focus()
    End Sub

    Private Sub TBATQ1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBATQ1.KeyDown
        If e.KeyValue = 27 Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then TB_nomcomplet.Focus()
    End Sub

    Private Sub TB_nomcomplet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_nomcomplet.KeyDown
        If e.KeyValue = 27 Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then TBCom.Focus()
    End Sub


    Private Sub TBcontrol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBcontrol.KeyDown
        If e.KeyValue = 27 Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then TBATQ1.Focus()
    End Sub

    Private Sub TBDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBDate.TextChanged

    End Sub

    ''' <summary>
    ''' Shows the purchase date box and its label only while the box is checked, matching
    ''' BT_OK_Click, which reads TBdateACH only in that state.
    ''' </summary>
    Private Sub CBDateAchat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBDateAchat.CheckedChanged
        If CBDateAchat.Checked = True Then
            TBdateACH.Visible = True
            Label2.Visible = True
        Else
            TBdateACH.Visible = False
            Label2.Visible = False
        End If
    End Sub

    Private Sub CBDateAchat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBDateAchat.KeyDown
        If e.KeyValue = 27 Then BT_Annuler.Focus()
    End Sub


    ''' <summary>
    ''' Shared by the number, name, ATQ and control boxes. The first Case also rejects the space, so
    ''' these identifiers cannot contain spaces. Characters listed in both Cases are caught by the
    ''' first one, since only the first matching Case runs.
    ''' </summary>
    Private Sub TBNum1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBNum1.KeyPress, TBNom1.KeyPress, TBATQ1.KeyPress, TBcontrol.KeyPress
        Select Case e.KeyChar
            Case " ", "*"c, "+"c, "/"c, "["c, "]"c, "{"c, "}"c, Chr(94)
                e.Handled = True
            Case "!"c, """"c, "$"c, "%"c, "&"c, "'"c, "*"c, "+"c, ","c, ":"c, ";"c, "<"c, "="c, ">"c, "?"c, "@"c, "["c, "\"c, "]"c, "^"c, "_"c, "`"c, "{"c, "|"c, "}"c, "~"c, "¢"c, "£"c, "¤"c, "¦"c, "¬"c, ChrW(173), "¯"c, "±"c, "²"c, "³"c, "´"c, "¼"c, "½"c, "¾"c
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Runs after each key release on all six text boxes and replaces the text with what
    ''' SansLesInterdits returns. The caret is clamped because the cleaned text may be shorter: a
    ''' caret at 8 in text cut to 6 characters goes back to 6.
    ''' </summary>
    Private Sub TBCom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBNum1.KeyUp, TB_nomcomplet.KeyUp, TBcontrol.KeyUp, TBNom1.KeyUp, TBATQ1.KeyUp, TBCom.KeyUp
        Dim start As Integer = CInt(sender.SelectionStart)
        sender.Text = SansLesInterdits(sender.Text, True)
        If start > Len(sender.Text) Then start = Len(sender.Text)
        sender.SelectionStart = start
    End Sub


    Private Sub TB_nomcomplet_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_nomcomplet.TextChanged


    End Sub

    Private Sub TBCom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBCom.TextChanged

    End Sub

    ''' <summary>
    ''' Unlike the shared identifier filter, this list lets the space through, so the long name may
    ''' hold several words.
    ''' </summary>
    Private Sub TB_nomcomplet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_nomcomplet.KeyPress
        Select Case e.KeyChar
            Case "!"c, """"c, "$"c, "%"c, "&"c, "'"c, "*"c, "+"c, ","c, ":"c, ";"c, "<"c, "="c, ">"c, "?"c, "@"c, "["c, "\"c, "]"c, "^"c, "_"c, "`"c, "{"c, "|"c, "}"c, "~"c, "¢"c, "£"c, "¤"c, "¦"c, "¬"c, ChrW(173), "¯"c, "±"c, "²"c, "³"c, "´"c, "¼"c, "½"c, "¾"c
                e.Handled = True
        End Select

    End Sub
End Class
