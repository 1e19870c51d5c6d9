Public Class Form_Divers
    Inherits System.Windows.Forms.Form
#Region " Code généré par le Concepteur Windows Form "

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent()

    End Sub

#End Region
    Public vaani As String
    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
        ' The Delete key (46) is marked handled here; Enter moves focus on to the symptom list and
        ' Escape moves it to the Annuler button. The Escape test compares against CStr(27), which
        ' Visual Basic converts back to the number 27.
        If e.KeyValue = 46 Then e.Handled = True
        If e.KeyValue = 13 Then ChB_repro.Focus()
        If e.KeyValue = CStr(27) Then BT_Annuler.Focus()
    End Sub
    ''' <summary>
    ''' Backspace is rejected outright. Digits and the Escape character go to SetFromatDate, which
    ''' gets the box, the caret position, the key and the current text and returns the new caret
    ''' position. Every key then ends up handled, so the text box never inserts a typed character
    ''' itself, and the date changes only through SetFromatDate.
    ''' </summary>
    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
        Dim TabC() As Char
        If Asc(e.KeyChar) = 8 Then
            e.Handled = True
            Exit Sub
        End If
        TabC = TBDate.Text.ToCharArray
        Select Case e.KeyChar
            Case "0" To "9", CStr(27)
                tbdate.SelectionStart = SetFromatDate(TBDate, TBDate.SelectionStart, e.KeyChar, TBDate.Text)
            Case Else : e.Handled = True
        End Select
        e.Handled = True
    End Sub
    ''' <summary>
    ''' The date box is prefilled with today's date as dd-MM-yyyy, which is exactly the box's
    ''' MaxLength of 10. The caret is placed at the start so typing goes over the digits.
    ''' </summary>
    Private Sub Form_REF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool
        Dim myHelpProvider As New HelpProvider
        myHelpProvider.HelpNamespace = NomFichierAide
        myHelpProvider.SetHelpKeyword(Me, "Assistant d'entree de donnees")
        myHelpProvider.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        myHelpProvider.SetHelpString(Me, "Assistant d'entree de donnees")
        TBDate.Text = Format(DateTime.Today, "dd-MM-yyyy")
        'Alimente la zone de saisie de la date avec la date du jour.
        TBDate.Focus()
        TBDate.SelectionStart = 0
        TBDate.SelectionLength = 0
        ' When the shared flag Barre is set, OK stays disabled, so nothing can be submitted from
        ' this window.
        If Barre Then BT_OK.Enabled = False
        ' Fills the comment combo with the predefined comments of type DIVERS; the user can still
        ' type free text.
        LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.DIVERS, CBcom)
    End Sub
    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        Dim DateRef, date_du_jour As Integer
        Dim chaineAecrire, comment, typetemp As String ' ___________________________________________________ Commentaire et collecte des éléments
        'Test et contrôle des dates.
        date_du_jour = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))
        ' If DateToJulien throws, the date is reported as wrong and focus goes back to the box.
        ' The method leaves before the wait cursor is set, so nothing is sent.
        Try
            DateRef = ClassDSADate.DateToJulien(Me.TBDate.Text)
        Catch
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            Me.TBDate.Focus()
            Me.TBDate.SelectionStart = 0
            Me.TBDate.SelectionLength = 0
            Exit Sub
        End Try
        Me.Cursor = Cursors.WaitCursor
        'commentaire 
        Dim element As Object
        Dim codecom As String
        ' CheckedItems follows the list order, so fragments are appended in that order, each
        ' ending with a backslash. For example, ticking "Dos arrondi" and "Fièvre vitulaire" gives
        ' "SX\SDIV|DOS ARRONDI\FV\".
        For Each element In Me.ChB_repro.CheckedItems
            codecom = element.ToString
            Select Case codecom
                Case "Abattement\Ne file pas"
                    chaineAecrire = chaineAecrire + "SX\SDIV|NE FILE PAS\"
                Case "Dos arrondi"
                    chaineAecrire = chaineAecrire + "SX\SDIV|DOS ARRONDI\"
                Case "Ne se lève pas"
                    chaineAecrire = chaineAecrire + "SX\SDIV|NE SE LEVE PAS\"
                Case "Couché et pédale"
                    chaineAecrire = chaineAecrire + "SX\SNER|PEDALAGE\"
                Case "Comportement anormal"
                    chaineAecrire = chaineAecrire + "SX\SNER|COMPORTEMENT ANORMAL\"
                Case "Fièvre vitulaire"
                    chaineAecrire = chaineAecrire + "FV\"
            End Select
        Next
        'température
        If Me.CB_temp.Text <> "" Then
            ' The temperature is copied exactly as displayed, with both scales. For example, "38.5
            ' 101.3" becomes "SX\TEMP|38.5  101.3\".
            chaineAecrire = chaineAecrire + "SX\TEMP|" & Me.CB_temp.Text & "\"
        End If

        'condition corporelle
        typetemp = Me.CB_chair.Text
        ' Each case must match an item text in CB_chair exactly, including its leading spaces.
        ' Only the /5 value is kept, so "2.5/5  ou  4/9" adds "COND|2.5\". The empty first item
        ' matches no case and adds nothing.
        Select Case typetemp
            Case "   1/5  ou  1/9"
                chaineAecrire = chaineAecrire & "COND|1\"
            Case "1.5/5  ou  2/9"
                chaineAecrire = chaineAecrire & "COND|1.5\"
            Case "   2/5  ou  3/9"
                chaineAecrire = chaineAecrire & "COND|2\"
            Case "2.5/5  ou  4/9"
                chaineAecrire = chaineAecrire & "COND|2.5\"
            Case "   3/5  ou  5/9"
                chaineAecrire = chaineAecrire & "COND|3\"
            Case "3.5/5  ou  6/9"
                chaineAecrire = chaineAecrire & "COND|3.5\"
            Case "   4/5  ou  7/9"
                chaineAecrire = chaineAecrire & "COND|4\"
            Case "4.5/5  ou  8/9"
                chaineAecrire = chaineAecrire & "COND|4.5\"
            Case "   5/5  ou  9/9"
                chaineAecrire = chaineAecrire & "COND|5\"
        End Select

        ' The comment is added after a "\COM|" prefix. After a preceding fragment this gives two
        ' backslashes, as in "COND|3\\COM|text".
        If Me.CBcom.Text <> "" Then chaineAecrire = chaineAecrire + "\COM|" & Me.CBcom.Text
        ' ecverif receives the record, two empty strings, the Julian date as text and vaani. A
        ' reply starting with "0" closes the form. Any other reply has its first character
        ' dropped, and the rest is shown as the error while the form stays open for correction.
        comment = ecverif(chaineAecrire, "", "", DateRef.ToString, vaani)
        If comment.StartsWith("0") Then
            Me.Close()
        Else
            MsgBox(comment.Substring(1), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Escape on the Annuler button closes the form directly, without any validation.
    ''' </summary>
    Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
        If e.KeyValue = CStr(27) Then Me.Close()
    End Sub
    Private Sub BT_Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
        Me.Close()
    End Sub
    Private Sub ChB_ELIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = CStr(27) Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then CBcom.Focus()
    End Sub
    Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        If e.KeyValue = CStr(27) Then BT_Annuler.Focus()
    End Sub
    ''' <summary>
    ''' Enter steps through the fields in order: date, symptoms, temperature, condition, comment,
    ''' then OK. Escape jumps to Annuler from each of them.
    ''' </summary>
    Private Sub ChB_digestif_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChB_repro.KeyDown
        If e.KeyValue = CStr(27) Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then CB_temp.Focus()
    End Sub
    Private Sub CBCom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyDown
        If e.KeyValue = CStr(27) Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then BT_OK.Focus()
    End Sub
    ''' <summary>
    ''' The characters | and \ are blocked along with the others because they separate codes and
    ''' values in the record built by BT_OK_Click.
    ''' </summary>
    Private Sub CBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBcom.KeyPress
        Select Case e.KeyChar
            Case ",", ":", "|", "\", "^", "@", "`", "'", Chr(34)
                e.Handled = True
        End Select
    End Sub
    Private Sub CB_temp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CB_temp.KeyDown
        If e.KeyValue = CStr(27) Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then CB_chair.Focus()
    End Sub
    Private Sub CB_chair_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CB_chair.KeyDown
        If e.KeyValue = CStr(27) Then BT_Annuler.Focus()
        If e.KeyValue = 13 Then CBcom.Focus()
    End Sub
    ''' <summary>
    ''' SansLesInterdits rewrites the whole text after each key. Reassigning Text moves the caret,
    ''' so the old position is restored, clamped to the new length. For example, if the caret was at
    ''' 10 and the text shrinks to 8 characters, the caret goes to 8.
    ''' </summary>
    Private Sub CBCom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyUp
        Dim Pos As Integer
        Pos = sender.SelectionStart
        sender.Text = SansLesInterdits(sender.Text, True)
        If Pos > Len(sender.Text) Then Pos = Len(sender.Text)
        sender.SelectionStart = Pos
    End Sub

End Class
