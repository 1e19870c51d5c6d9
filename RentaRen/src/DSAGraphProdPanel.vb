''' <summary>
''' Options panel for one DSAGraphProd held in charte. Control events push each choice into charte
''' and, when genererImmediatement is set, regenerate it. The charte events OptionsModifiees and
''' OptionNumeroAnimalModifie pull charte's state back into the controls. The
''' transmettreModification flag stops those two directions from feeding each other.
''' </summary>
Public Class DSAGraphProdPanel

    '--------------------------------------------------------
    ' Charte
    '--------------------------------------------------------

    ' Charte
    Private WithEvents charte As DSAGraphProd

    ''' <summary>
    ''' Assigning a component through this property is what connects the panel. Because charte is
    ''' declared WithEvents, the assignment also attaches synchroniserAvecCharte and
    ''' afficherListeLactations to the new component's events.
    ''' </summary>
    Public Property ComposantDSAGraphProd() As DSAGraphProd
        Get
            ' On retourne le composant DSAGraph associé à cette interface
            If Not charte Is Nothing Then
                ' When no component is set, the getter falls through and returns Nothing.
                Return charte
            End If
        End Get 'Return
        Set(ByVal Value As DSAGraphProd)
            ' The assignment must come before the synchronisation, which reads every option from
            ' charte and does nothing while charte is Nothing.
            charte = Value

            ' Synchronisation de l'interface avec le composant associé
            synchroniserAvecCharte()
        End Set
    End Property 'ComposantDSAGraphProd

    '--------------------------------------------------------
    ' Boucle des traitements
    '--------------------------------------------------------

    ' Indicateur boucle
    Private transmettreModification As Boolean = True

    ' Indicateur de rafraichissement
    Private genererImmediatement As Boolean = True

    '--------------------------------------------------------
    ' Constructeur
    '--------------------------------------------------------

    Public Sub New()
        ' InitializeComponent sets designer defaults such as RadioButtonLactationnel.Checked =
        ' True, which can raise handlers. charte is still Nothing at that point, so every handler
        ' returns without touching a chart.
        MyBase.New()

        ' Cet appel est requis par le Concepteur de composants.
        InitializeComponent()
    End Sub 'New

    '=========================================================
    '
    ' Gestion des événements de modification dans l'interface
    '
    '=========================================================

    Private Sub RadioButtonTroupeau_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTroupeau.CheckedChanged
        ' Si un composant charte est associé
        If Not charte Is Nothing Then
            ' S'il doit y avoir transmission au composant
            If transmettreModification Then
                ' Série troupeau
                charte.Serie = 2
                ' On rafraichit le graphique
                If Me.genererImmediatement Then
                    ' Each option handler follows the same guard: it needs a component and
                    ' transmettreModification to be True, then writes one property and regenerates
                    ' only if genererImmediatement is True. During synchroniserAvecCharte the flag
                    ' is False, so controls can be updated without writing back.
                    genererCharte()
                End If
            End If
        End If
    End Sub 'RadioButtonTroupeau_CheckedChanged

    ''' <summary>
    ''' Copies the checkbox state into charte.SujetLait, so the milk series follows the box both
    ''' when it is checked and when it is cleared.
    ''' </summary>
    Private Sub CheckBoxLAIT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxLAIT.CheckedChanged
        ' Si un composant charte est associé
        If Not charte Is Nothing Then
            ' S'il doit y avoir transmission au composant
            If transmettreModification Then
                ' Si le sujet LAIT est sélectionné
                charte.SujetLait = CheckBoxLAIT.Checked
                ' On rafraichit le graphique
                If Me.genererImmediatement Then
                    genererCharte()
                End If
            End If
        End If
    End Sub 'CheckBoxLAIT_CheckedChanged

    ''' <summary>
    ''' Same pattern as the milk box, applied to charte.SujetGras.
    ''' </summary>
    Private Sub CheckBoxGRAS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxGRAS.CheckedChanged
        ' Si un composant charte est associé
        If Not charte Is Nothing Then
            ' S'il doit y avoir transmission au composant
            If transmettreModification Then
                ' Si le sujet GRAS est sélectionné
                charte.SujetGras = CheckBoxGRAS.Checked
                ' On rafraichit le graphique
                If Me.genererImmediatement Then
                    genererCharte()
                End If
            End If
        End If
    End Sub 'CheckBoxGRAS_CheckedChanged

    ''' <summary>
    ''' Same pattern, applied to charte.SujetProteines.
    ''' </summary>
    Private Sub CheckBoxPROTEINE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPROTEINE.CheckedChanged
        ' Si un composant charte est associé
        If Not charte Is Nothing Then
            ' S'il doit y avoir transmission au composant
            If transmettreModification Then
                ' Si le sujet PROTEINE est sélectionné
                charte.SujetProteines = CheckBoxPROTEINE.Checked
                ' On rafraichit le graphique
                If genererImmediatement Then
                    genererCharte()
                End If
            End If
        End If
    End Sub 'CheckBoxPROTEINE_CheckedChanged

    ''' <summary>
    ''' Same pattern, applied to charte.SujetCCS.
    ''' </summary>
    Private Sub CheckBoxCCS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCCS.CheckedChanged
        ' Si un composant charte est associé
        If Not charte Is Nothing Then
            ' S'il doit y avoir transmission au composant
            If transmettreModification Then
                ' Si le sujet CCS est sélectionné
                charte.SujetCCS = CheckBoxCCS.Checked
                ' On rafraichit le graphique
                If genererImmediatement Then
                    genererCharte()
                End If
            End If
        End If
    End Sub 'CheckBoxCCS_CheckedChanged

    ''' <summary>
    ''' Same pattern, applied to charte.SujetL2S.
    ''' </summary>
    Private Sub CheckBoxL2S_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxL2S.CheckedChanged
        ' Si un composant charte est associé
        If Not charte Is Nothing Then
            ' S'il doit y avoir transmission au composant
            If transmettreModification Then
                ' Si le sujet L2S est sélectionné
                charte.SujetL2S = CheckBoxL2S.Checked
                ' On rafraichit le graphique
                If genererImmediatement Then
                    genererCharte()
                End If
            End If
        End If
    End Sub 'CheckBoxL2S_CheckedChanged

    ''' <summary>
    ''' Same pattern, applied to charte.SujetUree.
    ''' </summary>
    Private Sub CheckBoxUREE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxUREE.CheckedChanged
        ' Si un composant charte est associé
        If Not charte Is Nothing Then
            ' S'il doit y avoir transmission au composant
            If transmettreModification Then
                ' Si le sujet UREE est sélectionné
                charte.SujetUree = CheckBoxUREE.Checked
                ' On rafraichit le graphique
                If genererImmediatement Then
                    genererCharte()
                End If
            End If
        End If
    End Sub 'CheckBoxUREE_CheckedChanged

    ''' <summary>
    ''' Only reachable while GroupBoxIndividuel is enabled, which
    ''' RadioButtonIndividuel_CheckedChanged ties to the individual series.
    ''' </summary>
    Private Sub CheckBoxAfficherMoyenneTroupeau_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAfficherMoyenneTroupeau.CheckedChanged
        ' Si un composant charte est associé
        If Not charte Is Nothing Then
            ' S'il doit y avoir transmission au composant
            If transmettreModification Then
                ' Si l'option est sélectionnée
                charte.AfficherMoyenneTroupeau = CheckBoxAfficherMoyenneTroupeau.Checked
                ' On rafraichit le graphique
                If genererImmediatement Then
                    genererCharte()
                End If
            End If
        End If
    End Sub 'CheckBoxAfficherMoyenneTroupeau_CheckedChanged

    ''' <summary>
    ''' Category code 1 stands for the lactational grouping, matching the value
    ''' synchroniserAvecCharte tests when it picks which radio button to check.
    ''' </summary>
    Private Sub RadioButtonLactationnel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonLactationnel.CheckedChanged
        ' Si un composant charte est associé
        If Not charte Is Nothing Then
            ' S'il doit y avoir transmission au composant
            If transmettreModification Then
                ' Catégorie lactationnelle
                charte.Categorie = 1
                ' On rafraichit le graphique
                If genererImmediatement Then
                    genererCharte()
                End If
            End If
        End If
    End Sub 'RadioButtonLactationnel_CheckedChanged

    ''' <summary>
    ''' SelectedItem is passed as is. From the designer list it is a string such as "3"; after
    ''' afficherListeLactations refills the list it is the Integer lactation number taken from
    ''' charte.
    ''' </summary>
    Private Sub ListBoxLactation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxLactation.SelectedIndexChanged
        ' Si un composant charte est associé
        If Not charte Is Nothing Then
            ' S'il doit y avoir transmission au composant
            If transmettreModification Then
                ' Le choix de lactation est transmis au composant
                charte.ChoixLactation = ListBoxLactation.SelectedItem
                ' On rafraichit le graphique
                If genererImmediatement Then
                    genererCharte()
                End If
            End If
        End If
    End Sub 'ListBoxLactation_SelectedIndexChanged

    Private Sub ButtonGenerer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' On rafraichit le graphique
        genererCharte()
    End Sub 'ButtonGenerer_Click

    ''' <summary>
    ''' Same pattern, applied to charte.SujetMature.
    ''' </summary>
    Private Sub CheckBoxMATURE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMATURE.CheckedChanged
        ' Si un composant charte est associé
        If Not charte Is Nothing Then
            ' S'il doit y avoir transmission au composant
            If transmettreModification Then
                ' Si le sujet MATURE est sélectionné
                charte.SujetMature = CheckBoxMATURE.Checked
                ' On rafraichit le graphique
                If genererImmediatement Then
                    genererCharte()
                End If
            End If
        End If
    End Sub 'CheckBoxMATURE_CheckedChanged

    ''' <summary>
    ''' The selected index is passed directly as the grouping code: 0 "Tous groupés", 1 "Trois
    ''' lactations", 2 "Choisir lactation". Unlike the other handlers, the part that enables the
    ''' controls runs even while transmettreModification is False, so synchronisation still updates
    ''' the lactation controls.
    ''' </summary>
    Private Sub ListBoxGroupementLactationnel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxGroupementLactationnel.SelectedIndexChanged
        ' On transmet le groupement lactationnel au composant
        If transmettreModification And Not charte Is Nothing Then
            charte.RegroupementLactationnel = ListBoxGroupementLactationnel.SelectedIndex
        End If 'If

        ' Index 2 is the only choice that uses a single lactation, so only then are the lactation
        ' label and list enabled.
        If ListBoxGroupementLactationnel.SelectedIndex = 2 Then
            ' On active l'interface de sélection de la lactation
            LabelLactation.Enabled = True
            ListBoxLactation.Enabled = True


            ' Outside the individual series the list keeps its designer items 1 to 15, and the
            ' chart is regenerated later, when a lactation is picked.
            If RadioButtonIndividuel.Checked Then
                ' Si le numéro d'animal est sélectionné
                If charte.NumeroAnimal > 0 Then
                    ' On récupère les lactations
                    Dim collectionLactations As Collection = charte.identifierLactationsAnimal

                    ' On vide la liste de lactation
                    ListBoxLactation.Items.Clear()
                    ' On affiche la liste des lactations
                    Dim numeroLactation As Integer
                    ' Each element of the collection is converted to Integer as it is assigned to
                    ' the loop variable, so the list holds numbers.
                    For Each numeroLactation In collectionLactations
                        ListBoxLactation.Items.Add(numeroLactation)
                    Next
                    ' On sélectionne par défaut la dernière lactation
                    If transmettreModification Then
                        ' For lactations 1, 2 and 3, Count - 1 = 2 selects lactation 3. Setting
                        ' the index raises ListBoxLactation_SelectedIndexChanged, which sends that
                        ' choice to charte.ChoixLactation.
                        ListBoxLactation.SelectedIndex = ListBoxLactation.Items.Count - 1
                        If genererImmediatement Then
                            ' During synchronisation the other branch runs instead, showing
                            ' charte's stored ChoixLactation rather than replacing it with the
                            ' latest lactation.
                            genererCharte()
                        End If 'If
                    Else
                        ' On affiche la sélection courante
                        ListBoxLactation.SelectedItem = charte.ChoixLactation
                    End If 'If

                End If 'If

            End If 'If

        Else
            ' Leaving the single-lactation grouping disables the lactation controls. Their
            ' selection stays as it was.
            LabelLactation.Enabled = False
            ListBoxLactation.Enabled = False
            ' This is the regeneration for groupings 0 and 1. With grouping 2 the chart is
            ' refreshed through the lactation list instead.
            If transmettreModification And genererImmediatement And Not charte Is Nothing Then genererCharte()
        End If 'If


    End Sub 'ListBoxGroupementLactationnel_SelectedIndexChanged

    ''' <summary>
    ''' Checking the individual series forces the lactational category and grouping 2. Those
    ''' assignments raise RadioButtonLactationnel_CheckedChanged and
    ''' ListBoxGroupementLactationnel_SelectedIndexChanged, which send the matching codes to charte
    ''' and refresh the lactation list.
    ''' </summary>
    Private Sub RadioButtonIndividuel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonIndividuel.CheckedChanged
        ' Si un composant charte est associé
        If Not (charte Is Nothing) And transmettreModification Then
            ' Si transmission au composant
            charte.Serie = 1
        End If 'If

        ' These cascading assignments run whatever the value of transmettreModification, so during
        ' synchronisation they still set the grouping to 2. synchroniserAvecCharte then overwrites
        ' it with charte's own value.
        If RadioButtonIndividuel.Checked Then
            ' Si la sélection d'une d'enregistrement individuel est faite
            ' alors la sélection de la lactationnelle est faite
            RadioButtonLactationnel.Checked = RadioButtonIndividuel.Checked
            ' Ainsi que la sélection du groupement lactationnel par lactation unique
            ListBoxGroupementLactationnel.SelectedIndex = 2
        End If 'If

        ' On active l'interface de sélection d'un animal
        GroupBoxIndividuel.Enabled = RadioButtonIndividuel.Checked

    End Sub 'RadioButtonIndividuel_CheckedChanged

    ''' <summary>
    ''' Category code 2 stands for the monthly grouping, the other value synchroniserAvecCharte
    ''' recognises.
    ''' </summary>
    Private Sub RadioButtonMensuel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonMensuel.CheckedChanged
        ' Si un composant charte est associé
        If Not charte Is Nothing And transmettreModification Then
            ' Si transmission au composant (mensuel)
            charte.Categorie = 2
            ' On rafraichit le graphique
            If Me.genererImmediatement Then
                genererCharte()
            End If 'If
        End If 'If

    End Sub 'RadioButtonMensuel_CheckedChanged

    ''' <summary>
    ''' Callers check that charte is set before calling. The wait cursor is shown for the length of
    ''' the call because charte.genererCharte runs synchronously on the UI thread.
    ''' </summary>
    Private Sub genererCharte()
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        charte.genererCharte()
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Runs both when a component is assigned and whenever charte raises OptionsModifiees.
    ''' transmettreModification is cleared first so that the CheckedChanged and SelectedIndexChanged
    ''' events raised by these assignments do not write back to charte or regenerate the chart.
    ''' </summary>
    Private Sub synchroniserAvecCharte() Handles charte.OptionsModifiees
        ' Si un composant charte est associé
        If Not charte Is Nothing Then
            'On suspend la boucle de transmission des modifications
            transmettreModification = False

            ' Setting Checked raises the change handler only when the value actually differs, so
            ' unchanged options cost nothing.
            CheckBoxLAIT.Checked = charte.SujetLait
            CheckBoxGRAS.Checked = charte.SujetGras
            CheckBoxPROTEINE.Checked = charte.SujetProteines
            CheckBoxCCS.Checked = charte.SujetCCS
            CheckBoxL2S.Checked = charte.SujetL2S
            CheckBoxUREE.Checked = charte.SujetUree
            CheckBoxMATURE.Checked = charte.SujetMature

            ' Any code other than 1 or 2 leaves both category buttons as they were.
            If charte.Categorie = 1 Then
                ' Lactationnel
                RadioButtonLactationnel.Checked = True
            ElseIf charte.Categorie = 2 Then
                ' Mensuel
                RadioButtonMensuel.Checked = True
            End If 'If


            ' Serie code 1 is individual and 2 is herd, the same codes the series radio handlers
            ' write.
            If charte.Serie = 1 Then
                ' Individuel
                RadioButtonIndividuel.Checked = True
                ' An animal number of 0 means no animal is chosen, so the prompt text is restored.
                ' A number such as 1234 is shown as "Animal 1234".
                If charte.NumeroAnimal = 0 Then
                    LabelAnimal.Text = "Choisir un animal"
                Else
                    LabelAnimal.Text = "Animal " & charte.NumeroAnimal
                End If 'If
                ' The herd-average option is only copied for the individual series, the only case
                ' in which its group box is enabled.
                CheckBoxAfficherMoyenneTroupeau.Checked = charte.AfficherMoyenneTroupeau
            ElseIf charte.Serie = 2 Then
                RadioButtonTroupeau.Checked = True
            End If 'If

            ' ListBoxPeriode holds strings such as "6 mois", so the selection follows
            ' charte.Periode by matching that text.
            ListBoxPeriode.SelectedItem = charte.Periode

            ' This line comes after the series block because checking RadioButtonIndividuel forces
            ' grouping index 2. Applying charte's RegroupementLactationnel last makes the
            ' component's value win.
            ListBoxGroupementLactationnel.SelectedIndex = charte.RegroupementLactationnel

            'On relance la boucle de transmission
            transmettreModification = True

        End If 'If

    End Sub 'synchroniserAvecCharte

    ''' <summary>
    ''' The period text, for example "1 an", goes to charte.Periode unparsed.
    ''' </summary>
    Private Sub ListBoxPeriode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxPeriode.SelectedIndexChanged

        ' Si un composant charte est associé
        If Not charte Is Nothing Then
            ' The Try covers both the assignment and the regeneration, so an exception from either
            ' one shows the message.
            Try
                ' S'il doit y avoir transmission au composant
                If transmettreModification Then
                    charte.Periode = ListBoxPeriode.SelectedItem
                    ' On rafraichit le graphique
                    If genererImmediatement Then
                        genererCharte()
                    End If
                End If
            Catch
                ' After the message the period is set to "0 mois" without regenerating. The list
                ' selection is left on the rejected item.
                MsgBox("La période de temps saisie est invalide.")
                charte.Periode = "0 mois"
            End Try
        End If 'If

    End Sub 'ListBoxPeriode_SelectedIndexChanged

    '=======================================================
    '
    ' Récupération des séries de lactations
    '
    '=======================================================

    Private Sub afficherListeLactations() Handles charte.OptionNumeroAnimalModifie
        ' Si le numéro d'animal est sélectionné
        If charte.NumeroAnimal > 0 Then
            ' On récupère les lactations
            Dim collectionLactations As Collection = charte.identifierLactationsAnimal


            ' On vide la liste de lactation
            ListBoxLactation.Items.Clear()
            ' On affiche la liste des lactations
            Dim numeroLactation As Integer
            ' Handles OptionNumeroAnimalModifie as well as being called after an animal is chosen.
            ' Unlike the grouping handler, it always selects the last lactation, even while
            ' transmettreModification is False. An empty collection gives Count - 1 = -1, which
            ' clears the selection.
            For Each numeroLactation In collectionLactations
                ListBoxLactation.Items.Add(numeroLactation)
            Next
            ' On sélectionne par défaut la dernière lactation
            ListBoxLactation.SelectedIndex = ListBoxLactation.Items.Count - 1
        End If 'If
    End Sub 'afficherListeLactations

    '=======================================================
    '
    ' Sélection de l'animal
    '
    '=======================================================
    Sub ButtonChoisirAnimal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Si un composant charte est associé
        If Not charte Is Nothing Then
            ' The dialog is built from charte's connection and day count, so animal selection
            ' depends on a component being set.
            Dim choisirAnimalDialoque As New ChoisirAnimal(charte.ConnexionDSA, charte.NombreJours)
            ' On cherche l'animal sélectionné par l'utilisateur

            If choisirAnimalDialoque.ShowDialog = DialogResult.OK Then

                '------------------------------------------------------------
                ' L'utilisateur a choisi un animal

                ' On transmet le numéro de l'animal à la charte
                charte.NumeroAnimal = choisirAnimalDialoque.getNumeroAnimal
                ' The lactation lookup and the regeneration share this Try. A failure in either
                ' one reports the chosen animal number, while charte keeps that number.
                Try
                    ' On affiche la liste des lactations
                    afficherListeLactations()
                    ' On rafraichit le graphique
                    If genererImmediatement And transmettreModification Then
                        genererCharte()
                    End If 'If
                Catch
                    ' CStr formats the number charte now holds, for example "… de l'animal 1234".
                    MsgBox("Impossible d'identifier les lactations de l'animal " & CStr(charte.NumeroAnimal))
                End Try
            End If 'If
            choisirAnimalDialoque.Dispose()
        End If 'If

    End Sub 'ButtonChoisirAnimal_Click

End Class
