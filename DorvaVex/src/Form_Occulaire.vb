''' <summary>
''' Dialog that records eye problems, the affected eye and up to three medications as one
''' backslash-separated line. BT_OK_Click builds the line from the two checked lists, LigneTX and
''' the comment, then hands it to ecverif. A reply starting with "0" closes the dialog, and any
''' other reply is shown so the user can correct the entry.
''' </summary>
Public Class Form_Occulaire
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Passed unchanged as the last argument of ecverif. Nothing in this class assigns it, so the
    ''' code that opens the dialog must set it before OK is pressed.
    ''' </summary>
    Public vaani As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Delete (46) is swallowed so the date text only changes through the KeyPress path. Enter (13)
    ''' moves to the symptom list. Escape (27) only moves focus to Annuler, so a second Escape is
    ''' needed to close.
    ''' </summary>
    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
        If e.KeyValue = 46 Then e.Handled = True
        If e.KeyValue = 13 Then ChB_oculaire.Focus()
        If e.KeyValue = 27 Then BT_Annuler.Focus()
    End Sub

    ''' <summary>
    ''' Every key ends up marked Handled, so the textbox never inserts a character itself. Backspace
    ''' (8) is dropped at once. A digit is passed to SetFromatDate, and its return value becomes the
    ''' new caret position.
    ''' </summary>
    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
        Dim toTCH As Char()
        If Asc(e.KeyChar) = 8 Then e.Handled = True : Exit Sub
        toTCH = TBDate.Text.ToCharArray
        Select Case e.KeyChar
            Case "0" To "9", CStr(27)
                TBDate.SelectionStart = SetFromatDate(TBDate, TBDate.SelectionStart, e.KeyChar, TBDate.Text)
            Case Else
                e.Handled = True
        End Select
        e.Handled = True
    End Sub

    Private Sub Form_Occulaire_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool
        Dim HELP1 As HelpProvider = New HelpProvider
        HELP1.HelpNamespace = NomFichierAide
        HELP1.SetHelpKeyword(Me, "Assistant d'entree de donnees")
        HELP1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HELP1.SetHelpString(Me, "Assistant d'entree de donnees")
        ' Same dd-MM-yyyy format that BT_OK_Click passes to DateToJulien, so the default date is
        ' accepted as is.
        TBDate.Text = Format(System.DateTime.Today, "dd-MM-yyyy")
        TBDate.Focus()
        TBDate.SelectionStart = 0
        TBDate.SelectionLength = 0
        ' With the shared Barre flag set, OK stays disabled and the dialog can only be cancelled.
        If Barre = True Then BT_OK.Enabled = False
        LOV.MEDIC(ClassListeDeChoix.TYPE_MEDIC.STANDARD, CBProd1, CBProd2, CBProd3)
        LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.OCULAIRE, CBcom)
    End Sub

    ''' <summary>
    ''' The order matters. The date is checked first, then the doses inside LigneTX, and only then
    ''' is anything built or submitted. Example: Ulcère and Oeil droit checked, one product with
    ''' code PENI, dose 5, route Intra musculaire, gives "SX\OEIL|ULCERE\SX\OEIL\D\PENI| 5\IM\".
    ''' </summary>
    Private Sub BT_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        Dim ladate, ladate1 As Integer
        ladate1 = ClassDSADate.DateToJulien(Format(System.DateTime.Today, "dd-MM-yyyy"))
        Try
            ladate = ClassDSADate.DateToJulien(TBDate.Text)
        Catch
            Me.Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            TBDate.Focus()
            TBDate.SelectionStart = 0
            TBDate.SelectionLength = 0
            Exit Sub
        End Try
        Dim oeil As String
        Dim reponse As String
        ' "ERR" means LigneTX has already shown its message and focused the bad dose box, so this
        ' only needs to stop.
        Dim tx As String = LigneTX()
        If tx = "ERR" Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim X1 As Object
        Dim scr As String

        ' Each case must match the designer's item text exactly, including the leading spaces of
        ' the pus item. If an item is renamed, its check silently adds nothing.
        For Each X1 In ChB_oculaire.CheckedItems
            scr = X1.ToString
            Select Case scr
                Case "Ecoulement ocu.: clair"
                    oeil = oeil & "SX\OEIL|ECOULEMENT CLAIR\"
                Case "                             pus"
                    oeil = oeil & "SX\OEIL|PUS\"
                Case "Masse à l'oeil"
                    oeil = oeil & "SX\OEIL|MASSE\"

                Case "Ulcère"
                    oeil = oeil & "SX\OEIL|ULCERE\"
                Case "Pink eye"
                    oeil = oeil & "SX\OEIL|PINK EYE\"

                Case "Perte d'un oeil"
                    oeil = oeil & "SX\OEIL|PERTE\"
                Case "Semble aveugle"
                    oeil = oeil & "SX\OEIL|SEMBLE AVEUGLE\"
            End Select
        Next
        ' Both eyes may be checked. CheckedItems follows list order, so G is appended before D.
        For Each X1 In CLBoeil.CheckedItems
            scr = X1.ToString
            Select Case scr
                Case "Oeil droit"
                    oeil = oeil & "SX\OEIL\D\"
                Case "Oeil gauche"
                    oeil = oeil & "SX\OEIL\G\"
            End Select
        Next
        oeil = oeil & tx
        ' The KeyPress and KeyUp handlers keep typed backslashes and pipes out of CBcom, so the
        ' comment cannot add extra fields to the line.
        If CBcom.Text <> "" Then oeil = oeil & "\COM|" & CBcom.Text

        ' The date goes in as its julian number in text form. Only the first character of the
        ' reply is tested, and the rest is the message shown on failure.
        reponse = ecverif(oeil, "", "", ladate.ToString, Me.vaani)
        If reponse.StartsWith("0") Then
            Me.Close()
        Else
            ' The dialog stays open after a rejected submit, so the user can fix the entry and
            ' press OK again.
            MsgBox(reponse.Substring(1), MsgBoxStyle.Critical)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
        ' Escape while Annuler has focus closes the dialog. Every other Escape handler only moves
        ' focus here.
        If e.KeyValue = 27 Then Me.Close()
    End Sub

    Private Sub BT_Annuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
        Me.Close()
    End Sub

    Private Sub ChB_ELIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = 27 Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then CBcom.Focus()
    End Sub

    Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        If e.KeyValue = 27 Then BT_Annuler.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves from the eye list to the first product.
    ''' </summary>
    Private Sub CLBoeil_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CLBoeil.KeyDown
        If e.KeyValue = 27 Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then CBProd1.Focus()
    End Sub

    Private Sub CBCom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyDown
        If e.KeyValue = 27 Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then BT_OK.Focus()
    End Sub

    Private Sub CBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBcom.KeyPress
        Select Case e.KeyChar
            ' Chr(92) is the backslash.
            Case "@", """", "'", Chr(92), ",", ":"
                e.Handled = True
            Case "`", "|", "^"
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Shared by all nine medication controls. Enter walks product, dose, then route for each row,
    ''' and after the third route it goes to the comment. Escape moves to Annuler.
    ''' </summary>
    Private Sub CBProd1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBvoie3.KeyDown, TBdose3.KeyDown, CBProd3.KeyDown, CBvoie2.KeyDown, TBdose2.KeyDown, CBProd2.KeyDown, TBdose1.KeyDown, CBvoie1.KeyDown, CBProd1.KeyDown
        If e.KeyValue = 27 Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then
            If sender Is CBProd1 Then TBdose1.Focus()
            If sender Is TBdose1 Then CBvoie1.Focus()
            If sender Is CBvoie1 Then CBProd2.Focus()
            If sender Is CBProd2 Then TBdose2.Focus()
            If sender Is TBdose2 Then CBvoie2.Focus()
            If sender Is CBvoie2 Then CBProd3.Focus()
            If sender Is CBProd3 Then TBdose3.Focus()
            If sender Is TBdose3 Then CBvoie3.Focus()
            If sender Is CBvoie3 Then CBcom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only digits and Backspace get through. Pasted text can still reach LigneTX, where CInt
    ''' catches it. MaxLength 6 keeps typed doses within Integer range.
    ''' </summary>
    Private Sub TBdose1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBdose2.KeyPress, TBdose1.KeyPress, TBdose3.KeyPress
        If Asc(e.KeyChar) = 8 Then e.Handled = False : Exit Sub
        Select Case e.KeyChar
            Case "0" To "9", CStr(27)
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' All three doses are checked before any text is built, so "ERR" never comes with a partial
    ''' line. A row adds text only when a product is chosen, and a dose without a product is
    ''' ignored. Topic and an empty route add no route code.
    ''' </summary>
    Public Function LigneTX() As String
        Dim verif As Integer
        LigneTX = ""
        If TBdose1.Text <> "" Then
            Try
                verif = CInt(TBdose1.Text)
            Catch ex As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", vbExclamation)
                TBdose1.Focus()
                Exit Function
            End Try
        End If
        If TBdose2.Text <> "" Then
            Try
                verif = CInt(TBdose2.Text)
            Catch ex As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", vbExclamation)
                TBdose2.Focus()
                Exit Function
            End Try
        End If
        If TBdose3.Text <> "" Then
            Try
                verif = CInt(TBdose3.Text)
            Catch ex As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", vbExclamation)
                TBdose3.Focus()
                Exit Function
            End Try
        End If

        ' LesProduit starts as Nothing, which concatenation treats as empty. If no product is
        ' chosen, the function returns Nothing, and the & in BT_OK_Click treats it as an empty
        ' string.
        Dim LesProduit As String
        If CBProd1.Text <> "" Then
            ' The combo text holds Chr(1)-separated fields, and the line takes the field Extraire
            ' returns for index 2.
            LesProduit = LesProduit + Extraire(CBProd1.Text, Chr(1), 2)
            If TBdose1.Text <> "" Then
                ' A pipe is added only if the code has none. Code ABC with dose 10 gives "ABC|
                ' 10\", while code ABC|X with dose 10 gives "ABC|X 10\".
                If InStr(Extraire(CBProd1.Text, Chr(1), 2), "|") = 0 Then LesProduit = LesProduit & "|"
                LesProduit = LesProduit & " " & TBdose1.Text
            End If
            LesProduit = LesProduit & "\"
            Select Case CBvoie1.Text
                Case "Intra musculaire"
                    LesProduit = LesProduit & "IM\"
                Case "Sous cutané"
                    LesProduit = LesProduit & "SC\"
                Case "Intra veineux"
                    LesProduit = LesProduit & "IV\"
                Case "Per os (Oral)"
                    LesProduit = LesProduit & "PO\"
                Case "Topic"
                    LesProduit = LesProduit & ""
            End Select
        End If
        If CBProd2.Text <> "" Then
            LesProduit = LesProduit + Extraire(CBProd2.Text, Chr(1), 2)
            If TBdose2.Text <> "" Then
                If InStr(Extraire(CBProd2.Text, Chr(1), 2), "|") = 0 Then LesProduit = LesProduit & "|"
                LesProduit = LesProduit & " " & TBdose2.Text
            End If
            LesProduit = LesProduit & "\"
            Select Case CBvoie2.Text
                Case "Intra musculaire"
                    LesProduit = LesProduit & "IM\"
                Case "Sous cutané"
                    LesProduit = LesProduit & "SC\"
                Case "Intra veineux"
                    LesProduit = LesProduit & "IV\"
                Case "Per os (Oral)"
                    LesProduit = LesProduit & "PO\"
                Case "Topic"
                    LesProduit = LesProduit & ""
            End Select
        End If
        If CBProd3.Text <> "" Then
            LesProduit = LesProduit + Extraire(CBProd3.Text, Chr(1), 2)
            If TBdose3.Text <> "" Then
                If InStr(Extraire(CBProd3.Text, Chr(1), 2), "|") = 0 Then LesProduit = LesProduit & "|"
                LesProduit = LesProduit & " " & TBdose3.Text
            End If
            LesProduit = LesProduit & "\"
            Select Case CBvoie3.Text
                Case "Intra musculaire"
                    LesProduit = LesProduit & "IM\"
                Case "Sous cutané"
                    LesProduit = LesProduit & "SC\"
                Case "Intra veineux"
                    LesProduit = LesProduit & "IV\"
                Case "Per os (Oral)"
                    LesProduit = LesProduit & "PO\"
                Case "Topic"
                    LesProduit = LesProduit & ""
            End Select
        End If
        LigneTX = LesProduit
    End Function

    ''' <summary>
    ''' Runs after every key, which also catches pasted text. Setting Text moves the caret, so it is
    ''' put back and clamped to the new length. Example: caret at 8, two characters removed leaving
    ''' length 6, caret goes to 6.
    ''' </summary>
    Private Sub CBCom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyUp
        Dim blah As Integer = sender.SelectionStart
        sender.Text = SansLesInterdits(sender.Text, True)
        If blah > Len(sender.Text) Then blah = Len(sender.Text)
        sender.SelectionStart = blah
    End Sub

End Class
