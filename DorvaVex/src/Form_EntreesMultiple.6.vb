Imports System
Imports System.Data.OleDb
Imports ClasseDSA.ClassDSADate
Imports System.Data.SqlClient


Partial Public Class Form_EntreesMultiple
    Inherits System.Windows.Forms.Form

    Private Sub Bt_trouver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_trouver.Click
        Dim Recherche, ChaineRecherche As String
        Dim LigneEnCours, NumeroColonne, NombrecolonneRecherche As Integer

        Dim NumeroLigne, TrouvePresent As Integer
        LigneEnCours = Me.DataGrid1.CurrentRowIndex
        Recherche = InputBox("Tapez un chaîne de caractères qui sera recherchée dans la liste de sélection des animaux.", "Recherche dans la liste de sélection des animaux")
        Recherche = Strings.UCase(Recherche)
        ChaineRecherche = ""
        ' Input and cells are both uppercased, so the match ignores case. Empty or all-blank input
        ' ends the search, and so does Cancel, since InputBox then returns an empty string.
        If Trim(Recherche) = ChaineRecherche Then Exit Sub
        NombrecolonneRecherche = 2
        TrouvePresent = 0
        ' The scan runs column by column, so all rows of column 2 come before column 3. A row that
        ' matches in two columns is offered twice.
        For NumeroColonne = 2 To 4
            For NumeroLigne = 0 To Me.das1.Tables("animalListe").Rows.Count - 1

                If InStr(CStr(Module1.Ucase(CStr(Me.DataGrid1.Item(NumeroLigne, NumeroColonne)))), Recherche) > 0 Then
                    TrouvePresent = TrouvePresent + 1
                    Me.DataGrid1.UnSelect(LigneEnCours)
                    Me.DataGrid1.CurrentRowIndex = NumeroLigne
                    Me.DataGrid1.Select(NumeroLigne)
                    Me.DataGrid1.Focus()
                    Me.DataGrid1.Refresh()
                    ' Only OK clears the selection and resumes the scan; Cancel leaves the found row
                    ' selected.
                    If MsgBox("Voulez-vous continuer la recherche plus loin dans la liste ?", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
                        Exit Sub
                    Else
                        Me.DataGrid1.UnSelect(NumeroLigne)
                    End If

                End If
            Next
        Next
        If TrouvePresent = 0 Then
            MsgBox("Aucune occurrence de la chaîne recherchée n'a été trouvée dans la liste.", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub BT_vuProtocole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_vuProtocole.Click
        Dim Cp As Integer
        Dim frm As New Form_ProtocoelVoir
        ' "00-00-0000" means no date: the window gets an empty date and no check runs. Otherwise,
        ' text that DateToJulien cannot convert stops here with a message and returns focus to
        ' TBDate.
        If Me.TBDate.Text <> "00-00-0000" Then
            frm.dateEntre = Me.TBDate.Text
            Try
                Cp = CInt(Module1.ClassDSADate.DateToJulien(Me.TBDate.Text))
            Catch
                Me.Cursor = Cursors.Default
                MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
                Me.TBDate.Focus()
                frm.Dispose()
                Exit Sub
            End Try
        Else
            frm.dateEntre = ""
        End If
        frm.LigneProtocol = Extraire(Me.CBprotocoles.Text, Chr(1), 3)
        With frm
            .Text = .Text + (" : " + Trim(Extraire(Me.CBprotocoles.Text, Chr(1), 1)) + "    Description : " & Extraire(Me.CBprotocoles.Text, Chr(1), 2))
        End With
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub CBprotocoles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBprotocoles.SelectedIndexChanged
        If Me.CBprotocoles.Text <> "" Then
            Me.TBEnter.Text = "RX\"
            Me.TB_Detail.Enabled = False
            Me.TB_Detail.Text = Extraire(CBprotocoles.Text, Chr(1), 3)
        Else
            Me.TBEnter.Text = ""
            TB_Detail.Text = ""
        End If
    End Sub

    Private Sub DataGrid1_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles DataGrid1.Navigate
    End Sub

End Class
