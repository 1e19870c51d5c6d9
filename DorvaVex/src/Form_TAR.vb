''' <summary>
''' Collects a drying-off entry and sends it as one backslash-delimited record. Form_TAR_Load fills
''' the lists, sets today's date and may disable OK. Key handlers move focus on Enter, jump to
''' Annuler on Escape and keep delimiter characters out of the text fields. BT_OK_Click turns the
''' date into a Julian number and calls LigneTX for the drug segments. It then joins the TAR, INFM,
''' drug and COM parts and passes them to ecverif, closing the form only when the reply starts with
''' "0".
''' </summary>
Public Class Form_TAR

    ' Declaration des variables globales
    Public vaani As String
    ''' <summary>
    ''' Binds to the getfile2 entry of intercom.DLL with Unicode string marshaling.
    ''' </summary>
    Public Declare Unicode Function getfile Lib "intercom.DLL" Alias "getfile2" (ByVal classname As String) As String


    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub


    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub

    Private Sub Form_TAR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool
        Dim help As New HelpProvider
        help.HelpNamespace = NomFichierAide

        help.SetHelpKeyword(Me, "Entree des tarissement")
        help.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        help.SetHelpString(Me, "Entree des tarissement")

        ' Positionner le calendrier de sorte à ce que la date du jour soit sélectionnée
        DTDate.Value = Today

        ' When Barre is set the form can still be filled in, but OK is disabled, so nothing can be
        ' submitted.
        If Barre Then
            BT_OK.Enabled = False
        End If

        ' Initialisation des Combobox
        LOV.INFM(ClassListeDeChoix.TYPE_INFM.STANDARD, Me.CB_INFM)
        LOV.MEDIC(ClassListeDeChoix.TYPE_MEDIC.STANDARD, CBProd1, CBProd2, CBProd3)
        LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.TAR, CBcom)

    End Sub


    Private Sub BT_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BT_OK.Click

        Dim enr As String
        Dim ligne As String
        Dim dateJulien As Integer

        Try
            ' DTDate.Text uses the dd-MM-yyyy custom format. If the conversion throws, the user is
            ' warned and nothing is built or sent.
            dateJulien = ClassDSADate.DateToJulien(DTDate.Text)
        Catch
            Me.Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            DTDate.Focus()
            Return
        End Try

        ligne = LigneTX()
        ' LigneTX has already shown its own message and focused the bad dose box, so this just
        ' stops.
        If ligne = "ERR" Then
            Exit Sub
        End If
        ' CB_TAR is created checked and disabled, so in this form the record begins with "TAR\".
        If CB_TAR.Checked Then
            enr = "TAR\"
        End If

        If Trim(CB_INFM.Text) <> "" Then
            enr = enr & "INFM" & "|" & CB_INFM.Text & "\"
        End If
        ' Example: infusion "A", product value "X", dose 20, route IM, comment "ok" gives
        ' "TAR\INFM|A\X| 20\IM\COM|ok".
        enr = enr & ligne
        If CBcom.Text <> "" Then
            enr = enr & "COM" & "|" & CBcom.Text
        End If

        Dim err As String
        err = ecverif(enr, "", "", dateJulien.ToString, vaani)
        ' ecverif's reply starts with a status character: "0" means accepted and the form closes.
        ' Otherwise the rest of the string is the error text shown to the user, and the form stays
        ' open.
        If err.StartsWith("0") Then
            Me.Close()
        Else
            MsgBox(err.Substring(1), MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub BT_Annuler_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown

        ' KeyValue 27 is Escape.
        If eventArgs.KeyValue = 27 Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Text is read and written late-bound because the handler serves two ComboBoxes. After the
    ''' forbidden characters are stripped, the caret is put back, clamped to the new length. For
    ''' example, a caret at 5 in text that shrinks to 3 characters lands at 3.
    ''' </summary>
    Private Sub TBCom_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles CB_INFM.KeyUp, CBcom.KeyUp

        ' Reprendre un contenu sans les caracteres interdits + rétablir la position du curseur correctement
        Dim i As Integer = eventSender.SelectionStart
        eventSender.Text = SansLesInterdits(eventSender.Text, True)

        If i > Len(eventSender.Text) Then i = Len(eventSender.Text)
        eventSender.SelectionStart = i

    End Sub

    Private Sub TBCom_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyDown
        If eventArgs.KeyValue = 27 Then BT_Annuler.Focus()
        If eventArgs.KeyValue = 13 Then BT_OK.Focus()
    End Sub

    Private Sub BT_Annuler_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BT_Annuler.Click
        Me.Close()

    End Sub
    Private Sub BT_OK_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown

        If eventArgs.KeyValue = 27 Then BT_Annuler.Focus()


    End Sub

    Private Sub TBCom_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CB_INFM.KeyPress, CBcom.KeyPress
        ' 2009-06-10 : enlever dollar
        Select Case eventArgs.KeyChar
            ' These include "\" and "|", the separators used to build the record, so typing them
            ' is blocked at the keystroke; the KeyUp handler cleans anything that still gets in.
            Case """"c, "'"c, "\"c, ","c, ":"c, "|"c, "@"c, "^"c, "`"c
                eventArgs.Handled = True
        End Select
    End Sub

    Private Sub DTDate_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles DTDate.KeyDown

        If eventArgs.KeyValue = 27 Then BT_Annuler.Focus()
        If eventArgs.KeyValue = 13 Then CB_INFM.Focus()


    End Sub

    Private Sub CB_INFM_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles CB_INFM.KeyDown

        If eventArgs.KeyValue = 27 Then BT_Annuler.Focus()
        If eventArgs.KeyValue = 13 Then CBProd1.Focus()


    End Sub

    ''' <summary>
    ''' One handler serves all nine drug controls. Enter advances in the fixed order product, dose,
    ''' route for rows 1 to 3, then moves to the comment.
    ''' </summary>
    Private Sub CBProd1_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles CBProd1.KeyDown, CBvoie2.KeyDown, CBProd2.KeyDown, TBdose2.KeyDown, CBProd3.KeyDown, CBvoie1.KeyDown, CBvoie3.KeyDown, TBdose3.KeyDown, TBdose1.KeyDown

        If eventArgs.KeyValue = 27 Then BT_Annuler.Focus()
        If eventArgs.KeyValue = 13 Then
            If eventSender Is CBProd1 Then TBdose1.Focus()
            If eventSender Is TBdose1 Then CBvoie1.Focus()
            If eventSender Is CBvoie1 Then CBProd2.Focus()
            If eventSender Is CBProd2 Then TBdose2.Focus()
            If eventSender Is TBdose2 Then CBvoie2.Focus()
            If eventSender Is CBvoie2 Then CBProd3.Focus()
            If eventSender Is CBProd3 Then TBdose3.Focus()
            If eventSender Is TBdose3 Then CBvoie3.Focus()
            If eventSender Is CBvoie3 Then CBcom.Focus()
        End If
    End Sub

    Private Sub TBdose1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TBdose1.KeyPress, TBdose2.KeyPress, TBdose3.KeyPress

        ' Backspace (8) is let through so the dose can be edited.
        If Asc(eventArgs.KeyChar) = 8 Then
            eventArgs.Handled = False
            Exit Sub
        End If

        Select Case eventArgs.KeyChar
            ' Only the digits '0' to '9' reach the dose box. Combined with MaxLength 6, a typed
            ' dose always fits an Integer.
            Case Chr(48) To Chr(57)
                eventArgs.Handled = False
            Case Else
                eventArgs.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' Returns "ERR" after reporting a bad dose, otherwise the concatenated drug segments. With no
    ''' product chosen, tx is never assigned, and the caller's concatenation treats it as empty.
    ''' </summary>
    Function LigneTX() As String

        Dim tx As String
        Dim DOSE As Integer
        Dim enr As String = ""

        ' All three doses are validated before any segment is built, so one bad dose blocks the
        ' whole record. The assignment to the Integer DOSE is only a conversion test; its value is
        ' never used.
        If TBdose1.Text <> "" Then
            Try
                DOSE = TBdose1.Text
            Catch x As Exception
                enr = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose1.Focus()
                Return enr
            End Try
        End If
        If TBdose2.Text <> "" Then
            Try
                DOSE = TBdose2.Text
            Catch x As Exception
                enr = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose2.Focus()
                Return enr
            End Try
        End If
        If TBdose3.Text <> "" Then
            Try
                DOSE = TBdose3.Text
            Catch x As Exception
                enr = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose3.Focus()
                Return enr
            End Try
        End If

        '***************************
        '**** Produit - voie 1 *****
        '***************************
        If CBProd1.Text <> "" Then
            ' The segment starts with the value Extraire returns from the product text for field
            ' 2, split on Chr(1).
            tx = tx + Extraire(CBProd1.Text, Chr(1), 2)
            If TBdose1.Text <> "" Then
                ' 2009-06-10 demande de modifier
                If InStr(Extraire(CBProd1.Text, Chr(1), 2), "|") = 0 Then tx = tx & "|"
                tx = tx & " " & TBdose1.Text

            End If
            ' Each product segment ends with "\" whether or not a dose was entered.
            tx = tx & "\"
            ' Route names map to two-letter codes, each followed by "\". "Topic" and the blank
            ' entry add nothing, so the record then goes straight to the next product.
            Select Case CBvoie1.Text
                Case "Intra musculaire"
                    tx = tx & "IM\"
                Case "Sous cutané"
                    tx = tx & "SC\"
                Case "Intra veineux"
                    tx = tx & "IV\"
                Case "Per os (Oral)"
                    tx = tx & "PO\"
                Case "Topic"
                    tx = tx & ""
            End Select
        End If

        '***************************
        '**** Produit - voie 2 *****
        '***************************
        If CBProd2.Text <> "" Then
            ' Row 2 follows exactly the same rules as row 1, using CBProd2, TBdose2 and CBvoie2.
            tx = tx + Extraire(CBProd2.Text, Chr(1), 2)
            If TBdose2.Text <> "" Then
                ' 2009-06-10 demande de modifier
                If InStr(Extraire(CBProd2.Text, Chr(1), 2), "|") = 0 Then tx = tx & "|"
                tx = tx & " " & TBdose2.Text

            End If
            tx = tx & "\"
            Select Case CBvoie2.Text
                Case "Intra musculaire"
                    tx = tx & "IM\"
                Case "Sous cutané"
                    tx = tx & "SC\"
                Case "Intra veineux"
                    tx = tx & "IV\"
                Case "Per os (Oral)"
                    tx = tx & "PO\"
                Case "Topic"
                    tx = tx & ""
            End Select
        End If

        '***************************
        '**** Produit - voie 3 *****
        '***************************
        If CBProd3.Text <> "" Then
            ' Row 3 follows exactly the same rules as row 1, using CBProd3, TBdose3 and CBvoie3.
            tx = tx + Extraire(CBProd3.Text, Chr(1), 2)
            If TBdose3.Text <> "" Then
                ' 2009-06-10 demande de modifier
                If InStr(Extraire(CBProd3.Text, Chr(1), 2), "|") = 0 Then tx = tx & "|"
                tx = tx & " " & TBdose3.Text

            End If
            tx = tx & "\"
            Select Case CBvoie3.Text
                Case "Intra musculaire"
                    tx = tx & "IM\"
                Case "Sous cutané"
                    tx = tx & "SC\"
                Case "Intra veineux"
                    tx = tx & "IV\"
                Case "Per os (Oral)"
                    tx = tx & "PO\"
                Case "Topic"
                    tx = tx & ""
            End Select
        End If

        ' Rows are appended in order 1, 2, 3. A blank product row is skipped entirely, even if a
        ' dose or route was entered for it.
        enr = tx
        Return enr
    End Function


End Class
