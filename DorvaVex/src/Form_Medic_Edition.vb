''' <summary>
''' Edit dialog for one personal medication: the caller fills or reads TB_medicament and CB_Desc
''' directly, shows the form modally, then checks signal. Saving needs both fields filled and a name
''' with no matching index row in the dict table; only then is signal set to "OK" before closing.
''' </summary>
Public Class Form_Medic_Edition
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Stays unset unless validation passes, so closing by Annuler or the window frame tells the
    ''' caller nothing was accepted.
    ''' </summary>
    Public signal As String

    Private Sub BT_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        If TB_medicament.Text = "" Or CB_Desc.Text = "" Then
            MsgBox("Les deux champs doivent contenir de l'information.", MsgBoxStyle.Exclamation)
            ' When both fields are empty, the second Focus call wins, so the category combo ends
            ' up focused.
            If TB_medicament.Text = "" Then TB_medicament.Focus()
            If CB_Desc.Text = "" Then CB_Desc.Focus()
        Else
            'vérifier que l'index existe pas déjà
            Dim x As String
            ' Single quotes in the name are doubled for the SQL literal, so D'OR is sent as
            ' 'D''OR'. The count comes back as text, hence the string comparison with "0".
            x = Extraire(FetchUneLigne("SELECT count(*) FROM dict Where index='" & Replace(TB_medicament.Text, "'", "''") & "'"), vbNullChar, 1)
            If x <> "0" Then
                MsgBox("Le médicament indiqué porte le même nom qu'un autre médicament de la liste des médicaments." & Chr(13) & "Choisissez un autre nom pour votre médicament.", MsgBoxStyle.Exclamation)
                If TB_medicament.Text = "" Then TB_medicament.Focus()
            Else
                Me.signal = "OK"
                Me.Close()
            End If
        End If
    End Sub

    Private Sub TB_medicament_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_medicament.TextChanged
        Dim tp As Integer
        tp = sender.SelectionStart
        sender.Text = SansLesInterdits(sender.Text, True)
        ' Filtering can shorten the text, so the caret is clamped: a caret at 5 with a filtered
        ' text of 3 characters goes to 3.
        If tp > Len(sender.Text) Then tp = Len(sender.Text)
        If tp > 0 Then sender.SelectionStart = tp
    End Sub


    ''' <summary>
    ''' Pressing F1 opens the help file NomFichierAide at the keyword index entry for personal
    ''' medications.
    ''' </summary>
    Private Sub Form_Medic_Edition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool
        Dim h As New HelpProvider
        h.HelpNamespace = NomFichierAide
        h.SetHelpKeyword(Me, "Liste des medicaments personnalises")
        h.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        h.SetHelpString(Me, "Liste des medicaments personnalises")
    End Sub

    Private Sub BT_annuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_annuler.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter walks the name box, then the category, then the save button. Escape moves to Annuler,
    ''' where a second Escape closes the dialog.
    ''' </summary>
    Private Sub Deplacement(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_medicament.KeyDown, BT_OK.KeyDown, CB_Desc.KeyDown
        If e.KeyValue = CStr(ConsoleKey.Escape) Then BT_annuler.Focus()
        If e.KeyValue = CStr(ConsoleKey.Enter) Then
            If sender Is Me.TB_medicament Then CB_Desc.Focus()
            If sender Is Me.CB_Desc Then Me.BT_OK.Focus()
        End If
    End Sub

    Private Sub BT_annuler_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_annuler.KeyDown
        If e.KeyValue = CStr(ConsoleKey.Escape) Then Me.Close()
    End Sub
End Class
