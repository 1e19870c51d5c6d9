''' <summary>
''' Dialog that turns the ticked actions and the chosen list items into one backslash-separated line
''' and passes it, with the Julian date, to ecverif for saving. It stays open when validation or
''' saving fails.
''' </summary>
Public Class Form_REGIE
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Passed unchanged as the last argument of ecverif when OK saves the entry. The form itself
    ''' never assigns it.
    ''' </summary>
    Public vaani As String

    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub

    ''' <summary>
    ''' Runs before first display: it applies the shared colour, wires help to the keyword index,
    ''' defaults the date to today and fills every drop-down from the LOV lists.
    ''' </summary>
    Private Sub Form_TAR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'positionnement des couleurs du formulaire

        BackColor = cool
        'Création du Help sur le formulaire
        Dim HLP As New HelpProvider
        ' Help opens the NomFichierAide file at this dialog's keyword index entry, and the same
        ' text is also set as the help string.
        HLP.HelpNamespace = NomFichierAide
        HLP.SetHelpKeyword(Me, "Entree d'action de regie")
        HLP.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HLP.SetHelpString(Me, "Entree d'action de regie")
        'positionne la date du jour par défaut
        DTDate.Value = Date.Today
        'gestion du souris et clavier
        If Barre Then BT_OK.Enabled = False
        '//On utilise les listes de choix  pour les liste de produits
        LOV.VACCIN(CBVacc)
        LOV.VERMIFUGE(CBVerm)
        LOV.VITAMINE(CBVitam)
        ' All three product boxes are filled by this one call, so they offer the same STANDARD
        ' medicine list.
        LOV.MEDIC(ClassListeDeChoix.TYPE_MEDIC.STANDARD, CBProd1, CBProd2, CBProd3)
        LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.REGIE, CBcom)
        LOV.PROTOCOLES(CBprotocoles)  'Protocoles
    End Sub

    ''' <summary>
    ''' Builds the entry in a fixed order: protocol as RX\part3\, ECN\ for dehorning, PARE\ for hoof
    ''' trimming, the deworming, vaccine and vitamin parts each followed by \, then the medicine
    ''' segment from LigneTX, then COM|comment. For example, dehorning plus the comment "ok" gives
    ''' "ECN\COM|ok".
    ''' </summary>
    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        Dim dateJ As Integer
        Try
            ' The picker text in dd-MM-yyyy is converted to a Julian day number first, so a bad
            ' date stops the handler before anything is built. Any exception restores the cursor,
            ' shows a message and puts focus back on the date.
            dateJ = CInt(ClassDSADate.DateToJulien(DTDate.Text))
        Catch
            Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            DTDate.Focus()
            Exit Sub
        End Try
        'vérification et création de la ligne de Dictionnaire
        Dim ledico As String
        Dim err As String
        ' LigneTX checks the doses before anything is appended. Its "ERR" result means it has
        ' already shown the message and focused the bad box, so the handler just returns.
        err = LigneTX()
        If err = "ERR" Then Exit Sub
        ' Protocol items contribute part 3 of their Chr(1)-separated text, while the deworming,
        ' vaccine and vitamin items contribute part 2.
        If CBprotocoles.Text <> "" Then
            'la lettre RX est le patrn de la primoen pour le Pas vaccin
            ledico = ledico + ("RX\" & Extraire(CBprotocoles.Text, Chr(1), 3) + "\")
        End If
        If CB_Ecornage.Checked Then ledico = ledico & "ECN" & "\"
        If CB_parage.Checked Then ledico = ledico & "PARE" & "\"
        If CBVerm.Text <> "" Then
            ledico = ledico + (Extraire(CBVerm.Text, Chr(1), 2) & "\")
        End If
        If CBVacc.Text <> "" Then
            ledico = ledico + (Extraire(CBVacc.Text, Chr(1), 2) & "\")
        End If
        If CBVitam.Text <> "" Then
            ledico = ledico + (Extraire(CBVitam.Text, Chr(1), 2) & "\")
        End If
        ' The medicine segment already ends each product or route with \, so COM can follow
        ' directly.
        ledico = ledico + err
        If CBcom.Text <> "" Then
            ledico = ledico & "COM" & "|" & CBcom.Text
        End If
        Dim verif As String
        ' ecverif answers with a status string. A leading "0" closes the dialog; anything else
        ' keeps it open and shows the text after the first character.
        verif = ecverif(ledico, "", "", dateJ.ToString, vaani)
        If verif.StartsWith("0") Then
            Close()
        Else
            MsgBox(verif.Substring(1), MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Escape on Cancel closes the dialog, while Escape elsewhere only moves focus to Cancel, so
    ''' two presses close it.
    ''' </summary>
    Private Sub BT_Annuler_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
        If e.KeyValue = CStr(27) Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' SansLesInterdits rewrites the text after every key, which resets the caret, so the saved
    ''' position is restored and clamped to the new length. For example, a caret at 10 with the text
    ''' cut to 8 characters ends at 8.
    ''' </summary>
    Private Sub CBCom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyUp
        Dim insert As Integer = CBcom.SelectionStart
        CBcom.Text = SansLesInterdits(CBcom.Text, True)
        If insert > Len(CBcom.Text) Then insert = Len(CBcom.Text)
        CBcom.SelectionStart = insert
    End Sub

    Private Sub BT_Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
        Close()
    End Sub

    Private Sub BT_OK_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        If e.KeyValue = CStr(27) Then
            BT_Annuler.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Blocks characters that include \ and |, which separate fields in the line BT_OK_Click
    ''' builds, so a typed comment cannot add fields.
    ''' </summary>
    Private Sub CBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBcom.KeyPress
        Select Case e.KeyChar
            Case "\", "|", "'", """", "`", "@", "^", ",", ":"
                e.Handled = True
                Exit Sub
        End Select
    End Sub

    Private Sub DTDate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DTDate.KeyDown
        If e.KeyValue = CStr(27) Then
            BT_Annuler.Focus()
        End If
        If e.KeyValue = CStr(13) Then
            CB_Ecornage.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter walks focus in order through dehorning, hoof trimming, protocol, deworming, vaccine
    ''' and vitamins, then to the first medicine product.
    ''' </summary>
    Private Sub CB_Ecornage_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CB_Ecornage.KeyDown, CB_parage.KeyDown, CBVerm.KeyDown, CBVacc.KeyDown, CBVitam.KeyDown, CBprotocoles.KeyDown
        If e.KeyValue = CStr(27) Then
            BT_Annuler.Focus()
        End If
        If e.KeyValue = CStr(13) Then
            If sender Is CB_Ecornage Then CB_parage.Focus()
            If sender Is CB_parage Then CBprotocoles.Focus()
            If sender Is CBprotocoles Then CBVerm.Focus()
            If sender Is CBVerm Then CBVacc.Focus()
            If sender Is CBVacc Then CBVitam.Focus()
            If sender Is CBVitam Then CBProd1.Focus()
            If sender Is CBcom Then BT_OK.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves from product to dose to route within a medicine row, then on to the next row.
    ''' After the third route it moves to the comment box.
    ''' </summary>
    Private Sub CBProd1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBdose1.KeyDown, TBdose2.KeyDown, TBdose3.KeyDown, CBvoie1.KeyDown, CBvoie2.KeyDown, CBvoie3.KeyDown, CBProd1.KeyDown, CBProd2.KeyDown, CBProd3.KeyDown
        If e.KeyValue = CStr(27) Then
            BT_Annuler.Focus()
        End If
        If e.KeyValue = CStr(13) Then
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
    ''' Only digits, backspace and Escape are accepted, with no decimal separator. Doses are
    ''' therefore whole numbers of at most six digits because of MaxLength 6.
    ''' </summary>
    Private Sub TBdose1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBdose1.KeyPress, TBdose2.KeyPress, TBdose3.KeyPress
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
            Exit Sub
        End If
        '/// autorise la saisie des chiffres
        Select Case e.KeyChar
            Case "0" To "9", CStr(27)
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Returns "ERR" after showing a message if a non-empty dose is not an integer; otherwise it
    ''' returns the medicine segment, which is empty when no product is chosen. Each product adds
    ''' its part 2, then "| dose" when a dose is given, then \, then a route code with \. For
    ''' example, part P, dose 5 and intramuscular give "P| 5\IM\".
    ''' </summary>
    Function LigneTX() As String
        Dim ledico As String
        LigneTX = ""
        Dim i As Integer
        '=== contrôle de la validité des données dose
        If TBdose1.Text <> "" Then
            Try
                i = CInt(TBdose1.Text)
            Catch error2 As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose1.Focus()
                Exit Function
            End Try
        End If
        If TBdose2.Text <> "" Then
            Try
                i = CInt(TBdose2.Text)
            Catch error2 As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose2.Focus()
                Exit Function
            End Try
        End If
        If TBdose3.Text <> "" Then
            Try
                i = CInt(TBdose3.Text)
            Catch error2 As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose3.Focus()
                Exit Function
            End Try
        End If

        '=== création de la ligne
        Dim j As String
        If CBProd1.Text <> "" Then
            ledico = ledico + (Extraire(CBProd1.Text, Chr(1), 2))
            If TBdose1.Text <> "" Then
                ' The | is added only when the product part has none of its own, so a part that
                ' already contains | just gets the space and the dose.
                If InStr(Extraire(CBProd1.Text, Chr(1), 2), "|") = 0 Then ledico = ledico + "|"
                ledico = ledico + " " + TBdose1.Text
            End If
            ledico = ledico + "\"
            j = CBvoie1.Text
            ' Topic and the empty route add no route code, so the segment ends right after the
            ' product's \.
            Select Case j
                Case "Intra musculaire"
                    ledico = ledico & "IM" & "\"
                Case "Sous cutané"
                    ledico = ledico & "SC" & "\"
                Case "Intra veineux"
                    ledico = ledico & "IV" & "\"
                Case "Per os (Oral)"
                    ledico = ledico & "PO" & "\"
                Case "Topic"
                    ledico = ledico & ""
            End Select
        End If
        If CBProd2.Text <> "" Then
            ledico = ledico + (Extraire(CBProd2.Text, Chr(1), 2))
            If TBdose2.Text <> "" Then
                If InStr(Extraire(CBProd2.Text, Chr(1), 2), "|") = 0 Then ledico = ledico + "|"
                ledico = ledico + " " + TBdose2.Text
            End If
            ledico = ledico + "\"
            j = CBvoie2.Text
            Select Case j
                Case "Intra musculaire"
                    ledico = ledico & "IM" & "\"
                Case "Sous cutané"
                    ledico = ledico & "SC" & "\"
                Case "Intra veineux"
                    ledico = ledico & "IV" & "\"
                Case "Per os (Oral)"
                    ledico = ledico & "PO" & "\"
                Case "Topic"
                    ledico = ledico & ""
            End Select
        End If
        If CBProd3.Text <> "" Then
            ledico = ledico + (Extraire(CBProd3.Text, Chr(1), 2))
            If TBdose3.Text <> "" Then
                If InStr(Extraire(CBProd3.Text, Chr(1), 2), "|") = 0 Then ledico = ledico + "|"
                ledico = ledico + " " + TBdose3.Text
            End If
            ledico = ledico + "\"
            j = CBvoie3.Text
            Select Case j
                Case "Intra musculaire"
                    ledico = ledico & "IM" & "\"
                Case "Sous cutané"
                    ledico = ledico & "SC" & "\"
                Case "Intra veineux"
                    ledico = ledico & "IV" & "\"
                Case "Per os (Oral)"
                    ledico = ledico & "PO" & "\"
                Case "Topic"
                    ledico = ledico & ""
            End Select
        End If
        LigneTX = ledico

    End Function

    ''' <summary>
    ''' Enter in the comment box goes to OK, and Escape goes to Cancel.
    ''' </summary>
    Private Sub CBcom_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyDown
        If e.KeyValue = CStr(27) Then
            BT_Annuler.Focus()
        End If
        If e.KeyValue = CStr(13) Then
            BT_OK.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens the protocol viewer for the chosen protocol, passing the dialog date unless it reads
    ''' "00-00-0000". The Julian conversion here only checks the date; its value is discarded.
    ''' </summary>
    Private Sub BT_vuProtocole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_vuProtocole.Click
        Dim leshowP As New Form_ProtocoelVoir
        Dim i As Integer
        If DTDate.Text <> "00-00-0000" Then
            leshowP.dateEntre = DTDate.Text
            Try
                i = CInt(ClassDSADate.DateToJulien(DTDate.Text))
            Catch
                Cursor = Cursors.Default
                MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
                DTDate.Focus()
                leshowP.Dispose()
                Exit Sub
            End Try
        Else
            leshowP.dateEntre = ""
        End If
        ' Part 3 goes to LigneProtocol, and the trimmed part 1 and part 2 are appended to the
        ' viewer's title.
        leshowP.LigneProtocol = Extraire(CBprotocoles.Text, Chr(1), 3)
        leshowP.Text += " : " + Trim(Extraire(CBprotocoles.Text, Chr(1), 1)) + "    Description : " & Extraire(CBprotocoles.Text, Chr(1), 2)
        leshowP.ShowDialog()
        leshowP.Dispose()
    End Sub

    Private Sub CBVacc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBVacc.SelectedIndexChanged

    End Sub
End Class
