Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Turns the entries of an udder-problem dialog into one backslash-delimited record and hands it to
''' ecverif with the entered date. On load the date defaults to today and the infusion, product and
''' comment lists are filled; OK parses the date, has LigneTX check the doses and encode up to three
''' drugs, then appends stage, findings, quarters, CMT, infusion, drugs and comment in that order.
''' The Enter key walks a fixed chain: date, stage, findings, quarters, CMT Q1 to Q4, infusion, each
''' product/dose/route row, comment, OK. Escape in any field moves focus to Annuler, and Escape
''' there closes the form.
''' </summary>
Public Class Form_Mammaire
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Passed unchanged as the last argument of ecverif; nothing in this form assigns it, so it
    ''' holds whatever the caller set, or Nothing.
    ''' </summary>
    Public vaani As String

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Enter jumps to the stage list and Escape to Annuler; Delete is flagged as handled, like
    ''' backspace in KeyPress, so the date is edited only through SetFromatDate.
    ''' </summary>
    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
        If e.KeyValue = Keys.Delete Then e.Handled = True
        If e.KeyValue = 13 Then ComboBox1.Focus()
        If e.KeyValue = 27 Then BT_Annuler.Focus()
    End Sub

    ''' <summary>
    ''' Every keystroke ends with Handled set to True, so the text box never inserts a character
    ''' itself; a digit is passed to SetFromatDate, which rewrites TBDate and returns the caret
    ''' position to use.
    ''' </summary>
    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 8 Then  'espace arrière
            e.Handled = True
            Return
        End If

        Dim TBDateQ() As Char = TBDate.Text.ToCharArray
        Select Case e.KeyChar
            Case "0" To "9", CChar(CStr(27))  'Nombres permis
                TBDate.SelectionStart = SetFromatDate(TBDate, TBDate.SelectionStart, e.KeyChar, TBDate.Text)
            Case Else
                e.Handled = True
        End Select
        e.Handled = True
    End Sub

    Private Sub Form_REF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Background color and help file come from shared values outside this form.
        Me.BackColor = cool 'Couleur du formulaire
        Dim HBR As New System.Windows.Forms.HelpProvider  'Création d'une nouvelle instance d'aide
        HBR.HelpNamespace = NomFichierAide 'Fichier <nom de l'application>.chm

        HBR.SetHelpKeyword(Me, "Assistant d'entree de donnees") 'Nom de l'aide dans le fichier d'aide
        HBR.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex) 'Type de recherche
        HBR.SetHelpString(Me, "Assistant d'entree de donnees") 'Texte de l'info bulle

        ' Same dd-MM-yyyy form that BT_OK_Click feeds to ClassDSADate.DateToJulien, so an
        ' untouched date always parses.
        TBDate.Text = Format(Date.Today, "dd-MM-yyyy") 'par défaut la date système

        TBDate.Focus()
        TBDate.SelectionStart = 0
        TBDate.SelectionLength = 0
        ' When Barre is True the OK button is disabled and the dialog can only be cancelled.
        If Barre = True Then
            BT_OK.Enabled = False
        End If
        ' Fills the infusion list, the same product list into all three product combos, and the
        ' comment suggestions.
        LOV.INFM(ClassListeDeChoix.TYPE_INFM.STANDARD, CB_INFM)
        LOV.MEDIC(ClassListeDeChoix.TYPE_MEDIC.STANDARD, CBProd1, CBProd2, CBProd3)
        LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.TAR, CBcom)
    End Sub


    ''' <summary>
    ''' Builds the record only after the date parses and LigneTX accepts the doses; either failure
    ''' leaves the form open with focus on the bad field.
    ''' </summary>
    Private Sub BT_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        Dim Lejulien As Integer
        Lejulien = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))
        Dim julien As Integer
        Try
            ' A date DateToJulien cannot convert throws, which is caught to show a message and
            ' return focus to the date.
            julien = ClassDSADate.DateToJulien(TBDate.Text)
        Catch
            Me.Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            TBDate.Focus()
            TBDate.SelectionStart = 0
            TBDate.SelectionLength = 0
            Exit Sub
        End Try
        Dim t As Object
        Dim SubRe As String
        ' Must run before the record is built because it is the dose check: "ERR" means it already
        ' showed a message and focused the bad dose.
        Dim LigneRe As String = LigneTX()
        If LigneRe = "ERR" Then
            Exit Sub
        Else
            Me.Cursor = Cursors.WaitCursor
            Dim LigneQ As String
            ' Matched against the exact item texts; the empty item or any other text adds no stage
            ' segment, so the record then begins with the findings.
            Select Case ComboBox1.Text
                Case "Stade 1 (lait anormal seulement)"
                    LigneQ = LigneQ & "MAMM\MAM1\SMAM\"
                Case "Stade 2 (quartier enflé et lait anormal)"
                    LigneQ = LigneQ & "MAMM\MAM2\SMAM\"
                Case "Stade 3 (quartier enflé, lait anormal et animal visiblement malade)"
                    LigneQ = LigneQ & "MAMM\MAM3\SMAM\"
            End Select
            Dim Probleme As String
            ' Each checked finding adds its own code segment in list order, e.g. blood in milk
            ' adds "SX\SMAM|SANG DANS LE LAIT\".
            For Each t In CheckedListBox2.CheckedItems
                Probleme = t.ToString
                Select Case Probleme
                    Case "Échantillon prélevé"
                        LigneQ = LigneQ & "CULT|PRELEVE\"
                    Case "Œdème mammaire"
                        LigneQ = LigneQ & "OMA\SMAM\"
                    Case "Sang dans le lait"
                        LigneQ = LigneQ & "SX\SMAM|SANG DANS LE LAIT\"
                    Case "Trauma Trayon"
                        LigneQ = LigneQ & "TT\"
                    Case "Quartier tari"
                        LigneQ = LigneQ & "REGI\SMAM|QUARTIER TARI\"
                    Case "Trayon supplémentaire"
                        LigneQ = LigneQ & "REGI\SMAM|TRAYON SUPP\"
                End Select
            Next

            Dim Quartier As String
            ' Quarters map to AVG, ARG, AVD, ARD; none checked adds nothing.
            For Each t In clbQuartier.CheckedItems
                Quartier = t.ToString
                Select Case Quartier
                    Case "Q1 Avant gauche"
                        LigneQ = LigneQ & "AVG\"
                    Case "Q2 Arrière gauche"
                        LigneQ = LigneQ & "ARG\"
                    Case "Q3 Avant droit"
                        LigneQ = LigneQ & "AVD\"
                    Case "Q4 Arrière droit"
                        LigneQ = LigneQ & "ARD\"
                End Select
            Next
            ' Written only if at least one quarter has a result; all four slots are then kept in
            ' Q1 to Q4 order with ';' between them, an empty choice leaving an empty slot. With
            ' only Q2 set to "2  =positif", the segment would be "CMT|;2;;\" if Extraire returns
            ' the "2".
            If CBcmtQ1.Text <> "" Or CBcmtQ2.Text <> "" Or CBcmtQ3.Text <> "" Or CBcmtQ4.Text <> "" Then
                LigneQ = LigneQ & "CMT|" & Extraire(CBcmtQ1.Text, " ", 1) & ";" & Extraire(CBcmtQ2.Text, " ", 1) & ";" & Extraire(CBcmtQ3.Text, " ", 1) & ";" & Extraire(CBcmtQ4.Text, " ", 1) & "\"
            End If
            ' The infusion segment carries its own leading backslash, placed after whatever
            ' segments came before.
            If CB_INFM.Text <> "" Then
                LigneQ = LigneQ & "\INFM|" & CB_INFM.Text & "\"
            End If

            ' Drug segments from LigneTX follow the infusion; the comment, if any, comes last with
            ' no trailing backslash.
            LigneQ = LigneQ & LigneRe
            If CBcom.Text <> "" Then
                LigneQ = LigneQ & "\COM|" & CBcom.Text
            End If
            ' ecverif receives the record and the Julian day as text; its reply starts with "0" on
            ' success, otherwise its first character is dropped and the rest is shown as the
            ' error.
            SubRe = ecverif(LigneQ, "", "", julien.ToString, vaani)

            If SubRe.StartsWith("0") Then
                Close()
            Else
                MsgBox(SubRe.Substring(1), MsgBoxStyle.Critical)
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Escape is handled here directly because every other field only moves focus to Annuler on
    ''' Escape.
    ''' </summary>
    Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
        If e.KeyValue = 27 Then Close() 'esc
    End Sub

    Private Sub BT_Annuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
        Close()
    End Sub

    Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        If e.KeyValue = 27 Then 'esc
            BT_Annuler.Focus()
        End If
    End Sub


    Private Sub ChB_mamm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = 27 Then 'esc
            BT_Annuler.Focus()
        End If
        If e.KeyValue = 13 Then
            clbQuartier.Focus()
        End If
    End Sub

    Private Sub CBCom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyDown
        If e.KeyValue = 27 Then 'esc
            BT_Annuler.Focus()
        End If
        If e.KeyValue = 13 Then
            BT_OK.Focus()
        End If
    End Sub

    Private Sub clbQuartier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles clbQuartier.KeyDown
        If e.KeyValue = 27 Then 'esc
            BT_Annuler.Focus()
        End If
        If e.KeyValue = 13 Then
            CBcmtQ1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shared by the comment and infusion boxes; quotes, backslash, pipe, comma, colon and the
    ''' other listed characters are refused because backslash and pipe delimit the record fields.
    ''' </summary>
    Private Sub CBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBcom.KeyPress, CB_INFM.KeyPress
        Select Case e.KeyChar
            Case """", "'", "`", "@", "^", "\", "|", ",", ":"
                e.Handled = True
                Exit Sub
        End Select
    End Sub

    Private Sub CB_INFM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CB_INFM.KeyDown
        If e.KeyValue = 27 Then 'esc
            BT_Annuler.Focus()
        End If
        If e.KeyValue = 13 Then
            CBProd1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' One handler for all nine drug controls; Enter moves along the row then to the next row, and
    ''' the last route moves to the comment.
    ''' </summary>
    Private Sub CBProd1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBProd1.KeyDown, TBdose1.KeyDown, CBvoie1.KeyDown, CBProd2.KeyDown, TBdose2.KeyDown, CBvoie2.KeyDown, CBProd3.KeyDown, TBdose3.KeyDown, CBvoie3.KeyDown
        If e.KeyValue = 27 Then 'esc
            BT_Annuler.Focus()
        End If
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
    ''' Dose boxes accept digits and backspace; anything else typed is discarded, which with
    ''' MaxLength 6 keeps typed doses within Integer range.
    ''' </summary>
    Private Sub TBdose1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBdose1.KeyPress, TBdose2.KeyPress, TBdose3.KeyPress
        If Asc(e.KeyChar) = 8 Then  'espace arrière
            e.Handled = False
        Else
            Select Case e.KeyChar
                Case "0" To "9", CChar(CStr(27))           'Nombres permis
                    e.Handled = False
                Case Else
                    e.Handled = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns "ERR" after the first dose that fails conversion, otherwise the drug segments. If no
    ''' product is chosen Re is never assigned and Nothing is returned, which the &amp;
    ''' concatenation in BT_OK_Click treats as empty.
    ''' </summary>
    Public Function LigneTX() As String
        Dim Re As String
        Dim lignemed As String = ""
        Dim Med As Integer

        ' Assigning the text to an Integer is the check: pasted non-numeric text makes the
        ' conversion throw.
        If TBdose1.Text <> "" Then
            Try
                Med = TBdose1.Text
            Catch ex As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose1.Focus()
                Exit Function
            End Try
        End If
        If TBdose2.Text <> "" Then
            Try
                Med = TBdose2.Text
            Catch ex As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose2.Focus()
                Exit Function
            End Try
        End If

        If TBdose3.Text <> "" Then
            Try
                Med = TBdose3.Text
            Catch ex As Exception
                LigneTX = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose3.Focus()
                Exit Function
            End Try
        End If

        ' Each filled product row adds the Chr(1) field 2 that Extraire takes from the product
        ' text, an optional dose, then a route code. Product "ABC", dose 10, intramuscular gives
        ' "ABC| 10\IM\".
        If CBProd1.Text <> "" Then
            Re = Re + Extraire(CBProd1.Text, Chr(1), 2)
            If TBdose1.Text <> "" Then
                ' A pipe is added before the dose only when the product part lacks one, so a code
                ' already carrying a pipe gets " 10" appended after its own value.
                If InStr(CStr(Extraire(CBProd1.Text, Chr(1), 2)), "|") = 0 Then Re = Re & "|"

                Re = Re & " " & TBdose1.Text
            End If
            Re = Re & "\"
            Dim rt As String
            ' Topic and the empty choice add no route segment; only IM, SC, IV and PO are written.
            rt = CBvoie1.Text
            Select Case rt
                Case "Intra musculaire"
                    Re = Re & "IM\"
                Case "Sous cutané"
                    Re = Re & "SC\"
                Case "Intra veineux"
                    Re = Re & "IV\"
                Case "Per os (Oral)"
                    Re = Re & "PO\"
                Case "Topic"
                    Re = Re & ""
                Case Else
            End Select
        End If
        '_________________________

        If CBProd2.Text <> "" Then
            ' Same encoding as the first row, using the second product, dose and route.
            Re = Re + Extraire(CBProd2.Text, Chr(1), 2)
            If TBdose2.Text <> "" Then
                If InStr(CStr(Extraire(CBProd2.Text, Chr(1), 2)), "|") = 0 Then Re = Re & "|"

                Re = Re & " " & TBdose2.Text
            End If
            Re = Re & "\"
            Dim rt As String
            rt = CBvoie2.Text
            Select Case rt
                Case "Intra musculaire"
                    Re = Re & "IM\"
                Case "Sous cutané"
                    Re = Re & "SC\"
                Case "Intra veineux"
                    Re = Re & "IV\"
                Case "Per os (Oral)"
                    Re = Re & "PO\"
                Case "Topic"
                    Re = Re & ""
                Case Else
            End Select
        End If
        '_________________________

        If CBProd3.Text <> "" Then
            ' Same encoding again for the third row.
            Re = Re + Extraire(CBProd3.Text, Chr(1), 2)
            If TBdose3.Text <> "" Then
                If InStr(CStr(Extraire(CBProd3.Text, Chr(1), 2)), "|") = 0 Then Re = Re & "|"

                Re = Re & " " & TBdose3.Text
            End If
            Re = Re & "\"
            Dim rt As String
            rt = CBvoie3.Text
            Select Case rt
                Case "Intra musculaire"
                    Re = Re & "IM\"
                Case "Sous cutané"
                    Re = Re & "SC\"
                Case "Intra veineux"
                    Re = Re & "IV\"
                Case "Per os (Oral)"
                    Re = Re & "PO\"
                Case "Topic"
                    Re = Re & ""
                Case Else
            End Select
        End If
        '_________________________
        lignemed = Re
        LigneTX = lignemed
    End Function


    Private Sub CheckedListBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CheckedListBox2.KeyDown
        If e.KeyValue = 27 Then 'esc
            BT_Annuler.Focus()
        End If
        If e.KeyValue = 13 Then
            clbQuartier.Focus()
        End If
    End Sub

    Private Sub ComboBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox1.KeyDown
        If e.KeyValue = 27 Then 'esc
            BT_Annuler.Focus()
        End If
        If e.KeyValue = 13 Then
            CheckedListBox2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Strips forbidden characters that got past KeyPress, such as pasted ones, then puts the caret
    ''' back, clamped to the new length: a caret at 12 in text cut to 10 goes to 10.
    ''' </summary>
    Private Sub CBCom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyUp
        Dim ss As Integer = sender.SelectionStart
        sender.Text = SansLesInterdits(sender.Text, True)
        If ss > Len(sender.Text) Then ss = Len(sender.Text)
        sender.SelectionStart = ss
    End Sub


    ''' <summary>
    ''' Enter steps Q1 to Q4 then on to the infusion box.
    ''' </summary>
    Private Sub CBcmtQ1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcmtQ1.KeyDown, CBcmtQ2.KeyDown, CBcmtQ3.KeyDown, CBcmtQ4.KeyDown
        If e.KeyValue = 27 Then 'esc
            BT_Annuler.Focus()
        End If
        If e.KeyValue = 13 Then
            If sender Is CBcmtQ1 Then
                CBcmtQ2.Focus()
            End If
            If sender Is CBcmtQ2 Then
                CBcmtQ3.Focus()
            End If
            If sender Is CBcmtQ3 Then
                CBcmtQ4.Focus()
            End If
            If sender Is CBcmtQ4 Then
                CB_INFM.Focus()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same clean-up and caret clamping as for the comment box, applied to the infusion text.
    ''' </summary>
    Private Sub CB_INFM_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CB_INFM.KeyUp
        Dim ss As Integer = sender.SelectionStart
        sender.Text = SansLesInterdits(sender.Text, True)
        If ss > Len(sender.Text) Then ss = Len(sender.Text)
        sender.SelectionStart = ss
    End Sub


End Class
