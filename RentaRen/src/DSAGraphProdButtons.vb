''' <summary>
''' Drives a DSAGraphProd chart assigned through ComposantDSAGraphProd. Five show/hide
''' flags are kept locally: a toggle button flips a flag, and its setter writes it to the chart.
''' When the chart raises OptionsAffichageModifiees, its values are copied back into the flags with
''' writing suspended, so the two sides do not echo into each other. The other buttons use dialogs
''' held by the chart (open, save, print) or local forms (titles, axes) and apply the result to the
''' chart. Save, print and open use the chart without checking it, so it must be assigned before
''' those buttons are clicked.
''' </summary>
Public Class DSAGraphProdButtons

    ''' <summary>
    ''' WithEvents lets synchroniserAvecCharte handle the chart's OptionsAffichageModifiees event;
    ''' assigning a new chart moves that handler to the new instance.
    ''' </summary>
    Private WithEvents charte As DSAGraphProd

    ''' <summary>
    ''' With no chart, the getter returns Nothing. The setter resynchronises at once, so the
    ''' buttons' flags match the newly assigned chart; assigning Nothing leaves the flags unchanged.
    ''' </summary>
    Public Property ComposantDSAGraphProd() As DSAGraphProd
        Get
            If Not charte Is Nothing Then Return charte
        End Get
        Set(ByVal Value As DSAGraphProd)
            charte = Value
            synchroniserAvecCharte()
        End Set
    End Property

    ''' <summary>
    ''' When False, the flag setters only update their local field; only synchroniserAvecCharte
    ''' clears it, and it sets it back to True before leaving.
    ''' </summary>
    Private transmettreChangements As Boolean = True
    ''' <summary>
    ''' These defaults hold until a chart is assigned: titles start shown, legend and grids hidden.
    ''' </summary>
    Private inAfficherLegende As Boolean = False
    Private inAfficherGrilleX As Boolean = False
    Private inAfficherGrilleY1 As Boolean = False
    Private inAfficherGrilleY2 As Boolean = False
    Private inAfficherTitre As Boolean = True

    Public Property afficherLegende() As Boolean
        Get
            Return inAfficherLegende
        End Get
        Set(ByVal Value As Boolean)
            inAfficherLegende = Value
            ' The value is stored locally even without a chart; a flag toggled before assignment
            ' is later overwritten by the chart's own value in synchroniserAvecCharte.
            If Not charte Is Nothing And transmettreChangements = True Then
                charte.afficherLegende = Value
            End If
        End Set
    End Property

    Public Property afficherGrilleX() As Boolean
        Get
            Return inAfficherGrilleX
        End Get
        Set(ByVal Value As Boolean)
            inAfficherGrilleX = Value
            If Not charte Is Nothing And transmettreChangements = True Then
                charte.afficherGrilleX = Value
            End If
        End Set
    End Property

    Public Property afficherGrilleY1() As Boolean
        Get
            Return inAfficherGrilleY1
        End Get
        Set(ByVal Value As Boolean)
            inAfficherGrilleY1 = Value
            If Not charte Is Nothing And transmettreChangements = True Then
                charte.afficherGrilleY1 = Value
            End If
        End Set
    End Property

    Public Property afficherGrilleY2() As Boolean
        Get
            Return inAfficherGrilleY2
        End Get
        Set(ByVal Value As Boolean)
            inAfficherGrilleY2 = Value
            If Not charte Is Nothing And transmettreChangements = True Then
                charte.afficherGrilleY2 = Value
            End If
        End Set
    End Property

    Public Property afficherTitre() As Boolean
        Get
            Return inAfficherTitre
        End Get
        Set(ByVal Value As Boolean)
            inAfficherTitre = Value
            If Not charte Is Nothing And transmettreChangements = True Then
                ' The chart's property is afficherTitres (plural), unlike this control's
                ' afficherTitre.
                charte.afficherTitres = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Runs on assignment and whenever the chart reports a display change. Writing is switched off
    ''' first, so copying each chart value into a flag does not set it on the chart again.
    ''' </summary>
    Private Sub synchroniserAvecCharte() Handles charte.OptionsAffichageModifiees
        If Not Charte Is Nothing Then
            transmettreChangements = False
            afficherLegende = charte.afficherLegende
            afficherTitre = charte.afficherTitres
            afficherGrilleX = charte.afficherGrilleX
            afficherGrilleY1 = charte.afficherGrilleY1
            afficherGrilleY2 = charte.afficherGrilleY2
            transmettreChangements = True
        End If
    End Sub

    Private Sub ButtonSaveAs_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles ButtonSaveAs.Click
        ' Uses the save dialog held by the chart, so the chart must already be assigned.
        Dim result As DialogResult = charte.SaveFileCharte.ShowDialog()
    End Sub

    Private Sub ButtonClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClipboard.Click
        If Not charte Is Nothing Then
            ' Copying is skipped when the chart returns no axes collection.
            Dim axes As CollectionAxes = charte.getAxes()
            If Not axes Is Nothing Then
                Charte.sendToClipBoard(False)
            End If
        End If
    End Sub

    Private Sub ButtonChangeTitres_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChangeTitres.Click
        If Not charte Is Nothing Then
            Dim axes As CollectionAxes = charte.getAxes()
            If Not axes Is Nothing Then
                ' The form starts with the chart's current title, subtitle and producer name; on
                ' OK all three go back to the chart in one setTitres call.
                Dim frmModifierTitres As New FormModifierTitres(charte.getTitre, charte.getSousTitre, charte.getNomProducteur)
                If frmModifierTitres.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    charte.setTitres(frmModifierTitres.getTitre, frmModifierTitres.getSousTitre, frmModifierTitres.getNomProducteur)
                End If
                frmModifierTitres.Dispose()
            End If
        End If
    End Sub

    Private Sub ButtonImprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImprimer.Click
        ' The printer settings chosen in the dialog are copied to the print document before
        ' printing, so Print uses the printer the user picked.
        Dim result As DialogResult = charte.PrintCharte.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            charte.PrintDocumentCharte.PrinterSettings = charte.PrintCharte.PrinterSettings
            charte.PrintDocumentCharte.Print()
        End If
    End Sub

    Private Sub ButtonOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpen.Click
        Dim result As DialogResult = charte.OpenFileCharte.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            Dim filePath As String = charte.OpenFileCharte.FileName
            Dim extension As String
            ' The last three characters of the path serve as the extension, compared in lower
            ' case: "prod.DSG" gives "DSG", then "dsg", and is opened; any other file is ignored
            ' without a message.
            extension = filePath.Substring(filePath.Length - 3)
            If extension.ToLower() = "dsg" Then
                charte.openCharteXML(filePath)
            End If
        End If
    End Sub

    Private Sub ButtonChangeAxes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChangeAxes.Click
        If Not charte Is Nothing Then
            Dim axes As CollectionAxes = charte.getAxes()
            If Not axes Is Nothing Then
                ' The form gets the chart's axes collection. On OK the chart is only redrawn, and
                ' nothing is copied back from the form here; the form is disposed however it was
                ' closed.
                Dim frmModifierAxes As New FormModifierAxes(axes)
                If frmModifierAxes.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    charte.redessiner()
                End If
                frmModifierAxes.Dispose()
            End If
        End If
    End Sub

    Private Sub setToolTips()
        ToolTipBoutons.SetToolTip(ButtonOpen, "Ouvrir un graphique sauvegardé")
        ToolTipBoutons.SetToolTip(ButtonSaveAs, "Exporter le graphique")
        ToolTipBoutons.SetToolTip(ButtonImprimer, "Imprimer le graphique")
        ToolTipBoutons.SetToolTip(ButtonClipboard, "Copier le graphique dans le presse-papier")
        ToolTipBoutons.SetToolTip(ButtonChangeTitres, "Changer les titres dans le graphique")
        ToolTipBoutons.SetToolTip(ButtonChangeAxes, "Changer les paramètres des axes verticaux")
        ToolTipBoutons.SetToolTip(ButtonAfficherTitre, "Afficher ou cacher les titres")
        ToolTipBoutons.SetToolTip(ButtonAfficherLegende, "Afficher ou cacher la légende")
        ToolTipBoutons.SetToolTip(ButtonGrilleX, "Afficher un grillage en fonction du temps")
        ToolTipBoutons.SetToolTip(ButtonGrilleY1, "Afficher un grillage en fonction de l'axe vertical de gauche")
        ToolTipBoutons.SetToolTip(ButtonGrilleY2, "Afficher un grillage en fonction de l'axe vertical de droite")
    End Sub

    Private Sub DSAGraphProdButtons_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.setToolTips()
    End Sub

    ''' <summary>
    ''' Each toggle goes through its property setter, so one click flips the local flag and, when a
    ''' chart is assigned, applies the new value to it.
    ''' </summary>
    Private Sub ButtonAfficherLegende_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAfficherLegende.Click
        afficherLegende = Not afficherLegende
    End Sub

    Private Sub ButtonGrilleX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGrilleX.Click
        afficherGrilleX = Not afficherGrilleX
    End Sub

    Private Sub ButtonGrilleY1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGrilleY1.Click
        afficherGrilleY1 = Not afficherGrilleY1
    End Sub

    Private Sub ButtonGrilleY2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGrilleY2.Click
        afficherGrilleY2 = Not afficherGrilleY2
    End Sub

    Private Sub ButtonAfficherTitre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAfficherTitre.Click
        afficherTitre = Not afficherTitre
    End Sub

End Class
