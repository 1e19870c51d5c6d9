Public Class Form_AssistantEntreRegie
    ''' <summary>
    ''' quelAssistant picks the mode ("CH", "RE", "RE+TAR", "RE+VACCIN", "RX", "RX+", "RX+HORMONE",
    ''' "RX+IA", "RX+TAR", "RX+VACCIN"), and the Enter-key chains and the save logic both branch on
    ''' it. Detail is appended after "ANUL|" or "ACPT|" in the RX modes. anid is the animal loaded
    ''' into the info panel when the form loads.
    ''' </summary>
    Public quelAssistant, CodeAentrer, Detail, Datee, anid As String
    ''' <summary>
    ''' The pick lists below are declared without New, so each stays Nothing until it is built and
    ''' given a parent; the handlers that can run before that point test for Nothing first.
    ''' </summary>
    Protected LPROTOCOLES As ListePROTOCOLES
    Protected LIA As ListeIA
    Protected LHORM As ListeHORMONE
    Protected LVERM As ListeVERM
    Protected LVACC As ListeVACCIN
    Protected LINFM As ListeINFM
    ''' <summary>
    ''' Holds the three medication rows, so cancelling in "RX+" can disable all of them at once
    ''' through this one box.
    ''' </summary>
    Protected GBMedic As New GroupBox
    ' médicaments
    Protected LMEDIC1 As ListeMEDIC
    ''' <summary>
    ''' Dose1/Voie1 pair with LMEDIC1, and likewise for 2 and 3; LigneMedic reads the three rows in
    ''' that order to build the medication part of the entry.
    ''' </summary>
    Protected Dose1 As Dose
    Protected Voie1 As Voie
    Protected LMEDIC2 As ListeMEDIC
    Protected Dose2 As Dose
    Protected Voie2 As Voie
    Protected LMEDIC3 As ListeMEDIC
    Protected Dose3 As Dose
    Protected Voie3 As Voie
    Protected LCOMM As ListeCOMM   'liste de commentaires
    ''' <summary>
    ''' One line is added per checked animal on save, as "ID,Complété : entry" or "ID,Erreur :
    ''' message --entry"; the caller reads it through GetListePourAjustementDeLaGrille after the
    ''' dialog closes.
    ''' </summary>
    Dim ListePourLeRetour As New TStringList
    ''' <summary>
    ''' Shows details for one animal at a time; Load fills it from anid, and clicking a list item
    ''' reloads it.
    ''' </summary>
    Public WithEvents unInfo As New ClassInfoAnimal(ClassInfoAnimal.Orientation.Verticale, ClassInfoAnimal.Info5.VelaPrevu)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Keyboard navigation for the designer controls: Escape (27) moves focus to the cancel button,
    ''' and a second Escape there closes the form through BTAnuler_KeyDown. Enter (13) moves focus
    ''' to the next input in the current mode, so the user can fill the form without the mouse.
    ''' </summary>
    Private Sub CLB_Combine_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CLB_Combine.KeyDown, CLB_Combine.KeyDown, BT_enregistrer.KeyDown, TBSPO.KeyDown, RadioButton_SPO.KeyDown, CkBSPO.KeyDown, CkBECMU.KeyDown, Ckbpus.KeyDown, CB_DateChal.KeyDown, TB_detail.KeyDown, TB_CodeAentrer.KeyDown, TBDate.KeyDown, RBInsimination.KeyDown, RadioButton_CHAL.KeyDown, CheckBox_RX_Annuler.KeyDown
        If e.KeyValue = 27 Then Me.BTAnuler.Focus()
        If e.KeyValue = 13 Then
            Select Case quelAssistant

                ' In heat mode Enter walks list → date → no-heat → heat → blood and its text →
                ' mucus → pus → protocols; the rest of the chain continues in Objets_KeyDown.
                Case "CH"
                    If sender Is CLB_Combine Then Me.CB_DateChal.Focus()
                    If sender Is CB_DateChal Then Me.RadioButton_SPO.Focus()
                    If sender Is RadioButton_SPO Then Me.RadioButton_CHAL.Focus()
                    If sender Is RadioButton_CHAL Then Me.CkBSPO.Focus()
                    If sender Is CkBSPO Then Me.TBSPO.Focus()
                    If sender Is TBSPO Then Me.CkBECMU.Focus()
                    If sender Is CkBECMU Then Me.Ckbpus.Focus()
                    If sender Is Ckbpus Then Me.LPROTOCOLES.Focus()
                    ' The insemination radio only leads into the bull list when that list is
                    ' enabled, that is, while insemination is the selected option.
                    If sender Is RBInsimination And LIA.Enabled Then Me.LIA.Focus()

                Case "RE"
                    ' The date and code boxes are read-only, but they still take focus, so Enter
                    ' on them moves on as well; the detail box is skipped when it is hidden.
                    If sender Is CLB_Combine Or sender Is TBDate Or sender Is TB_CodeAentrer Then
                        If Me.TB_detail.Visible = True Then
                            Me.TB_detail.Focus()
                        Else
                            Me.BT_enregistrer.Focus()
                        End If
                    End If
                    If sender Is TB_detail Then Me.LPROTOCOLES.Focus()

                Case "RE+TAR"
                    If sender Is CLB_Combine Or sender Is TBDate Or sender Is TB_CodeAentrer Then Me.LINFM.Focus()

                Case "RE+VACCIN"
                    If sender Is CLB_Combine Or sender Is TBDate Or sender Is TB_CodeAentrer Then
                        If Me.TB_detail.Visible = True Then
                            Me.TB_detail.Focus()
                        Else
                            Me.LVERM.Focus()
                        End If
                    End If
                    If sender Is TB_detail Then Me.LVERM.Focus()

                Case "RX"
                    ' In the RX modes the next stop after the list or date is always the
                    ' cancel-treatment box, so the user decides on cancelling before entering
                    ' anything else.
                    If sender Is CLB_Combine Or sender Is TBDate Then Me.CheckBox_RX_Annuler.Focus()
                    If sender Is CheckBox_RX_Annuler Or sender Is TB_CodeAentrer Then Me.LPROTOCOLES.Focus()

                Case "RX+"
                    If sender Is CLB_Combine Or sender Is TBDate Then Me.CheckBox_RX_Annuler.Focus()
                    ' When the cancel box is checked, CheckBox_RX_Annuler_CheckedChanged has
                    ' disabled the inputs, so Enter goes straight to the save button instead of to
                    ' a disabled list.
                    If sender Is CheckBox_RX_Annuler Then
                        If Me.LPROTOCOLES.Enabled = True Then
                            Me.LPROTOCOLES.Focus()
                        Else
                            BT_enregistrer.Focus()
                        End If
                    End If

                Case "RX+HORMONE"
                    If sender Is CLB_Combine Or sender Is TBDate Then Me.CheckBox_RX_Annuler.Focus()
                    If sender Is CheckBox_RX_Annuler Then
                        If Me.LHORM.Enabled = True Then
                            Me.LHORM.Focus()
                        Else
                            BT_enregistrer.Focus()
                        End If
                    End If

                Case "RX+IA"
                    If sender Is CLB_Combine Or sender Is TBDate Then Me.CheckBox_RX_Annuler.Focus()
                    If sender Is CheckBox_RX_Annuler Then
                        If Me.LIA.Enabled = True Then
                            Me.LIA.Focus()
                        Else
                            BT_enregistrer.Focus()
                        End If
                    End If

                Case "RX+TAR"
                    If sender Is CLB_Combine Or sender Is TBDate Then Me.CheckBox_RX_Annuler.Focus()
                    If sender Is CheckBox_RX_Annuler Then
                        If Me.LINFM.Enabled = True Then
                            Me.LINFM.Focus()
                        Else
                            BT_enregistrer.Focus()
                        End If
                    End If

                Case "RX+VACCIN"
                    If sender Is CLB_Combine Or sender Is TBDate Then Me.CheckBox_RX_Annuler.Focus()
                    If sender Is CheckBox_RX_Annuler Then
                        If Me.LVERM.Enabled = True Then
                            Me.LVERM.Focus()
                        Else
                            BT_enregistrer.Focus()
                        End If
                    End If
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Same chain as above, but for the pick lists built in code. It has no Handles clause, so it
    ''' runs only for controls whose KeyDown has been attached to it with AddHandler.
    ''' </summary>
    Sub Objets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = 27 Then Me.BTAnuler.Focus()
        If e.KeyValue = 13 Then
            Select Case quelAssistant
                Case "CH"
                    If sender Is LIA Then Me.LPROTOCOLES.Focus()
                    If sender Is LPROTOCOLES Then Me.LCOMM.Focus()
                    If sender Is LCOMM Then Me.BT_enregistrer.Focus()

                Case "RE"
                    If sender Is LPROTOCOLES Then Me.BT_enregistrer.Focus()

                Case "RE+TAR"
                    If sender Is LINFM Then Me.LCOMM.Focus()
                    If sender Is LCOMM Then Me.BT_enregistrer.Focus()

                Case "RE+VACCIN"
                    If sender Is LVERM Then Me.LVACC.Focus()
                    If sender Is LVACC Then Me.BT_enregistrer.Focus()

                Case "RX"
                    If sender Is LPROTOCOLES Then Me.BT_enregistrer.Focus()


                ' "RX+" goes through every input in order: protocols, bull, hormone, dewormer,
                ' vaccine, then the three medication/dose/route rows, then save.
                Case "RX+"
                    If sender Is LPROTOCOLES Then Me.LIA.Focus()
                    If sender Is LIA Then Me.LHORM.Focus()
                    If sender Is LHORM Then Me.LVERM.Focus()
                    If sender Is LVERM Then Me.LVACC.Focus()
                    If sender Is LVACC Then Me.LMEDIC1.Focus()
                    If sender Is LMEDIC1 Then Me.Dose1.Focus()
                    If sender Is Dose1 Then Me.Voie1.Focus()
                    If sender Is Voie1 Then Me.LMEDIC2.Focus()
                    If sender Is LMEDIC2 Then Me.Dose2.Focus()
                    If sender Is Dose2 Then Me.Voie2.Focus()
                    If sender Is Voie2 Then Me.LMEDIC3.Focus()
                    If sender Is LMEDIC3 Then Me.Dose3.Focus()
                    If sender Is Dose3 Then Me.Voie3.Focus()
                    If sender Is Voie3 Then Me.BT_enregistrer.Focus()

                Case "RX+HORMONE"
                    If sender Is LHORM Then Me.LCOMM.Focus()
                    If sender Is LCOMM Then Me.BT_enregistrer.Focus()

                Case "RX+IA"
                    If sender Is LIA Then Me.LCOMM.Focus()
                    If sender Is LCOMM Then Me.BT_enregistrer.Focus()

                Case "RX+TAR"
                    If sender Is LINFM Then Me.LCOMM.Focus()
                    If sender Is LCOMM Then Me.BT_enregistrer.Focus()

                Case "RX+VACCIN"
                    If sender Is LVERM Then Me.LVACC.Focus()
                    If sender Is LVACC Then Me.LCOMM.Focus()
                    If sender Is LCOMM Then Me.BT_enregistrer.Focus()

            End Select
        End If
    End Sub


    ''' <summary>
    ''' The second step of the two-step Escape: Escape elsewhere only moves focus here, and Escape
    ''' on this button closes the form without saving.
    ''' </summary>
    Private Sub BTAnuler_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BTAnuler.KeyDown
        If e.KeyValue = 27 Then Me.Close()

    End Sub

    Private Sub BTAnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTAnuler.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the shared back colour and the help-file keyword, then places the animal info panel
    ''' inside GroupBox1 and loads it for anid.
    ''' </summary>
    Private Sub Form_AssistantEntreRegie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool
        Dim ai As New HelpProvider
        ai.HelpNamespace = NomFichierAide
        ai.SetHelpKeyword(Me, "Grille de regie")
        ai.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        ai.SetHelpString(Me, "Grille de regie")

        ' When Barre is True saving is blocked: the button is disabled, and Enter chains that land
        ' on it cannot trigger a save.
        If Barre = True Then BT_enregistrer.Enabled = False

        Panel2.BorderStyle = BorderStyle.None
        unInfo.ChargerLesInfos(anid)
        unInfo.Parent = GroupBox1
        unInfo.BorderStyle = BorderStyle.None
        unInfo.Top = 15
        unInfo.Left = 5
        unInfo.Visible = True
        unInfo.BringToFront()
        unInfo.Refresh()
    End Sub
    ''' <summary>
    ''' Prepares the wizard for quelAssistant once the caller has set CodeAentrer, Detail, Datee
    ''' and anid: the panel of the mode (PanelCH for "CH", PanelRE otherwise) leaves the hidden
    ''' TabControl for Panel2, the pick lists that the save and the Enter chains read are built
    ''' under it, and each one is joined to Objets_KeyDown.
    ''' </summary>
    Public Sub ConfigureAsssitant()
        Dim haut As Integer
        ' Datee comes from the grid as yyyy-mm-dd; the date boxes and DateToJulien use dd-MM-yyyy.
        TBDate.Text = FormateDate(Datee)
        TB_CodeAentrer.Text = CodeAentrer
        ' The save reads the detail box only in RE and RE+VACCIN, and the cancel box only in the
        ' RX modes.
        TB_detail.Visible = (quelAssistant = "RE" Or quelAssistant = "RE+VACCIN")
        Label3.Visible = TB_detail.Visible
        CheckBox_RX_Annuler.Visible = quelAssistant.StartsWith("RX")

        If quelAssistant = "CH" Then
            PanelCH.Parent = Panel2
            PanelCH.Location = New Point(0, 0)
            ' The bull list sits in GBTaureaux, under the insemination radio that titles it.
            LIA = New ListeIA("", 22, 8, ListeChoix.Tposition.Haut, GBTaureaux)
            LIA.Width = GBTaureaux.Width - 16
            haut = PanelCH.Bottom + 3
        Else
            PanelRE.Parent = Panel2
            PanelRE.Location = New Point(0, 0)
            ' Cut just under the cancel box, so that the lists fit under it.
            PanelRE.Height = 125
            haut = PanelRE.Bottom
        End If

        ' One list every 37 pixels: its title at the given top, the combo 15 pixels lower.
        Select Case quelAssistant
            Case "CH"
                LPROTOCOLES = New ListePROTOCOLES("Protocole", haut, 5, 280, ListeChoix.Tposition.BAS, Panel2)
                LCOMM = New ListeCOMM("", "Commentaire", haut + 37, 5, ListeChoix.Tposition.BAS, Panel2)
                LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.REGIE_CH, LCOMM)
            Case "RE", "RX"
                LPROTOCOLES = New ListePROTOCOLES("Protocole", haut, 5, 280, ListeChoix.Tposition.BAS, Panel2)
            Case "RE+TAR", "RX+TAR"
                LINFM = New ListeINFM("Infusion mammaire", haut, 5, ListeChoix.Tposition.BAS, Panel2)
                LCOMM = New ListeCOMM("", "Commentaire", haut + 37, 5, ListeChoix.Tposition.BAS, Panel2)
                If quelAssistant = "RE+TAR" Then
                    LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.REGIE_RE_TAR, LCOMM)
                Else
                    LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.REGIE_RX_TAR, LCOMM)
                End If
            Case "RE+VACCIN", "RX+VACCIN"
                LVERM = New ListeVERM("Vermifugation", haut, 5, ListeChoix.Tposition.BAS, Panel2)
                LVACC = New ListeVACCIN("Vaccination", haut + 37, 5, ListeChoix.Tposition.BAS, Panel2)
                If quelAssistant = "RX+VACCIN" Then
                    LCOMM = New ListeCOMM("", "Commentaire", haut + 74, 5, ListeChoix.Tposition.BAS, Panel2)
                    LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.REGIE_RX_VACC, LCOMM)
                End If
            Case "RX+HORMONE"
                LHORM = New ListeHORMONE("Hormone", haut, 5, ListeChoix.Tposition.BAS, Panel2)
                LCOMM = New ListeCOMM("", "Commentaire", haut + 37, 5, ListeChoix.Tposition.BAS, Panel2)
                LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.REGIE_RX_HORM, LCOMM)
            Case "RX+IA"
                LIA = New ListeIA("Taureau", haut, 5, ListeChoix.Tposition.BAS, Panel2)
                LCOMM = New ListeCOMM("", "Commentaire", haut + 37, 5, ListeChoix.Tposition.BAS, Panel2)
                LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.REGIE_RX_IA, LCOMM)
            Case "RX+"
                LPROTOCOLES = New ListePROTOCOLES("Protocole", haut, 5, 280, ListeChoix.Tposition.BAS, Panel2)
                LIA = New ListeIA("Taureau", haut + 37, 5, ListeChoix.Tposition.BAS, Panel2)
                LHORM = New ListeHORMONE("Hormone", haut + 74, 5, ListeChoix.Tposition.BAS, Panel2)
                LVERM = New ListeVERM("Vermifugation", haut + 111, 5, ListeChoix.Tposition.BAS, Panel2)
                LVACC = New ListeVACCIN("Vaccination", haut + 148, 5, ListeChoix.Tposition.BAS, Panel2)
                ' Three rows of product, dose and route, one under the other in GBMedic.
                GBMedic.Parent = Panel2
                GBMedic.Text = "Médicament"
                GBMedic.SetBounds(5, haut + 185, 330, 102)
                LMEDIC1 = New ListeMEDIC("Produit", 14, 6, GBMedic)
                Dose1 = New Dose("Dose (cc)", 30, 163, GBMedic)
                Voie1 = New Voie("Voie", 30, 224, GBMedic)
                LMEDIC2 = New ListeMEDIC("", 53, 6, GBMedic)
                Dose2 = New Dose("", 53, 163, GBMedic)
                Voie2 = New Voie("", 53, 224, GBMedic)
                LMEDIC3 = New ListeMEDIC("", 76, 6, GBMedic)
                Dose3 = New Dose("", 76, 163, GBMedic)
                Voie3 = New Voie("", 76, 224, GBMedic)
                LOV.MEDIC(ClassListeDeChoix.TYPE_MEDIC.STANDARD, LMEDIC1, LMEDIC2, LMEDIC3)
                For Each uneDose As Dose In New Dose() {Dose1, Dose2, Dose3}
                    AddHandler uneDose.KeyPress, AddressOf uneDose.LeKeyPress
                Next
        End Select

        For Each objet As Control In New Control() {LPROTOCOLES, LIA, LHORM, LVERM, LVACC, LINFM, LCOMM, LMEDIC1, Dose1, Voie1, LMEDIC2, Dose2, Voie2, LMEDIC3, Dose3, Voie3}
            If Not objet Is Nothing Then AddHandler objet.KeyDown, AddressOf Objets_KeyDown
        Next
        ' The lists that can be typed in keep the separators of the entry line out of their text.
        For Each liste As ListeChoix In New ListeChoix() {LIA, LINFM, LCOMM}
            If Not liste Is Nothing Then
                AddHandler liste.KeyPress, AddressOf liste.LeKeyPress
                AddHandler liste.KeyUp, AddressOf liste.LeKeyUp
            End If
        Next

        If quelAssistant = "CH" Then
            ' Heat dates from 3 days before the planned day (before today when the planned day is
            ' still to come) up to today; the planned day, or today, is selected, which also gives
            ' the protocol viewer its date.
            Dim aujourdhui As Integer = CInt(ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy")))
            Dim jourChoisi As Integer = Math.Min(CInt(ClassDSADate.DateToJulien(TBDate.Text)), aujourdhui)
            For jour As Integer = jourChoisi - 3 To aujourdhui
                CB_DateChal.Items.Add(ClassDSADate.JulienToDate(jour))
            Next
            CB_DateChal.SelectedIndex = 3
            ' Sets the lists enabled for the radio checked at start.
            RadioButton_CHAL_CheckedChanged(Nothing, Nothing)
        ElseIf Not LPROTOCOLES Is Nothing Then
            LPROTOCOLES.datevoir = TBDate.Text
        End If
    End Sub

    ''' <summary>
    ''' Turns a year-month-day string into day-month-year by character position (9–10, 6–7, 1–4);
    ''' for example "AAAA-MM-JJ" becomes "JJ-MM-AAAA". The separators in the input are never read.
    ''' </summary>
    Private Function FormateDate(ByVal datee As String) As String
        Return Mid(datee, 9, 2) & "-" & Mid(datee, 6, 2) & "-" & Mid(datee, 1, 4)
    End Function

    ''' <summary>
    ''' Builds one coded entry line from the inputs of the current mode, then sends it for every
    ''' checked animal and records each result. Nothing is sent if no animal is checked, the date
    ''' does not convert, or the line comes out empty.
    ''' </summary>
    Private Sub BT_enregistrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_enregistrer.Click
        Dim RX, CH, result, JulianPosted, AEnregResult As String
        Dim jul As Int32
        Dim coche As Object
        Dim IDANIMAL As String
        Dim Index As Integer
        ' Counts the checked animals only to refuse an empty selection; the real loop over them
        ' comes later.
        For Each coche In CLB_Combine.CheckedItems
            Index = Index + 1
        Next

        If Index = 0 Then
            MsgBox("ATTENTION! Aucun animal n'est coché dans la liste. " + Chr(13) + _
                                          "Vous devez cocher au moins un animal pour pouvoir effectuer l'enregistrement.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Every early exit below resets the cursor, so the wait cursor never stays on after an
        ' aborted save.
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Heat entries take their date from the date combo; every other mode uses the
            ' read-only date box. Either way the date is turned into a Julian number, which is
            ' sent with every animal.
            If quelAssistant = "CH" Then
                jul = ClassDSADate.DateToJulien(Me.CB_DateChal.Text)
            Else
                jul = ClassDSADate.DateToJulien(Me.TBDate.Text)
            End If
        Catch exp As System.Exception
            Me.Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Two parts are built: RX holds the positive entry and CH holds either the single space
        ' for "no heat" or the cancellation "ANUL|Detail". AEnregResult carries "ACPT|Detail" when
        ' an RX-mode treatment is accepted.
        Select Case quelAssistant
            Case "CH"
                ' The single space is what lets a "no heat" entry pass the empty-line check
                ' further down while RX stays empty.
                If Me.RadioButton_SPO.Checked Then
                    CH = " "
                Else
                    If Me.RadioButton_CHAL.Checked Then
                        ' The blood flag replaces RX instead of appending, which works because RX
                        ' holds only "CHAL\" at that point. Example: heat, blood with text "x",
                        ' and mucus gives "CHAL\SPO|x\ECMU\".
                        RX = "CHAL\"

                        If Me.CkBSPO.Checked Then
                            RX = "CHAL\SPO\"
                            If Me.TBSPO.Text <> "" Then
                                RX = "CHAL\SPO|" & Me.TBSPO.Text & "\"
                            End If
                        End If
                        If Me.CkBECMU.Checked Then
                            RX = RX & "ECMU\"
                        End If
                        If Me.Ckbpus.Checked Then
                            RX = RX & "ECPU\"
                        End If
                        If Me.LPROTOCOLES.Text <> "" Then
                            ' Protocol items hold Chr(1)-separated fields; the third field is the
                            ' protocol code that goes into the line.
                            RX = RX & "RX\" & Extraire(Me.LPROTOCOLES.Text, Chr(1), 3) & "\"
                        End If
                        If Me.LCOMM.Text <> "" Then
                            RX = RX & "COM|" & Me.LCOMM.Text
                        End If
                    End If

                    ' Insemination is the third radio in the same panel as heat and no-heat, so
                    ' this branch never adds to a heat line; it builds its own "IA|bull\" entry,
                    ' then adds protocol and comment.
                    If Me.RBInsimination.Checked Then
                        If Trim(Me.LIA.Text) <> "" Then
                            ' The bull list can be edited, so free text is checked with
                            ' ValidNoTaureau, and the user may keep an invalid ID after
                            ' confirming; answering No returns to the list without saving.
                            If Not (ValidNoTaureau(Me.LIA.Text)) Then
                                If MsgBox("Le format de l'identification du taureau n'est pas valide. Voulez-vous l'enregistrer quand même ? ", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                    Me.LIA.Focus()
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End If
                            End If

                            RX = RX & "IA|" & Me.LIA.Text & "\"
                        End If
                        If Me.LPROTOCOLES.Text <> "" Then
                            RX = RX & "RX\" & Extraire(Me.LPROTOCOLES.Text, Chr(1), 3) & "\"
                        End If
                        If Me.LCOMM.Text <> "" Then
                            RX = RX & "COM|" & Me.LCOMM.Text
                        End If

                    End If
                End If

            ' The code box and the detail are joined with no separator, and the protocol follows
            ' after "\RX\". Example: code "C", detail "d", protocol "p" gives "Cd\RX\p\".
            Case "RE"

                RX = Me.TB_CodeAentrer.Text

                If Me.TB_detail.Text <> "" Then
                    RX = RX & Me.TB_detail.Text
                End If
                If Me.LPROTOCOLES.Text <> "" Then
                    RX = RX & "\RX\" & Extraire(Me.LPROTOCOLES.Text, Chr(1), 3) & "\"
                End If

            ' The free-text treatment goes in as "INFM|text\" after the code, and the comment
            ' follows as "COM|text" with no trailing backslash.
            Case "RE+TAR"

                RX = Me.TB_CodeAentrer.Text
                If Trim(Me.LINFM.Text) <> "" Then
                    RX = RX & "INFM|" & Me.LINFM.Text & "\"
                End If

                If Me.LCOMM.Text <> "" Then
                    RX = RX & "COM|" & Me.LCOMM.Text
                End If

            Case "RE+VACCIN"

                RX = Me.TB_CodeAentrer.Text
                If Me.TB_detail.Text <> "" Then
                    RX = RX & Me.TB_detail.Text & "\"
                End If
                If Me.LVERM.Text <> "" Then
                    ' Dewormer and vaccine items put their entry code in the second Chr(1) field;
                    ' each one is followed by a backslash.
                    RX = RX & Extraire(Me.LVERM.Text, Chr(1), 2) & "\"
                End If
                If Me.LVACC.Text <> "" Then
                    RX = RX & Extraire(Me.LVACC.Text, Chr(1), 2) & "\"
                End If

            Case "RX"
                ' Cancelling ignores every other input, so only CH is set, and
                ' CheckBox_RX_Annuler_CheckedChanged has already disabled those inputs.
                If Me.CheckBox_RX_Annuler.Checked Then
                    CH = "ANUL|" & Detail
                Else
                    RX = Me.TB_CodeAentrer.Text
                    ' In this mode the protocol is appended after "\RX\" with no trailing
                    ' backslash.
                    AEnregResult = "ACPT|" + Detail
                    If Me.LPROTOCOLES.Text <> "" Then
                        RX = RX & "\RX\" & Extraire(Me.LPROTOCOLES.Text, Chr(1), 3)
                    End If
                End If

            ' RX starts empty here and collects bull, hormone, dewormer, vaccine, medication rows
            ' and protocol in that order, each segment ending in a backslash.
            Case "RX+"
                If Me.CheckBox_RX_Annuler.Checked Then
                    CH = "ANUL|" & Detail
                Else
                    If Trim(Me.LIA.Text) <> "" Then
                        If Not (ValidNoTaureau(Me.LIA.Text)) Then
                            If MsgBox("Le format de l'identification du taureau n'est pas valide. Voulez-vous l'enregistrer quand même ? ", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                Me.LIA.Focus()
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If
                        End If


                        RX = RX & "IA|" & Me.LIA.Text & "\"
                    End If

                    If Trim(Me.LHORM.Text) <> "" Then
                        RX = RX & Extraire(Me.LHORM.Text, Chr(1), 2) & "\"
                    End If
                    If Me.LVERM.Text <> "" Then
                        RX = RX & Extraire(Me.LVERM.Text, Chr(1), 2) & "\"
                    End If
                    If Me.LVACC.Text <> "" Then
                        RX = RX & Extraire(Me.LVACC.Text, Chr(1), 2) & "\"
                    End If

                    Dim QueMedic As String
                    ' LigneMedic shows its own message on a bad dose and returns "ERR"; the save
                    ' then stops so the user can correct the dose.
                    QueMedic = LigneMedic()
                    If QueMedic = "ERR" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    RX = RX & QueMedic
                    AEnregResult = "ACPT|" + Detail + "\"
                    If Me.LPROTOCOLES.Text <> "" Then
                        RX = RX & "RX\" & Extraire(Me.LPROTOCOLES.Text, Chr(1), 3) & "\"
                    End If

                End If

            ' The hormone code comes from the second Chr(1) field of the selected item, and the
            ' comment follows it.
            Case "RX+HORMONE"
                If Me.CheckBox_RX_Annuler.Checked Then
                    CH = "ANUL|" & Detail
                Else
                    If Trim(Me.LHORM.Text) <> "" Then
                        RX = RX & Extraire(Me.LHORM.Text, Chr(1), 2) & "\"
                    End If
                    If Me.LCOMM.Text <> "" Then
                        RX = RX & "COM|" & Me.LCOMM.Text
                    End If

                    AEnregResult = "ACPT|" + Detail
                End If

            Case "RX+IA"
                If Me.CheckBox_RX_Annuler.Checked Then
                    CH = "ANUL|" & Detail
                Else
                    If Trim(Me.LIA.Text) <> "" Then
                        If Not (ValidNoTaureau(Me.LIA.Text)) Then
                            If MsgBox("Le format de l'identification du taureau n'est pas valide. Voulez-vous l'enregistrer quand même ? ", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                Me.LIA.Focus()
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If
                        End If

                        RX = RX & "IA|" & Me.LIA.Text & "\"
                    End If

                    If Me.LCOMM.Text <> "" Then
                        RX = RX & "COM|" & Me.LCOMM.Text
                    End If
                    AEnregResult = "ACPT|" + Detail
                End If
            ' As with "RE+TAR", but the code box text comes first only when the treatment is not
            ' being cancelled.
            Case "RX+TAR"
                If Me.CheckBox_RX_Annuler.Checked Then
                    CH = "ANUL|" & Detail

                Else
                    RX = Me.TB_CodeAentrer.Text

                    If Trim(Me.LINFM.Text) <> "" Then
                        RX = RX & "INFM|" & Me.LINFM.Text & "\"
                    End If

                    If Me.LCOMM.Text <> "" Then
                        RX = RX & "COM|" & Me.LCOMM.Text
                    End If

                    AEnregResult = "ACPT|" + Detail
                End If

            Case "RX+VACCIN"
                If Me.CheckBox_RX_Annuler.Checked Then
                    CH = "ANUL|" & Detail
                Else

                    If Me.LVERM.Text <> "" Then
                        RX = RX & Extraire(Me.LVERM.Text, Chr(1), 2) & "\"
                    End If
                    If Me.LVACC.Text <> "" Then
                        RX = RX & Extraire(Me.LVACC.Text, Chr(1), 2) & "\"
                    End If
                    If Me.LCOMM.Text <> "" Then
                        RX = RX & "COM|" & Me.LCOMM.Text
                    End If
                    AEnregResult = "ACPT|" + Detail
                End If

        End Select
        ' Catches a mode where every input was left blank. A no-heat entry never stops here,
        ' because CH holds a space.
        If (RX & CH) = "" Then
            Dim msg As String
            Dim msg2 As String
            msg = "L'assistant n'a rien détecté comme traitement." + Chr(13)
            msg2 = "Sélectionnez l'action à faire en utilisant les objets de la section ""Section pour l'entrée de données "" "
            MsgBox(msg & msg2, MsgBoxStyle.Exclamation)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Checked items are comma-separated strings: the second field is the animal ID used in the
        ' report, and the third is passed to ecverif as JulianPosted.
        For Each coche In CLB_Combine.CheckedItems
            IDANIMAL = Extraire(coche.ToString, ",", 2)
            JulianPosted = Extraire(coche.ToString, ",", 3)
            ' Every animal gets the same line, "RX\CH\AEnregResult", so a cancellation is sent as
            ' "\ANUL|Detail\" and a no-heat entry as "\ \".
            result = ecverif(RX & "\" & CH & "\" & AEnregResult, "", "", jul.ToString, JulianPosted)

            ' A result that starts with "0" counts as saved; otherwise the characters after the
            ' first one are reported as the error text.
            If result.StartsWith("0") Then
                ListePourLeRetour.Ajouter(IDANIMAL & ",Complété : " & RX)
            Else
                ListePourLeRetour.Ajouter(IDANIMAL & ",Erreur : " & result.Substring(1) & " --" & RX)
            End If

        Next
        Me.Cursor = Cursors.Default
        ' The form closes even when some animals failed; those failures reach the caller only
        ' through ListePourLeRetour.
        Close()

    End Sub
    Public Function GetListePourAjustementDeLaGrille() As ArrayList
        Return ListePourLeRetour
    End Function

    ''' <summary>
    ''' Shared by the detail and blood text boxes. sender is typed Object, so SelectionStart and
    ''' Text are reached through late binding.
    ''' </summary>
    Private Sub TB_detail_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_detail.KeyUp, TBSPO.KeyUp
        Dim t As Integer
        t = sender.SelectionStart
        ' Rewriting Text moves the caret, so its position is saved first and put back afterwards,
        ' limited to the new length: a caret at 6 in text cut to 5 characters goes to 5.
        sender.Text = SansLesInterdits(sender.Text, True)
        If t > Len(sender.Text) Then t = Len(sender.Text)
        sender.SelectionStart = t
    End Sub

    ''' <summary>
    ''' Choosing no-heat or insemination unchecks this radio and raises this event too, so every
    ''' radio change in the panel passes through here. It can also fire while the designer sets
    ''' Checked = True, before the lists exist, which is why each one is tested for Nothing.
    ''' </summary>
    Private Sub RadioButton_CHAL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_CHAL.CheckedChanged
        Me.GBChal.Enabled = Me.RadioButton_CHAL.Checked
        ' Comment and protocol stay usable for heat and insemination and are turned off only for a
        ' no-heat entry.
        If Not Me.LCOMM Is Nothing Then Me.LCOMM.Enabled = Not Me.RadioButton_SPO.Checked
        If Not Me.LIA Is Nothing Then Me.LIA.Enabled = Me.RBInsimination.Checked
        If Not Me.LPROTOCOLES Is Nothing Then
            Me.LPROTOCOLES.Enabled = Not Me.RadioButton_SPO.Checked
            ' The protocol viewer button is a separate control, so it has to be enabled along with
            ' its list.
            Me.LPROTOCOLES.bouton.Enabled = Not Me.RadioButton_SPO.Checked
        End If
    End Sub

    ''' <summary>
    ''' Builds the medication part of an "RX+" line from the three rows. All doses are checked
    ''' first; the first dose that does not convert to Integer shows a message, puts focus in that
    ''' box and returns "ERR" before anything is built.
    ''' </summary>
    Private Function LigneMedic() As String
        Dim Retour As String
        LigneMedic = ""
        Dim Valeur As Integer
        If Me.Dose1.Text <> "" Then
            Try
                ' Assigning the text to an Integer converts it implicitly and throws on
                ' non-numeric text, so this assignment is the validity test.
                Valeur = Me.Dose1.Text
            Catch exep As Exception
                LigneMedic = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                Me.Dose1.Focus()
                Exit Function
            End Try
        End If
        If Me.Dose2.Text <> "" Then
            Try
                Valeur = Me.Dose2.Text
            Catch exep As Exception
                LigneMedic = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                Me.Dose2.Focus()
                Exit Function
            End Try
        End If
        If Me.Dose3.Text <> "" Then
            Try
                Valeur = Me.Dose3.Text
            Catch exep As Exception
                LigneMedic = "ERR"
                MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
                Me.Dose3.Focus()
                Exit Function
            End Try
        End If
        ' Each filled row gives code, optional dose, then route. Example: code "M", dose "10",
        ' route "Intra musculaire" gives "M| 10\IM\".
        If Me.LMEDIC1.Text <> "" Then
            Retour = Retour & Extraire(Me.LMEDIC1.Text, Chr(1), 2)
            If Me.Dose1.Text <> "" Then
                ' A "|" is added before the dose only when the medication code does not already
                ' contain one, so the dose is never given a second separator.
                If InStr(Extraire(Me.LMEDIC1.Text, Chr(1), 2), "|") = 0 Then Retour = Retour & "|"
                Retour = Retour & " " & Me.Dose1.Text
            End If
            Retour = Retour & "\"
            ' Routes map to two-letter codes; "Topique" and the empty first item add nothing, so
            ' the row ends right after the code and dose.
            Select Case Me.Voie1.Text
                Case "Intra musculaire" : Retour = Retour & "IM\"
                Case "Sous cutané" : Retour = Retour & "SC\"
                Case "Intra veineux" : Retour = Retour & "IV\"
                Case "Per os (Oral)" : Retour = Retour & "PO\"
                Case "Topique" : Retour = Retour & ""
            End Select
        End If
        If Me.LMEDIC2.Text <> "" Then
            Retour = Retour & Extraire(Me.LMEDIC2.Text, Chr(1), 2)
            If Me.Dose2.Text <> "" Then
                If InStr(Extraire(Me.LMEDIC2.Text, Chr(1), 2), "|") = 0 Then Retour = Retour & "|"
                Retour = Retour & " " & Me.Dose2.Text
            End If
            Retour = Retour & "\"
            Select Case Me.Voie2.Text
                Case "Intra musculaire" : Retour = Retour & "IM\"
                Case "Sous cutané" : Retour = Retour & "SC\"
                Case "Intra veineux" : Retour = Retour & "IV\"
                Case "Per os (Oral)" : Retour = Retour & "PO\"
                Case "Topique" : Retour = Retour & ""
            End Select
        End If
        If Me.LMEDIC3.Text <> "" Then
            Retour = Retour & Extraire(Me.LMEDIC3.Text, Chr(1), 2)
            If Me.Dose3.Text <> "" Then
                If InStr(Extraire(Me.LMEDIC3.Text, Chr(1), 2), "|") = 0 Then Retour = Retour & "|"
                Retour = Retour & " " & Me.Dose3.Text
            End If
            Retour = Retour & "\"
            Select Case Me.Voie3.Text
                Case "Intra musculaire" : Retour = Retour & "IM\"
                Case "Sous cutané" : Retour = Retour & "SC\"
                Case "Intra veineux" : Retour = Retour & "IV\"
                Case "Per os (Oral)" : Retour = Retour & "PO\"
                Case "Topique" : Retour = Retour & ""
            End Select
        End If
        Return Retour
    End Function

    ''' <summary>
    ''' Keeps the inputs in step with the cancel box: while a treatment is being cancelled the
    ''' inputs that would add to the line are disabled, and unchecking turns them back on.
    ''' </summary>
    Private Sub CheckBox_RX_Annuler_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_RX_Annuler.CheckedChanged

        Select Case quelAssistant
            Case "RX"
                If Me.CheckBox_RX_Annuler.Checked Then
                    ' The code box is struck through in "RX" and "RX+TAR" to show that the
                    ' existing code is being cancelled; creating a new Font from the current one
                    ' keeps its face and size.
                    Me.TB_CodeAentrer.Font = New Font(Me.TB_CodeAentrer.Font, FontStyle.Strikeout)
                    Me.LPROTOCOLES.Enabled = Not Me.CheckBox_RX_Annuler.Checked
                    Me.LPROTOCOLES.bouton.Enabled = Not Me.CheckBox_RX_Annuler.Checked
                Else
                    Me.TB_CodeAentrer.Font = New Font(Me.TB_CodeAentrer.Font, FontStyle.Regular)
                    Me.LPROTOCOLES.Enabled = Not Me.CheckBox_RX_Annuler.Checked
                    Me.LPROTOCOLES.bouton.Enabled = Not Me.CheckBox_RX_Annuler.Checked
                End If

            ' "RX+" has the most inputs, so the medication group is switched as one unit through
            ' GBMedic.
            Case "RX+"
                If Me.CheckBox_RX_Annuler.Checked Then
                    LIA.Enabled = False
                    LHORM.Enabled = False
                    LVERM.Enabled = False
                    LVACC.Enabled = False
                    Me.GBMedic.Enabled = False
                    Me.LPROTOCOLES.Enabled = Not Me.CheckBox_RX_Annuler.Checked
                    Me.LPROTOCOLES.bouton.Enabled = Not Me.CheckBox_RX_Annuler.Checked
                Else
                    LIA.Enabled = True
                    LHORM.Enabled = True
                    LVERM.Enabled = True
                    LVACC.Enabled = True
                    Me.GBMedic.Enabled = True
                    Me.LPROTOCOLES.Enabled = Not Me.CheckBox_RX_Annuler.Checked
                    Me.LPROTOCOLES.bouton.Enabled = Not Me.CheckBox_RX_Annuler.Checked
                End If

            Case "RX+HORMONE"
                If Me.CheckBox_RX_Annuler.Checked Then
                    LHORM.Enabled = False
                    LCOMM.Enabled = False
                Else
                    LHORM.Enabled = True
                    LCOMM.Enabled = True
                End If

            Case "RX+IA"
                If Me.CheckBox_RX_Annuler.Checked Then
                    LIA.Enabled = False
                    LCOMM.Enabled = False
                Else
                    LIA.Enabled = True
                    LCOMM.Enabled = True
                End If

            Case "RX+TAR"
                If Me.CheckBox_RX_Annuler.Checked Then
                    TB_CodeAentrer.Font = New Font(Me.TB_CodeAentrer.Font, FontStyle.Strikeout)
                    LINFM.Enabled = False
                    LCOMM.Enabled = False
                Else
                    TB_CodeAentrer.Font = New Font(Me.TB_CodeAentrer.Font, FontStyle.Regular)
                    LINFM.Enabled = True
                    LCOMM.Enabled = True
                End If

            Case "RX+VACCIN"
                If Me.CheckBox_RX_Annuler.Checked Then
                    LVERM.Enabled = False
                    LVACC.Enabled = False
                    LCOMM.Enabled = False
                Else
                    LVERM.Enabled = True
                    LVACC.Enabled = True
                    LCOMM.Enabled = True
                End If

        End Select
    End Sub

    ''' <summary>
    ''' SelectedIndex is -1 when no item is highlighted; otherwise the info panel is reloaded with
    ''' the third comma field of the highlighted item.
    ''' </summary>
    Private Sub CLB_Combine_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CLB_Combine.SelectedIndexChanged
        If CLB_Combine.SelectedIndex > -1 Then
            Dim ID As String = Extraire(CLB_Combine.Items(CLB_Combine.SelectedIndex), ",", 3)
            unInfo.ChargerLesInfos(ID)
        End If

    End Sub
    ''' <summary>
    ''' Same enable rules as the heat radio handler, repeated here because this handler runs when
    ''' insemination is selected.
    ''' </summary>
    Private Sub RBInsimination_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBInsimination.CheckedChanged
        If Not Me.LIA Is Nothing Then Me.LIA.Enabled = Me.RBInsimination.Checked
        If Not Me.LCOMM Is Nothing Then Me.LCOMM.Enabled = Not Me.RadioButton_SPO.Checked
        If Not Me.LPROTOCOLES Is Nothing Then
            Me.LPROTOCOLES.Enabled = Not Me.RadioButton_SPO.Checked
            Me.LPROTOCOLES.bouton.Enabled = Not Me.RadioButton_SPO.Checked
        End If
    End Sub
    Private Sub RadioButton_SPO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_SPO.CheckedChanged

    End Sub
    ''' <summary>
    ''' Passes the chosen heat date to the protocol list, whose viewer button shows protocols from
    ''' that date.
    ''' </summary>
    Private Sub CB_DateChal_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_DateChal.SelectedIndexChanged
        If Not Me.LPROTOCOLES Is Nothing Then
            Me.LPROTOCOLES.datevoir = Me.CB_DateChal.Text
        End If
    End Sub

    ''' <summary>
    ''' Base for the pick lists: a ComboBox with a default width of 328 and helpers that keep
    ''' separator characters out of typed text.
    ''' </summary>
    Public Class ListeChoix
        Inherits ComboBox
        Protected LargeurCombo As Integer = 328
        Public Sub New()
        End Sub
        ''' <summary>
        ''' ConfigureAsssitant ties it, with LeKeyPress, to the lists that can be typed in; it does
        ''' what TB_detail_KeyUp does, cleaning the text and putting the caret back.
        ''' </summary>
        Public Sub LeKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            Dim t As Integer
            t = Me.SelectionStart
            Me.Text = SansLesInterdits(Me.Text, True)
            If t > Len(Me.Text) Then t = Len(Me.Text)
            Me.SelectionStart = t
        End Sub
        Public Sub LeKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
            Select Case e.KeyChar
                ' These characters are blocked at the keyboard because "|" and "\" split fields in
                ' the entry line and "," splits the list item strings.
                Case "`", "@", "^", "'", """", "|", ",", ":", "\"
                    e.Handled = True
            End Select
        End Sub
        ''' <summary>
        ''' Where the combo sits relative to its label: Gauche puts the combo to the left of the
        ''' label, Droite to its right, Haut above it, BAS below it.
        ''' </summary>
        Public Enum Tposition
            Gauche
            Droite
            Haut
            BAS
        End Enum
        ''' <summary>
        ''' Places the combo and may move the caller's left/top (passed ByRef), so the label created
        ''' afterwards lands on the right spot.
        ''' </summary>
        Protected Sub EtablirPosition(ByVal position As Tposition, ByVal LabelWidth As Integer, ByRef left As Integer, ByRef top As Integer)
            Select Case position
                Case Tposition.Gauche
                    Me.Top = top - 4
                    Me.Left = left
                    ' Example: left 10 puts the combo at 10 and moves the label to 10 + 328 + 5 =
                    ' 343. The combo is raised by 4 so it lines up with the label text.
                    left = left + LargeurCombo + 5
                Case Tposition.Droite
                    Me.Top = top - 4
                    ' The label stays at the given left, and the combo starts after the label plus
                    ' a 5-pixel gap; the label width is estimated from the title length.
                    Me.Left = left + LabelWidth + 5
                Case Tposition.BAS
                    Me.Top = top + 15
                    Me.Left = left
                Case Tposition.Haut
                    Me.Top = top
                    Me.Left = left
                    ' The label goes 25 pixels below the combo; BAS instead moves only the combo
                    ' down 15 and leaves the caller's values alone.
                    top = top + 25
            End Select
        End Sub

    End Class
    ''' <summary>
    ''' Protocol pick list with a button next to it that opens the selected protocol in a viewer.
    ''' Items are Chr(1)-separated: name, description, protocol code.
    ''' </summary>
    Public Class ListePROTOCOLES
        Inherits ListeChoix
        Public bouton As New Button
        ''' <summary>
        ''' Set from the heat date combo; "00-00-0000" means no date, and the viewer then opens
        ''' without one.
        ''' </summary>
        Public datevoir As String
        Public Sub New(ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal width As Integer, ByVal position As Tposition, ByVal paren As Object)
            ' Label width is estimated at 6 pixels per title character, for example 60 for a
            ' 10-character title.
            Dim LabelWidth As Integer = Len(titre) * 6
            EtablirPosition(position, LabelWidth, left, top)
            Me.DropDownStyle = ComboBoxStyle.DropDownList
            Me.Width = width
            Me.MaxDropDownItems = 25
            ' The list is read-only (DropDownList) and filled by LOV.PROTOCOLES, so the text
            ' always comes from one of its items.
            LOV.PROTOCOLES(Me)

            Me.Parent = paren
            Me.Visible = True
            If titre <> "" Then
                Dim lab As New lab(titre, top, left, LabelWidth, paren)
            End If


            ' The button sits just right of the combo, at the same left value that EtablirPosition
            ' may already have moved.
            bouton.Parent = paren
            bouton.Top = top + 13
            bouton.Left = left + Me.Width + 5
            bouton.Width = 38
            bouton.Height = 28
            ' If the image cannot be loaded, a Webdings glyph is shown instead, so the button is
            ' never blank.
            Try
                bouton.Image = Image.FromFile("C:\DorvaVex\oeuilAnime.gif")
            Catch
                bouton.Font = New Font("Webdings", 18, FontStyle.Regular)
                bouton.Text = "N"
            End Try
            AddHandler bouton.Click, AddressOf buton_click
        End Sub
        Sub buton_click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim LeProtoVoir As New Form_ProtocoelVoir
            ' The date is converted only to check it; a date that does not convert stops the
            ' viewer from opening.
            If datevoir <> "00-00-0000" Then
                LeProtoVoir.dateEntre = datevoir
                Dim jul As Int32
                Try
                    jul = ClassDSADate.DateToJulien(datevoir)
                Catch exp As System.Exception
                    Me.Cursor = Cursors.Default
                    MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
                    LeProtoVoir.Dispose()
                    Exit Sub
                End Try

            Else
                LeProtoVoir.dateEntre = ""
            End If
            LeProtoVoir.LigneProtocol = Extraire(Me.Text, Chr(1), 3)

            With LeProtoVoir
                ' The viewer title is extended with the trimmed first field and the second field,
                ' its description.
                .Text = .Text & " : " & Trim(Extraire(Me.Text, Chr(1), 1)) & "    Description : " & Extraire(Me.Text, Chr(1), 2)
            End With

            LeProtoVoir.ShowDialog()
            LeProtoVoir.Dispose()
        End Sub

    End Class
    ''' <summary>
    ''' Free-text treatment list; it stays editable, so users can type a treatment that is not in
    ''' the list.
    ''' </summary>
    Public Class ListeINFM
        Inherits ListeChoix
        Public Sub New(ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal position As Tposition, ByVal paren As Object)
            Dim LabelWidth As Integer = Len(titre) * 6
            EtablirPosition(position, LabelWidth, left, top)
            Me.Width = LargeurCombo
            Me.MaxDropDownItems = 25
            LOV.INFM(ClassListeDeChoix.TYPE_INFM.STANDARD, Me)
            Me.Parent = paren
            Me.Visible = True
            If titre <> "" Then
                Dim lab As New lab(titre, top, left, LabelWidth, paren)
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Hormone list filled by LOV.HORMONES; read-only, so the second Chr(1) field used on save
    ''' always comes from a real item.
    ''' </summary>
    Public Class ListeHORMONE
        Inherits ListeChoix
        Public Sub New(ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal position As Tposition, ByVal paren As Object)
            Dim LabelWidth As Integer = Len(titre) * 6
            EtablirPosition(position, LabelWidth, left, top)
            Me.DropDownStyle = ComboBoxStyle.DropDownList
            Me.Width = LargeurCombo
            Me.MaxDropDownItems = 25
            LOV.HORMONES(Me)
            Me.Parent = paren
            Me.Visible = True
            If titre <> "" Then
                Dim lab As New lab(titre, top, left, LabelWidth, paren)
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Bull list; DropDown lets users type an ID that is not listed, which is why saving checks it
    ''' with ValidNoTaureau.
    ''' </summary>
    Public Class ListeIA
        Inherits ListeChoix
        Public Sub New(ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal position As Tposition, ByVal paren As Object)
            Dim LabelWidth As Integer = Len(titre) * 6
            EtablirPosition(position, LabelWidth, left, top)
            Me.DropDownStyle = ComboBoxStyle.DropDown
            Me.Width = LargeurCombo
            Me.MaxDropDownItems = 25
            LOV.TAUREAUX_IA(Me)
            Me.Parent = paren
            Me.Visible = True
            If titre <> "" Then
                Dim lab As New lab(titre, top, left, LabelWidth, paren)
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Vaccine list, read-only; the second Chr(1) field of the chosen item goes into the entry
    ''' line.
    ''' </summary>
    Public Class ListeVACCIN
        Inherits ListeChoix
        Public Sub New(ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal position As Tposition, ByVal paren As Object)
            Dim LabelWidth As Integer = Len(titre) * 6
            EtablirPosition(position, LabelWidth, left, top)
            Me.DropDownStyle = ComboBoxStyle.DropDownList
            Me.Width = LargeurCombo
            Me.MaxDropDownItems = 25
            LOV.VACCIN(Me)
            Me.Parent = paren
            Me.Visible = True
            If titre <> "" Then
                Dim lab As New lab(titre, top, left, LabelWidth, paren)
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Dewormer list, read-only; like vaccines, its second Chr(1) field goes into the entry line.
    ''' </summary>
    Public Class ListeVERM
        Inherits ListeChoix
        Public Sub New(ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal position As Tposition, ByVal paren As Object)
            Dim LabelWidth As Integer = Len(titre) * 6
            EtablirPosition(position, LabelWidth, left, top)
            Me.DropDownStyle = ComboBoxStyle.DropDownList
            Me.Width = LargeurCombo
            Me.MaxDropDownItems = 25
            LOV.VERMIFUGE(Me)
            Me.Parent = paren
            Me.Visible = True
            If titre <> "" Then
                Dim lab As New lab(titre, top, left, LabelWidth, paren)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Editable comment box that starts with no items; its text is appended as "COM|text". The
    ''' label width is estimated at 7 pixels per character instead of 6.
    ''' </summary>
    Public Class ListeCOMM
        Inherits ListeChoix
        Public Sub New(ByVal SQL As String, ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal position As Tposition, ByVal paren As Object)
            Dim LabelWidth As Integer = Len(titre) * 7
            EtablirPosition(position, LabelWidth, left, top)
            Me.DropDownStyle = ComboBoxStyle.DropDown
            Me.Width = LargeurCombo
            Me.MaxDropDownItems = 25
            Me.Parent = paren
            Me.Visible = True
            If titre <> "" Then
                Dim lab As New lab(titre, top, left, LabelWidth, paren)
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Medication list, placed at absolute coordinates instead of through EtablirPosition, because
    ''' its rows are laid out in a grid with dose and route.
    ''' </summary>
    Public Class ListeMEDIC
        Inherits ListeChoix
        Public Sub New(ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal paren As Object)
            Dim LabelWidth As Integer = Len(titre) * 6
            Me.Top = top
            Me.Left = left
            Me.DropDownStyle = ComboBoxStyle.DropDownList
            Me.Width = 152

            Me.MaxDropDownItems = 25
            ' The drop-down opens wider than the 152-pixel box so long medication names can be
            ' read.
            Me.DropDownWidth = 252

            Me.Parent = paren

            Me.Visible = True
            If titre <> "" Then
                ' With a title, the label takes the given top and the combo moves 16 pixels down,
                ' below the label.
                Me.Top = Me.Top + 16
                Dim lab As New lab(titre, top, left, LabelWidth, paren)
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Dose box, 56 pixels wide and limited to 6 characters; its label sits 16 pixels above it.
    ''' </summary>
    Public Class Dose
        Inherits TextBox
        Public Sub New(ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal paren As Object)
            Me.BorderStyle = BorderStyle.FixedSingle
            Me.Width = 56
            Me.MaxLength = 6
            Me.Visible = True
            Me.Top = top
            Me.Left = left

            Me.Parent = paren

            If titre <> "" Then

                Dim lab As New lab(titre, top - 16, left, Len(titre) * 6, paren)
            End If
        End Sub

        Public ReadOnly Property GetDoseTexte()
            Get
                Return Me.Text
            End Get
        End Property
        ''' <summary>
        ''' Lets through only digits and Backspace (8); every other key is marked handled, so it
        ''' never reaches the box.
        ''' </summary>
        Public Sub LeKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
            If Asc(e.KeyChar) = 8 Then e.Handled = False : Exit Sub
            Select Case e.KeyChar
                Case "0" To "9", CStr(27) : e.Handled = False
                Case Else : e.Handled = True
            End Select
        End Sub
    End Class
    ''' <summary>
    ''' Route list with a fixed set of items; LigneMedic maps the item text to the route code, so
    ''' the labels must match its Select Case exactly.
    ''' </summary>
    Public Class Voie
        Inherits ListeChoix

        Public Sub New(ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal paren As Object)
            Me.Width = 88
            Me.MaxLength = 6
            Me.Visible = True
            Me.Top = top
            Me.Left = left
            Me.Parent = paren
            Me.DropDownStyle = ComboBoxStyle.DropDownList
            ' The empty first item lets the user leave the route blank, and a blank route adds
            ' nothing to the line.
            Me.Items.Add("")
            Me.Items.Add("Intra musculaire")
            Me.Items.Add("Sous cutané")
            Me.Items.Add("Intra veineux")
            Me.Items.Add("Per os (Oral)")
            Me.Items.Add("Topique")
            If titre <> "" Then
                Dim lab As New lab(titre, top - 16, left, Len(titre) * 7, paren)
            End If
        End Sub

        Public ReadOnly Property GetVoieTexte()
            Get
                Return Me.Text
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Plain label used by all the pick lists; it takes its position and width from the caller and
    ''' attaches itself to the given parent.
    ''' </summary>
    Public Class lab
        Inherits Label
        Public Sub New(ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal LabelWidth As Integer, ByVal paren As Object)
            Me.Top = top
            Me.Left = left
            Me.Width = LabelWidth
            Me.Text = titre
            Me.Parent = paren
            Me.Visible = True
        End Sub
    End Class

End Class
