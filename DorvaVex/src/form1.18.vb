Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Math
Imports System.Management
Imports RentaRen
Imports VISMLib
Imports System.IO.File
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices.Marshal
Imports AbaleZipLibrary


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Code généré par le Concepteur de Windows Form "

#End Region
    ' Par défaut, la date de début égale à la date de fin.
    ' Par défaut, le code de produit du début est le même que celui de fin.
#Region "BOUTON_TEMPORAIRE_ENTRÉE_DONNÉE"


    Private Sub TBEnter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBEnter.KeyDown
        ' Escape abandons the entry: focus returns to the record list and LBDossier_Click runs
        ' again so the list is redrawn.
        If e.KeyValue = "27" Then
            LBDossier.Focus()
            LBDossier_Click(sender, e)
        End If

        ' Enter validates the entry. The text is trimmed and stripped by SansLesInterdits before
        ' the date is parsed, so ecverif only ever sees the cleaned text.
        If e.KeyValue = 13 Then
            ' When Barre is set, no entry is accepted. The handler returns before the wait cursor
            ' is set, so the cursor never needs resetting on this path.
            If Barre Then MsgBox("L'entrée de donnée est présentement barrée.", MsgBoxStyle.Exclamation) : Exit Sub
            Dim DateDE As Integer
            Me.Cursor = Cursors.WaitCursor
            TBEnter.Text = Trim(TBEnter.Text)
            TBEnter.Text = SansLesInterdits(TBEnter.Text, False)
            Try
                ' A date that ClassDSADate.DateToJulien cannot convert throws. The Catch below
                ' turns that into a message and puts the caret at the start of the date box so it
                ' can be retyped.
                DateDE = ClassDSADate.DateToJulien(TBenterDate.Text)
                'Fonction de changement de la date au format juliène
            Catch
                Me.Cursor = Cursors.Default
                MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée") : TBenterDate.Focus() : TBenterDate.SelectionStart = 0 : TBenterDate.SelectionLength = 0 : Exit Sub 'Message d'erreur
            End Try
            Dim DateAC As Integer = ClassDSADate.DateToJulien(Format(Today(), "dd-MM-yyyy"))
            ' ecverif reports its result in the first character. A leading "0" means accepted; any
            ' other first character marks a failure, and the rest of the string is the message to
            ' show.
            Dim FAL As String = ecverif(TBEnter.Text, DateduDebut.ToString, codePduDebut, DateDE.ToString, vaani) 'Fonction qui trie le message pour le placer justement
            If FAL.StartsWith("0") Then 'Si le message commence par 0, le message est bon
                ' The filter is reset to its first entry before the record is rebuilt, so the new
                ' event is visible whatever filter was active.
                CBfiltre.SelectedIndex = 0
                Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
                LBDossier_Click(sender, e)
                LBDossier.Focus()
            Else
                ' Substring(1) drops the status character. A result of "1X" shows only "X".
                MsgBox(FAL.Substring(1), MsgBoxStyle.Critical)
                'Affiche le message d'erreur
                Me.Cursor = Cursors.Default
                ' The caret goes to the end of the entry so the user can correct or extend it
                ' without retyping.
                TBEnter.Focus() : TBEnter.SelectionStart = Len(TBEnter.Text) : TBEnter.SelectionLength = 0
                'Sert à remettre le curseur à placer lorsqu'on ajoute un code au bout de ce qui a été entré
            End If
        End If

        ' Si l'utilisateur choisit le raccourci-clavier Ctrl+M,
        '                      Ou
        ' Si l'utilisateur choisit le raccourci-clavier Ctrl+0 (ou 1,2,3...),
        '                       Ou
        ' Si l'utilisateur choisit le raccourci-clavier Ctrl+A,B,C,D,F...
        '
        ' Le Curseur sera placé à la fin de l'entrée dans la grille de saisie prévue
        ' pour la prise des données afin de faciliter l'ajout de l'intervention 
        ' associée au Macro.

        Dim FinAvantMacro As Integer = Len(TBEnter.Text)

        ' Ctrl shortcuts append a saved phrase to the entry, preceded by a backslash separator.
        ' Ctrl plus a digit selects Macro(0) to Macro(9), and letters select Macro(10) to
        ' Macro(29).
        If e.Control = True Then
            Select Case e.KeyCode
                ' KeyCode minus 48 gives the digit. Ctrl+3 has key code 51, and 51 - 48 = 3, so it
                ' appends Macro(3).
                Case 48 To 57
                    TBEnter.Text = TBEnter.Text & "\" & Macro(e.KeyCode - 48)
                Case 77 ' "M"
                    Me.Cursor = Cursors.WaitCursor
                    ' Ctrl+M opens the phrase picker with FalgInteraction set to True. Whatever it
                    ' returns in InteractionRetour is appended; an empty return leaves the entry
                    ' unchanged.
                    Dim FMacro As New FormMacro
                    FMacro.FalgInteraction = True
                    FMacro.ShowDialog()
                    If FMacro.InteractionRetour <> "" Then
                        TBEnter.Text = TBEnter.Text & "\" & FMacro.InteractionRetour
                        TBEnter.SelectionStart = Len(TBEnter.Text) : TBEnter.SelectionLength = 0
                    End If
                    Me.Cursor = Cursors.Default
                    ' The handler returns here because the caret has already been placed inside
                    ' the Ctrl+M branch.
                    Exit Sub
                ' Letters map in order, with gaps: A=10, B=11, D=12, E=13 and so on up to Y=29. C,
                ' H, M, V, X and Z are not mapped to a phrase, so Ctrl+C, Ctrl+V, Ctrl+X and
                ' Ctrl+Z keep their normal text-box behaviour.
                Case 65 ' "A"
                    TBEnter.Text = TBEnter.Text & "\" & Macro(10)
                Case 66
                    TBEnter.Text = TBEnter.Text & "\" & Macro(11)
                Case 68
                    TBEnter.Text = TBEnter.Text & "\" & Macro(12)
                Case 69
                    TBEnter.Text = TBEnter.Text & "\" & Macro(13)
                Case 70
                    TBEnter.Text = TBEnter.Text & "\" & Macro(14)
                Case 71
                    TBEnter.Text = TBEnter.Text & "\" & Macro(15)
                Case 73
                    TBEnter.Text = TBEnter.Text & "\" & Macro(16)
                Case 74
                    TBEnter.Text = TBEnter.Text & "\" & Macro(17)
                Case 75
                    TBEnter.Text = TBEnter.Text & "\" & Macro(18)
                Case 76
                    TBEnter.Text = TBEnter.Text & "\" & Macro(19)
                Case 78
                    TBEnter.Text = TBEnter.Text & "\" & Macro(20)
                Case 79
                    TBEnter.Text = TBEnter.Text & "\" & Macro(21)
                Case 80
                    TBEnter.Text = TBEnter.Text & "\" & Macro(22)
                Case 81
                    TBEnter.Text = TBEnter.Text & "\" & Macro(23)
                Case 82
                    TBEnter.Text = TBEnter.Text & "\" & Macro(24)
                Case 83
                    TBEnter.Text = TBEnter.Text & "\" & Macro(25)
                Case 84
                    TBEnter.Text = TBEnter.Text & "\" & Macro(26)
                Case 85
                    TBEnter.Text = TBEnter.Text & "\" & Macro(27)
                Case 87
                    TBEnter.Text = TBEnter.Text & "\" & Macro(28)
                Case 89
                    TBEnter.Text = TBEnter.Text & "\" & Macro(29)
            End Select
            ' FinAvantMacro is the length before the shortcut. The caret jumps to the end only
            ' when a phrase was actually appended, so an unmapped Ctrl combination does not move
            ' it.
            If FinAvantMacro < Len(TBEnter.Text) Then
                TBEnter.SelectionStart = Len(TBEnter.Text) : TBEnter.SelectionLength = 0
            End If
        End If
    End Sub

