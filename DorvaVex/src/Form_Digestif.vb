Public Class Form_Digestif
    Inherits System.Windows.Forms.Form

#Region "Variables Standards"
    ''' <summary>
    ''' Never assigned in this class; whatever value the caller stores here is passed unchanged as
    ''' the last argument of ecverif when the entry is saved.
    ''' </summary>
    Public vaani As String

#End Region

#Region "Evenements clavier et souris"
    ''' <summary>
    ''' Delete is swallowed so the date's fixed layout stays intact. Enter moves to the
    ''' digestive-sign list. Escape only moves focus to Annuler; a second Escape there closes the
    ''' form.
    ''' </summary>
    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
        If e.KeyValue = Keys.Delete Then e.Handled = True
        If e.KeyValue = Keys.Enter Then ChB_digestif.Focus()
        If e.KeyValue = Keys.Escape Then BT_Annuler.Focus()
    End Sub
    ''' <summary>
    ''' Every keystroke ends with Handled = True, so the TextBox never inserts a character itself.
    ''' Only digits reach SetFromatDate, which returns the new caret position. Backspace and all
    ''' other keys are dropped.
    ''' </summary>
    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
        If Asc(e.KeyChar) = Keys.Back Then e.Handled = True : Exit Sub
        Dim tx() As Char = TBDate.Text.ToCharArray
        Select Case e.KeyChar
            Case "0"c To "9"c, CChar(CStr(Keys.Escape))
                TBDate.SelectionStart = SetFromatDate(TBDate, TBDate.SelectionStart, e.KeyChar, TBDate.Text)
            Case Else
                e.Handled = True
        End Select
        e.Handled = True
    End Sub
    Private Sub Form_REF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool
        Dim monHelpProvider1 As New System.Windows.Forms.HelpProvider
        monHelpProvider1.HelpNamespace = NomFichierAide
        monHelpProvider1.SetHelpKeyword(Me, "Assistant d'entree de donnees")
        monHelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        monHelpProvider1.SetHelpString(Me, "Assistant d'entree de donnees")
        ' The dd-MM-yyyy default is the same format that BT_OK_Click passes to DateToJulien, so
        ' the untouched default always converts.
        TBDate.Text = Format(Date.Today, "dd-MM-yyyy")
        TBDate.Focus()
        TBDate.SelectionStart = 0
        TBDate.SelectionLength = 0
        If Barre Then BT_OK.Enabled = False

        ' The three product lists and the comment list are filled here, so their contents come
        ' from LOV and not from the designer.
        LOV.MEDIC(ClassListeDeChoix.TYPE_MEDIC.STANDARD, CBProd1, CBProd2, CBProd3)
        LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.DIGESTIF_FUMIER, CBcom)
    End Sub
    Private Sub BT_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        Dim dateSystem, datetx As Integer
        dateSystem = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))
        Try
            ' Any exception from the conversion is treated as an invalid date. The user is told,
            ' the caret is put back at the start of the date, and nothing is saved.
            datetx = ClassDSADate.DateToJulien(TBDate.Text)
        Catch
            Me.Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            TBDate.Focus()
            TBDate.SelectionStart = 0
            TBDate.SelectionLength = 0
            Exit Sub
        End Try

        Dim vla, anormsx, fumsx As String
        Dim elem As Object
        ' The doses are checked before any text is assembled. On "ERR", LigneTX has already shown
        ' its message and placed the focus, so this only needs to stop.
        Dim tx As String = LigneTX()
        If tx = "ERR" Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        For Each elem In ChB_digestif.CheckedItems
            ' The Case strings must match the designer item texts character for character,
            ' including the leading spaces and the double space in "Fumier  sec". If an item is
            ' renamed without changing its Case here, that item is silently dropped from the
            ' entry.
            Select Case elem.ToString
                Case "Ballonnement"
                    anormsx += "SX\BALL\SDIG\"
                Case "Ne mange pas"
                    anormsx += "SX\ANOR|MANGE PAS\SDIG\"
                Case "Mange peu"
                    anormsx += "SX\ANOR|MANGE PEU\SDIG\"
                Case "Masse mâchoire"
                    anormsx += "SX\GUEU\MASS\SDIG\"
                Case "Diarrhée"
                    anormsx += "DIAR\"
                Case "Constipation"
                    anormsx += "SX\SDIG|CONSTIPATION\"
            End Select
        Next
        For Each elem In ChB_fumier.CheckedItems
            Select Case elem.ToString
                Case "Peu de fumier"
                    fumsx += "SX\SDIG|PEU OU PAS DE FUMIER\"
                Case "Diarrhée liquide"
                    fumsx += "SX\SDIG|LIQUIDE\"
                Case "Diarrhée molle"
                    fumsx += "SX\SDIG|MOLLE\"
                Case "Fumier  sec"
                    fumsx += "SX\SDIG|FUMIER SEC\"
                Case "            sang"
                    fumsx += "SX\SDIG|SANG DANS LE FUMIER\"
                Case "            mucus"
                    fumsx += "SX\SDIG|MUCUS DANS LE FUMIER\"
                Case "            noir"
                    fumsx += "SX\SDIG|FUMIER NOIR\"
            End Select
        Next

        ' The fields are joined in a fixed order: digestive codes, then manure codes, then
        ' medicines. For example, checking "Mange peu" and "            sang" with no product
        ' gives "SX\ANOR|MANGE PEU\SDIG\SX\SDIG|SANG DANS LE FUMIER\".
        tx = anormsx + fumsx + tx
        If CBcom.Text <> "" Then
            tx += "\COM|" + CBcom.Text
        End If

        vla = ecverif(tx, "", "", datetx.ToString, vaani)
        ' The first character of ecverif's result is a status. "0" means accepted and the dialog
        ' closes. Anything else shows the rest of the string as the error, and the form stays open
        ' for correction.
        If vla.StartsWith("0") Then Me.Close() Else MsgBox(vla.Substring(1), MsgBoxStyle.Critical)
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
        If e.KeyValue = Keys.Escape Then Me.Close()
    End Sub
    Private Sub CBCom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyUp
        ' Filtering on KeyUp also catches text that the KeyPress filter never saw. Because the
        ' cleaned text can be shorter, the old caret position is clamped to the new length.
        Dim SelectPos As Integer = CBcom.SelectionStart
        CBcom.Text = SansLesInterdits(CBcom.Text, True)
        If SelectPos > Len(CBcom.Text) Then SelectPos = Len(CBcom.Text)
        CBcom.SelectionStart = SelectPos
    End Sub
    Private Sub CBCom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyDown
        If e.KeyValue = Keys.Escape Then BT_Annuler.Focus()
        If e.KeyValue = Keys.Enter Then BT_OK.Focus()
    End Sub
    Private Sub BT_Annuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
        Me.Close()
    End Sub

    Private Sub ChB_ELIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = Keys.Escape Then BT_Annuler.Focus()
        If e.KeyValue = Keys.Enter Then CBcom.Focus()
    End Sub

    Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        If e.KeyValue = Keys.Escape Then BT_Annuler.Focus()
    End Sub


    Private Sub ChB_digestif_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChB_digestif.KeyDown
        If e.KeyValue = Keys.Escape Then BT_Annuler.Focus()
        If e.KeyValue = Keys.Enter Then ChB_fumier.Focus()
    End Sub

    ''' <summary>
    ''' This rejects quote, backtick, backslash, pipe, colon, comma, @ and ^ as they are typed.
    ''' Backslash and pipe are the separators of the coded line built in BT_OK_Click and LigneTX.
    ''' </summary>
    Private Sub CBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBcom.KeyPress
        Select Case e.KeyChar
            Case Chr(39), Chr(96), Chr(92), Chr(34), Chr(124), ":", ",", "@", "^"
                e.Handled = True
        End Select
    End Sub

    Private Sub ChB_fumier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChB_fumier.KeyDown
        If e.KeyValue = Keys.Escape Then BT_Annuler.Focus()
        If e.KeyValue = Keys.Enter Then CBProd1.Focus()
    End Sub

    ''' <summary>
    ''' One handler serves all nine medicine controls. Enter walks row by row through product, then
    ''' dose, then route, and the third route hands off to the comment box.
    ''' </summary>
    Private Sub CBProd1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBProd2.KeyDown, CBvoie2.KeyDown, CBProd3.KeyDown, CBvoie3.KeyDown, CBProd1.KeyDown, TBdose2.KeyDown, CBvoie1.KeyDown, TBdose3.KeyDown, TBdose1.KeyDown
        If e.KeyValue = Keys.Escape Then BT_Annuler.Focus()
        If e.KeyValue = Keys.Enter Then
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

    Private Sub TBdose1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBdose1.KeyPress, TBdose2.KeyPress, TBdose3.KeyPress
        ' Backspace is allowed here, unlike in the date box, so a dose can be erased. Every other
        ' non-digit is rejected. With MaxLength 6, a dose stays well inside Integer range.
        If Asc(e.KeyChar) = Keys.Back Then e.Handled = False : Exit Sub
        Select Case e.KeyChar
            Case "0"c To "9"c, CChar(CStr(Keys.Escape))
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' The result is "ERR" after a dose fails CInt; the message has been shown and the faulty box
    ''' focused. Otherwise the result is the medicine part of the entry. When no product is chosen,
    ''' that result is Nothing, which concatenates as empty in BT_OK_Click.
    ''' </summary>
    Public Function LigneTX() As String
        Dim tx, tx1 As String
        tx = ""
        If TBdose1.Text <> "" Then
            Try
                ' The parsed value is discarded; the conversion only serves as a numeric check.
                Dim dose As Integer = CInt(TBdose1.Text)
            Catch ex As Exception
                tx = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly)
                TBdose1.Focus()
                Return tx
            End Try
        End If
        If TBdose2.Text <> "" Then
            Try
                Dim dose As Integer = CInt(TBdose2.Text)
            Catch ex As Exception
                tx = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly)
                TBdose2.Focus()
                Return tx
            End Try
        End If
        If TBdose3.Text <> "" Then
            Try
                Dim dose As Integer = CInt(TBdose3.Text)
            Catch ex As Exception
                tx = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly)
                TBdose3.Focus()
                Return tx
            End Try
        End If

        ' Each row is encoded only when a product is chosen, so a dose typed without a product is
        ' checked but never written. Rows are independent: row 2 can be filled while row 1 is
        ' empty.
        If CBProd1.Text <> "" Then
            tx1 = tx1 + Extraire(CBProd1.Text, Chr(1), 2)
            If TBdose1.Text <> "" Then
                ' The "|" is added only if the product code has none yet, so the dose joins an
                ' existing qualifier instead of opening a second one. For example, code "ABC" with
                ' dose 5 and Intra musculaire gives "ABC| 5\IM\".
                If InStr(Extraire(CBProd1.Text, Chr(1), 2), "|") = 0 Then tx1 += "|"
                tx1 += " " + TBdose1.Text
            End If

            tx1 += "\"
            Select Case CBvoie1.Text
                Case "Intra musculaire" : tx1 += "IM\"
                Case "Sous cutané" : tx1 += "SC\"
                Case "Intra veineux"
                    tx1 += "IV\"
                Case "Per os (Oral)" : tx1 += "PO\"
                ' "Topic" and the blank first entry add no route code, so the product field ends
                ' with just its "\".
                Case "Topic" : tx1 += ""

            End Select
        End If

        ' Same encoding as row 1, appended directly after it.
        If CBProd2.Text <> "" Then
            tx1 = tx1 + Extraire(CBProd2.Text, Chr(1), 2)
            If TBdose2.Text <> "" Then
                If InStr(Extraire(CBProd2.Text, Chr(1), 2), "|") = 0 Then tx1 += "|"
                tx1 += " " + TBdose2.Text
            End If

            tx1 += "\"
            Select Case CBvoie2.Text
                Case "Intra musculaire" : tx1 += "IM\"
                Case "Sous cutané" : tx1 += "SC\"
                Case "Intra veineux"
                    tx1 += "IV\"
                Case "Per os (Oral)" : tx1 += "PO\"
                Case "Topic" : tx1 += ""

            End Select
        End If

        ' Same encoding as row 1, appended after row 2.
        If CBProd3.Text <> "" Then
            tx1 = tx1 + Extraire(CBProd3.Text, Chr(1), 2)
            If TBdose3.Text <> "" Then
                If InStr(Extraire(CBProd3.Text, Chr(1), 2), "|") = 0 Then tx1 += "|"
                tx1 += " " + TBdose3.Text
            End If

            tx1 += "\"
            Select Case CBvoie3.Text
                Case "Intra musculaire" : tx1 += "IM\"
                Case "Sous cutané" : tx1 += "SC\"
                Case "Intra veineux"
                    tx1 += "IV\"
                Case "Per os (Oral)" : tx1 += "PO\"
                Case "Topic" : tx1 += ""

            End Select
        End If

        Return tx1
    End Function
End Class
