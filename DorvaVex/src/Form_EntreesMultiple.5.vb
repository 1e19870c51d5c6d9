Imports ClasseDSA

Partial Public Class Form_EntreesMultiple
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
#End Region

    Private Sub BTOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTOK.Click
        '----------------------Contrôles des saisies de date-------------------
        If TBDate.Text = "00-00-0000" Then MsgBox("Inscrivez une date. " & vbCr & "Cette date sera appliquée pour toutes les lignes de la grille.", MsgBoxStyle.Information) : TBDate.Focus() : Exit Sub
        If TBEnter.Text = "" Then MsgBox("Vous devez choisir une action à inscrire dans la section Action à inscrire", MsgBoxStyle.Information) : Exit Sub
        Dim JulianDateForMySql As String
        Try
            ' The date is converted before the confirmation box, so a date that DateToJulien
            ' rejects stops the operation before any row is touched. The integer result is stored
            ' as text because ajouterUnEnregistrement receives it as a string.
            JulianDateForMySql = CInt(ClassDSADate.DateToJulien(TBDate.Text))
        Catch
            Me.Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            TBDate.Focus()
            Exit Sub
        End Try
        Dim MsgERR As String
        Dim DsaEntreeMultiple As EntreesMultiple
        'contrôle de la viabilté de la config pour la table entree
        Dim I, CompteurERR, CompteurOK As Integer
        Dim nombredelignes As Integer
        Dim DataT As DataTable
        ' The code shown to the user is the same TBEnter & TB_Detail concatenation that is saved,
        ' for example "COND|" & "2.5" gives "COND|2.5".
        If MsgBox("Le code """ & TBEnter.Text & TB_Detail.Text & """ sera enregistré pour tous les animaux de la liste, en date du " & TBDate.Text & vbCr & vbCr & "Voulez-vous procéder à l'enregistrement?", MsgBoxStyle.YesNo, "Confirmation") <> MsgBoxResult.Yes Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        DataT = CType(DataGrid2.DataSource, DataTable)
        CompteurOK = 0
        CompteurERR = 0
        DsaEntreeMultiple = New EntreesMultiple
        ' Holds the last index, not the count, which is why the caption later adds 1 back to show
        ' the total.
        nombredelignes = DataT.Rows.Count - 1
        ' Walks from the last row to the first, so a row removed by Delete cannot shift the index
        ' of a row not yet visited.
        For I = DataT.Rows.Count - 1 To 0 Step -1
            ' If anything in this block throws, the row is counted as failed and the exception
            ' message is written into its Message column.
            Try
                ' Column 0 holds the animal identifier. An empty return from ENG_Regie means the
                ' entry was recorded; any other text is the reason it was refused.
                MsgERR = ENG_Regie(CStr(DataT.Rows(I).Item(0)), TBDate.Text, TBEnter.Text & TB_Detail.Text, "")
                If MsgERR = "" Then
                    ' The log entry is written only after ENG_Regie succeeds and only when
                    ' TableEXISTE is true. An empty message marks a success in the log.
                    If DsaEntreeMultiple.TableEXISTE Then DsaEntreeMultiple.ajouterUnEnregistrement(CStr(DataT.Rows(I).Item(0)), JulianDateForMySql, TBEnter.Text & TB_Detail.Text, "")
                    CompteurOK = CompteurOK + 1
                    ' Successful rows leave the grid, so after a partial failure only the failed
                    ' animals remain for a later attempt.
                    DataT.Rows(I).Delete()
                Else
                    ' Failed rows are logged too, with the same message prefix that is written
                    ' into the grid.
                    If DsaEntreeMultiple.TableEXISTE Then DsaEntreeMultiple.ajouterUnEnregistrement(CStr(DataT.Rows(I).Item(0)), JulianDateForMySql, TBEnter.Text & TB_Detail.Text, "--ERREUR!! : " & MsgERR)
                    ' Column 4 is the "Message" column named in the error dialog below. The
                    ' attempted code is appended so the user can see which action failed.
                    DataT.Rows(I).Item(4) = "--ERREUR!! : " & MsgERR & " (" & TBEnter.Text & TB_Detail.Text & ")"
                    CompteurERR = CompteurERR + 1
                End If
            Catch ex As Exception
                CompteurERR = CompteurERR + 1
                DataT.Rows(I).Item(4) = "--ERREUR!! : " & ex.Message & " (" & TBEnter.Text & TB_Detail.Text & ")"
            End Try
        Next I

        ' CBool of a counter is False only when it is zero, so this branch means no row failed.
        If CBool(CompteurERR) = False Then
            MsgBox("Opération terminée sans erreur.", MsgBoxStyle.Information)
            TBDate.Text = "00-00-0000"
            TBEnter.Text = ""
            ' Only the inputs are reset here; the successful rows have already been removed from
            ' the grid.
            TB_Detail.Enabled = False
            TB_Detail.Text = ""
            flagLignesEnERR = False
            RB_VACC.Checked = False
            RB_VERM.Checked = False
            RB_Parage.Checked = False
            RB_Ecornage.Checked = False
            RBTar.Checked = False
            RBCond.Checked = False
            Panel12.Enabled = True
            Panel7.Enabled = True
            CBALL.Checked = False
            ' Clears the selections through ToutDecocher after CBALL is unchecked, so the next
            ' operation starts with nothing selected.
            ToutDecocher()
        Else
            flagLignesEnERR = True
            ' Example: 10 rows, 7 recorded and 3 refused give nombredelignes = 9, and the caption
            ' reads "7/10 ... 3 erreur(s)".
            DataGrid2.CaptionText = "Liste des animaux sélectionnés     " & CType(CompteurOK, String) & "/" & CType(nombredelignes + 1, String) & " enregistrés correctement.   " & CType(CompteurERR, String) & " erreur(s) non enregistrée(s).   "
            BtREstart.Visible = True
            ' The selection panels, date and OK button stay disabled until BtREstart is clicked,
            ' which keeps the failed rows from being resubmitted without a fresh choice of action
            ' and date.
            Panel12.Enabled = False
            Panel7.Enabled = False
            TBDate.Enabled = False
            BTOK.Enabled = False
            MsgBox("Certaines lignes n'ont pas pu être enregistrées" & Chr(13) & "Consultez la colonne ""Message"" de la grille pour connaître la raison de l'erreur." & Chr(13) & Chr(13) & "Cliquez sur ""Poursuivre >>"" pour effectuer une autre opération.", MsgBoxStyle.Critical, "Erreur d'enregistrement")
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Leaves the error state set by BTOK_Click. It re-enables everything that path disabled,
    ''' restores the blank date, clears the action and selections, and hides the vaccine and
    ''' deworming combo boxes.
    ''' </summary>
    Private Sub BtREstart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtREstart.Click
        BtREstart.Visible = False
        BTOK.Enabled = True
        DataGrid2.CaptionText = "Liste des animaux sélectionnés"
        TBDate.Text = "00-00-0000"
        TBEnter.Text = ""
        TB_Detail.Enabled = False
        TB_Detail.Text = ""
        CBVacc.Visible = False
        CBVerm.Visible = False
        flagLignesEnERR = False
        RB_VACC.Checked = False
        RB_VERM.Checked = False
        RB_Parage.Checked = False
        RB_Ecornage.Checked = False
        RBTar.Checked = False
        RBCond.Checked = False
        TBDate.Enabled = True
        Panel12.Enabled = True
        Panel7.Enabled = True
        CBALL.Checked = False
        ToutDecocher()
    End Sub
    ''' <summary>
    ''' Parks all six option group boxes on PanelInvisible, then moves only the requested one onto
    ''' PanelVisible at a fixed spot. Only one option box is ever shown at a time. Passing Nothing
    ''' hides them all, which is what actions that need no extra value, such as dehorning or
    ''' trimming, use.
    ''' </summary>
    Private Sub AfficheCombobox(ByVal sender As GroupBox)
        GBTar.Parent = PanelInvisible
        GBCond.Parent = PanelInvisible
        GBVacc.Parent = PanelInvisible
        GBVERM.Parent = PanelInvisible
        GBVitam.Parent = PanelInvisible
        GBProtocoles.Parent = PanelInvisible

        If sender Is Nothing Then Exit Sub
        sender.Parent = PanelVisible
        sender.Top = 2
        sender.Left = 1
    End Sub
    ''' <summary>
    ''' One handler serves every action radio button. It runs both when a button is checked and when
    ''' it is unchecked, so each branch tests the current Checked state and only the checked button
    ''' writes TBEnter and TB_Detail.
    ''' </summary>
    Private Sub RB_Ecornage_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RB_Ecornage.CheckedChanged, _
                                RB_Parage.CheckedChanged, RB_VERM.CheckedChanged, RB_VACC.CheckedChanged, RBTar.CheckedChanged, RBCond.CheckedChanged, RB_vitam.CheckedChanged, RB_Protocoles.CheckedChanged
        If RB_Protocoles.Checked Then
            If CBprotocoles.Text <> "" Then
                ' A protocol's code is the fixed prefix "RX\". The detail comes from field 3 of
                ' the Chr(1)-separated combo text and is locked from editing.
                TBEnter.Text = "RX\"
                TB_Detail.Enabled = False
                TB_Detail.Text = Extraire(CBprotocoles.Text, Chr(1), 3)
            Else
                TBEnter.Text = ""
                TB_Detail.Text = ""
            End If
            AfficheCombobox(GBProtocoles)
        End If
        If RB_Ecornage.Checked Then
            ' Dehorning and hoof trimming are saved as a bare code with no detail, so TB_Detail is
            ' emptied and disabled.
            TBEnter.Text = "ECN"
            TB_Detail.Text = ""
            TB_Detail.Enabled = False
            AfficheCombobox(Nothing)
        End If
        If RB_Parage.Checked Then
            TB_Detail.Text = ""
            TB_Detail.Enabled = False
            TBEnter.Text = "PARE"
            AfficheCombobox(Nothing)
        End If
        If RB_VACC.Checked Then
            AfficheCombobox(GBVacc)
            If CBVacc.Text <> "" Then
                ' The vaccine combo text is read with Extraire on Chr(1), field 2, then split on
                ' "|". Part 1 plus "|" becomes the prefix and part 2 becomes the editable detail.
                ' Deworming, medication and vitamins below follow the same pattern.
                TBEnter.Text = Extraire(Extraire(CBVacc.Text, Chr(1), 2), "|", 1) & "|"
                TB_Detail.Enabled = True
                TB_Detail.Text = Extraire(Extraire(CBVacc.Text, Chr(1), 2), "|", 2)
            Else
                TBEnter.Text = ""
                TB_Detail.Enabled = False
                TB_Detail.Text = ""
            End If
        End If
        If RB_VERM.Checked Then
            AfficheCombobox(GBVERM)
            If CBVerm.Text <> "" Then
                TBEnter.Text = Extraire(Extraire(CBVerm.Text, Chr(1), 2), "|", 1) & "|"
                TB_Detail.Enabled = True
                TB_Detail.Text = Extraire(Extraire(CBVerm.Text, Chr(1), 2), "|", 2)
            Else
                TBEnter.Text = ""
                TB_Detail.Enabled = False
                TB_Detail.Text = ""
            End If
        End If
        If RBCond.Checked Then
            ' Cond starts as Nothing. += on Nothing yields just the appended text, and an
            ' unmatched combo text leaves Nothing, which VB treats as equal to "" in the test
            ' below.
            Dim Cond As String
            AfficheCombobox(GBCond)
            Select Case CBCond.Text
                ' Each display label carries both the 5-point and the 9-point scale; only the
                ' 5-point value is saved. For example, "2.5/5  ou  4/9" gives "COND|2.5", so the
                ' prefix is "COND|" and the detail is "2.5".
                Case "   1/5  ou  1/9" : Cond += "COND|1"
                Case "1.5/5  ou  2/9" : Cond += "COND|1.5"
                Case "   2/5  ou  3/9" : Cond += "COND|2"
                Case "2.5/5  ou  4/9" : Cond += "COND|2.5"
                Case "   3/5  ou  5/9" : Cond += "COND|3"
                Case "3.5/5  ou  6/9" : Cond += "COND|3.5"
                Case "   4/5  ou  7/9" : Cond += "COND|4"
                Case "4.5/5  ou  8/9" : Cond += "COND|4.5"
                Case "   5/5  ou  9/9" : Cond += "COND|5"
            End Select
            If Not Cond = "" Then
                TBEnter.Text = Extraire(Cond, "|", 1) & "|"
                TB_Detail.Enabled = True
                TB_Detail.Text = Extraire(Cond, "|", 2)
            Else
                TBEnter.Text = ""
                TB_Detail.Enabled = False
                TB_Detail.Text = ""
            End If
        End If
        If RBTar.Checked Then
            AfficheCombobox(GBTar)
            ' This option alone has a usable default: with no combo choice the code is the bare
            ' "TAR". A combo choice replaces it with a prefix and detail.
            TBEnter.Text = "TAR"
            TB_Detail.Text = ""
            TB_Detail.Enabled = False
            If CB_INFM.Text <> "" Then
                TBEnter.Text = Extraire(Extraire(CB_INFM.Text, Chr(1), 2), "|", 1) & "|"
                TB_Detail.Enabled = True
                TB_Detail.Text = Extraire(Extraire(CB_INFM.Text, Chr(1), 2), "|", 2)
            End If
        End If
        If RB_vitam.Checked Then
            AfficheCombobox(GBVitam)
            If CBVitam.Text <> "" Then
                TBEnter.Text = Extraire(Extraire(CBVitam.Text, Chr(1), 2), "|", 1) & "|"
                TB_Detail.Enabled = True
                TB_Detail.Text = Extraire(Extraire(CBVitam.Text, Chr(1), 2), "|", 2)
            Else
                TBEnter.Text = ""
                TB_Detail.Enabled = False
                TB_Detail.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Choosing from the combo also checks its radio button, so the user can skip clicking the
    ''' button. If the button was already checked, setting it again raises no CheckedChanged, so the
    ''' code is computed here directly.
    ''' </summary>
    Private Sub CBVerm_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBVerm.SelectedIndexChanged
        RB_VERM.Checked = True
        If CBVerm.Text <> "" Then
            TBEnter.Text = Extraire(Extraire(CBVerm.Text, Chr(1), 2), "|", 1) & "|"
            TB_Detail.Enabled = True
            TB_Detail.Text = Extraire(Extraire(CBVerm.Text, Chr(1), 2), "|", 2)
        Else
            TBEnter.Text = ""
            TB_Detail.Enabled = False
            TB_Detail.Text = ""
        End If
    End Sub

    Private Sub CBVacc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBVacc.SelectedIndexChanged
        RB_VACC.Checked = True
        If CBVacc.Text <> "" Then
            TBEnter.Text = Extraire(Extraire(CBVacc.Text, Chr(1), 2), "|", 1) & "|"
            TB_Detail.Enabled = True
            TB_Detail.Text = Extraire(Extraire(CBVacc.Text, Chr(1), 2), "|", 2)
        Else
            TBEnter.Text = ""
            TB_Detail.Enabled = False
            TB_Detail.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Rebuilding the animal list is delegated entirely to ListeAnimaux.
    ''' </summary>
    Private Sub BTFiltre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTFiltre.Click
        ListeAnimaux()
    End Sub

    Private Sub CB_INFM_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CB_INFM.SelectedIndexChanged
        RBTar.Checked = True
        If CB_INFM.Text <> "" Then
            TBEnter.Text = Extraire(Extraire(CB_INFM.Text, Chr(1), 2), "|", 1) & "|"
            TB_Detail.Enabled = True
            TB_Detail.Text = Extraire(Extraire(CB_INFM.Text, Chr(1), 2), "|", 2)
        Else
            ' Clearing the treatment choice falls back to the plain "TAR" code rather than an
            ' empty one, matching the radio handler.
            TBEnter.Text = "TAR"
            TB_Detail.Text = ""
            TB_Detail.Enabled = False
        End If
    End Sub
    '***********************************************************************************************
    Private Sub CBCond_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBCond.SelectedIndexChanged
        Dim Cond As String
        RBCond.Checked = True
        Select Case CBCond.Text
            Case "   1/5  ou  1/9" : Cond += "COND|1"
            Case "1.5/5  ou  2/9" : Cond += "COND|1.5"
            Case "   2/5  ou  3/9" : Cond += "COND|2"
            Case "2.5/5  ou  4/9" : Cond += "COND|2.5"
            Case "   3/5  ou  5/9" : Cond += "COND|3"
            Case "3.5/5  ou  6/9" : Cond += "COND|3.5"
            Case "   4/5  ou  7/9" : Cond += "COND|4"
            Case "4.5/5  ou  8/9" : Cond += "COND|4.5"
            Case "   5/5  ou  9/9" : Cond += "COND|5"
        End Select
        If Not Cond = "" Then
            TBEnter.Text = Extraire(Cond, "|", 1) & "|"
            TB_Detail.Enabled = True
            TB_Detail.Text = Extraire(Cond, "|", 2)
        Else
            TBEnter.Text = ""
            TB_Detail.Enabled = False
            TB_Detail.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Filters the typed detail through SansLesInterdits after every key, then puts the caret back.
    ''' If characters were removed, the old position is clamped to the new length; for example,
    ''' caret 5 with text shrunk to 3 characters becomes 3.
    ''' </summary>
    Private Sub TB_Detail_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_Detail.KeyUp
        Dim position As Integer

        ' sender is typed Object, so SelectionStart and Text are resolved by late binding at run
        ' time.
        position = CInt(sender.SelectionStart)
        sender.Text = SansLesInterdits(sender.Text, True)
        If position > Len(sender.Text) Then position = Len(sender.Text)
        sender.SelectionStart = position
    End Sub
    '**********************************************
    Private Sub CBVitam_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBVitam.SelectedIndexChanged
        RB_vitam.Checked = True
        If CBVitam.Text <> "" Then
            TBEnter.Text = Extraire(Extraire(CBVitam.Text, Chr(1), 2), "|", 1) & "|"
            TB_Detail.Enabled = True
            TB_Detail.Text = Extraire(Extraire(CBVitam.Text, Chr(1), 2), "|", 2)
        Else
            TBEnter.Text = ""
            TB_Detail.Enabled = False
            TB_Detail.Text = ""
        End If
    End Sub
    '***************************************************************
    Private Sub Form_EntreesMultiple_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyValue is an integer and is compared with the key's value converted to text, so the
        ' comparison is made numerically after conversion.
        If e.KeyValue = CStr(System.Windows.Forms.Keys.Escape) Then
            BTAnnuler.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Closing with Escape takes two presses: the first, anywhere on the form, moves focus to
    ''' BTAnnuler, and the second, handled here, closes the form.
    ''' </summary>
    Private Sub BTAnnuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BTAnnuler.KeyDown
        If e.KeyValue = CStr(System.Windows.Forms.Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus along a fixed chain: selection fields, then filter, then the action
    ''' options, then the date, then OK. Each sender matches at most one test, because moving focus
    ''' does not change sender.
    ''' </summary>
    Private Sub Deplacement(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid1.KeyDown, DataGrid2.KeyDown, LBDossier.KeyDown, TBAge1.KeyDown, TBAge2.KeyDown, TBJEL1.KeyDown, TBJEL2.KeyDown, TBEnter.KeyDown, CBALL.KeyDown, BTOK.KeyDown, CBVacc.KeyDown, CBVerm.KeyDown, RB_Ecornage.KeyDown, RB_Parage.KeyDown, RB_VERM.KeyDown, RB_VACC.KeyDown, BtREstart.KeyDown, RBTar.KeyDown, RBCond.KeyDown, CBCond.KeyDown, CB_INFM.KeyDown, TB_Detail.KeyDown, CBVitam.KeyDown, RB_vitam.KeyDown, Panel13.KeyDown, CBprotocoles.KeyDown, RB_Protocoles.KeyDown
        'Gestion du clavier : passage d'un champ à l'autre
        If e.KeyValue = CStr(System.Windows.Forms.Keys.Escape) Then
            BTAnnuler.Focus()
        End If
        If e.KeyValue = CStr(System.Windows.Forms.Keys.Return) Then
            If sender Is CBALL Then DataGrid1.Focus()
            If sender Is DataGrid1 Then TBJEL1.Focus()
            If sender Is TBJEL1 Then TBJEL2.Focus()
            If sender Is TBJEL2 Then TBAge1.Focus()
            If sender Is TBAge1 Then TBAge2.Focus()
            If sender Is TBAge2 Then BTFiltre.Focus()
            If sender Is BTFiltre Or sender Is LBDossier Then Panel13.Focus()
            ' Actions with no option box jump straight to the date. Those with a combo go to the
            ' combo first, and the combo then leads to the date.
            If sender Is RB_Ecornage Or sender Is RB_Parage Then TBDate.Focus()
            If sender Is RB_VERM Then CBVerm.Focus()
            If sender Is CBVerm Then TBDate.Focus()
            If sender Is RBTar Then CB_INFM.Focus()
            If sender Is CB_INFM Then TBDate.Focus()
            If sender Is RB_VACC Then CBVacc.Focus()
            If sender Is CBVacc Then TBDate.Focus()
            If sender Is RBCond Then CBCond.Focus()
            If sender Is CBCond Then TBDate.Focus()
            If sender Is RB_vitam Then CBVitam.Focus()
            If sender Is CBVitam Then TBDate.Focus()
            '---
            If sender Is RB_Protocoles Then CBprotocoles.Focus()
            If sender Is CBprotocoles Then TBDate.Focus()
            '----
            If sender Is TB_Detail Then BTOK.Focus()
            If sender Is DataGrid2 Then BTOK.Focus()
        End If
    End Sub

End Class