#End Region

#Region "Ecran"

#Region "Dossier_Animal"


    Private Sub LBDossier_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LBDossier.KeyDown
        ' Key value 16 is Shift. Pressing Shift on the record list acts like a double-click on the
        ' selected line.
        If e.KeyValue.ToString = "16" Then LBDossier_DoubleClick(sender, e)
        ' Enter moves forward to the date box with the caret at the start, ready for SetFromatDate
        ' to overwrite from the first position.
        If e.KeyValue = 13 Then TBenterDate.Focus() : TBenterDate.SelectionStart = 0 : TBenterDate.SelectionLength = 0
        ' Escape steps back from the record list to the animal grid.
        If e.KeyValue = "27" Then DGAnimaux.Focus()
    End Sub
#End Region

#Region "Menu Principal"


    Private Sub TBenterDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBenterDate.KeyDown
        ' Delete is marked handled, so the fixed date layout cannot be shortened by deleting
        ' characters.
        If e.KeyValue = Keys.Delete Then e.Handled = True
        If e.KeyValue = "13" Then TBEnter.Focus() : TBEnter.SelectionStart = Len(TBEnter.Text) : TBEnter.SelectionLength = 0
        If e.KeyValue = "27" Then LBDossier.Focus() : LBDossier_Click(sender, e)
    End Sub

    Private Sub TBenterDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBenterDate.KeyPress
        ' Backspace is suppressed for the same reason. Editing the date happens only by typing
        ' over its digits.
        If Asc(e.KeyChar) = Keys.Back Then e.Handled = True : Exit Sub
        Dim TT As Char() = TBenterDate.Text.ToCharArray
        Select Case e.KeyChar
            Case "0"c To "9"c, CChar("27")
                ' SetFromatDate writes the digit into the formatted date and returns the new caret
                ' position, which is applied straight away.
                TBenterDate.SelectionStart = SetFromatDate(TBenterDate, CShort(TBenterDate.SelectionStart), e.KeyChar, TBenterDate.Text)
            Case Else
                e.Handled = True
        End Select
        ' Every key press is marked handled, so the text box never inserts a character itself;
        ' only SetFromatDate changes the date text.
        e.Handled = True
    End Sub

