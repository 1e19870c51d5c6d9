Imports System.Messaging
Imports System.IO
Imports System.Data.OleDb 'pour alimenter ma grille.
Imports RentaRen
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "LinkLabelClassique"

    ''' <summary>
    ''' One handler serves all eleven body-system link labels. It tells them apart by reference with
    ''' Is against each field, so only the block for the hovered label adds entries. Each list
    ''' starts with its heading line and a blank row. If sender were none of these labels, only the
    ''' intro line would be shown.
    ''' </summary>
    Private Sub LinkLabelOcculaire_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LinkLabelRespiratoire.MouseMove, LinkLabelReproduction.MouseMove, LinkLabelOcculaire.MouseMove, LinkLabelNombril.MouseMove, LinkLabelMammaire.MouseMove, LinkLabelLocomoteur.MouseMove, LinkLabelFumier.MouseMove, LinkLabelDivers.MouseMove, LinkLabelDigestif.MouseMove, LinkLabelCutane.MouseMove, LinkLabelRegie.MouseMove

        ' MouseMove fires over and over while the pointer moves across a label, so the list is
        ' rebuilt from empty each time; without Clear the same entries would be appended again on
        ' every event.
        ListBox1.Items.Clear()
        ListBox1.Items.Add("Aperçu du contenu de l'assistant.")


        ' These are separate If blocks rather than ElseIf, but sender can equal only one label, so
        ' at most one block runs per event.
        If sender Is LinkLabelOcculaire Then

            ListBox1.Items.Add("---Oculaire---")
            ListBox1.Items.Add("")
            ListBox1.Items.Add("Écoulement ocu.: clair")
            ListBox1.Items.Add("Écoulement ocu.: pus")
            ListBox1.Items.Add("Masse à l'œil")
            ListBox1.Items.Add("Ulcère")
            ListBox1.Items.Add("Pink eye")
            ListBox1.Items.Add("Perte d'un œil")
            ListBox1.Items.Add("Semble aveugle")
        End If


        If sender Is LinkLabelRespiratoire Then

            ListBox1.Items.Add("---Respiratoire---")
            ListBox1.Items.Add("")
            ListBox1.Items.Add("Écoulement nasal : clair")
            ListBox1.Items.Add("Écoulement nasal : pus")
            ListBox1.Items.Add("Écoulement nasal : sang")
            ListBox1.Items.Add("Toux")
            ListBox1.Items.Add("Respiration rapide")
            ListBox1.Items.Add("Respiration par la gueule")
            ListBox1.Items.Add("Semble aveugle")
        End If


        If sender Is LinkLabelReproduction Then
            ListBox1.Items.Add("---Reproduction---")
            ListBox1.Items.Add("")
            ListBox1.Items.Add("Hormones")
            ListBox1.Items.Add("Avortement")
            ListBox1.Items.Add("Prolapsus vaginal")
            ListBox1.Items.Add("Prolapsus utérin")
            ListBox1.Items.Add("Rétention placentaire")
            ListBox1.Items.Add("Écoulement muqueux")
            ListBox1.Items.Add("Écoulement de pus")
            ListBox1.Items.Add("Déchirure")
            ListBox1.Items.Add("Torsion utérine")
        End If


        If sender Is LinkLabelCutane Then

            ListBox1.Items.Add("---Cutané---")
            ListBox1.Items.Add("")
            ListBox1.Items.Add("Plaie\lacération")
            ListBox1.Items.Add("Se gratte prurit")
            ListBox1.Items.Add("Absence de poil")
            ListBox1.Items.Add("Poux")
            ListBox1.Items.Add("Teigne")
            ListBox1.Items.Add("Gale")
            ListBox1.Items.Add("Parasites autres")
        End If


        If sender Is LinkLabelDigestif Then
            ListBox1.Items.Add("---Digestif---")
            ListBox1.Items.Add("")
            ListBox1.Items.Add("Ballonnement")
            ListBox1.Items.Add("Ne mange pas")
            ListBox1.Items.Add("Mange peu")
            ListBox1.Items.Add("Masse mâchoire")
            ListBox1.Items.Add("Diarrhée")
            ListBox1.Items.Add("Constipation")
        End If


        If sender Is LinkLabelFumier Then
            ListBox1.Items.Add("---Fumier---")
            ListBox1.Items.Add("")
            ListBox1.Items.Add("Peu de fumier")
            ListBox1.Items.Add("Diarrhée liquide")
            ListBox1.Items.Add("Diarrhée molle")
            ListBox1.Items.Add("Fumier sec")
            ListBox1.Items.Add("Fumier sang")
            ListBox1.Items.Add("Fumier mucus")
            ListBox1.Items.Add("Fumier noir")
        End If

        '#######################################################################################################

        If sender Is LinkLabelDivers Then
            ListBox1.Items.Add("---Divers---")
            ListBox1.Items.Add("")
            ListBox1.Items.Add("Température")
            ListBox1.Items.Add("État de chair")
            ListBox1.Items.Add("Abattement\Ne file pas")
            ListBox1.Items.Add("Dos arrondi")
            ListBox1.Items.Add("Ne se lève pas")
            ListBox1.Items.Add("Couché et pédale")
            ListBox1.Items.Add("Comportement anormal")
            ListBox1.Items.Add("Fièvre vitulaire ")
        End If


        If sender Is LinkLabelLocomoteur Then
            ListBox1.Items.Add("---Locomoteur---")
            ListBox1.Items.Add("")
            ListBox1.Items.Add("Boiterie")
            ListBox1.Items.Add("Fracture")
            ListBox1.Items.Add("Piétin d'Italie")
            ListBox1.Items.Add("Piétin")
            ListBox1.Items.Add("Mauvaise conformation")
            ListBox1.Items.Add("Onglon: Tire-Bouchon")
            ListBox1.Items.Add("Onglon: Fissure")
            ListBox1.Items.Add("Onglon long")
            ListBox1.Items.Add("Enflure")
            ListBox1.Items.Add("Plaie")

        End If

        If sender Is LinkLabelMammaire Then
            ListBox1.Items.Add("---Mammaire---")
            ListBox1.Items.Add("")
            ListBox1.Items.Add("Mammite (State 1, 2, 3)")
            ListBox1.Items.Add("Infusion mammaire")
            ListBox1.Items.Add("Échantillon prélevé")
            ListBox1.Items.Add("Œdème mammaire")
            ListBox1.Items.Add("Sang dans le lait")
            ListBox1.Items.Add("Trauma trayon")
            ListBox1.Items.Add("Quartier tari")
            ListBox1.Items.Add("Trayon supplémentaire")
            ListBox1.Items.Add("Test CMT")
            ' This list ends with an extra blank row after its last choice.
            ListBox1.Items.Add("")
        End If


        If sender Is LinkLabelNombril Then
            ListBox1.Items.Add("---Nombril---")
            ListBox1.Items.Add("")
            ListBox1.Items.Add("Problème nombril")
            ListBox1.Items.Add("Pus")
            ListBox1.Items.Add("Hernie")

        End If

        If sender Is LinkLabelRegie Then
            ListBox1.Items.Add("---Régie---")
            ListBox1.Items.Add("")
            ListBox1.Items.Add("Protocoles")
            ListBox1.Items.Add("Écornage")
            ListBox1.Items.Add("Parage d'onglons")
            ListBox1.Items.Add("Vermifugation")
            ListBox1.Items.Add("Vaccination")
            ListBox1.Items.Add("Vitamines et suppléments")

        End If

        ' Shown only after it is filled, and it stays visible until the MouseLeave handler below
        ' hides it.
        ListBox1.Visible = True
    End Sub


    ''' <summary>
    ''' Only hides the list; its entries are left in place until the next MouseMove clears and
    ''' rebuilds them.
    ''' </summary>
    Private Sub LinkLabelOcculaire_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabelRespiratoire.MouseLeave, LinkLabelReproduction.MouseLeave, LinkLabelOcculaire.MouseLeave, LinkLabelNombril.MouseLeave, LinkLabelMammaire.MouseLeave, LinkLabelLocomoteur.MouseLeave, LinkLabelFumier.MouseLeave, LinkLabelDivers.MouseLeave, LinkLabelDigestif.MouseLeave, LinkLabelCutane.MouseLeave, LinkLabelRegie.MouseLeave
        ListBox1.Visible = False
    End Sub

