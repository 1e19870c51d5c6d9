Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " gestion de toutes les différentes options "

    '******************************************************************************
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MenuItemVELA.Click, MenuItemSAIL.Click, MenuItemTAR.Click, MenuItemREF.Click, MenuItemOcuulaire.Click, MenuItemREspiratoire.Click, MenuItemDivers.Click, MenuItemCutane.Click, MenuItemDigestif.Click, MenuItemMammaire.Click, MenuItemNombil.Click, MenuItemLocomoteur.Click, MenuItemFumier.Click, MenuItemReproduction.Click, MenuItemIdentification.Click, MenuItemEvenement.Click, MenuItemRegie.Click
        ' ACTION SELON LE FORMULAIRE DEMANDE

        If sender Is MenuItemVELA Then Me.LBVelage_LinkClicked(Nothing, Nothing)
        ' Each test is a separate If rather than an ElseIf chain, so all of them are evaluated,
        ' but the sender can match at most one menu item. The target link and button handlers are
        ' called with Nothing for both arguments, so they receive no sender or event data.
        If sender Is MenuItemSAIL Then Me.LBSaillie_LinkClicked(Nothing, Nothing)
        If sender Is MenuItemTAR Then Me.LBTar_LinkClicked(Nothing, Nothing)
        If sender Is MenuItemREF Then Me.LBref_LinkClicked(Nothing, Nothing)
        If sender Is MenuItemRegie Then Me.LinkLabelRegie_LinkClicked(Nothing, Nothing)
        If sender Is MenuItemOcuulaire Then Me.LinkLabelOcculaire_LinkClicked(Nothing, Nothing)
        If sender Is MenuItemREspiratoire Then Me.LinkLabelRespiratoire_LinkClicked(Nothing, Nothing)
        If sender Is MenuItemDivers Then Me.LinkLabelDivers_LinkClicked(Nothing, Nothing)
        If sender Is MenuItemCutane Then Me.LinkLabelCutane_LinkClicked(Nothing, Nothing)
        ' MenuItemDigestif and MenuItemFumier both lead to the same handler, so the two menu
        ' entries open the same screen.
        If sender Is MenuItemDigestif Or sender Is MenuItemFumier Then Me.LinkLabelDigestif_LinkClicked(Nothing, Nothing)
        If sender Is MenuItemMammaire Then Me.LinkLabelMammaire_LinkClicked(Nothing, Nothing)
        If sender Is MenuItemNombil Then Me.LinkLabelNombril_LinkClicked(Nothing, Nothing)
        If sender Is MenuItemLocomoteur Then Me.LinkLabelLocomoteur_LinkClicked(Nothing, Nothing)
        If sender Is MenuItemReproduction Then Me.LinkLabelReproduction_LinkClicked(Nothing, Nothing)
        ' Two of these items don't go to a link label. Identification reuses the BTIden button
        ' handler, and MenuItemEvenement reuses the double-click handler of LBDossier.
        If sender Is MenuItemIdentification Then Me.BTIden_Click(Nothing, Nothing)
        If sender Is MenuItemEvenement Then Me.LBDossier_DoubleClick(Nothing, Nothing)

    End Sub
    '*************************************************************
    Private Sub MenuItemEcranRegie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MenuItemREcherche.Click, MenuItemEcranRegie.Click, MenuItemEcranEntree.Click, MenuItemEcranInventaires.Click, MenuItemEcranGraph.Click, MenuItemEcranREcherche.Click, MenuItemEcranRapp.Click, ContexMenuRegie.Click, ContexMenuFiche.Click, ContexMenuGraphique.Click, ContexMenuInventaire.Click, ContexMenuRecherche.Click, ContexMenuRapport.Click, MenuItemInternet.Click, ContexMenuInternet.Click
        ' Each main-menu item and its context-menu twin send the same screen button to Navigation
        ' as the sender. Navigation therefore picks the screen from the button object it receives,
        ' not from the menu that was clicked.
        If sender Is MenuItemEcranRegie Or sender Is Me.ContexMenuRegie Then Me.Navigation(BtRegie, Nothing)
        If sender Is MenuItemEcranEntree Or sender Is Me.ContexMenuFiche Then Me.Navigation(BTEntre, Nothing)
        If sender Is MenuItemEcranInventaires Or sender Is Me.ContexMenuInventaire Then Me.Navigation(BTInven, Nothing)
        If sender Is MenuItemEcranGraph Or sender Is Me.ContexMenuGraphique Then Me.Navigation(BTGraph, Nothing)
        If sender Is MenuItemEcranREcherche Or sender Is Me.ContexMenuRecherche Then Me.Navigation(BTRecher, Nothing)
        If sender Is MenuItemEcranRapp Or sender Is Me.ContexMenuRapport Then Me.Navigation(BTRapp, Nothing)
        If sender Is MenuItemInternet Or sender Is Me.ContexMenuInternet Then Me.Navigation(BTWeb, Nothing)
        ' MenuItemREcherche is a different item from MenuItemEcranREcherche and does not change
        ' screen. It selects all the text in CBLookFor and gives it focus, so the next keystrokes
        ' replace the current search.
        If sender Is MenuItemREcherche Then
            CBLookFor.SelectionStart = 0
            CBLookFor.SelectionLength = Len(CBLookFor.Text)
            CBLookFor.Focus()
        End If
    End Sub

