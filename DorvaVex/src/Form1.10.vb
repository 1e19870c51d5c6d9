Imports ClasseDSA
Imports RentaRen
Imports System.Net.Mail
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports ClaseImpression


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor = Cursors.WaitCursor

        ' Crer les 2 frames
        frm_Internet = New Form1_Conteneur
        frm_Internet.WebPanel.Parent = TPDossier
        frm_Internet.Panel20.Parent = TabPage3
        frm_Internet.Panel20.Dock = DockStyle.Fill

        frm_Rapp = New FormRapp
        frm_Rapp.PARapp.Parent = TPRapp
        frm_Rapp.PARapp.Dock = DockStyle.Fill

        LB_FiltreRegie.SelectedIndex = 0
        ' The window stays hidden while it is set up and is shown again just before FinDeLoader is
        ' set.
        Me.Visible = False

        'recuperons la date du jour en code juline
        Try
            ' Today as a Julian number for later date arithmetic; it is 0 if the conversion
            ' throws.
            DateDuJourEnJuline = CInt(ClassDSADate.DateToJulien(CStr(Format(Date.Today, "dd-MM-yyyy"))))
        Catch
            DateDuJourEnJuline = 0
        End Try

        Try
            ' A stored value outside the TrackBar's Minimum..Maximum range makes the Value setter
            ' throw, so the Catch restores the default as well.
            TrackBar1.Value = CInt(LireRegistre("Software\\WELRIMEX\\DSALP\\", "Gpoint", "3"))
        Catch
            TrackBar1.Value = 3
        End Try

        Try
            TrackBar2.Value = CInt(LireRegistre("Software\\WELRIMEX\\DSALP\\", "LigneTAR", "60"))
        Catch
            TrackBar2.Value = 60
        End Try

        Try
            ' Both controls read the same key, so the code list label and its combo box are always
            ' shown or hidden together.
            LAListeCodes.Visible = LireRegistre("Software\\WELRIMEX\\DSALP\\", "ListeCodeVisible", True)
            CBDictio.Visible = LireRegistre("Software\\WELRIMEX\\DSALP\\", "ListeCodeVisible", True)
        Catch
            LAListeCodes.Visible = True
            CBDictio.Visible = True
        End Try

        Try
            ' The title bar panel is 35 pixels high when the setting is on or cannot be read, and
            ' it is collapsed to 0 otherwise.
            If LireRegistre("Software\\WELRIMEX\\DSALP\\", "BarreTitreVisible", True) = True Then
                Panel4.Height = 35
            Else
                Panel4.Height = 0
            End If
        Catch
            Panel4.Height = 35
        End Try

        ' The point size is three times the slider position: position 3 gives 9. Position 0 would
        ' give 0, which is replaced by 3.
        Gpoint = TrackBar1.Value * 3
        If Gpoint = 0 Then Gpoint = 3

        Try
            CBElimines.Checked = LireRegistre("Software\\WELRIMEX\\DSALP\\", "AffElim", False)
        Catch ex As Exception
            CBElimines.Checked = False
        End Try

        Try
            ValidPasTaureaux = LireRegistre("Software\\WELRIMEX\\DSALP\\", "ValidPasTaureaux", "True")
            ''Obtenir la valeur du ATQ4
        Catch ex As Exception
            ValidPasTaureaux = "True"
        End Try

        Try
            ATQ4 = LireDANSINI("CONFIG", "ATQ4")
            ' The round trip through CInt normalises the stored text to a whole number, and a
            ' non-numeric value throws here and falls back to "4".
            ATQ4 = CStr(CInt(ATQ4))
        Catch ex As Exception
            ATQ4 = "4"

        End Try

        Try
            Panel5.Width = CInt(LireDANSINI("CONFIG", "PANEL5"))
        Catch ex As Exception
            Panel5.Width = 130
        End Try

        Try
            DGProduction.Width = CInt(LireDANSINI("CONFIG", "GrilleProduction"))
        Catch ex As Exception
            DGProduction.Width = 328
        End Try

        ' Any failure below leaves cool at the system control colour; values already read before
        ' the failure keep what they read, but PointRegie is reset to RondPlein.
        cool2 = System.Drawing.SystemColors.Control
        Dim TypeCouleur As String
        Try
            PointRegie = LireRegistre("Software\\WELRIMEX\\DSALP\\", "PointRegie", "RondPlein")
            EveEnEvidance = LireRegistre("Software\\WELRIMEX\\DSALP\\", "EveEnEvidance", "")
            CodeS_enEvidence = LireRegistre("Software\\WELRIMEX\\DSALP\\", "CodeS_enEvidence", "")
            NVASTE_EnEvidance = LireRegistre("Software\\WELRIMEX\\DSALP\\", "NVASTEEnEvidance", True)
            TypeCouleur = LireRegistre("Software\\WELRIMEX\\DSALP\\", "Skin", "#ffb5d2ea")

            ' FromHtml throws on text it cannot parse as a colour, which sends control to the
            ' Catch.
            cool = System.Drawing.ColorTranslator.FromHtml(TypeCouleur)
            Me.BackColor = cool
        Catch ex As Exception
            PointRegie = "RondPlein"
            cool = System.Drawing.SystemColors.Control
        End Try

        PanelrouletteVue.Top = 480
        PanelrouletteVue.Left = TPRoulette.Left

        ' The individual graph panel overlaps PictureBox1 with a one-pixel offset up and to the
        ' left.
        PanelGraphIndividuel.Left = PictureBox1.Left - 1
        PanelGraphIndividuel.Top = PictureBox1.Top - 1

        LoaderLesMacrosVituel()
        ' The index is one more than the stored selection, with 4 and 5 swapped: selection 3 gives
        ' 4, which becomes 5, and selection 4 gives 5, which becomes 4. Other values are kept as
        ' they are.
        IDIndex = CStr(CInt(cSelec.Selection) + 1)

        Select Case IDIndex
            Case 5
                IDIndex = 4
            Case 4
                IDIndex = 5
        End Select

        'les 7 prochains jours
        Try
            ' The grid opens showing 3 days back and 7 ahead. Any error while it is built is
            ' swallowed, so Load goes on without it.
            CBpasse.Text = "3"
            CBfutur.Text = "7"
            CBpasse.Text = "3"
            CBfutur.Text = "7"
            Me.BackColor = cool
            Call BT_ActualierGrilRegie_Click(sender, e)
        Catch ex As Exception
        End Try

        ' The animal list is loaded and styled before row 0 is selected below.
        Load_listeAnimaux()
        Call Grid_style()
        Call Grid_style_Production()

        ' 29 juillet 2015
        Me.Text = "DSA-Laitier producteur / " & cTrou.NomTroupeau & "  [" & cTrou.NomProducteur & "]"

        CBNotes.SelectedIndex = 0
        ' Row 0 is selected with the grid briefly disabled, and then the change handler is called
        ' directly so that the views which depend on the current animal reflect that row. A new
        ' herd has no animal in the list, and no row to select (Mono's grid refuses row 0 there).
        If das1.Tables("animal").Rows.Count > 0 Then
            DGAnimaux.CurrentRowIndex = 0
            DGAnimaux.Enabled = False
            DGAnimaux.Select(DGAnimaux.CurrentRowIndex)
            DGAnimaux.Enabled = True
            Call DGAnimaux_CurrentCellChanged(sender, e)
        End If

        'Schedule the rapport date

        Try

            Dim ALaSuite As String
            Dim dateActuellejuline As Integer = CInt(ClassDSADate.DateToJulien(CStr(Format(Date.Today, "dd-MM-yyyy"))))
            ' Returns the latest production day that has milk or fat data, plus a count. The field
            ' extracted next is that day as a Julian number.
            ALaSuite = FetchUneLigne("select  max(datep), (Select count(*) from production where datep=(select max(datep) from production Where (lait is not null)or(gras is not null))  ) as [c] from production Where (lait is not null)or(gras is not null) ")
            ALaSuite = Extraire(ALaSuite, Chr(0), 1)
            ' The start date is moved back by the gap in days: if today is Julian 1000 and the
            ' last production day is 990, the report starts 10 days ago. With no production rows
            ' the conversion throws and both dates become today.
            Dim ObtdaeRapp As Date = Date.Now.AddDays(-(dateActuellejuline - CInt(ALaSuite)))
            frm_Rapp.DTDateRapp.Value = ObtdaeRapp
            frm_Rapp.DTDateRapFin.Value = Date.Today
        Catch ex As Exception
            frm_Rapp.DTDateRapp.Value = Date.Today
            frm_Rapp.DTDateRapFin.Value = Date.Today
        End Try

        ' Producer builds hide the herd selection menu; other builds show the herd indicator on
        ' Button4, and errors there are ignored.
        If TypeVersion = "Producteur" Then
            MI_selectionnerTroupeau.Visible = False
        Else
            Try
                Button4.Text = CStr(InfoTroupeau.TroupeauIndicatif.ToString & "")
            Catch
            End Try
        End If

        Try
            ' An unrecognised stored value leaves LOV's date range unchanged.
            Select Case CStr(LireRegistre("Software\\WELRIMEX\\DSALP\\", "LOV", "TOUT"))
                Case "TOUT"
                    LOV.ChoixDateRechercher = ClassListeDeChoix.TYPE_DATE.TOUT_LES_DONNEES
                Case "CINQ_ANS"
                    LOV.ChoixDateRechercher = ClassListeDeChoix.TYPE_DATE.CINQ_DERNIERES_ANNEES
                Case "DEUX_ANS"
                    LOV.ChoixDateRechercher = ClassListeDeChoix.TYPE_DATE.DEUX_DERNIERES_ANNEES
            End Select
        Catch

        End Try

        Call Skin()

        Call Navigation(BtRegie, e)

        'Ecran d'ouverture de DorvaVex
        Dim EcranOuverture As String
        EcranOuverture = LireRegistre("Software\\WELRIMEX\\DSALP\\", "ECRANOUVERTURE", "ROULETTE")

        ' Only "GRILLE" changes the starting tab. The default "ROULETTE" keeps the first tab, and
        ' the click handler is called directly so that the grid view's setup runs.
        Select Case EcranOuverture
            Case "GRILLE"
                TCRegie.SelectedIndex = 1
                Me.TCRegie_Click(Nothing, Nothing)
        End Select


        'LE distibuteur de liste ici
        'Creer la table dans laquelle les listes seront conservees
        LOV.CreerTable_ListeDeChoix()

        Me.Visible = True
        FinDeLoader = True

        ' Runs after the grid is filled so that the labels show its counts.
        StatRegie()
        frm_Internet.CB_SiteWeb.Text = "Réseau laitier canadien"
        frm_Internet.CBwebRace.Text = "HO"

        'Initialisation de la boite de selection des codes
        infocode = New ClassInfoCodes(Me.ListBox1.Width, PictureBox1.Height, Me.BackColor, "")

        ' The picker is attached to Panel12 and placed over ListBox1.
        infocode.Parent = Panel12
        Panel12.Controls.Add(infocode)
        infocode.Top = Me.ListBox1.Top
        infocode.Left = Me.ListBox1.Left

        ' The animal info panel is pinned to the top-left of Panel12 and brought to the front so
        ' that the picker does not cover it.
        unInfo.Parent = Panel12
        unInfo.BorderStyle = BorderStyle.None
        unInfo.Top = 2
        unInfo.Left = 2
        unInfo.Visible = True
        unInfo.BringToFront()
        unInfo.Refresh()

        ' Double-clicking the animal photo runs the same code as the identification button. The
        ' handler is added once per Load.
        AddHandler unInfo.Photo.DoubleClick, AddressOf Me.BTIden_Click

    End Sub

    ''' <summary>
    ''' The counts are recalculated only when the grid screen is active; otherwise the counts from
    ''' the previous calculation are used.
    ''' </summary>
    Private Sub StatRegie()
        If EcranActive = TypeEcranActive.Regie_Grille Then
            DGRegie.Stat()
        End If

        ' Equal done and shown counts for both past and today mean that everything is done.
        ' Otherwise each period reports on its own: 5 done out of 8 past tasks shows "Passé : 5 /
        ' 8", and the headline label turns orange-red.
        If DGRegie.GetPasseAfaire = DGRegie.GetPasseAffiches And DGRegie.GetPresentAfaire = DGRegie.GetPresentAffiches Then
            Label30.Text = ""
            Label24.BackColor = Color.Transparent
            Label24.Text = "Régie complété à 100% "
        Else
            Label24.BackColor = Color.OrangeRed
            If DGRegie.GetPasseAfaire = DGRegie.GetPasseAffiches Then
                Label24.Text = "Complété"
            Else
                Label24.Text = "Passé : " & DGRegie.GetPasseAfaire.ToString & " / " & DGRegie.GetPasseAffiches.ToString
            End If

            If DGRegie.GetPresentAfaire = DGRegie.GetPresentAffiches Then
                Label30.Text = "Complété"
            Else
                Label30.Text = "Aujourd'hui : " & DGRegie.GetPresentAfaire.ToString & " / " & DGRegie.GetPresentAffiches.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the user confirm a set of entries for the grid's current task, then applies each saved
    ''' date and code back to the grid.
    ''' </summary>
    Private Sub BTRegieAssistant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTRegieAssistant.Click
        If DGRegie Is Nothing Then Exit Sub

        Dim qui As String
        Dim AllPossibleAction As TStringList
        Dim ResultatAct As TStringList
        Dim FParamRegie As String
        Dim AP3 As String
        Dim Choisie As Integer

        ' FParamRegie, qui and AP3 are passed into the preparation call and read back afterwards.
        ' The value "Auncun" means there is no assistant for the current cell, so the handler
        ' leaves before the cursor changes.
        AllPossibleAction = CType(DGRegie.PreparerAssistant(FParamRegie, qui, AP3), TStringList)

        If FParamRegie = "Auncun" Then Exit Sub

        Cursor = Cursors.WaitCursor

        Dim FormAssistant As Form_AssistantEntreRegie
        FormAssistant = New Form_AssistantEntreRegie
        ' Each action string is comma separated. Entries whose second field matches qui start
        ' checked, and a string already in the checked items is not added again. Choisie ends on
        ' the last matching index, or 0 if none matched.
        For m As Integer = 0 To AllPossibleAction.ItemsCount - 1
            If FormAssistant.CLB_Combine.CheckedItems.Contains(AllPossibleAction.Item(m)) = False Then
                If Extraire(AllPossibleAction.Item(m), ",", 2) = qui Then
                    Choisie = FormAssistant.CLB_Combine.Items.Add(AllPossibleAction.Item(m), CheckState.Checked)
                Else
                    FormAssistant.CLB_Combine.Items.Add(AllPossibleAction.Item(m), CheckState.Unchecked)
                End If
            End If
        Next
        FormAssistant.CLB_Combine.SelectedIndex = Choisie
        FormAssistant.CodeAentrer = DGRegie.GetCodeAentrerActuel
        FormAssistant.Detail = DGRegie.GetDetailActuel
        FormAssistant.Datee = DGRegie.GetDateActuel
        FormAssistant.quelAssistant = FParamRegie
        FormAssistant.anid = AP3
        FormAssistant.ConfigureAsssitant()
        FormAssistant.Label4.Text = FormAssistant.Label4.Text & " " & FormAssistant.Detail
        FormAssistant.ShowDialog()
        ' The dialog returns "date,code" strings, and each one adjusts the grid. The grid is
        ' hidden while this happens and shown again afterwards.
        ResultatAct = CType(FormAssistant.GetListePourAjustementDeLaGrille, TStringList)
        FormAssistant.Dispose()
        DGRegie.Visible = False
        Dim DateEC, ceCode As String
        Cursor = Cursors.WaitCursor
        For l As Integer = 0 To ResultatAct.ItemsCount - 1
            DateEC = CStr(Extraire(ResultatAct.Item(l), ",", 1))
            ceCode = CStr(Extraire(ResultatAct.Item(l), ",", 2))
            DGRegie.AjusterApresEnregistrement(DateEC, ceCode)
        Next
        DGRegie.Visible = True
        ' The health file of the current animal, keyed by column 0 of the selected row, and the
        ' status labels are refreshed so that they match the new entries.
        Call Faire_Dossier_Sante(CStr(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0)))
        StatRegie()
        Cursor = Cursors.Default
        Exit Sub
    End Sub

    ''' <summary>
    ''' Gives the preview dialog the grid's table and, for each column, a caption, a width and an X
    ''' position, stored in columns 1, 2 and 3 of Param_Rapp.
    ''' </summary>
    Private Sub BT_apercu_GrilleRegie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_apercu_GrilleRegie.Click
        If DGRegie Is Nothing Then Exit Sub
        Dim ColonneCourante As Integer
        Dim FormAperFacile As FormImpression
        Dim val4 As String
        Try
            ''Initialisation/preparation de FormImprimeFacile pour envoie vers impression
            FormAperFacile = New FormImpression
            FormAperFacile.NomDeInventaire = ""
            FormAperFacile.Qui_appel = "GrilleRegie"

            ' Any table the preview already holds is emptied before the grid's table is assigned.
            If Not FormAperFacile.DataTableIMPORT Is Nothing Then FormAperFacile.DataTableIMPORT.Clear()
            FormAperFacile.DataTableIMPORT = CType(DGRegie.DataSource, DataTable)

            FormAperFacile.DGImport.DataSource = DGRegie.DataSource

            ' Every slot is first given the placeholder values 100, 200 and 300, and then the
            ' captions for columns 0 to 9 are set.
            For l As Integer = 0 To FormAperFacile.Param_Rapp.GetUpperBound(1)
                FormAperFacile.Param_Rapp(l, 1) = CStr(100)
                FormAperFacile.Param_Rapp(l, 2) = CStr(200)
                FormAperFacile.Param_Rapp(l, 3) = CStr(300)
            Next

            FormAperFacile.Param_Rapp(0, 1) = ""
            FormAperFacile.Param_Rapp(1, 1) = ""
            FormAperFacile.Param_Rapp(2, 1) = "Date"
            FormAperFacile.Param_Rapp(3, 1) = "Animal"
            FormAperFacile.Param_Rapp(4, 1) = "TypeAction"
            FormAperFacile.Param_Rapp(5, 1) = "Information"
            FormAperFacile.Param_Rapp(6, 1) = "Message"

            FormAperFacile.Param_Rapp(7, 1) = ""
            FormAperFacile.Param_Rapp(8, 1) = ""
            FormAperFacile.Param_Rapp(9, 1) = ""

            ' Widths and positions are measured from row 0. If the grid has no row 0,
            ' GetCellBounds throws, and the preview is abandoned with a message.
            For ColonneCourante = 0 To DGRegie.VisibleColumnCount - 1
                Try
                    val4 = CStr(DGRegie.GetCellBounds(0, ColonneCourante).Width)
                Catch ex As Exception
                    MsgBox(ex.Message & " L'inventaire ne peux pas être imprimée pour l'instant." & val4, MsgBoxStyle.Information)
                    Exit Sub
                End Try
                FormAperFacile.Param_Rapp(ColonneCourante, 2) = val4
                val4 = CStr(DGRegie.GetCellBounds(0, ColonneCourante).X)
                FormAperFacile.Param_Rapp(ColonneCourante, 3) = val4
            Next

            FormAperFacile.ShowDialog()

        Catch
            MsgBox("L'aperçu ne peut pas être affichée", MsgBoxStyle.Exclamation)
        Finally
            If FormAperFacile IsNot Nothing Then FormAperFacile.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Changing the number of past or future days rebuilds the grid, but only once the grid exists.
    ''' </summary>
    Private Sub CBpasse_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBpasse.SelectedIndexChanged
        If Not DGRegie Is Nothing Then
            Call BT_ActualierGrilRegie_Click(sender, e)
        End If
    End Sub

    Private Sub CBfutur_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBfutur.SelectedIndexChanged
        If Not DGRegie Is Nothing Then
            Call BT_ActualierGrilRegie_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Paints the panels, tabs and grid headers with cool. Grid backgrounds are always Silver,
    ''' whatever the colour scheme is.
    ''' </summary>
    Private Sub Skin()
        Panel1.BackColor = cool
        Me.BackColor = cool
        Panel2.BackColor = cool
        Panel3.BackColor = cool
        Panel4.BackColor = cool
        Panel6.BackColor = cool
        Panel8.BackColor = cool
        DGAnimaux.BackgroundColor = Drawing.Color.Silver

        PanelrouletteVue.BackColor = cool
        CBDictio.BackColor = cool

        Panel12.BackColor = cool
        Panel16.BackColor = cool
        Panel17.BackColor = cool
        TabPage1.BackColor = cool
        TabPage2.BackColor = cool
        TabPage3.BackColor = cool

        PAEntre.BackColor = cool
        PanelGraphIndividuel.BackColor = cool
        DsaGraphProdPanel2.BackColor = cool
        DsaGraphProdButtons2.BackColor = cool

        TPRecher.BackColor = cool
        DGRecherche.CaptionBackColor = cool
        DGRecherche.BackgroundColor = Drawing.Color.Silver
        DGRecherche.GridLineColor = cool
        DGRecherche.HeaderBackColor = cool
        DGRecherche.ParentRowsBackColor = cool

        PAInven.BackColor = cool
        DGInven.CaptionBackColor = cool
        DGInven.BackgroundColor = Drawing.Color.Silver


        TPRapp.BackColor = cool

        PAgraph.BackColor = cool
        TPGraph.BackColor = cool
        PanelGraphIndividuel.BackColor = cool

        DsaGraphProdPanel1.BackColor = cool
        DsaGraphProdButtons1.BackColor = cool
        DsaGraphProd1.BackColor = cool

        TPGrille.BackColor = cool

    End Sub

End Class
