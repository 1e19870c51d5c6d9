Option Strict Off
Option Explicit On
''' <summary>
''' Collects one entry about an animal's breathing problems and sends it as a single coded string.
''' On load, the date box gets today's date and the product and comment lists are filled. Enter
''' moves focus along a fixed chain: date, symptom list, each product/dose/route row, comment, OK.
''' Escape sends focus to Annuler. On OK, the typed date is converted with ClassDSADate.DateToJulien
''' and LigneTX checks the doses and builds the treatment part. The checked symptoms go in front of
''' it and the comment after it, and ecverif receives the result along with the date and vaani.
''' </summary>
Public Class Form_Respiratoire
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Passed unchanged as the last argument to ecverif; nothing in this class assigns it, so the
    ''' caller must set it before OK is clicked.
    ''' </summary>
    Public vaani As String


    ''' <summary>
    ''' Delete is marked handled, and Backspace is blocked in KeyPress, so characters cannot be
    ''' removed from the preset date; edits happen only by typing digits.
    ''' </summary>
    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
        If e.KeyValue = Keys.Delete Then
            e.Handled = True
        End If


        If e.KeyValue = 13 Then
            ChB_repi.Focus()
        End If


        If e.KeyValue = 27 Then
            BT_Annuler.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Backspace and every non-digit are discarded; each digit goes to SetFromatDate with the
    ''' current caret position and text.
    ''' </summary>
    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
        Dim t As Char()
        Dim tempPosition As Integer

        If Asc(e.KeyChar) = 8 Then 'enfoncement d'une touch retour arrire
            e.Handled = True
            Exit Sub
        End If

        t = TBDate.Text.ToCharArray()
        Select Case e.KeyChar
            Case "0" To "9", CChar(CStr(27))
                ' The value returned by SetFromatDate is converted to Integer and becomes the new
                ' caret position.
                tempPosition = CType(SetFromatDate(TBDate, TBDate.SelectionStart, e.KeyChar, TBDate.Text), Integer)
                TBDate.SelectionStart = tempPosition
            Case Else
                e.Handled = True 'ne sert rien d'utiliser les autres touches
        End Select

    End Sub

    Private Sub Form_Respiratoire_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool
        Dim aide As New System.Windows.Forms.HelpProvider
        ' Help opens NomFichierAide through its keyword index.
        aide.HelpNamespace = NomFichierAide
        aide.SetHelpKeyword(Me, "Assistant d'entree de donnees")
        aide.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        aide.SetHelpString(Me, "Assistant d'entree de donnees")

        ' Uses the same dd-MM-yyyy pattern that BT_OK_Click feeds to DateToJulien, so the
        ' untouched default always converts.
        Me.TBDate.Text = Format(Today(), "dd-MM-yyyy")
        TBDate.Focus()
        TBDate.SelectionStart = 0
        TBDate.SelectionLength = 0

        ' When Barre is set, OK stays disabled and no record can be sent from this dialog, only
        ' cancelled.
        If Barre Then
            BT_OK.Enabled = False
        End If

        ' The product boxes are DropDownList, so their text is always one of the loaded items;
        ' LigneTX reads a ChrW(1)-separated part of that item text.
        LOV.MEDIC(ClassListeDeChoix.TYPE_MEDIC.STANDARD, Me.CBProd1, Me.CBProd2, Me.CBProd3)
        LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.RESPIRATOIRE, Me.CBcom)
    End Sub

    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        Dim m, t As Integer
        Dim s As String
        Dim a As Object
        Dim LignTX As String
        m = ClassDSADate.DateToJulien(Format(Today(), "dd-MM-yyyy"))
        ' Any exception from the date conversion aborts before anything is built; the caret is put
        ' back at the start of the date box.
        Try
            '/// Controle de la date
            t = ClassDSADate.DateToJulien(TBDate.Text)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            TBDate.Focus()
            TBDate.SelectionStart = 0
            TBDate.SelectionLength = 0
            Exit Sub
        End Try
        '/// contruction de la ligne

        LignTX = Me.LigneTX

        ' "ERR" means LigneTX has already shown a message and focused the bad dose box, so the
        ' click simply stops here with the cursor unchanged.
        If LignTX = "ERR" Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' Items are matched by their exact display text, including the leading spaces that indent
        ' the sub-items in the designer; renaming an item there makes its symptom silently drop
        ' out. CheckedItems follows list order, so checking Toux and pus yields
        ' "SX\SRES|ECOULEMENT AVEC PUS\SX\SRES|TOUX\".
        For Each a In Me.ChB_repi.CheckedItems
            Select Case a.ToString
                Case "Ecoulement nasal: clair"
                    s = s & "SX\SRES|ECOULEMENT CLAIR\"
                Case "                              pus"
                    s = s & "SX\SRES|ECOULEMENT AVEC PUS\"
                Case "                              sang"
                    s = s & "SX\SRES|ECOULEMENT AVEC SANG\"
                Case "Toux"
                    s = s & "SX\SRES|TOUX\"
                Case "Respiration rapide"
                    s = s & "SX\SRES|RESPIRATION RAPIDE\"
                Case "                   par la gueule"
                    s = s & "SX\SRES|RESPIRE PAR LA GUEULE\"
            End Select
        Next
        s = s & LignTX
        ' The comment is added as a COM field only when the combo holds text.
        If CBcom.Text <> "" Then
            s = s & "\COM" & "|" & CBcom.Text
        End If


        Dim retour As String
        ' The record goes with two empty strings, the Julian date as text and vaani. A reply
        ' starting with "0" closes the form; any other reply has its first character dropped and
        ' the rest is shown as the error, leaving the form open for correction.
        retour = ecverif(s, "", "", t.ToString, Me.vaani)
        If retour.StartsWith("0") Then
            Me.Close()
        Else
            MsgBox(retour.Substring(1), MsgBoxStyle.Critical, Nothing)
        End If

        ' Runs on both paths, including after Close.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Because every field sends Escape to this button, pressing Escape twice from anywhere closes
    ''' the dialog.
    ''' </summary>
    Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
        If e.KeyValue = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    Private Sub BT_Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
        Me.Close()
    End Sub

    Private Sub ChB_ELIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = Keys.Escape Then
            BT_Annuler.Focus()
        End If

        If e.KeyValue = Keys.Enter Then
            CBcom.Focus()
        End If
    End Sub

    Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        If e.KeyValue = Keys.Escape Then
            BT_Annuler.Focus()
        End If


    End Sub

    ''' <summary>
    ''' Enter leaves the symptom list for the first product row.
    ''' </summary>
    Private Sub ChB_repi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChB_repi.KeyDown
        If e.KeyValue = Keys.Escape Then
            BT_Annuler.Focus()
        End If
        If e.KeyValue = Keys.Enter Then
            Me.CBProd1.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Enter on the comment ends the chain on OK; Escape goes to Annuler as everywhere else.
    ''' </summary>
    Private Sub CBCom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyDown
        If e.KeyValue = Keys.Escape Then
            BT_Annuler.Focus()
        End If

        If e.KeyValue = Keys.Enter Then
            BT_OK.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Blocks the double quote, single quote, backslash, backtick, pipe, comma, colon, @ and ^.
    ''' Backslash and pipe separate fields in the record built by BT_OK_Click and LigneTX, so
    ''' letting them in would split the comment into extra fields.
    ''' </summary>
    Private Sub CBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBcom.KeyPress
        Select Case e.KeyChar
            Case ChrW(34), ChrW(39), ChrW(92), ChrW(96), ChrW(124), ",", ":", "@", "^"
                e.Handled = True

        End Select
    End Sub

    ''' <summary>
    ''' One handler serves all nine treatment controls. Sender identifies the control, so exactly
    ''' one branch fires. Enter moves product, dose, route within a row, then to the next row; the
    ''' third route moves to the comment.
    ''' </summary>
    Private Sub CBProd1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBProd1.KeyDown, CBvoie1.KeyDown, TBdose1.KeyDown, _
    CBProd2.KeyDown, CBvoie2.KeyDown, TBdose2.KeyDown, _
    CBProd3.KeyDown, CBvoie3.KeyDown, TBdose3.KeyDown

        If e.KeyValue = Keys.Escape Then
            BT_Annuler.Focus()
        End If

        If e.KeyValue = Keys.Enter Then

            If sender Is Me.CBProd1 Then
                Me.TBdose1.Focus()
            End If
            If sender Is Me.TBdose1 Then
                Me.CBvoie1.Focus()
            End If
            If sender Is Me.CBvoie1 Then
                Me.CBProd2.Focus()
            End If
            If sender Is Me.CBProd2 Then
                Me.TBdose2.Focus()
            End If
            If sender Is Me.TBdose2 Then
                Me.CBvoie2.Focus()
            End If
            If sender Is Me.CBvoie2 Then
                Me.CBProd3.Focus()
            End If
            If sender Is Me.CBProd3 Then
                Me.TBdose3.Focus()
            End If
            If sender Is Me.TBdose3 Then
                Me.CBvoie3.Focus()
            End If
            If sender Is Me.CBvoie3 Then
                Me.CBcom.Focus()
            End If


        End If
    End Sub

    ''' <summary>
    ''' Only digits and Backspace reach the dose boxes. With MaxLength 6, a typed dose is at most
    ''' 999999 and always converts to Integer. Pasted text bypasses KeyPress and is caught by the
    ''' conversion in LigneTX.
    ''' </summary>
    Private Sub TBdose1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBdose1.KeyPress, TBdose2.KeyPress, TBdose3.KeyPress
        If Asc(e.KeyChar) = 8 Then 'enfoncement d'une touch retour arriere
            e.Handled = False
            Exit Sub
        End If
        Select Case e.KeyChar
            Case "0" To "9", CChar(CStr(27))
                e.Handled = False
            Case Else
                e.Handled = True 'ne sert rien d'utiliser les autres touches
        End Select
    End Sub
    ''' <summary>
    ''' Returns "ERR" on a bad dose, otherwise the treatment segment, or an empty string when no
    ''' product is chosen. Every non-empty dose is checked first, even if its row has no product,
    ''' and such a dose is then left out.
    ''' </summary>
    Public Function LigneTX() As String
        Dim chaine As String
        Dim doseint As Integer
        LigneTX = ""

        If Me.TBdose1.Text <> "" Then
            Try
                ' Option Strict Off lets the text convert implicitly; a failure lands in the
                ' Catch, which sets the ERR result and focuses the offending box.
                doseint = TBdose1.Text
            Catch ex As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose1.Focus()
                Exit Function
            End Try
        End If
        If Me.TBdose2.Text <> "" Then
            Try
                doseint = TBdose2.Text
            Catch ex As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose2.Focus()
                Exit Function
            End Try
        End If
        If Me.TBdose3.Text <> "" Then
            Try
                doseint = TBdose3.Text
            Catch ex As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose3.Focus()
                Exit Function
            End Try
        End If

        If Me.CBProd1.Text <> "" Then
            ' The value Extraire returns from the item text for separator ChrW(1) and index 2
            ' becomes the product code. With code "ABC", dose "5" and Intra musculaire, the row
            ' gives "ABC| 5\IM\"; a code already holding "|", such as "ABC|X", gives "ABC|X
            ' 5\IM\".
            chaine = chaine + Extraire(Me.CBProd1.Text, ChrW(1), 2)
            If Me.TBdose1.Text <> "" Then
                If InStr(Extraire(Me.CBProd1.Text, ChrW(1), 2), "|") = 0 Then
                    chaine = chaine & "|"
                End If
                chaine = chaine & " " & Me.TBdose1.Text
            End If
            chaine = chaine & "\"
            Select Case Me.CBvoie1.Text
                Case "Intra musculaire"
                    chaine = chaine & "IM\"
                Case "Sous cutané"
                    chaine = chaine & "SC\"
                Case "Intra veineux"
                    chaine = chaine & "IV\"
                Case "Per os (Oral)"
                    chaine = chaine & "PO\"
                ' Topic and an empty route add nothing after the backslash, so the row ends at
                ' "\".
                Case "Topic"
                    chaine = chaine & ""

            End Select
        End If

        ' Same layout as row one; rows are simply concatenated in order 1, 2, 3.
        If Me.CBProd2.Text <> "" Then
            chaine = chaine + Extraire(Me.CBProd2.Text, ChrW(1), 2)
            If Me.TBdose2.Text <> "" Then
                If InStr(Extraire(Me.CBProd2.Text, ChrW(1), 2), "|") = 0 Then
                    chaine = chaine & "|"
                End If
                chaine = chaine & " " & Me.TBdose2.Text
            End If
            chaine = chaine & "\"
            Select Case Me.CBvoie2.Text
                Case "Intra musculaire"
                    chaine = chaine & "IM\"
                Case "Sous cutané"
                    chaine = chaine & "SC\"
                Case "Intra veineux"
                    chaine = chaine & "IV\"
                Case "Per os (Oral)"
                    chaine = chaine & "PO\"
                Case "Topic"
                    chaine = chaine & ""

            End Select
        End If

        If Me.CBProd3.Text <> "" Then
            chaine = chaine + Extraire(Me.CBProd3.Text, ChrW(1), 2)
            If Me.TBdose3.Text <> "" Then
                If InStr(Extraire(Me.CBProd3.Text, ChrW(1), 2), "|") = 0 Then
                    chaine = chaine & "|"
                End If
                chaine = chaine & " " & Me.TBdose3.Text
            End If
            chaine = chaine & "\"
            Select Case Me.CBvoie3.Text
                Case "Intra musculaire"
                    chaine = chaine & "IM\"
                Case "Sous cutané"
                    chaine = chaine & "SC\"
                Case "Intra veineux"
                    chaine = chaine & "IV\"
                Case "Per os (Oral)"
                    chaine = chaine & "PO\"
                Case "Topic"
                    chaine = chaine & ""

            End Select
        End If

        LigneTX = chaine

    End Function

    ''' <summary>
    ''' After each key, the comment text is rewritten through SansLesInterdits and the caret is
    ''' restored. The caret is clamped because removed characters can shorten the text; for example,
    ''' caret 12 in text cut to 10 characters goes to 10. The sender is late bound under Option
    ''' Strict Off.
    ''' </summary>
    Private Sub CBCom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyUp
        Dim pos As Integer
        pos = sender.SelectionStart
        sender.Text = SansLesInterdits(sender.Text, True)
        If pos > Len(sender.Text) Then
            pos = Len(sender.Text)
        End If
        sender.SelectionStart = pos
    End Sub


    Private Sub TBCom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