#End Region

#Region "Boutons actions"


    Private Sub DGAnimaux_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGAnimaux.KeyDown
        ' Any key pressed on the animal grid sends focus to the search box CBLookFor, so typing
        ' starts a search.
        CBLookFor.Focus()
    End Sub

    Private Sub DGAnimaux_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles DGAnimaux.KeyPress
        ' KeyDown has already moved focus by the time KeyPress fires. Clearing here makes the
        ' search start from an empty box.
        CBLookFor.Focus()
        CBLookFor.Text = ""
    End Sub

    Private Sub BTActualiserRoulette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTActualiserRoulette.Click
        Me.Cursor = Cursors.WaitCursor
        Button2.Text = ""
        LBRegie.Visible = False

        ' IDIndex is one above cSelec.Selection, with 4 and 5 swapped. A selection of 3 gives 4,
        ' which becomes 5; a selection of 4 gives 5, which becomes 4.
        IDIndex = CInt(cSelec.Selection) + 1
        Select Case IDIndex
            Case 5
                IDIndex = 4
            Case 4
                IDIndex = 5
        End Select
        ' The current animal is captured and the cell-change handler is run by hand, with Nothing
        ' as its arguments, before the list is reloaded; a new herd's list has no animal yet.
        If das1.Tables("animal").Rows.Count > 0 Then
            vaani = DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0)
            DGAnimaux_CurrentCellChanged(DGAnimaux, Nothing)
        End If
        RefaireCalculRAPP = True
        ' On the health, production and general screens, the entry panel is hidden and the "no
        ' animal selected" label is shown while the list is refreshed; the record of the animal
        ' that the list is put back on below shows them again.
        If EcranActive = TypeEcranActive.Dossier_Sante Or EcranActive = TypeEcranActive.Dossier_Production Or EcranActive = TypeEcranActive.Dossier_General Then
            LabelAucunAnimalSelectionne.Visible = True : PAEntre.Visible = False : CBLookFor.Text = ""
        End If
        ' The regie grid is refreshed first, then the animal list is reloaded, then the choice
        ' lists are rebuilt from the refreshed data.
        BT_ActualierGrilRegie_Click(sender, e)
        Load_listeAnimaux()
        ' The reloaded list is put back on the animal chosen (on its first row when that animal left
        ' it), and the views follow that row: rebound, Mono's grid stands on row 0 without raising
        ' CurrentCellChanged.
        For ligne As Integer = 0 To das1.Tables("animal").Rows.Count - 1
            If DGAnimaux.Item(ligne, 0) = vaani Then DGAnimaux.CurrentRowIndex = ligne : Exit For
        Next
        If DGAnimaux.CurrentRowIndex = 0 AndAlso das1.Tables("animal").Rows.Count > 0 Then DGAnimaux_CurrentCellChanged(DGAnimaux, Nothing)
        LOV.CreerTable_ListeDeChoix()
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#End Region

