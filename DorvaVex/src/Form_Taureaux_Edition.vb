Imports ClasseDSA
Imports System.Windows.Forms

''' <summary>
''' Collects a bull's identification and description in a modal-style dialog and reports the outcome
''' through signal: only a successful OK sets it to "OK" before closing, so the caller reads it
''' after the form closes to tell a save from a cancel. Both text boxes are cleaned by
''' SansLesInterdits on every change, and the identification box also rejects typed punctuation
''' before it appears. Enter walks focus from identification to description, then to the checkbox
''' and OK; Escape moves focus to Annuler, where a second Escape closes the form.
''' </summary>
Public Class Form_Taureaux_Edition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cancel, Escape or closing the window leave signal untouched, so a reused form instance keeps
    ''' any earlier "OK".
    ''' </summary>
    Public signal As String

    Private Sub Form_Taureaux_Edition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Couleur à partir de Module1
        Me.BackColor = cool

        Dim HelpProvider1 As New HelpProvider

        ' définir le nom du fichier d'aide
        HelpProvider1.HelpNamespace = NomFichierAide
        ' spécifier pour la form la rubrique correspondante (voir mot-clé)
        HelpProvider1.SetHelpKeyword(Me, "Liste des taureaux prioritaires")
        ' adapter la navigation de l'aide à l'utilisation
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        ' facultatif => associer un mot-clé à rechercher
        ' dans la rubrique spécifiée par le mot-clé
        HelpProvider1.SetHelpString(Me, "Liste des taureaux prioritaires")
    End Sub

    Private Sub BT_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_OK.Click

        ' An empty identification always blocks saving.
        If (TB_IDTaureau.Text = "") Then
            MsgBox("Le champ identification du taureau doit contenir de l'information.", MsgBoxStyle.Exclamation)
            TB_IDTaureau.Focus()
            Exit Sub
        End If
        Dim reponsecomptage As Integer
        ' A format failure from ValidNoTaureau is only a warning: Yes saves anyway, No returns
        ' focus to the identification box without closing.
        If ValidNoTaureau(TB_IDTaureau.Text) = False Then
            reponsecomptage = MsgBox("Le format de l'identification du taureau n'est pas valide. Voulez-vous l'enregistrer quand même ? ", MsgBoxStyle.YesNo)
            If reponsecomptage = MsgBoxResult.No Then
                TB_IDTaureau.Focus()
                Exit Sub
            End If
        End If
        ' Set before Close so the value is already in place once the form has closed.
        signal = "OK"
        Me.Close()
    End Sub

    Private Sub BT_annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_annuler.Click
        Me.Close()
    End Sub

    Private Sub TB_IDTaureau_TextChanged(ByVal sender As Object,
            ByVal e As System.EventArgs) Handles TB_IDTaureau.TextChanged,
            TBDesc.TextChanged
        ' Assigning Text moves the caret, so its position is saved and clamped to the new length;
        ' for example, a caret at 5 in text shortened to 3 goes back to 3.
        Dim PosCurseur As Integer = sender.SelectionStart
        sender.Text = SansLesInterdits(sender.Text, True)
        If PosCurseur > Len(sender.Text) Then PosCurseur = Len(sender.Text)
        If PosCurseur > 0 Then sender.SelectionStart = PosCurseur
    End Sub

    Private Sub TB_IDTaureau_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_IDTaureau.KeyPress

        'Enleve les espaces enfin essayer
        Select Case e.KeyChar
            ' This filter sees typed characters only, and only in the identification box; pasted
            ' text is cleaned by the TextChanged handler alone.
            Case " "c, "!"c, """"c, "$"c, "%"c, "&"c, "'"c, "*"c, "+"c, ","c, "/"c, _
            ":"c, ";"c, "<"c, "="c, ">"c, "?"c, "@"c, "["c, "\"c, "]"c, "^"c, "_"c, _
            "`"c, "{"c, "|"c, "}"c, "~"c, "¢"c, "£"c, "¤"c, "¦"c, "¬"c, ChrW(173), _
            "¯"c, "±"c, "²"c, "³"c, "´"c, "¼"c, "½"c, "¾"c
                e.Handled = True
        End Select
    End Sub

    Private Sub Deplacement(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_IDTaureau.KeyDown, BT_OK.KeyDown, _
    TBDesc.KeyDown, CBFlag.KeyDown
        If e.KeyValue = CStr(Keys.Escape) Then
            BT_annuler.Focus()
        End If

        ' BT_OK has no branch here, so Enter on it is left to the button itself.
        If e.KeyValue = CStr(Keys.Enter) Then
            If sender Is TB_IDTaureau Then
                TBDesc.Focus()
            End If
            If sender Is TBDesc Then
                CBFlag.Focus()
            End If
            If sender Is CBFlag Then
                BT_OK.Focus()
            End If
        End If
    End Sub

    Private Sub BT_annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_annuler.KeyDown
        If e.KeyValue = CStr(Keys.Escape) Then Me.Close()
    End Sub

End Class
