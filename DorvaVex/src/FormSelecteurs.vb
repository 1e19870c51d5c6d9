' Builds the three settings pages at run time. Load first fills the pick lists, then calls Ligne
' once per setting with its page and row number. Ligne and Etiquette place the caption, the
' condition text, the field and its unit on a grid of 24-pixel rows. Only once every field is
' placed does Load copy the values of cSelec into them, and the OK handler copies the same fields
' back. The Selection setting is kept as a one-based number, while its combo box works with a
' zero-based index.
Imports Ecran = ClassText.ClasseText.EcranSelecteurs

''' <summary>
''' Edits the herd's selection settings (Outils > Sélecteurs). Load lays each setting out on its
''' page with the captions of ClasseText.EcranSelecteurs and shows the values of cSelec; OK writes
''' every field back through cSelec, whose setters save them in the Selecteurs table (an empty
''' text is not saved), then closes. Annuler closes without saving.
''' </summary>
Public Class FormSelecteurs

    Private Sub FormSelecteurs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Ecran.Sélecteurs
        BT_OK.Text = Ecran.OK
        BT_Annuler.Text = Ecran.Annuler
        TPTroupeau.Text = Ecran.Troupeau
        TPReproduction.Text = Ecran.Reproduction
        TPMaladies.Text = Ecran.Maladies_et_régie
        ' Load matches the stored values against these captions through SelectedItem. A stored
        ' text that equals none of them leaves the box with no selection.
        CBControleLaitier.Items.AddRange(New Object() {Ecran.aucun, Ecran.officiel, Ecran.régulier})
        CBStabulation.Items.AddRange(New Object() {Ecran.Attachée, Ecran.Libre})
        ' In this order the index plus one is Selection: 1 numero, 2 nom, 3 controle, 4 ATQ.
        CBSelection.Items.AddRange(New Object() {Ecran.NUMERO, Ecran.NOM, Ecran.CONTRÔLE_EN_MAJUSCULE, Ecran.IDEN_2})

        ' The row number alone fixes the height. For example, row 2 sits at 12 + 2 × 24 = 60
        ' pixels.
        Ligne(TPTroupeau, 0, Ecran.Contrôle_laitier, "", CBControleLaitier)
        Ligne(TPTroupeau, 1, Ecran.Stabulation, "", CBStabulation)
        Ligne(TPTroupeau, 2, Ecran.Sélection_des_animaux, "", CBSelection)
        ' With an empty caption no left label is made, and the check box itself carries the
        ' condition text at x 240.
        Ligne(TPTroupeau, 3, "", Ecran.Contrôle_de_la_maladie, CKControleMaladie)
        Ligne(TPTroupeau, 4, "", Ecran.Contrôle_de_la_mammite, CKControleMammite)
        Ligne(TPTroupeau, 5, "", Ecran.Troupeau_pur_sang_exposition_vente, CKPurSang)
        Ligne(TPTroupeau, 6, "", Ecran.Création_automatique_des_veaux, CKCreationAutoVeau)

        Ligne(TPReproduction, 0, Ecran.AVORTEMENT_POSSIBLE, Ecran.animal_gestant_avec_chaleur_ou_saillie, CKAvortement)
        Ligne(TPReproduction, 1, Ecran.CYCLE_ANORMAL, Ecran.Plus_de_2_chaleurs_ou_saillies_sur_une_période_de_25_jours, CKCycleAnormal)
        ' A text field with condition text puts the text at x 240 and the 50-pixel field at x 480,
        ' ending at 530. The unit then goes at x 535.
        Ligne(TPReproduction, 2, Ecran.EXAMEN_POST_PARTUM, Ecran.animal_qui_a_vêlé_depuis, TBPostPartum, Ecran.jours)
        Ligne(TPReproduction, 3, Ecran.RETARD_AU_VÊLAGE, Ecran.vêlage_en_retard_depuis, TBRetardVelage, Ecran.jours)
        Ligne(TPReproduction, 4, Ecran.ANOESTRUS_TAURE, Ecran.taure_âgée_de, TBAnoestrusTaure, Ecran.jours)
        ' An empty caption makes this row continue the setting above it, with only its condition,
        ' field and unit.
        Ligne(TPReproduction, 5, "", Ecran.sans_chaleur_ni_saillie_observée_depuis, TBAnoestrusTaureSans, Ecran.jours)
        Ligne(TPReproduction, 6, Ecran.ANOESTRUS_VACHE, Ecran.vache_ouverte_depuis, TBAnoestrusVache, Ecran.jours)
        Ligne(TPReproduction, 7, "", Ecran.sans_chaleur_ni_saillie_observée_puis, TBAnoestrusVacheSans, Ecran.jours)
        Ligne(TPReproduction, 8, Ecran.DIAGNOSTIC_DE_GESTATION, Ecran.dernière_saillie_depuis, TBGestation, Ecran.jours)
        Ligne(TPReproduction, 9, Ecran.SAILLIES_RÉPÉTÉES, Ecran.vache_non_gestante_saillie_au_moins, TBSailliesRepetees, Ecran.fois)
        Ligne(TPReproduction, 10, Ecran.VÉRIFICATION_DE_GESTATION, Ecran.si_diagnostic_de_gestation_fait_avant, TBVerificationGst, Ecran.jours)
        Ligne(TPReproduction, 11, "", Ecran.confirmation_après, TBConfirmationGst, Ecran.jours)
        Ligne(TPReproduction, 12, Ecran.VACHE_PROBLÈME_EN_REPRODUCTION, Ecran.métite_pus_kyste_ovarien, CKProbleme)
        Ligne(TPReproduction, 13, Ecran.EXAMEN_PRÉ_SAILLIE, Ecran.examen_des_taures_âgées_de, TBExmPreSaillie, Ecran.jours)
        Ligne(TPReproduction, 14, Ecran.PÉRIODE_D_ATTENTE, Ecran.vache, TBPeriodeAttenteVache, Ecran.jours_post_vêlage)
        Ligne(TPReproduction, 15, "", Ecran.primipare, TBPeriodeAttentePrimipare, Ecran.jours_post_vêlage)
        Ligne(TPReproduction, 16, "", Ecran.taure, TBPeriodeAttenteTaure, Ecran.jours)
        Ligne(TPReproduction, 17, Ecran.CALENDRIER_DES_CHALEURS, Ecran.vache_à_plus_de, TBChaleurVache, Ecran.jours_post_vêlage)
        Ligne(TPReproduction, 18, "", Ecran.taure_âgée_de, TBChaleurTaure, Ecran.jours)

        Ligne(TPMaladies, 0, Ecran.EXAMEN_MAMMAIRE, Ecran.mammite_trauma_aux_trayons, CKExmMammaire)
        Ligne(TPMaladies, 1, Ecran.EXAMEN_LOCOMOTEUR, Ecran.ainmal_avec_piétin_bleime_boiterie, CKExmLocomoteur)
        ' With no field and no condition text, only the caption is placed. Ligne leaves before the
        ' unit, so this row is a heading for the three rows below it.
        Ligne(TPMaladies, 2, Ecran.CELLULES_SOMATIQUES_vache_à_examiner_pour_CCS_anormal, "", Nothing)
        Ligne(TPMaladies, 3, "", Ecran.minimum, TBCCSMinimum, Ecran.Nombre_1000)
        Ligne(TPMaladies, 4, "", Ecran.augmentation, TBCCSAugmentation, Ecran.Nombre_1_0_à_5_0)
        Ligne(TPMaladies, 5, "", Ecran.maximum, TBCCSMaximum, Ecran.Nombre_1000)

        CBControleLaitier.SelectedItem = cSelec.ControleLaitier
        CBStabulation.SelectedItem = cSelec.Stabulation
        ' A stored Selection of "3" gives index 2, the CONTRÔLE item. The stored text must convert
        ' to a number: 0 clears the selection, and values above 4 are refused by SelectedIndex
        ' with an exception.
        CBSelection.SelectedIndex = CInt(cSelec.Selection) - 1
        CKControleMaladie.Checked = cSelec.ControleMaladie
        CKControleMammite.Checked = cSelec.ControleMammite
        CKPurSang.Checked = cSelec.PurSang
        CKCreationAutoVeau.Checked = cSelec.CreationAutoVeau
        CKAvortement.Checked = cSelec.Avortement
        CKCycleAnormal.Checked = cSelec.CycleAnormal
        TBPostPartum.Text = cSelec.PostPartum
        TBRetardVelage.Text = cSelec.RetardVelage
        TBAnoestrusTaure.Text = cSelec.AnoestrusTaure
        TBAnoestrusTaureSans.Text = cSelec.AnoestrusTaureSans
        TBAnoestrusVache.Text = cSelec.AnoestrusVache
        TBAnoestrusVacheSans.Text = cSelec.AnoestrusVacheSans
        TBGestation.Text = cSelec.Gestation
        TBSailliesRepetees.Text = cSelec.SailliesRepetees
        TBVerificationGst.Text = cSelec.VerificationGst
        TBConfirmationGst.Text = cSelec.ConfirmationGst
        CKProbleme.Checked = cSelec.Probleme
        TBExmPreSaillie.Text = cSelec.ExmPreSaillie
        TBPeriodeAttenteVache.Text = cSelec.PeriodeAttenteVache
        TBPeriodeAttentePrimipare.Text = cSelec.PeriodeAttentePrimipare
        TBPeriodeAttenteTaure.Text = cSelec.PeriodeAttenteTaure
        TBChaleurVache.Text = cSelec.ChaleurVache
        TBChaleurTaure.Text = cSelec.ChaleurTaure
        CKExmMammaire.Checked = cSelec.ExmMammaire
        CKExmLocomoteur.Checked = cSelec.ExmLocomoteur
        TBCCSMinimum.Text = cSelec.CCSMinimum
        TBCCSAugmentation.Text = cSelec.CCSAugmentation
        TBCCSMaximum.Text = cSelec.CCSMaximum
    End Sub

    ''' <summary>
    ''' Places one setting on row n of its page: the capital caption at the left, the condition
    ''' text, then the field and its unit. A check box carries the condition text itself, and a
    ''' field without condition text sits in its place.
    ''' </summary>
    Private Sub Ligne(ByVal page As TabPage, ByVal n As Integer, ByVal titre As String, ByVal texte As String, ByVal champ As Control, Optional ByVal unite As String = "")
        ' Row 18, the last one on the reproduction page, lands at y 444.
        Dim y As Integer = 12 + n * 24
        Etiquette(page, titre, 8, y)
        ' A check box is widened to 360 from x 240, reaching 600, past the unit column at 535.
        ' Every check-box row here passes no unit.
        If TypeOf champ Is CheckBox Then
            champ.Text = texte
            champ.Width = 360
        ElseIf texte <> "" Then
            Etiquette(page, texte, 240, y)
            ' A field that follows condition text is narrowed to 50 so it fits between that text's
            ' column and the unit at 535.
            If champ IsNot Nothing Then champ.Width = 50
        End If
        ' A row without a field stops here, after its caption and condition labels.
        If champ Is Nothing Then Exit Sub
        ' Check boxes and fields without condition text take the text column at 240; the others go
        ' at 480. The pick lists of rows 0 to 2 therefore start at 240 with their own width.
        champ.Location = New Point(If(TypeOf champ Is CheckBox Or texte = "", 240, 480), y)
        ' Setting Parent moves the form's own control onto this page, so the same field shows
        ' there and keeps its events.
        champ.Parent = page
        Etiquette(page, unite, 535, y)
    End Sub

    Private Sub Etiquette(ByVal page As TabPage, ByVal texte As String, ByVal x As Integer, ByVal y As Integer)
        ' Callers pass "" for any part a row lacks, and no label is made for it.
        If texte = "" Then Exit Sub
        Dim lb As New Label
        lb.Text = texte
        lb.AutoSize = True
        ' The 3-pixel drop lines the label's text up with the field on the same row.
        lb.Location = New Point(x, y + 3)
        lb.Parent = page
    End Sub

    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        ' This writes the caption shown in the box, which is the same text that Load later matches
        ' with SelectedItem.
        cSelec.ControleLaitier = CBControleLaitier.Text
        cSelec.Stabulation = CBStabulation.Text
        ' This is the inverse of the Load step: index 2 is stored as "3", and no selection (-1) is
        ' stored as "0".
        cSelec.Selection = CStr(CBSelection.SelectedIndex + 1)
        cSelec.ControleMaladie = CKControleMaladie.Checked
        cSelec.ControleMammite = CKControleMammite.Checked
        cSelec.PurSang = CKPurSang.Checked
        cSelec.CreationAutoVeau = CKCreationAutoVeau.Checked
        cSelec.Avortement = CKAvortement.Checked
        cSelec.CycleAnormal = CKCycleAnormal.Checked
        cSelec.PostPartum = TBPostPartum.Text
        cSelec.RetardVelage = TBRetardVelage.Text
        cSelec.AnoestrusTaure = TBAnoestrusTaure.Text
        cSelec.AnoestrusTaureSans = TBAnoestrusTaureSans.Text
        cSelec.AnoestrusVache = TBAnoestrusVache.Text
        cSelec.AnoestrusVacheSans = TBAnoestrusVacheSans.Text
        cSelec.Gestation = TBGestation.Text
        cSelec.SailliesRepetees = TBSailliesRepetees.Text
        cSelec.VerificationGst = TBVerificationGst.Text
        cSelec.ConfirmationGst = TBConfirmationGst.Text
        cSelec.Probleme = CKProbleme.Checked
        cSelec.ExmPreSaillie = TBExmPreSaillie.Text
        cSelec.PeriodeAttenteVache = TBPeriodeAttenteVache.Text
        cSelec.PeriodeAttentePrimipare = TBPeriodeAttentePrimipare.Text
        cSelec.PeriodeAttenteTaure = TBPeriodeAttenteTaure.Text
        cSelec.ChaleurVache = TBChaleurVache.Text
        cSelec.ChaleurTaure = TBChaleurTaure.Text
        cSelec.ExmMammaire = CKExmMammaire.Checked
        cSelec.ExmLocomoteur = CKExmLocomoteur.Checked
        cSelec.CCSMinimum = TBCCSMinimum.Text
        cSelec.CCSAugmentation = TBCCSAugmentation.Text
        cSelec.CCSMaximum = TBCCSMaximum.Text
        Me.Close()
    End Sub

    Private Sub BT_Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
        ' Nothing is written to cSelec, so any edits in the fields are lost.
        Me.Close()
    End Sub
End Class
