Imports ClasseDSA.ClassDSADate
Imports ClasseDSA.ClassDSAServices.Services
Imports ClasseDSA.Module1
Imports DorvaVex.Module1

Partial Public Class Form_Nombril

    ''' <summary>
    ''' Collects a navel-problem record and turns it into one backslash-separated coded line sent to
    ''' ecverif. Load puts today's date in the date box and fills the medicine and comment lists.
    ''' Key handlers move focus along a fixed Enter chain and filter what can be typed. On OK, the
    ''' date becomes a Julian number, LigneTX builds the medicine part, the checked problems go in
    ''' front and the comment goes at the end. The form never assigns vaani, so whatever the caller
    ''' stores there goes to ecverif as its last argument.
    ''' </summary>
    Public vaani As String

    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        TBDate.KeyDown
        ' Delete (key value 46) is flagged handled. Enter (13) moves on to the problem list and
        ' Escape (27) to Cancel.
        If e.KeyValue = 46 Then e.Handled = True
        If e.KeyValue = CDbl(13) Then ChB_nombril.Focus()
        If e.KeyValue = CDbl(27) Then BT_Annuler.Focus()
    End Sub

    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        TBDate.KeyPress
        Dim caret As Integer
        ' Backspace (8) is swallowed, so characters cannot be erased one by one from the formatted
        ' date.
        If Asc(e.KeyChar) = 8 Then
            e.Handled = True
            Exit Sub
        End If
        Dim car() As Char = TBDate.Text.ToCharArray()
        ' Digits go to SetFromatDate with the box, caret position, key and current text, and the
        ' returned value becomes the new caret position.
        If (e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or (e.KeyChar = CChar(CStr(27))) Then
            caret = (SetFromatDate(Me.TBDate, CShort(TBDate.SelectionStart), e.KeyChar, Me.TBDate.Text))
            TBDate.SelectionStart = caret
        Else
            e.Handled = True
        End If
        ' Handled is True on every path, so the typed character never reaches the box itself; all
        ' date editing goes through SetFromatDate.
        e.Handled = True
    End Sub


    Private Sub Form_Nombril_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool
        Dim hp As System.Windows.Forms.HelpProvider = New System.Windows.Forms.HelpProvider
        hp.HelpNamespace = NomFichierAide
        hp.SetHelpKeyword(Me, "Assistant d'entree de donnees")
        hp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        hp.SetHelpString(Me, "Assistant d'entree de donnees")
        TBDate.Text = Format(Date.Today, "dd-MM-yyyy")
        TBDate.Focus()
        TBDate.SelectionStart = 0
        TBDate.SelectionLength = 0
        ' When Barre is true, OK starts disabled and the record cannot be submitted from this
        ' form.
        If Barre Then BT_OK.Enabled = False
        ' LigneTX later reads field 2 of these product items through Extraire with Chr(1).
        LOV.MEDIC(ClassListeDeChoix.TYPE_MEDIC.STANDARD, CBProd1, CBProd2, CBProd3)
        LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.NOMBRIL, CBcom)
    End Sub

    Private Sub BT_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_OK.Click

        Dim j As Integer = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))
        Dim datejul As Integer
        Try
            ' A date DateToJulien cannot convert lands in the Catch block: nothing is sent, and
            ' the user is put back at the start of the date box.
            datejul = ClassDSADate.DateToJulien(TBDate.Text)
        Catch
            Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, _
                   "Date erronée")
            TBDate.Focus()
            TBDate.SelectionStart = 0
            TBDate.SelectionLength = 0
            Exit Sub
        End Try
        Dim param As String
        Dim I As Object

        Dim str As String = LigneTX()
        ' LigneTX has already shown its own message and set focus when it returns "ERR", so OK
        ' just stops.
        If str = "ERR" Then Exit Sub
        Cursor = Cursors.WaitCursor
        ' The case texts must match the designer's list items exactly, or a ticked problem is
        ' silently dropped. Ticking "Pus" and "Hernie" gives "SX\OMBC|PUS\HERN\" before the
        ' medicine part.
        For Each I In ChB_nombril.CheckedItems
            Select Case I.ToString
                Case "Problème nombril"
                    param = param & "SX\OMBC|PROBLEME" & "\"
                Case "Pus"
                    param = param & "SX\OMBC|PUS" & "\"
                Case "Hernie"
                    param = param & "HERN" & "\"
            End Select
        Next

        param = param & str 'ajout de la ligne de produit TX

        ' The key filters below keep "\" and "|" out of the comment, so it cannot add fields to
        ' the coded line.
        If CBcom.Text <> "" Then param = param & "\COM|" & CBcom.Text 'si présence d'un commentaire

        Dim res As String

        ' The first character of the reply is a status. "0" closes the form; otherwise that
        ' character is dropped and the rest is shown, so "1xyz" displays "xyz" and the form stays
        ' open for correction.
        res = ecverif(param, CStr(""), CStr(""), datejul.ToString, vaani)
        If res.StartsWith("0") Then
            Me.Close()
        Else
            res = res.Substring(1)
            MsgBox(res, MsgBoxStyle.Critical)
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        BT_Annuler.KeyDown
        If e.KeyValue = CDbl(27) Then Me.Close()
    End Sub

    Private Sub BT_Annuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
        Me.Close()
    End Sub


    Private Sub ChB_ELIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = CDbl(27) Then BT_Annuler.Focus()
        If e.KeyValue = CDbl(13) Then CBcom.Focus()
    End Sub

    ''' <summary>
    ''' Escape from OK only moves focus to Cancel; a second Escape there closes the form.
    ''' </summary>
    Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        If e.KeyValue = CDbl(27) Then BT_Annuler.Focus()
    End Sub

    Private Sub ChB_nombril_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        ChB_nombril.KeyDown
        If e.KeyValue = CDbl(27) Then BT_Annuler.Focus()
        If e.KeyValue = CDbl(13) Then CBProd1.Focus()
    End Sub

    Private Sub CBCom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        CBcom.KeyDown
        If e.KeyValue = CDbl(27) Then BT_Annuler.Focus()
        If e.KeyValue = CDbl(13) Then BT_OK.Focus()
    End Sub

    Private Sub CBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        CBcom.KeyPress
        ' These characters are refused because "\" and "|" are separators in the coded line, and
        ' the others are kept out of the comment as well.
        Select Case e.KeyChar
            Case ","c, ":"c, """"c, "\"c, "`"c, "^"c, "@"c, "'"c, "|"c
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' One handler serves all nine medicine controls. Enter walks product, dose, route along row 1,
    ''' then row 2, then row 3, and leaves route 3 for the comment.
    ''' </summary>
    Private Sub CBProd1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        CBProd1.KeyDown, CBvoie1.KeyDown, CBProd2.KeyDown, CBvoie2.KeyDown, CBvoie3.KeyDown, TBdose1.KeyDown, _
        TBdose2.KeyDown, TBdose3.KeyDown, CBProd3.KeyDown
        If e.KeyValue = CDbl(27) Then BT_Annuler.Focus()
        If e.KeyValue = CDbl(13) Then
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

    Private Sub TBdose1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        TBdose1.KeyPress, TBdose2.KeyPress, TBdose3.KeyPress
        ' Dose boxes accept only Backspace and digits from the keyboard. Pasted text skips
        ' KeyPress, which is why LigneTX still converts each dose with CInt.
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
            Exit Sub
        End If
        If (e.KeyChar >= "0"c And e.KeyChar <= "9"c) Or (e.KeyChar = CChar(CStr(27))) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' All three doses are checked before any output, so one bad dose returns "ERR" with nothing
    ''' built. Each non-empty product then adds its field, an optional dose, "\" and a route code. A
    ''' dose without a product is ignored, and with no product the result is empty.
    ''' </summary>
    Function LigneTX() As String
        Dim res As String
        LigneTX = ""
        Dim dos As Integer
        If TBdose1.Text <> "" Then
            Try
                dos = CInt(TBdose1.Text)
            Catch ex As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose1.Focus()
                Exit Function
            End Try
        End If

        If TBdose2.Text <> "" Then
            Try
                dos = CInt(TBdose2.Text)
            Catch ex As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose2.Focus()
                Exit Function
            End Try
        End If

        If TBdose3.Text <> "" Then
            Try
                dos = CInt(TBdose3.Text)
            Catch ex As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose3.Focus()
                Exit Function
            End Try
        End If

        If CBProd1.Text <> "" Then
            res = res + Extraire(CBProd1.Text, Chr(1), 2)
            If TBdose1.Text <> "" Then
                ' A "|" is added only when the product field lacks one. Field "ABC" with dose 5
                ' and "Intra musculaire" gives "ABC| 5\IM\", while "ABC|X" with dose 5 gives
                ' "ABC|X 5\IM\".
                If InStr(CStr(Extraire(CBProd1.Text, Chr(1), 2)), "|") = 0 Then res = res + "|"
                res = res + " " + TBdose1.Text
            End If
            res = res & "\"
            Select Case CBvoie1.Text
                Case "Intra musculaire"
                    res = res & "IM" & "\"
                Case "Sous cutané"
                    res = res & "SC" & "\"
                Case "Intra veineux"
                    res = res & "IV" & "\"
                Case "Per os (Oral)"
                    res = res & "PO" & "\"
                ' "Topic" and the blank route add no code, so that product ends with its own "\"
                ' only.
                Case "Topic"
                    res = res & ""
            End Select
        End If

        If CBProd2.Text <> "" Then
            res = res + Extraire(CBProd2.Text, Chr(1), 2)
            If TBdose2.Text <> "" Then
                If InStr(CStr(Extraire(CBProd2.Text, Chr(1), 2)), "|") = 0 Then res = res + "|"
                res = res + " " + TBdose2.Text
            End If
            res = res & "\"
            Select Case CBvoie2.Text
                Case "Intra musculaire"
                    res = res & "IM" & "\"
                Case "Sous cutané"
                    res = res & "SC" & "\"
                Case "Intra veineux"
                    res = res & "IV" & "\"
                Case "Per os (Oral)"
                    res = res & "PO" & "\"
                Case "Topic"
                    res = res & ""
            End Select
        End If
        If CBProd3.Text <> "" Then
            res = res + Extraire(CBProd3.Text, Chr(1), 2)
            If TBdose3.Text <> "" Then
                If InStr(CStr(Extraire(CBProd3.Text, Chr(1), 2)), "|") = 0 Then res = res + "|"
                res = res + " " + TBdose3.Text
            End If
            res = res & "\"
            Select Case CBvoie3.Text
                Case "Intra musculaire"
                    res = res & "IM" & "\"
                Case "Sous cutané"
                    res = res & "SC" & "\"
                Case "Intra veineux"
                    res = res & "IV" & "\"
                Case "Per os (Oral)"
                    res = res & "PO" & "\"
                Case "Topic"
                    res = res & ""
            End Select
        End If

        Return res
    End Function

    Private Sub CBCom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyUp
        ' The caret position is saved before SansLesInterdits rewrites the text, then restored and
        ' clamped to the new length in case the text got shorter.
        Dim SS As Integer = sender.SelectionStart
        sender.text = SansLesInterdits(sender.text, True)
        If SS > Len(sender.text) Then SS = Len(sender.text)
        sender.selectionStart = SS
    End Sub
End Class