#End Region

#Region "gestion  du raccourci clavier 'entrée' "
    ''' <summary>
    ''' Enter in either search box runs the search. From CBChaine1, focus then moves on to CBChaine2
    ''' so a second criterion can be typed next; from CBChaine2, focus stays where it is.
    ''' </summary>
    Private Sub CBChaine1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBChaine1.KeyDown, CBChaine2.KeyDown
        If e.KeyCode = Keys.Enter Then
            BTRechercher_Click(Nothing, Nothing)
            If sender Is CBChaine1 Then CBChaine2.Focus()
        End If
    End Sub

#End Region

#Region "Gestion du filtre"


    Private Sub CBfiltre_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CBfiltre.Validating, CBfiltre_sec.Validating

    End Sub

#Region "Gestion du changement de texte du filtre"


    ''' <summary>
    ''' A new selection in either filter box rebuilds the health file for the current animal vaani,
    ''' but only while the health file screen is active. On any other screen the change does nothing
    ''' here.
    ''' </summary>
    Private Sub CBfiltre_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBfiltre.SelectedIndexChanged, CBfiltre_sec.SelectedIndexChanged

        If EcranActive = TypeEcranActive.Dossier_Sante Then
            Faire_Dossier_Sante(vaani)

        End If


    End Sub

    Private Sub CBfiltre_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBfiltre.KeyDown, CBfiltre_sec.KeyDown
        ' KeyValue is compared with string literals, which Visual Basic converts to numbers for
        ' the comparison.
        If e.KeyValue = "27" Then
            ' Passe le focus au filtre
            CBLookFor.Focus()
        End If
        ' This key refreshes the health file the same way a selection change does. It then moves
        ' focus to LBDossier whatever screen is active.
        If e.KeyValue = "13" Then
            If EcranActive = TypeEcranActive.Dossier_Sante Then
                Faire_Dossier_Sante(vaani)
            End If
            LBDossier.Focus()
        End If

    End Sub

#End Region

#End Region

#Region "Gestion des boutons d'aperçu"

    'Esto es para el boton de apercu en recherché
    Private Sub BTRecher_apercu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTRecher_apercu.Click
        Dim i As Integer
        ' The preview only opens when the Recherche table exists and has at least one row;
        ' otherwise the click does nothing.
        If Not Me.das1.Tables("Recherche") Is Nothing Then
            If Me.das1.Tables("Recherche").Rows.Count > 0 Then
                Dim bt As New FormImpression

                ' Qui_appel tells FormImpression which source it is printing: "Recherche" here,
                ' "Inven" in the inventory preview below.
                bt.Qui_appel = "Recherche"

                If Not bt.DataTableIMPORT Is Nothing Then bt.DataTableIMPORT.Clear()

                bt.DataTableIMPORT = das1.Tables("Recherche")
                bt.DGImport.DataSource = das1.Tables("Recherche")
                bt.DGImport.Refresh()


                Dim text As String
                ' Param_Rapp is indexed by column slot, then by field: 1 is the name, 2 the width,
                ' 3 the horizontal position. Every slot is reset first so slots beyond this
                ' table's columns keep no earlier values.
                For i = 0 To bt.Param_Rapp.GetUpperBound(1)
                    bt.Param_Rapp(i, 1) = "" '.toString ' nom de la colonne 
                    bt.Param_Rapp(i, 2) = "0" '.toString ' largeur de la colonne 
                    bt.Param_Rapp(i, 3) = "0" '.toString  ' position du bas de la colonne
                Next

                ' For each table column, the column name and the width and left X of its row-0
                ' cell in DGRecherche are stored as strings. This assumes the grid shows the
                ' columns in the table's order. For example, a cell at X = 150 with width 80 gives
                ' Param_Rapp(i, 2) = "80" and Param_Rapp(i, 3) = "150".
                For i = 0 To Me.das1.Tables("Recherche").Columns.Count - 1
                    text = das1.Tables("Recherche").Columns(i).ColumnName
                    bt.Param_Rapp(i, 1) = text ' nom de la colonne 
                    ' Row 0 is measured, which the row count check above guarantees exists in the
                    ' table.
                    Dim Rectan As Rectangle = DGRecherche.GetCellBounds(0, i)
                    Dim lar As Integer = Rectan.Width
                    text = lar.ToString
                    bt.Param_Rapp(i, 2) = text  ' largeur de la colonne 
                    ' Rectangle.X is the cell's left edge in the grid's client coordinates, so
                    ' slot 3 holds a horizontal offset.
                    Rectan = DGRecherche.GetCellBounds(0, i)
                    lar = Rectan.X
                    text = lar.ToString
                    bt.Param_Rapp(i, 3) = text ' position haut de la colonne
                Next
                ' ShowDialog is modal, so this handler returns only after the print form closes.
                bt.ShowDialog()
                ' Disposed here: left to Mono's finalizer, it laid out its owner with fonts already freed.
                bt.Dispose()

            End If
        End If
    End Sub
    ''' <summary>
    ''' Works like the search preview but for the inventory table named by nomInven, measured in
    ''' DGInven, with the inventory name taken from ListView1.
    ''' </summary>
    Private Sub Bt_inven_apercu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_inven_apercu.Click
        Dim i As Integer
        If Not Me.das1.Tables(nomInven) Is Nothing Then
            If Me.das1.Tables(nomInven).Rows.Count > 0 Then
                ' When the grid is scrolled sideways, the ListView1 selection handler is run again
                ' before the cell bounds below are measured, since those bounds depend on the
                ' grid's current layout.
                If DGInven.FirstVisibleColumn <> 0 Then
                    ListView1_SelectedIndexChanged(sender, e)
                End If
                Dim bt As New FormImpression
                ' Without a selected inventory in ListView1 the preview is dropped. The selected
                ' item's text becomes NomDeInventaire.
                If ListView1.SelectedItems.Count = 0 Then Exit Sub

                bt.NomDeInventaire = ListView1.SelectedItems(0).Text

                bt.Qui_appel = "Inven"

                If Not bt.DataTableIMPORT Is Nothing Then bt.DataTableIMPORT.Clear()

                bt.DataTableIMPORT = das1.Tables(nomInven)


                bt.DGImport.DataSource = das1.Tables(nomInven)
                Dim text As String
                For i = 0 To bt.Param_Rapp.GetUpperBound(1)
                    bt.Param_Rapp(i, 1) = "" '.toString ' nom de la colonne 
                    bt.Param_Rapp(i, 2) = "0" '.toString ' largeur de la colonne 
                    bt.Param_Rapp(i, 3) = "0" '.toString  ' position du bas de la colonne
                Next
                For i = 0 To das1.Tables(nomInven).Columns.Count - 1
                    text = das1.Tables(nomInven).Columns(i).ColumnName
                    bt.Param_Rapp(i, 1) = text ' nom de la colonne 
                    ' If any column's cell bounds can't be read, the whole preview is abandoned
                    ' with a message. Param_Rapp is then left partly filled and no dialog is
                    ' shown.
                    Try
                        Dim Rectan As Rectangle = DGInven.GetCellBounds(0, i)
                        Dim lar As Integer = Rectan.Width
                        text = lar.ToString

                    Catch ex As Exception
                        MsgBox((ex.Message) + " L'inventaire ne peux pas être imprimée pour l'instant." + text, MsgBoxStyle.Information)
                        Exit Sub
                    End Try
                    bt.Param_Rapp(i, 2) = text  ' largeur de la colonne 
                    ' The left edge is measured again outside the Try, after the width has been
                    ' stored.
                    Dim Rectan2 As Rectangle = DGInven.GetCellBounds(0, i)
                    Dim largeur As Integer = Rectan2.X
                    text = largeur.ToString
                    bt.Param_Rapp(i, 3) = text ' position haut de la colonne 


                Next
                bt.ShowDialog()
                bt.Dispose()

            End If
        End If
    End Sub
#End Region

#Region "Savoir la largeur des colonne d'inventaire"
    ''' <summary>
    ''' Saves the inventory's column widths to the INI file under section INVEN, with nomInven as
    ''' the key. The value is the column count followed by each width, each part ending in "/". For
    ''' three columns of 50, 80 and 40 pixels this gives "3/51/81/41/".
    ''' </summary>
    Private Sub BT_Inven_Lcol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Inven_Lcol.Click
        Dim i As Integer
        Dim chaine As String
        If Not Me.das1.Tables(nomInven) Is Nothing Then
            If Me.das1.Tables(nomInven).Rows.Count > 0 Then
                chaine = Me.das1.Tables(nomInven).Columns.Count.ToString + "/"
                For i = 0 To das1.Tables(nomInven).Columns.Count - 1
                    Try
                        Dim Rectan As Rectangle = DGInven.GetCellBounds(0, i)
                        ' Each width is stored one pixel wider than measured. If any column fails
                        ' to measure, the handler exits without saving anything.
                        chaine = chaine + (Rectan.Width + 1).ToString + "/"

                    Catch
                        Exit Sub
                    End Try

                Next

                Try
                    ' An error while writing the INI file is ignored, and the user is not told.
                    EnregistreDANSINI("INVEN", nomInven, chaine)
                Catch ex As Exception

                End Try

            End If
        End If

    End Sub