#End Region

#Region "menu_et_controleGauche"
    ''' <summary>
    ''' Opens the inventory creation dialog, pre-filled with the selected inventory's name only when
    ''' that name contains "Custom_"; otherwise it opens with an empty name.
    ''' </summary>
    Private Sub BTNewInven_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNewInven.Click


        Dim FormInven As Form_Creation_Inven = New Form_Creation_Inven

        FormInven.nomInventaire = ""
        Dim tpmnominven As String
        ' With no selection, tpmnominven stays Nothing, and VB's = treats that as an empty string,
        ' so the reselect loop below can match only an item with empty text.
        If Me.ListView1.SelectedItems.Count <> 0 Then
            FormInven.nomInventaire = Me.ListView1.SelectedItems.Item(0).Text
            ' The name is kept before the "Custom_" test, so the reselect step below restores the
            ' original selection even for a non-custom inventory whose name was blanked for the
            ' dialog.
            tpmnominven = FormInven.nomInventaire

            ' InStr is 1-based and returns 0 when the text is absent; for example "Custom_Vaches"
            ' gives 1, while "Vaches" gives 0 and clears the name.
            If InStr(FormInven.nomInventaire, "Custom_") = 0 Then
                FormInven.nomInventaire = ""
            End If
        End If

        ' Modal: OK_Annuler is read only after the user closes the dialog.
        FormInven.ShowDialog()

        If FormInven.OK_Annuler = "OK" Then
            ' The list is reloaded because the dialog may have changed the inventory files, and
            ' reloading replaces the items, so the previous selection is found again by text.
            listeDESInventaireXML(Me.ListView1)

            Dim l As System.Windows.Forms.ListViewItem

            For Each l In Me.ListView1.Items

                If l.Text = tpmnominven Then
                    l.Selected = True
                    ' Stops at the first item with that text, so if two names are equal only the
                    ' first is selected.
                    Exit For
                End If
            Next

        End If
        ' Disposed here: left to Mono's finalizer, it or a message it owned crashed the program's end.
        FormInven.Dispose()
    End Sub

    ''' <summary>
    ''' Modal with no owner; control returns here once the drug register is closed.
    ''' </summary>
    Private Sub MenuItemRegistreMedic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemRegistreMedic.Click
        Dim Form_Medic As New Form_Medic
        Form_Medic.ShowDialog()

    End Sub

    Private Sub MenuItemRegistreTaureaux_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemRegistreTaureaux.Click
        Dim Form_Taureaux As New Form_Taureaux
        Form_Taureaux.ShowDialog()
    End Sub

#End Region

    Private Sub DGProduction_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGProduction.MouseUp

    End Sub

#Region "Menu"


    ''' <summary>
    ''' Opens the help file named by HelpProvider1.HelpNamespace at its keyword index, positioned on
    ''' the given keyword.
    ''' </summary>
    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.KeywordIndex, "Nouveautes 8.2")
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        System.Windows.Forms.Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.KeywordIndex, "Astuces")
    End Sub

    ''' <summary>
    ''' Opens the same FormUsine dialog as Bt_tableauRegie, modal and owned by this form.
    ''' </summary>
    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        Dim F As New FormUsine
        F.ShowDialog(Me)
    End Sub


    ''' <summary>
    ''' One handler serves a button and two menu items; the shared vaani is copied into FormZ before
    ''' the modal call, so later changes are not seen by an open dialog.
    ''' </summary>
    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_visuel.Click, MenuItem26.Click, MenuItem28.Click 'vue > afficher vie.
        Dim FormZ As New FormZ
        FormZ.vaani = vaani
        FormZ.ShowDialog(Me)
        FormZ.Dispose()

    End Sub

    Public Sub AfficheUneVie(ByVal Emplacement As Object, ByVal vaani As String)


    End Sub

    Private Sub InteractionLocal(ByVal sender As Object)


    End Sub

    ''' <summary>
    ''' Performs the same steps as MenuItem31_Click. TextBox2 is set directly on the dialog's
    ''' control before ShowDialog, so the dialog starts with this form's date text.
    ''' </summary>
    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem29.Click
        Dim FormZone As New Form_Zone
        FormZone.vaani = vaani
        FormZone.ligne = Me.TBEnter.Text
        FormZone.TextBox2.Text = Me.TBenterDate.Text
        FormZone.ShowDialog(Me)


    End Sub


