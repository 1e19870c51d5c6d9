Option Strict Off
Option Explicit On 
Public Class Form_reproduction
    ''' <summary>
    ''' Nothing in this class assigns this field; BT_OK_Click only passes it as the last argument to
    ''' ecverif.
    ''' </summary>
    Public vaani As String 'qui est-ce qui insere

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The Enter and Escape tests compare KeyValue with a string; Option Strict Off converts it
    ''' back to a number. Enter moves on to the problem list and Escape moves to Cancel without
    ''' closing.
    ''' </summary>
    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
        If e.KeyValue = 46 Then e.Handled = True
        If e.KeyValue = CStr(Keys.Enter) Then ChB_repro.Focus()
        If e.KeyValue = CStr(Keys.Escape) Then BT_Annuler.Focus()
    End Sub

    ''' <summary>
    ''' Every key is finally marked handled, so the TextBox never inserts a character itself. The
    ''' text changes only through SetFromatDate, whose return value becomes the new caret position.
    ''' Backspace is swallowed entirely.
    ''' </summary>
    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
        Dim dt As Char
        Dim tabchar As Char()

        If Asc(e.KeyChar) = Keys.Back Then
            e.Handled = True

        Else
            tabchar = TBDate.Text.ToCharArray
            dt = e.KeyChar
            If (dt >= Chr(48) AndAlso dt <= Chr(57)) OrElse dt = CChar(CStr(Keys.Escape)) Then
                TBDate.SelectionStart = SetFromatDate(TBDate, TBDate.SelectionStart, e.KeyChar, TBDate.Text)
            Else
                e.Handled = True
            End If

        End If
        ' This runs on every path, including the accepted-character branch, so SetFromatDate alone
        ' controls what appears.
        e.Handled = True

    End Sub

    Private Sub Form_reproduction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool
        Dim aide As New System.Windows.Forms.HelpProvider
        aide.HelpNamespace = NomFichierAide
        aide.SetHelpKeyword(Me, "Assistant d'entree de donnees")
        aide.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        aide.SetHelpString(Me, "Assistant d'entree de donnees")

        ' The dd-MM-yyyy layout is the same one BT_OK_Click gives ClassDSADate.DateToJulien, so an
        ' unedited date converts without error.
        TBDate.Text = Format(Date.Today, "dd-MM-yyyy")
        TBDate.Focus()
        TBDate.SelectionStart = 0
        TBDate.SelectionLength = 0
        ' When Barre is set, the form opens read-only in effect: no record can be submitted.
        If Barre Then
            BT_OK.Enabled = False
        End If

        LOV.MEDIC(ClassListeDeChoix.TYPE_MEDIC.STANDARD, CBProd1, CBProd2, CBProd3)
        LOV.HORMONES(CB_hormone)

        LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.REPRODUCTION, CBcom)

    End Sub
    ''' <summary>
    ''' Validation runs in order: the pregnancy test, then the date, then the doses through LigneTX.
    ''' Each failure focuses the offending control and returns before the wait cursor is set. Only
    ''' then is the coded line assembled and handed to ecverif.
    ''' </summary>
    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        Dim DateEnregistrement, DateEntreeDsaJul As Integer
        Dim dsaLn As String
        Dim i As Object 'utilisé pour case à cocher
        Dim j As String
        Dim result, Ligne, tenue As String

        ' CheckedItems follows list order and "Positif" precedes "Négatif", so both checked always
        ' yields "PosNeg". With neither checked, j stays Nothing and passes.
        For Each i In CBDG29.CheckedItems
            tenue = i.ToString
            If tenue = "Positif" Then
                j = j & "Pos"
            ElseIf tenue = "Négatif" Then
                j = j & "Neg"
            End If
        Next
        If j = "PosNeg" Then
            MsgBox("Vous ne pouvez pas sélectionner positif et négatif en même temps.")
            CBDG29.Focus()
            Exit Sub
        End If
        DateEntreeDsaJul = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))
        Try
            ' A text that DateToJulien cannot parse throws. The catch restores the cursor and puts
            ' the caret at the start of the date.
            DateEnregistrement = ClassDSADate.DateToJulien(TBDate.Text)
        Catch
            Me.Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            TBDate.Focus()
            TBDate.SelectionStart = 0
            TBDate.SelectionLength = 0
            Exit Sub
        End Try

        'indicateur
        Ligne = LigneTX()
        ' "ERR" is LigneTX's failure marker; it has already shown its own message and moved focus.
        If Ligne = "ERR" Then Exit Sub

        Me.Cursor = Cursors.WaitCursor


        ' Codes follow the list's item order, not the order of clicking. Checking "Avortement" and
        ' "Rétention placentaire" gives "RP\AVOR\REX\".
        For Each i In ChB_repro.CheckedItems
            tenue = i.ToString
            If tenue = "Avortement" Then
                dsaLn += "AVOR\REX\"
            ElseIf tenue = "Prolapsus vaginal" Then
                dsaLn += "PROV\"
            ElseIf tenue = "Prolapsus utérin" Then
                dsaLn += "PROL\"
            ElseIf tenue = "Rétention placentaire" Then
                dsaLn += "RP\"
            ElseIf tenue = "Écoulement muqueux" Then
                dsaLn += "ECMU\"
            ElseIf tenue = "Écoulement de pus" Then
                dsaLn += "PREP\ECPU\"
            ElseIf tenue = "Déchirure" Then
                dsaLn += "DECH\"
            ElseIf tenue = "Torsion utérine" Then
                dsaLn += "TU\"

            End If
        Next

        If CB_hormone.Text <> "" Then
            ' Each segment ends with a backslash, so the next segment can be appended directly.
            dsaLn += Extraire(CB_hormone.Text, ChrW(1), 2) & "\"
        End If

        For Each i In CBDG29.CheckedItems
            tenue = i.ToString
            If tenue = "Positif" Then
                dsaLn += "REGI\DG29|POS\"
            ElseIf tenue = "Négatif" Then
                dsaLn += "REGI\DG29|NEG\"
            End If
        Next

        ' The drug segments come after the problem, hormone and test codes. With only product code
        ' ABC, dose 5 and route IM, the line so far is "ABC| 5\IM\".
        dsaLn += Ligne
        ' The comment box rejects backslash and pipe, so the comment cannot add separators of its
        ' own.
        If CBcom.Text <> "" Then dsaLn += "COM|" & CBcom.Text
        result = ecverif(dsaLn, "", "", DateEnregistrement.ToString, vaani)

        ' ecverif's reply is a status character followed by a message. "0" means saved and closes
        ' the form; any other reply shows the rest as an error and keeps the input.
        If result.StartsWith("0") Then
            Me.Close()
        Else
            MsgBox(result.Substring(1), MsgBoxStyle.Critical)
        End If
        ' On success the form is already closed. On failure this undoes the wait cursor set before
        ' the line was built.
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
        If e.KeyValue = CStr(Keys.Escape) Then Me.Close()
    End Sub
    Private Sub BT_Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
        Me.Close()
    End Sub

    Private Sub ChB_ELIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = CStr(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = CStr(Keys.Enter) Then CBcom.Focus()
    End Sub
    Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        If e.KeyValue = CStr(Keys.Escape) Then BT_Annuler.Focus()
    End Sub
    ''' <summary>
    ''' Despite the name, this handles the reproductive problem list.
    ''' </summary>
    Private Sub ChB_digestif_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChB_repro.KeyDown
        If e.KeyValue = CStr(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = CStr(Keys.Enter) Then CBDG29.Focus()
    End Sub
    Private Sub CBDG29_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBDG29.KeyDown
        If e.KeyValue = CStr(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = CStr(Keys.Enter) Then CBProd1.Focus()
    End Sub
    Private Sub CBCom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyDown

        If e.KeyValue = CStr(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = CStr(Keys.Enter) Then
            BT_OK.Focus()
        End If
    End Sub
    Private Sub CBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBcom.KeyPress
        Select Case e.KeyChar
            ' These characters are blocked as they are typed; CBCom_KeyUp filters the whole text
            ' again afterwards.
            Case "'"c, "@"c, "^"c, """"c, ","c, ":"c, "\"c, "`"c, "|"c
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' One handler drives Enter navigation for the hormone and all three drug rows. It identifies
    ''' the field by sender and steps through product, dose, route, then the next row, and finally
    ''' the comment.
    ''' </summary>
    Private Sub CBProd1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBProd1.KeyDown, CBvoie1.KeyDown, TBdose1.KeyDown, CBProd2.KeyDown, CBvoie2.KeyDown, TBdose2.KeyDown, CBProd3.KeyDown, CBvoie3.KeyDown, TBdose3.KeyDown, CB_hormone.KeyDown
        If e.KeyValue = CStr(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = CStr(Keys.Enter) Then

            If sender Is CB_hormone Then CBProd1.Focus()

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
    ''' Backspace and the Chr(48)–Chr(57) range pass through; every other typed character is
    ''' discarded. MaxLength 6 caps a typed dose at 999999, which fits in an Integer.
    ''' </summary>
    Private Sub TBdose1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBdose1.KeyPress, TBdose2.KeyPress, TBdose3.KeyPress
        Dim Car As Char = e.KeyChar
        If Asc(Car) = Keys.Back Then
            e.Handled = False
        ElseIf (Car >= Chr(48) AndAlso Car <= Chr(57)) OrElse Car = CChar(CStr(Keys.Escape)) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' All three doses are checked before any text is built. A failure returns "ERR" with focus on
    ''' that dose box and leaves nothing partially built.
    ''' </summary>
    Public Function LigneTX() As String
        Dim ligne, temp As String
        Dim doseLue As Integer
        temp = ""
        If TBdose1.Text <> "" Then
            Try
                ' The converted value is discarded; CInt only proves the text is a whole number,
                ' since text can reach the box without passing through KeyPress.
                doseLue = CInt(TBdose1.Text)
            Catch ex As Exception
                temp = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose1.Focus()
                Return temp
            End Try
        End If
        If TBdose2.Text <> "" Then
            Try
                doseLue = CInt(TBdose2.Text)
            Catch ex As Exception
                temp = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose2.Focus()
                Return temp
            End Try
        End If
        If TBdose3.Text <> "" Then
            Try
                doseLue = CInt(TBdose3.Text)
            Catch ex As Exception
                temp = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                TBdose3.Focus()
                Return temp
            End Try
        End If

        ' A dose without a product is ignored. An empty route, or "Topic", adds no route code, so
        ' the segment ends right after the dose's backslash.
        If CBProd1.Text <> "" Then
            ligne += Extraire(CBProd1.Text, ChrW(1), 2)
            If TBdose1.Text <> "" Then
                ' The pipe is added only when the product code lacks one. Code ABC with dose 5
                ' becomes "ABC| 5", while code "ABC|X" becomes "ABC|X 5".
                If InStr(Extraire(CBProd1.Text, ChrW(1), 2), "|") = 0 Then ligne += "|"
                ligne += " " & TBdose1.Text
            End If
            ligne += "\"
            Select Case CBvoie1.Text
                Case "Intra musculaire"
                    ligne += "IM\"
                Case "Sous cutané"
                    ligne += "SC\"
                Case "Intra veineux"
                    ligne += "IV\"
                Case "Per os (Oral)"
                    ligne += "PO\"
                Case "Topic"
                    ligne += ""
                Case "Intra-utérin"
                    ligne += "IU\"
            End Select
        End If

        If CBProd2.Text <> "" Then
            ligne += Extraire(CBProd2.Text, ChrW(1), 2)
            If TBdose2.Text <> "" Then
                If InStr(Extraire(CBProd2.Text, ChrW(1), 2), "|") = 0 Then ligne += "|"
                ligne += " " & TBdose2.Text
            End If
            ligne += "\"
            Select Case CBvoie2.Text
                Case "Intra musculaire"
                    ligne += "IM\"
                Case "Sous cutané"
                    ligne += "SC\"
                Case "Intra veineux"
                    ligne += "IV\"
                Case "Per os (Oral)"
                    ligne += "PO\"
                Case "Topic"
                    ligne += ""
                Case "Intra-utérin"
                    ligne += "IU\"
            End Select
        End If

        If CBProd3.Text <> "" Then
            ligne += Extraire(CBProd3.Text, ChrW(1), 2)
            If TBdose3.Text <> "" Then
                If InStr(Extraire(CBProd3.Text, ChrW(1), 2), "|") = 0 Then ligne += "|"
                ligne += " " & TBdose3.Text
            End If
            ligne += "\"
            Select Case CBvoie3.Text
                Case "Intra musculaire"
                    ligne += "IM\"
                Case "Sous cutané"
                    ligne += "SC\"
                Case "Intra veineux"
                    ligne += "IV\"
                Case "Per os (Oral)"
                    ligne += "PO\"
                Case "Topic"
                    ligne += ""
                Case "Intra-utérin"
                    ligne += "IU\"
            End Select
        End If
        ' With no product chosen, ligne is never assigned, so the caller appends nothing.
        temp = ligne
        Return temp
    End Function
    ''' <summary>
    ''' Replacing Text moves the caret, so the old position is restored. It is clamped because
    ''' filtering can shorten the text: a caret at 12 in text cut to 10 characters goes to 10.
    ''' </summary>
    Private Sub CBCom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyUp
        Dim s As Integer
        s = sender.SelectionStart
        sender.Text = SansLesInterdits(sender.Text, True)
        If s > Len(sender.Text) Then s = Len(sender.Text)
        sender.SelectionStart = s
    End Sub
End Class
