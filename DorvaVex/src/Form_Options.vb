Imports ClassDSA
Imports System.Data.OleDb
Imports Microsoft.Win32


''' <summary>
''' Load copies settings into the controls from the registry (through LireRegistre) and from shared
''' values such as ATQ4, cool and PointRegie. Picking a tree node shows one option panel. Colour
''' buttons only preview a colour on the form. BT_OK writes every choice back with EcrireRegistre
''' and updates the shared values; Annuler closes without saving anything.
''' </summary>
Public Class Form_Options

    ''' <summary>
    ''' Holds the form's own background colour, captured in Load before the saved colour cool is
    ''' applied to it.
    ''' </summary>
    Dim couleurAnnul As Color
    ''' <summary>
    ''' The LOV registry value as read in Load. BT_OK compares it with the new choice to decide
    ''' whether the choice-list table must be rebuilt.
    ''' </summary>
    Dim memLOV As String

#Region "OPTIONS"

    ''' <summary>
    ''' TBDate is created hidden. Here Delete (46) is marked handled, Enter (13) moves focus to the
    ''' option tree and Escape (27) moves it to the cancel button.
    ''' </summary>
    Private Sub TBDate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown

        If e.KeyValue = 46 Then e.Handled = True
        If e.KeyValue = 13 Then
            Me.treeView1.Focus()
            Exit Sub
        End If

        If e.KeyValue = 27 Then
            Me.BT_Annuler.Focus()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Backspace (8) is swallowed. Digits go to SetFromatDate with the current caret and text, and
    ''' its return value becomes the new caret position. Every other character is dropped.
    ''' </summary>
    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress

        If Asc(e.KeyChar) = 8 Then

            e.Handled = True

        Else

            Dim keyPrs As Char() = TBDate.Text.ToCharArray()
            Select Case e.KeyChar

                Case "0" To "9", CStr(27)

                    TBDate.SelectionStart = SetFromatDate(Me.TBDate, TBDate.SelectionStart, e.KeyChar, TBDate.Text)

                Case Else

                    e.Handled = True

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Sets the colours first, then loads each option. ListeCodeP must fill the code combos before
    ''' their Text is set, because both are DropDownList and can only show a value they contain.
    ''' </summary>
    Private Sub Form_REF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Preset colours for the four default buttons, written as eight-digit HTML strings. If
            ' any parse throws, all of them fall back to the system control colour.
            Button2.BackColor = System.Drawing.ColorTranslator.FromHtml("#ffb5d2ea")
            Button3.BackColor = System.Drawing.ColorTranslator.FromHtml("#ffb5ccca")
            Button4.BackColor = System.Drawing.ColorTranslator.FromHtml("#ffccb5bb")
            Button5.BackColor = System.Drawing.ColorTranslator.FromHtml("#fff0d5b7")
            Button6.BackColor = System.Drawing.ColorTranslator.FromHtml("#ffd5d5d5")

        Catch ex As Exception

            Button2.BackColor = System.Drawing.SystemColors.Control
            Button3.BackColor = System.Drawing.SystemColors.Control
            Button4.BackColor = System.Drawing.SystemColors.Control
            Button5.BackColor = System.Drawing.SystemColors.Control
            Button6.BackColor = System.Drawing.SystemColors.Control

        End Try

        ' From here on the form shows cool, the saved colour. Button1 carries the current pick,
        ' and BT_OK later saves Button1's colour.
        couleurAnnul = BackColor
        Button1.BackColor = cool
        BackColor = cool

        ' CBATQ only offers 4 through 21 digits.
        CBATQ.Text = ATQ4
        CB_NVASTE_EnEvidance.Checked = NVASTE_EnEvidance

        ' Reads the dot style, defaulting to "RondPlein" when the value is absent or the read
        ' throws. A value outside the four cases leaves every dot radio button unchecked.
        Try
            PointRegie = LireRegistre("Software\\WELRIMEX\\DSALP\\", "PointRegie", "RondPlein")
        Catch ex As Exception
            PointRegie = "RondPlein"
        End Try

        Select Case PointRegie
            Case "RondPlein" : RadioButton4.Checked = True
            Case "RondVide" : RadioButton3.Checked = True
            Case "CarrePlein" : RadioButton2.Checked = True
            Case "CarreVide" : RadioButton1.Checked = True
        End Select

        ' An unknown value leaves the designer default, RB_LOV_TOUT, checked. memLOV keeps the raw
        ' value even then.
        Dim test As String = LireRegistre("Software\\WELRIMEX\\DSALP\\", "LOV", "TOUT")
        memLOV = test

        Select Case test

            Case "TOUT"
                RB_LOV_TOUT.Checked = True
            Case "CINQ_ANS"
                RB_LOV_CINQ_ANS.Checked = True
            Case "DEUX_ANS"
                RB_LOV_DEUX_ANS.Checked = True
        End Select

        ' Any value other than "ROULETTE", including one written by other code, selects the grid.
        Dim choix As String = LireRegistre("Software\\WELRIMEX\\DSALP\\", "ECRANOUVERTURE", "ROULETTE")

        If choix = "ROULETTE" Then
            RB_Roulette.Checked = True
        Else
            RB_Grille.Checked = True
        End If

        ' The stored flag is inverted: "False" means validation is on, so the box is checked. Any
        ' other value, including an empty one, leaves it unchecked.
        If ValidPasTaureaux = "False" Then
            CBValidTaureaux.Checked = True
        Else
            CBValidTaureaux.Checked = False
        End If

        treeView1.ExpandAll()
        ListeCodeP()

        CBCodeP.Text = EveEnEvidance
        ' Only the part that Extraire returns for separator ": " and index 1 is shown in the
        ' secondary-code box.
        CBCodeS_enEvidence.Text = Extraire(CodeS_enEvidence, ": ", 1)

        ' When Barre is True the options can be viewed but not saved.
        If Barre = True Then BT_OK.Enabled = False

    End Sub

    ''' <summary>
    ''' Saves in a fixed order. Registry writes and shared variables are updated together, so the
    ''' running program sees the new choices without a restart.
    ''' </summary>
    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click

        Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' ATQ4 changes only in memory here; this handler writes no registry value for it.
        ATQ4 = CBATQ.Text

        EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "ListeCodeVisible", CBListeCodes.Checked)
        EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "BarreTitreVisible", CBBarreTitre.Checked)
        EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "NVASTEEnEvidance", CB_NVASTE_EnEvidance.Checked)

        NVASTE_EnEvidance = CB_NVASTE_EnEvidance.Checked

        ' The four dot buttons share one panel, so at most one matches. If none is checked,
        ' PointRegie keeps its earlier value.
        If RadioButton4.Checked Then PointRegie = "RondPlein"
        If RadioButton3.Checked Then PointRegie = "RondVide"
        If RadioButton2.Checked Then PointRegie = "CarrePlein"
        If RadioButton1.Checked Then PointRegie = "CarreVide"

        ' A failed write is ignored, but PointRegie has already changed in memory.
        Try

            EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "PointRegie", PointRegie)

        Catch ex As Exception

        End Try
        ' If the first write throws, neither highlighted-code variable is updated, because the
        ' whole block is skipped.
        Try

            EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "EveEnEvidance", CBCodeP.Text)
            EveEnEvidance = CBCodeP.Text

            EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "CodeS_enEvidence", CBCodeS_enEvidence.Text)
            CodeS_enEvidence = CBCodeS_enEvidence.Text

        Catch ex As Exception

        End Try


        ' The colour is stored as its ARGB integer and read straight back. That number plus 25 is
        ' handed to FromHtml as decimal text to get cool2; a stored -1000 would give "-975". cool
        ' is then set so the next Load shows the new colour.
        EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "Skin", Button1.BackColor.ToArgb)

        Dim texte As String = LireRegistre("Software\\WELRIMEX\\DSALP\\", "Skin", "")
        cool2 = ColorTranslator.FromHtml(CStr(CDbl(texte) + 25))
        cool = Button1.BackColor

        ' Exactly one LOV radio button is checked in normal use, so choixLOV receives one of the
        ' three keys.
        Dim choixLOV As String

        If RB_LOV_TOUT.Checked Then
            EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "LOV", "TOUT")
            choixLOV = "TOUT"
            LOV.ChoixDateRechercher = ClassListeDeChoix.TYPE_DATE.TOUT_LES_DONNEES
        End If

        If RB_LOV_CINQ_ANS.Checked Then
            EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "LOV", "CINQ_ANS")
            choixLOV = "CINQ_ANS"
            LOV.ChoixDateRechercher = ClassListeDeChoix.TYPE_DATE.CINQ_DERNIERES_ANNEES
        End If

        If RB_LOV_DEUX_ANS.Checked Then
            EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "LOV", "DEUX_ANS")
            choixLOV = "DEUX_ANS"
            LOV.ChoixDateRechercher = ClassListeDeChoix.TYPE_DATE.DEUX_DERNIERES_ANNEES
        End If

        ' The choice-list table is rebuilt only when the period differs from the one read at load.
        ' Saving again with the same choice leaves the table as it is.
        If memLOV <> choixLOV Then LOV.CreerTable_ListeDeChoix()

        If RB_Grille.Checked Then
            EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "ECRANOUVERTURE", "GRILLE")
        Else
            EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "ECRANOUVERTURE", "ROULETTE")
        End If

        ' Written inverted, to match how Load reads it: a checked box stores "False".
        If CBValidTaureaux.Checked Then
            EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "ValidPasTaureaux", "False")
            ValidPasTaureaux = "False"
        Else
            EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "ValidPasTaureaux", "True")
            ValidPasTaureaux = "True"
        End If

        Cursor = System.Windows.Forms.Cursors.Default

        Me.Close()

    End Sub

    ''' <summary>
    ''' Escape on the cancel button closes the form without saving, like a click.
    ''' </summary>
    Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
        If e.KeyValue = 27 Then Me.Close()
    End Sub

    Private Sub BT_Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Deplacement also handles this key, so Escape on OK moves focus to cancel twice, with the
    ''' same result.
    ''' </summary>
    Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        If e.KeyValue = 27 Then Me.BT_Annuler.Focus()
    End Sub

    ''' <summary>
    ''' Escape moves focus to cancel and Enter to OK.
    ''' </summary>
    Private Sub TBCom_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyValue = 27 Then Me.BT_Annuler.Focus() : Exit Sub
        If e.KeyValue = 13 Then Me.BT_OK.Focus() : Exit Sub

    End Sub

    ''' <summary>
    ''' Rejects @, ^, double and single quotes, backslash, backquote, pipe, comma and colon.
    ''' </summary>
    Private Sub TBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Select Case e.KeyChar

            Case "@", "^", Chr(34), Chr(39), Chr(92), Chr(96), "|", ","c, ":"c
                e.Handled = True

        End Select

    End Sub

    ''' <summary>
    ''' First parks all eight panels back on the hidden TabControl, then moves the chosen one onto
    ''' PaCanvas, so only one panel is visible. Nodes are matched on ToString(), which prefixes
    ''' "TreeNode: " to the text. Renaming a node in the designer therefore needs the matching Case
    ''' changed. The group nodes match nothing, which leaves the canvas empty.
    ''' </summary>
    Private Sub treeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeView1.AfterSelect

        Me.PAListeCodes.Parent = Me.TabControl1.TabPages(0)
        Me.PANumeroATQ.Parent = Me.TabControl1.TabPages(1)
        Me.PaRouletteRegie.Parent = Me.TabControl1.TabPages(2)
        Me.PACodeEnEvidance.Parent = Me.TabControl1.TabPages(3)
        Me.Pacouleurdesecrans.Parent = Me.TabControl1.TabPages(4)
        Me.PanelLOV.Parent = Me.TabControl1.TabPages(5)
        Me.PanelOuverture.Parent = Me.TabControl1.TabPages(6)
        Me.PanelValidTaureaux.Parent = Me.TabControl1.TabPages(7)

        Select Case e.Node.ToString()

            Case "TreeNode: Liste des codes et barre de titre"

                Me.PAListeCodes.Parent = Me.PaCanvas

            Case "TreeNode: Numéros ATQ"

                Me.PANumeroATQ.Parent = Me.PaCanvas

            Case "TreeNode: Roulette de régie"

                Me.PaRouletteRegie.Parent = Me.PaCanvas

            Case "TreeNode: Code en évidence"

                Me.PACodeEnEvidance.Parent = Me.PaCanvas

            Case "TreeNode: Couleur des écrans"

                Me.Pacouleurdesecrans.Parent = Me.PaCanvas

            Case "TreeNode: Liste de choix"

                Me.PanelLOV.Parent = Me.PaCanvas

            Case "TreeNode: Écran à l'ouverture"

                Me.PanelOuverture.Parent = Me.PaCanvas

            Case "TreeNode: Validation de l'identification des taureaux"

                Me.PanelValidTaureaux.Parent = Me.PaCanvas

        End Select

    End Sub

    ''' <summary>
    ''' Fills both highlight combos over one connection, each starting with a blank item so "no
    ''' code" can be chosen.
    ''' </summary>
    Private Sub ListeCodeP()

        Dim cn As OleDbConnection = ClassDSAConnextion.ConnectToTroupeau

        Dim sqlstring As String

        ' Primary codes: MMcode entries whose desc is not '0'. The six event codes covered by
        ' CB_NVASTE_EnEvidance are left out.
        sqlstring = "SELECT index FROM MMcode WHERE (desc<>'0') and (index not in ('NAIS','AVOR','VELA','ELIM','SAILF','TAR')) ;"
        Dim valCBCODEP As String

        cn.Open()

        Dim cmd As New OleDbCommand(sqlstring, cn)

        Dim Reader As OleDbDataReader

        Reader = cmd.ExecuteReader()
        CBCodeP.Items.Add("")
        While Reader.Read()

            ' Concatenating "" turns a DBNull into an empty string, so null and blank codes are
            ' skipped.
            valCBCODEP = Reader.Item(0) & ""
            If valCBCODEP <> "" Then Me.CBCodeP.Items.Add(Reader.Item(0))

        End While

        Reader.Close()

        Reader = Nothing
        cmd = Nothing

        Dim valCBCODE_S As String

        ' Secondary codes: mcode entries marked desc '0' in MMcode, or entries that are absent
        ' from MMcode and also absent from the dict entries whose desc contains no backslash.
        sqlstring = "SELECT  index "
        sqlstring = sqlstring & "FROM mcode as a "
        sqlstring = sqlstring & "WHERE index IN (SELECT index FROM MMcode WHERE desc='0') "
        sqlstring = sqlstring & "         or  ((a.index NOT IN (SELECT index FROM mmcode)) and (a.index NOT IN (SELECT index FROM dict WHERE instr(desc,'\')=0 )) ) "

        cmd = New OleDbCommand(sqlstring, cn)

        Reader = cmd.ExecuteReader()
        CBCodeS_enEvidence.Items.Add("")
        While Reader.Read()
            valCBCODE_S = Reader.Item(0) & ""
            If valCBCODE_S <> "" Then CBCodeS_enEvidence.Items.Add(valCBCODE_S)

        End While

        Reader.Close()

        cn.Close()

        Reader = Nothing
        cmd = Nothing

    End Sub

    ''' <summary>
    ''' The dialog opens on the current form colour. OK previews the pick on the form and stores it
    ''' in Button1, which BT_OK saves; Cancel changes nothing.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Me.ColorDialog1.ShowHelp = True
        Me.ColorDialog1.Color = Me.BackColor

        If Me.ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            Button1.BackColor = ColorDialog1.Color
            BackColor = ColorDialog1.Color

        End If

    End Sub

    ''' <summary>
    ''' Each preset button copies its own colour, set in Load, into Button1 and onto the form.
    ''' Nothing is saved until OK.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Button1.BackColor = Button2.BackColor
        BackColor = Button2.BackColor

    End Sub

    ''' <summary>
    ''' One handler serves all three LOV buttons. It fires on both the unchecking and the checking
    ''' button, and always describes whichever one is checked at that moment.
    ''' </summary>
    Private Sub RB_LOV_TOUT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_LOV_TOUT.CheckedChanged, RB_LOV_CINQ_ANS.CheckedChanged, RB_LOV_DEUX_ANS.CheckedChanged

        Dim texte As String

        If RB_LOV_TOUT.Checked = True Then texte = "Cette sélection vous donne toutes les informations disponibles dans votre troupeau. Mais le temps d'ouverture des écrans peut être un peu plus long selon la quantité d'information de votre troupeau."
        If RB_LOV_CINQ_ANS.Checked = True Then texte = "Cette sélection vous donne des listes de choix plus restreintes basées sur les 5 dernières années. Le temps d'ouverture des écrans sera plus rapide."
        If RB_LOV_DEUX_ANS.Checked = True Then texte = "Cette sélection vous donne des listes de choix plus restreintes basées sur les 2 dernières années. Le temps d'ouverture des écrans sera optimum."

        LabelInfoLOV.Text = texte

    End Sub

    ''' <summary>
    ''' Keyboard navigation shared by most controls. Escape sends focus to cancel. Enter steps
    ''' through the controls of the visible panel and ends on OK; controls not listed below, such as
    ''' the tree and OK itself, do nothing on Enter.
    ''' </summary>
    Private Sub Deplacement(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Button1.KeyDown, Button2.KeyDown, _
                                                                                                           RadioButton4.KeyDown, _
                                                                                                           RadioButton3.KeyDown, _
                                                                                                           RadioButton2.KeyDown, _
                                                                                                           RadioButton1.KeyDown, _
                                                                                                           CB_NVASTE_EnEvidance.KeyDown, _
                                                                                                           CBCodeP.KeyDown, _
                                                                                                           CBCodeS_enEvidence.KeyDown, _
                                                                                                           CBATQ.KeyDown, _
                                                                                                           CBListeCodes.KeyDown, _
                                                                                                           CBBarreTitre.KeyDown, _
                                                                                                           RB_LOV_TOUT.KeyDown, _
                                                                                                           RB_LOV_CINQ_ANS.KeyDown, _
                                                                                                           RB_LOV_DEUX_ANS.KeyDown, _
                                                                                                           RB_Roulette.KeyDown, _
                                                                                                           RB_Grille.KeyDown, _
                                                                                                           treeView1.KeyDown, _
                                                                                                           BT_OK.KeyDown

        If e.KeyValue = 27 Then BT_Annuler.Focus()

        If e.KeyValue = 13 Then

            If sender Is CBListeCodes Then
                Me.CBBarreTitre.Focus()
                Exit Sub
            End If

            If sender Is CBBarreTitre Then
                Me.BT_OK.Focus()
                Exit Sub
            End If

            If sender Is CB_NVASTE_EnEvidance Then
                Me.CBCodeP.Focus()
                Exit Sub
            End If

            If sender Is CBCodeP Then
                Me.CBCodeS_enEvidence.Focus()
                Exit Sub
            End If
            If sender Is CBCodeS_enEvidence Then
                Me.BT_OK.Focus()
                Exit Sub
            End If

            If sender Is CBATQ Then
                Me.BT_OK.Focus()
                Exit Sub
            End If

            If sender Is RadioButton1 Then
                Me.RadioButton2.Focus()
                Exit Sub
            End If

            If sender Is RadioButton2 Then
                Me.RadioButton3.Focus()
                Exit Sub
            End If

            If sender Is RadioButton3 Then
                Me.RadioButton4.Focus()
                Exit Sub
            End If

            If sender Is RadioButton4 Then
                Me.BT_OK.Focus()
                Exit Sub
            End If

            If sender Is Button1 Then
                Me.Button2.Focus()
                Exit Sub
            End If
            If sender Is Button2 Then
                Me.BT_OK.Focus()
                Exit Sub
            End If

            If sender Is RB_LOV_TOUT Then
                Me.RB_LOV_CINQ_ANS.Focus()
                Exit Sub
            End If

            If sender Is RB_LOV_CINQ_ANS Then
                Me.RB_LOV_DEUX_ANS.Focus()
                Exit Sub
            End If

            If sender Is RB_LOV_DEUX_ANS Then
                Me.BT_OK.Focus()
                Exit Sub
            End If

            If sender Is RB_Roulette Then
                Me.RB_Grille.Focus()
                Exit Sub
            End If

            If sender Is RB_Grille Then
                Me.BT_OK.Focus()
                Exit Sub
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same preset behaviour as Button2, using this button's colour.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Button1.BackColor = Button3.BackColor
        BackColor = Button3.BackColor

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Button1.BackColor = Button4.BackColor
        BackColor = Button4.BackColor

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Button1.BackColor = Button5.BackColor
        BackColor = Button5.BackColor

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Button1.BackColor = Button6.BackColor
        BackColor = Button6.BackColor

    End Sub

#End Region

End Class