#Region "btnActions"
    Private Sub TBEnter_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBEnter.KeyUp
        ' The text is cleaned again after each key. The caret is clamped because the text can get
        ' shorter: a caret at 10 in text cut down to 9 characters goes to 9.
        Dim PT As Integer = TBEnter.SelectionStart
        TBEnter.Text = SansLesInterdits(TBEnter.Text, False)
        If PT > Len(TBEnter.Text) Then PT = Len(TBEnter.Text)
        TBEnter.SelectionStart = PT
    End Sub

    Private Sub TBEnter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBEnter.KeyPress
        Select Case e.KeyChar
            ' These characters are refused as they are typed. Text that arrives without a key
            ' press is still handled by the SansLesInterdits pass in KeyUp.
            Case "^"c, """"c, "`"c, "@"c, "'"c
                e.Handled = True
        End Select
    End Sub

#Region "EcranSANTE_09-10"

#Region "IMPORTANT"


    Private Sub LinkLabelRegie_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelRegie.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        ' Every category link follows the same pattern: open a modal dialog for vaani, and when
        ' ShowDialog returns, reset the filter and rebuild the health record for the current row
        ' so changes made in the dialog appear.
        Dim FSG As New Form_REGIE : FSG.vaani = vaani : FSG.ShowDialog()
        CBfiltre.SelectedIndex = 0
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        LBDossier.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LBVelage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LBVelage.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        Dim FSG As New Form_Velages
        Dim IndexVaani As Integer = DGAnimaux.CurrentRowIndex
        FSG.vaani = vaani
        ' The animal's key is saved before the dialog because BTActualiserRoulette_Click reloads
        ' the grid, and the same animal may then sit on a different row.
        Dim IDEleve As String = vaani
        FSG.ShowDialog()
        If FSG.RafraichirLaListe Then
            BTActualiserRoulette_Click(sender, e)
            DGAnimaux.UnSelect(0)
            Dim IndexIDEleve As Integer = -1
            ' Searches the reloaded grid for the saved key, assuming grid rows line up with the
            ' animal table's rows. If no row matches, IndexIDEleve stays -1 and the current row
            ' is left as the refresh set it.
            For ttt As Integer = 0 To das1.Tables("animal").Rows.Count - 1
                If IDEleve = DGAnimaux.Item(ttt, 0) Then
                    IndexIDEleve = ttt
                    Exit For
                End If
            Next
            If IndexIDEleve >= 0 Then DGAnimaux.CurrentRowIndex = IndexIDEleve
        End If
        CBfiltre.SelectedIndex = 0
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        DGAnimaux.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LBTar_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LBTar.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        Dim FSG As New Form_TAR : FSG.vaani = vaani : FSG.ShowDialog()
        CBfiltre.SelectedIndex = 0
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        LBDossier.Focus()
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Santé"

    Private Sub LBref_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LBref.LinkClicked
        Me.Cursor = Cursors.WaitCursor

        Dim FSG As New Form_REF
        ' The dialog receives the number shown in the info panel and may change it.
        FSG.vaani = vaani : FSG.NumeroAvantElim = unInfo.LB_Num.Text
        FSG.ShowDialog()
        unInfo.ChargerLesInfos(vaani)
        ' After the info panel is reloaded, the dialog's number is written into column 2 of the
        ' current row, so the grid shows the change without a full refresh.
        DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 2) = FSG.NumeroAvantElim
        CBfiltre.SelectedIndex = 0
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        LBDossier.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LBSaillie_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LBSaillie.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        Dim FSG As New Form_SAIL : FSG.vaani = vaani : FSG.ShowDialog()
        CBfiltre.SelectedIndex = 0
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        LBDossier.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Both the digestive link and the manure link open the same Form_Digestif dialog.
    ''' </summary>
    Private Sub LinkLabelDigestif_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelDigestif.LinkClicked, LinkLabelFumier.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        Dim FSG As New Form_Digestif : FSG.vaani = vaani : FSG.ShowDialog()
        CBfiltre.SelectedIndex = 0
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        LBDossier.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LinkLabelReproduction_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelReproduction.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        Dim FSG As New Form_reproduction : FSG.vaani = vaani : FSG.ShowDialog()
        CBfiltre.SelectedIndex = 0
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        LBDossier.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LinkLabelOcculaire_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelOcculaire.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        Dim FSG As New Form_Occulaire : FSG.vaani = vaani : FSG.ShowDialog()
        CBfiltre.SelectedIndex = 0
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        LBDossier.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LinkLabelRespiratoire_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelRespiratoire.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        Dim FSG As New Form_Respiratoire : FSG.vaani = vaani : FSG.ShowDialog()
        CBfiltre.SelectedIndex = 0
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        LBDossier.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LinkLabelDivers_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelDivers.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        Dim FSG As New Form_Divers : FSG.vaani = vaani : FSG.ShowDialog()
        CBfiltre.SelectedIndex = 0
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        LBDossier.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LinkLabelCutane_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelCutane.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        Dim FSG As New Form_Cutane : FSG.vaani = vaani : FSG.ShowDialog()
        CBfiltre.SelectedIndex = 0
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        LBDossier.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LinkLabelLocomoteur_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelLocomoteur.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        Dim FSG As New Form_Locomoteur : FSG.vaani = vaani : FSG.ShowDialog()
        CBfiltre.SelectedIndex = 0
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        LBDossier.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LinkLabelNombril_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelNombril.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        Dim FSG As New Form_Nombril : FSG.vaani = vaani : FSG.ShowDialog()
        CBfiltre.SelectedIndex = 0
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        LBDossier.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LinkLabelMammaire_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelMammaire.LinkClicked
        Me.Cursor = Cursors.WaitCursor
        Dim FSG As New Form_Mammaire : FSG.vaani = vaani : FSG.ShowDialog()
        CBfiltre.SelectedIndex = 0
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        LBDossier.Focus()
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#End Region

#End Region

#Region "MENU"


    Private Sub menuCreerUnAnimal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuCreerUnAnimal.Click
        Me.Cursor = Cursors.WaitCursor
        Dim FAC As New Form_CreerAnimal
        FAC.vaani = vaani
        FAC.ShowDialog()
        If FAC.RafraichirLaListe = True Then
            ' The refresh puts the list back on the current animal by its key, since the same index
            ' may now hold a different animal.
            BTActualiserRoulette_Click(sender, e)
            DGAnimaux.UnSelect(0)
        End If
        ' Let go of here: under Mono, finalized later, it lets go of the message boxes it owns and lays
        ' itself out again with its fonts already finalized, which ends the program.
        FAC.Dispose()
        CBfiltre.SelectedIndex = 0
        If das1.Tables("animal").Rows.Count > 0 Then Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        DGAnimaux.Focus()
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Form1_Closed"


    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim ChaineStockage As String
            ' OnOff is set to "Off" first. Each later step writes its own registry or INI value.
            EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "OnOff", "Off")
            ' Mise en place de la fonction de fermeture (sauvegarde du fichier de synchronisation)
            ProduireFichierSynChro()
            EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "AffElim", CBElimines.Checked)
            EnregistreDANSINI("CONFIG", "ATQ4", ATQ4)
            EnregistreDANSINI("CONFIG", "PANEL5", Panel5.Width)
            EnregistreDANSINI("CONFIG", "GrilleProduction", DGProduction.Width)
            ' The trackbar values are saved inside their own Try, so a failure there does not stop
            ' the width saving below.
            Try
                EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "Gpoint", TrackBar1.Value)
                EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "LigneTAR", TrackBar2.Value)
            Catch : End Try

            ' Widths are measured from row 0 with GetCellBounds, so they are saved only when the
            ' table has at least one row.
            If Not IsNothing(das1.Tables("animal")) Then
                If das1.Tables("animal").Rows.Count > 0 Then
                    ' The saved string is the column count followed by each width plus 1, each
                    ' ending in "/". With 3 columns of widths 80 and 120 the result is
                    ' "3/81/121/".
                    ChaineStockage = das1.Tables("animal").Columns.Count.ToString & "/"

                    ' For the animal grid the loop stops at Columns.Count - 2, so the last
                    ' column's width is not written even though the count includes it.
                    For MVS As Integer = 0 To das1.Tables("animal").Columns.Count - 2
                        Try
                            ChaineStockage = ChaineStockage & (DGAnimaux.GetCellBounds(0, MVS).Width + 1).ToString & "/"
                        Catch
                            ' A failed measurement leaves the animal widths unsaved; the
                            ' Production widths and the automatic backup still run.
                            ChaineStockage = Nothing
                            Exit For
                        End Try
                    Next

                    Try
                        If ChaineStockage IsNot Nothing Then EnregistreDANSINI("CONFIG", "DGANIMAUX", ChaineStockage)
                    Catch ex As Exception
                    End Try
                End If
            End If

            If Not IsNothing(das1.Tables("Production")) Then
                If das1.Tables("Production").Rows.Count > 0 Then
                    Dim ChaineS As String = das1.Tables("Production").Columns.Count.ToString & "/"

                    ' For the Production grid every column, including the last, is written.
                    For MVS As Integer = 0 To das1.Tables("Production").Columns.Count - 1
                        Try
                            ChaineS = ChaineS & (DGProduction.GetCellBounds(0, MVS).Width + 1).ToString & "/"
                        Catch
                            ChaineS = Nothing
                            Exit For
                        End Try
                    Next

                    Try
                        If ChaineS IsNot Nothing Then EnregistreDANSINI("CONFIG", "DGProduction", ChaineS)
                    Catch ex As Exception
                    End Try
                End If
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
        ' The backup runs in its own Try after the settings block. Its errors are logged with the
        ' message and the source, and the cursor is reset.
        Try
            BackUPAutomatique()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ClasseDSA.Outils.ErrorLOG(ex.Message & ex.Source & " Error lors de la copie de sauvegarde automatique.")
        End Try
        Me.Cursor = Cursors.Default
    End Sub

#End Region
End Class