#End Region


#Region " Navigation dans le menu et sous le menu [CTRL] + [DX]"
    ''' <summary>
    ''' Acts only on the health, production and general file screens. It selects the first tab of
    ''' TabControl2 and then calls TabControl2_Click directly, because setting SelectedIndex in code
    ''' does not raise Click.
    ''' </summary>
    Private Sub MenuItem_entreededante_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_entreededante.Click
        If EcranActive = TypeEcranActive.Dossier_Sante Or EcranActive = TypeEcranActive.Dossier_Production Or EcranActive = TypeEcranActive.Dossier_General Then
            Me.TabControl2.SelectedIndex = 0
            Me.TabControl2_Click(sender, e)

        End If
    End Sub

    ''' <summary>
    ''' Same pattern as above, selecting the second tab of TabControl2.
    ''' </summary>
    Private Sub MenuItem_dossierProduction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_dossierProduction.Click
        If EcranActive = TypeEcranActive.Dossier_Sante Or EcranActive = TypeEcranActive.Dossier_Production Or EcranActive = TypeEcranActive.Dossier_General Then
            Me.TabControl2.SelectedIndex = 1
            Me.TabControl2_Click(sender, e)

        End If
    End Sub

    ''' <summary>
    ''' Same pattern, selecting the third tab of TabControl2.
    ''' </summary>
    Private Sub MenuItem_dossiergeneral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_dossiergeneral.Click
        If EcranActive = TypeEcranActive.Dossier_Sante Or EcranActive = TypeEcranActive.Dossier_Production Or EcranActive = TypeEcranActive.Dossier_General Then
            Me.TabControl2.SelectedIndex = 2
            Me.TabControl2_Click(sender, e)

        End If
    End Sub

    Private Sub MenuItem_Marcos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Marcos.Click

        Me.Cursor = Cursors.WaitCursor

        ' When TBEnter has focus, FormMacro is opened in interaction mode. Whatever it returns is
        ' then appended to TBEnter after a backslash, so "A12" followed by a return of "B3"
        ' becomes "A12\B3".
        Dim FORMSRAPPEL As New FormMacro
        If Me.ActiveControl Is TBEnter Then FORMSRAPPEL.FalgInteraction = True
        FORMSRAPPEL.ShowDialog()
        ' The active control is checked again after the dialog closes, and the text is only
        ' changed if focus is back on TBEnter.
        If Me.ActiveControl Is TBEnter Then
            If FORMSRAPPEL.InteractionRetour <> "" Then

                TBEnter.Text = TBEnter.Text + "\" + FORMSRAPPEL.InteractionRetour

                ' The caret is put at the end of TBEnter with nothing selected, so typing
                ' continues after the inserted text.
                TBEnter.SelectionStart = Len(TBEnter.Text)
                TBEnter.SelectionLength = 0
            End If
        End If

        Me.Cursor = Cursors.Default

    End Sub

#End Region

#Region " gestion du menu principal"
    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        ' The options dialog is loaded from the current state. The code list box is checked when
        ' CBDictio is visible, and the title bar box is checked when Panel4 has any height.
        Dim agent As New Form_Options
        agent.CBListeCodes.Checked = CBDictio.Visible
        If Me.Panel4.Height > 0 Then
            agent.CBBarreTitre.Checked = True
        Else
            agent.CBBarreTitre.Checked = False
        End If

        ' The choices are applied whatever way the dialog was closed, because its result is not
        ' checked.
        agent.ShowDialog()

        If agent.CBListeCodes.Checked Then
            Me.LAListeCodes.Visible = True
            Me.CBDictio.Visible = True
        Else
            Me.LAListeCodes.Visible = False
            Me.CBDictio.Visible = False
        End If

        If agent.CBBarreTitre.Checked = True Then
            ' The title bar is shown by giving Panel4 a height of 35 and hidden by setting it to
            ' 0. Skin then redraws the form with the new layout.
            Me.Panel4.Height = 35
        Else
            Me.Panel4.Height = 0
        End If

        Skin() 'pour redessiner
    End Sub
    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        Dim closingForm As New FormApropos()
        closingForm.ShowDialog(Me)
        ' MIDeveloppement is revealed only when the about form sets cachette and the build's
        ' TypeVersion is not "Producteur". That menu item opens FormPascal below.
        If closingForm.cachette = True And TypeVersion <> "Producteur" Then MIDeveloppement.Visible = True

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        closingForm.Dispose()
    End Sub
    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        ' Opens the help file set on HelpProvider1 at its keyword index, positioned on the given
        ' keyword.
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, HelpNavigator.KeywordIndex, "DSA Laitier Producteur")
    End Sub

#End Region

#Region "Selectionner un intervale"

    Private Sub LBDossier_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBDossier.MouseDown
        ' Pressing the mouse records the selected entry as the start of an interval. Its date is
        ' the first space-separated field as returned by Extraire, and its code is taken from the
        ' second field up to "^".
        If Me.LBDossier.SelectedIndex < 0 Then Exit Sub
        CodeIntervalleA = Extraire(Extraire(Me.LBDossier.Items(Me.LBDossier.SelectedIndex), " ", 2), "^", 1)
        DateIntervalleA = Extraire(Me.LBDossier.Items(Me.LBDossier.SelectedIndex), " ", 1)
    End Sub

    Private Sub LBDossier_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBDossier.MouseUp
        Try
            ' Releasing the mouse reads the selected entry in the same way as the end of the
            ' interval.
            CodeIntervalleB = Extraire(Extraire(Me.LBDossier.Items(Me.LBDossier.SelectedIndex), " ", 2), "^", 1)
            DateIntervalleB = Extraire(Me.LBDossier.Items(Me.LBDossier.SelectedIndex), " ", 1)
            ' If the press and the release land on the same entry, the label keeps the interval
            ' shown before.
            If DateIntervalleB = DateIntervalleA And CodeIntervalleB = CodeIntervalleA Then Exit Sub
            ' Both dates are turned into Julian day numbers, and the absolute difference is shown
            ' in days. For example, Julian days 2459000 and 2458990 give 10 whichever entry was
            ' picked first. Any error, such as no selection or a date that can't be converted, is
            ' ignored silently.
            Me.Label27.Text = "L'intervalle entre le code " + CodeIntervalleA + " et " + CodeIntervalleB + " est de " + Math.Abs(CDbl(ClassDSADate.DateToJulien(DateIntervalleB)) - CDbl(ClassDSADate.DateToJulien(DateIntervalleA))).ToString + " jours."

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Actualiser la Roulette en fonction de la checkBox"

    Private Sub CBElimines_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBElimines.CheckedChanged
        Me.Cursor = Cursors.WaitCursor
        ' The roulette is refreshed only when an animal is selected (vaani not empty), with
        ' CBElimines passed as the sender.
        If vaani <> "" Then BTActualiserRoulette_Click(Me.CBElimines, Nothing)
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region " sizer le datagrid"
    Private Sub Label3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.DoubleClick
        ' After the user confirms, this builds the column count followed by "30/" for every column
        ' except one, stored in the shared field tmp. Four columns give "4/30/30/30/".
        If MsgBox("Un double clik sur cette étiquette permet de remettre toutes les colonnes de la liste des animaux à la même largeur." + vbCr + "Voulez-vous procéder?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        tmp = Me.das1.Tables("animal").Columns.Count.ToString + "/"
        Dim i As Integer
        For i = 0 To Me.das1.Tables("animal").Columns.Count - 2
            Try
                tmp = tmp + "30" + "/"
            Catch
                Exit Sub
            End Try
        Next

        Try
            ' The string is saved under CONFIG / DGANIMAUX, and Grid_style is called afterwards to
            ' restyle the grid. A failed save is ignored.
            EnregistreDANSINI("CONFIG", "DGANIMAUX", tmp)
        Catch ex As Exception

        End Try

        Grid_style()

    End Sub
#End Region

#Region "copier le contenu de l'inventaire vers le presse-papier"
    ''' <summary>
    ''' Copies the inventory as tab-separated text: a line of column names, then one line per row.
    ''' Column 0 is left out of both.
    ''' </summary>
    Private Sub BTCopieInven_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTCopieInven.Click


        If Not Me.das1.Tables(nomInven) Is Nothing Then
            Dim i, j As Integer
            Dim laChaine As String
            Dim topage As New System.Text.StringBuilder

            Dim chainedesnoms As String
            For i = 1 To Me.das1.Tables(nomInven).Columns.Count - 1
                chainedesnoms = chainedesnoms + Me.das1.Tables(nomInven).Columns(i).ColumnName + Chr(9)
            Next
            topage.Append(chainedesnoms)
            topage.Append(vbCrLf)

            ' The row and column counts are read late-bound from DGInven.DataSource, but the
            ' values come from das1.Tables(nomInven), so the two must be the same table.
            For i = 0 To Me.DGInven.DataSource.rows.count - 1
                For j = 1 To Me.DGInven.DataSource.columns.count - 1

                    ' Every value, including the last one in a row, is followed by a tab, so each
                    ' line ends with a tab before the CRLF.
                    laChaine = Me.das1.Tables(nomInven).Rows(i).Item(j).ToString + Chr(9)
                    topage.Append(laChaine)

                Next
                topage.Append(vbCrLf)
            Next
            ' SetDataObject with a plain string puts text on the clipboard. This overload does not
            ' keep the data after the application exits.
            Clipboard.SetDataObject((topage.ToString()))

        End If
    End Sub
#End Region

#Region " griser le filtre suivant l'en-tête de colonne sélectionné"
    Private Sub DGAnimaux_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGAnimaux.MouseDown
        Dim dg As DataGrid = CType(sender, DataGrid)
        Dim ht As DataGrid.HitTestInfo

        ' Only a click on a column header does anything. Clicks on cells, row headers or empty
        ' space fall through the Select Case untouched.
        ht = dg.HitTest(e.X, e.Y)

        Select Case ht.Type
            Case DataGrid.HitTestType.ColumnHeader
                ' CBLookFor is set to three spaces, and its SelectedIndexChanged handler is called
                ' directly with the grid and mouse arguments.
                CBLookFor.Text = "   "
                Me.CBLookFor_SelectedIndexChanged(sender, e)
        End Select

    End Sub

#End Region

#Region " Ajout d'une option dans le menu pour appeler FormPascal"

    Private Sub MenuItem9_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MIDeveloppement.Click
        Dim drag As New FormPascal
        ' FormPascal starts from the current animal vaani. Any returned ID other than "-2" is put
        ' into CBLookFor, but only when that box is visible.
        drag.IDDebut = vaani
        drag.ShowDialog()

        If drag.RetourID <> "-2" Then
            If CBLookFor.Visible Then CBLookFor.Text = drag.RetourID
        End If
    End Sub
#End Region


    Private Sub MenuItem_Roulette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Roulette.Click

        ' Acts only on the two regie screens. It selects the first TCRegie tab and calls
        ' TCRegie_Click, since changing SelectedIndex in code does not raise Click.
        If EcranActive = TypeEcranActive.Regie_Grille Or EcranActive = TypeEcranActive.Regie_Roulette Then
            Me.TCRegie.SelectedIndex = 0
            Me.TCRegie_Click(sender, e)
        End If
    End Sub

    Private Sub MenuItem_grille_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_grille.Click
        ' Same pattern, selecting the second TCRegie tab.
        If EcranActive = TypeEcranActive.Regie_Grille Or EcranActive = TypeEcranActive.Regie_Roulette Then
            Me.TCRegie.SelectedIndex = 1
            Me.TCRegie_Click(sender, e)
        End If
    End Sub
#Region "Copie du numéro pour l'entrée multiple"


    Private Sub MenuItem9_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        ' Any exception from the multiple-entry form is caught and reported as a critical message
        ' instead of ending the application.
        Try
            Dim entrent As New Form_EntreesMultiple
            entrent.ShowDialog()
        Catch
            MsgBox("L'écran d'entrée multiple s'est fermé incorrectement. Vérifiez que les dernières données entrées sont bien enregistrées." + vbCr + vbCr _
            + "Cette erreur peut être causée pas la sélection de lignes de la grille quand cette grille est vide.", MsgBoxStyle.Critical, "Fermeture critique de l'entrée multiple")
        End Try
        ' The health file is rebuilt for the animal in column 0 of DGAnimaux's current row whether
        ' or not the dialog failed.
        If das1.Tables("animal").Rows.Count > 0 Then Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
    End Sub

#End Region

#Region " Saisie forcée en cours de travail "


    Private Sub MI_Patlq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MI_Patlq.Click

        ' The Try also covers creating Form_CALL_DLL, so an error there or in DonneesPATLQ shows
        ' the same message.
        Try
            Dim Form_DLL As New Form_CALL_DLL
            Form_DLL.DonneesPATLQ()
        Catch
            MsgBox("Erreur avec le .dll du transfert de données TIP ", MsgBoxStyle.Exclamation, "Erreur avec le .dll du transfert de données TIP ")
        End Try

    End Sub

    ''' <summary>
    ''' One autocomplete handler serves all six combo boxes and reaches them late-bound through
    ''' sender. Control characters such as Backspace get no special handling and are processed
    ''' normally.
    ''' </summary>
    Private Sub CBDictio_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBChaine1.KeyPress, CBChaine2.KeyPress, CBDictio.KeyPress, CBfiltre.KeyPress, CBLookFor.KeyPress, CBfiltre_sec.KeyPress
        If Char.IsControl(e.KeyChar) Then Exit Sub

        Dim pos As Integer
        ' The text to match is everything before the caret plus the new character, so any selected
        ' tail is ignored. For example, "Vel" with the caret at 3, followed by typing "a", gives
        ' "Vela".
        Dim strInput As String = sender.Text.Substring(0, sender.SelectionStart) & e.KeyChar

        ' An exact match is tried first, then FindString's prefix match. With "Velage" at index 5,
        ' "Vela" finds index 5.
        pos = sender.FindStringExact(strInput)
        If pos = -1 Then
            ' if not found reset the input window and try again
            pos = sender.FindString(strInput)
        End If
        If pos = -1 Then
            ' if still not found return
            Exit Sub

        Else
            ' The matched item is selected and the completed tail is highlighted: the selection
            ' starts at 4 with length 2, so "ge" is highlighted. Handled is set so the typed
            ' character is not inserted a second time. With no match, the key is left for the box
            ' to process normally.
            sender.SelectedIndex = pos
            sender.SelectionStart = strInput.Length
            sender.SelectionLength = sender.Text.Length - _
                sender.SelectionStart
            e.Handled = True
        End If

    End Sub

#End Region


End Class