#End Region

#Region "Form1_ListView"

    ''' <summary>
    ''' Handles keys for both ListView1 and CBInven_Actif, but it always acts on ListView1's
    ''' selection, so a key in the combo box deletes whatever inventory the list has selected.
    ''' </summary>
    Private Sub CBInven_Actif_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown, CBInven_Actif.KeyDown
        If Me.ListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' Key code 46 is the Delete key.
        If e.KeyValue = 46 Then

            ' Only inventories whose name contains "Custom_" can be deleted; any other name passes
            ' through without a prompt.
            If Me.ListView1.SelectedItems.Item(0).Text <> "" And InStr(Me.ListView1.SelectedItems.Item(0).Text, "Custom_") > 0 Then
                If MsgBox("Voulez-vous effacer le fichier : " & Me.ListView1.SelectedItems.Item(0).Text & " ? ", MsgBoxStyle.YesNo, "Effacer") = MsgBoxResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor

                    ' The file path is built from the item text plus ".xml" in the Inven folder,
                    ' so the displayed name must match the file name exactly.
                    Dim SelectInvenToErase As New FileInfo("C:\DorvaVex\Inven\" & Me.ListView1.SelectedItems.Item(0).Text & ".xml")
                    ' FileInfo.Delete does nothing when the file is already gone, and the list is
                    ' reloaded right after so it matches the folder.
                    SelectInvenToErase.Delete()
                    listeDESInventaireXML(Me.ListView1)
                    Me.Cursor = Cursors.Default
                End If
            End If
        End If

    End Sub
#End Region

#Region "retirer"
    Private Sub MenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem31.Click, BT_vueZone.Click
        Dim FormZone As New Form_Zone

        FormZone.vaani = vaani
        FormZone.ligne = Me.TBEnter.Text
        FormZone.TextBox2.Text = Me.TBenterDate.Text
        FormZone.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Evaluated each time the context menu opens, so MenuItem31 follows the current screen: it is
    ''' shown only while Module1.EcranActive is Dossier_Sante.
    ''' </summary>
    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup

        If Module1.EcranActive = Module1.TypeEcranActive.Dossier_Sante Then
            Me.MenuItem31.Visible = True
        Else
            Me.MenuItem31.Visible = False
        End If

    End Sub

#End Region

#Region "Grille Régie"

    Private Sub LB_FiltreRegie_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_FiltreRegie.SelectedIndexChanged
        ' The grid refresh runs only once Module1.DGRegie exists, so selection changes made before
        ' the grid is built do not trigger it.
        If Not Module1.DGRegie Is Nothing Then
            BT_ActualierGrilRegie_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Builds Module1.DGRegie on the grid tab the first time, then reloads it for the days from
    ''' today minus CBpasse to today plus CBfutur, with the LB_FiltreRegie index as the filter, and
    ''' refreshes the progress labels.
    ''' </summary>
    Private Sub BT_ActualierGrilRegie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_ActualierGrilRegie.Click
        If Module1.DGRegie Is Nothing Then
            Module1.DGRegie = New ClassGrilleRegie
            ' Filling the page under the filter panel; brought to the front so that it is docked
            ' last and covers the parking panel of the grid buttons.
            Module1.DGRegie.Parent = TPGrille
            Module1.DGRegie.Dock = DockStyle.Fill
            Module1.DGRegie.BringToFront()
            AddHandler Module1.DGRegie.Resize, AddressOf Module1.DGRegie.DGRegieResize
            AddHandler Module1.DGRegie.CurrentCellChanged, AddressOf Place_Dans_Grille_Gauche
        End If
        Module1.DGRegie.ChargerLaTable(CStr(DateDuJourEnJuline - CInt(CBpasse.Text)), CStr(DateDuJourEnJuline + CInt(CBfutur.Text)), LB_FiltreRegie.SelectedIndex)
        StatRegie()
    End Sub

#End Region

#Region "DescolorationBarresEtatClassement"

    ''' <summary>
    ''' Scrolling keeps Button1 at its enlarged 32 by 24 size, then calls Dessine_Roulette_Fond
    ''' before Dessin, in that order.
    ''' </summary>
    Private Sub TrackBar2_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar2.Scroll

        Button1.Width = 32
        Button1.Height = 24
        Dessine_Roulette_Fond()
        Dessin()
    End Sub


    ''' <summary>
    ''' Each click flips the slider between shown and hidden.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TrackBar2.Visible = Not TrackBar2.Visible
    End Sub

    ''' <summary>
    ''' The button grows to 32 by 24 while hovered and shrinks back to 10 by 10 when the pointer
    ''' leaves.
    ''' </summary>
    Private Sub Button1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.MouseHover
        Button1.Width = 32
        Button1.Height = 24
    End Sub

    Private Sub Button1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.MouseLeave
        Button1.Width = 10
        Button1.Height = 10
    End Sub

#End Region

    ''' <summary>
    ''' Lets the user pick a work note and opens it with the program the system associates with that
    ''' file.
    ''' </summary>
    Private Sub MenuItem_Notes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Notes.Click

        Dim MaNoteDialog As New OpenFileDialog
        MaNoteDialog.Multiselect = False 'on retourne qu'un seul fichier.

        ' The folder and the sample note are created only when the folder is missing; if the
        ' folder exists but the sample was deleted, the sample is not recreated.
        If Not System.IO.Directory.Exists("C:\DorvaVex\Notes\") Then
            'si c'est la premiere fois que les notes vont être utilisées ou si le répertoire C:\DorvaVex\Notes n'existe pas on le crée.
            System.IO.Directory.CreateDirectory("C:\DorvaVex\Notes\")

            ' AppendText creates the file when it is absent, which is always the case here because
            ' the folder was just created.
            Dim ExempleProtocol As StreamWriter = File.AppendText("C:\DorvaVex\Notes\Note de base.txt")

            ExempleProtocol.WriteLine("Ce fichier a été produit automatiquement par le logiciel DSALP pour vous montrer un exemple de note de travail.")
            ExempleProtocol.WriteLine("Le répertoire C:\DorvaVex\Notes\ est utilisé pour conserver des notes de travail que vous produirez selon vos besoins.")
            ExempleProtocol.WriteLine("Il vous suffit de placer des fichiers existants dans ce répertoire ou d'en créer de nouveaux avec la fonction 'Nouveau' du menu contextuel (clique droit de la souris).")
            ExempleProtocol.WriteLine("Pour utiliser vos fichiers ultérieurement, vous n'aurez qu'a ouvrir le gestionnaire de note de travail qui est dans le menu Outil | Gestionnaire de note de travail. ")
            ExempleProtocol.WriteLine("")
            ExempleProtocol.Close()

        End If

        MaNoteDialog.InitialDirectory = "C:\DorvaVex\Notes"
        MaNoteDialog.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 2 selects the "All files (*.*)" entry rather than the txt
        ' filter.
        MaNoteDialog.FilterIndex = 2

        ' Puts the process's current directory back after the dialog closes, so browsing to
        ' another folder does not change it.
        MaNoteDialog.RestoreDirectory = True
        If MaNoteDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            Try
                Me.Cursor = Cursors.WaitCursor
                ' The note opens in the program of its file type; errors such as a missing
                ' association are shown in a message box.
                OuvrirDansSonProgramme(MaNoteDialog.FileName)
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Opens the same FormUsine dialog as MenuItem25_Click.
    ''' </summary>
    Private Sub Bt_tableauRegie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_tableauRegie.Click
        Dim F As New FormUsine
        F.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Modal with no owner; control returns here once the protocol window is closed.
    ''' </summary>
    Private Sub MenuItemProtocoles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemProtocoles.Click
        Dim Protocol As New Form_Protocol
        Protocol.ShowDialog()
    End Sub
End Class
