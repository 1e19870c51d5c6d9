Imports System.Drawing

''' <summary>
''' A horizontal time axis drawn along the X coordinates of the chart. With categorie 1, the integer
''' values themselves are ticked and labelled. With categorie 2, min and max are read as day numbers
''' (see getDateCache) and the axis is graduated by month. getMargeBas tells the caller how much
''' room the labels and title need below the axis.
''' </summary>
Public Class AxeTemporel
    'Déterminer les autres propriétés du graph
    Dim max As Integer 'Maximum de l'axe
    Dim min As Integer 'Minimum de l'axe
    Dim pasPrincipal As Single 'Pas principal
    Dim pasSecondaire As Single 'Pas secondaire
    Dim titreAxe As String 'Titre de l'axe
    Dim fontEtiquettes As Font
    Dim fontTitreAxe As Font
    ''' <summary>
    ''' 1 or 2 selects the graduation. Any other value draws only the axis line and title, and gives
    ''' a bottom margin of 0.
    ''' </summary>
    Dim categorie As Short
    Dim penTraitsAxe As Pen
    Dim penGrille As Pen
    Dim penTraitsSecondaires As Pen

    '****************************************************************************************
    ' Fonction de l'initialisation des propriétés de l'axe
    '****************************************************************************************
    Public Sub New(ByVal max As Integer, ByVal min As Integer, ByVal pasPrincipal As Single, ByVal pasSecondaire As Single, ByVal titreAxe As String, ByVal categorie As Short)
        'Initialisation des propriétés de l'objet
        Me.max = max
        ' The constructor takes max before min.
        Me.min = min
        Me.pasPrincipal = pasPrincipal
        Me.pasSecondaire = pasSecondaire
        Me.titreAxe = titreAxe
        Me.categorie = categorie

        ' Fonts and pens are created once here and reused on every afficher call.
        Call Me.initialiser()
    End Sub

    '****************************************************************************************
    ' Fonction d'initialisation de l'axe
    '****************************************************************************************
    Private Sub initialiser()
        'Font pour les étiquettes
        Me.fontEtiquettes = New Font("verdana", 8, FontStyle.Regular, GraphicsUnit.Point, 1)

        'Font pour les titres des axes
        Me.fontTitreAxe = New Font("verdana", 12, FontStyle.Bold, GraphicsUnit.Point, 1)

        'Pen pour les traits de l'axe
        Me.penTraitsAxe = New Pen(Color.Black)
        ' The 2-pixel pen draws the axis line and the major ticks of categorie 1.
        Me.penTraitsAxe.Width = 2

        'Pen pour la grille
        Me.penGrille = New Pen(Color.Gray)

        'Pens pour les petits traits
        Me.penTraitsSecondaires = New Pen(Color.Black)
    End Sub

    '****************************************************************************************
    ' Fonction d'affichage
    '****************************************************************************************
    Public Sub afficher(ByRef charte As System.Drawing.Graphics, ByRef systemeCoordonnees As GraphProdSystemeCoordonnees, ByRef afficherGrille As Boolean)
        ' Ticks and labels follow the X coordinates. The Y1 coordinates only give the vertical
        ' span of the grid lines. The axis line is drawn after the ticks, and the title comes
        ' last.
        Dim infoCoordonnees, infoCoordonneesY As PositionDansAxe

        'Déterminer les coordonnées de l'axe par rapport à la charte
        'BUG 3474 RECUPERATION DES INFOS CORRECTES DES AXES
        infoCoordonnees = systemeCoordonnees.getInfoCoordonneesX

        'Déterminer les limites de l'axe X
        'BUG 3473 RECUPERATION DES INFOS Y1
        infoCoordonneesY = systemeCoordonnees.getInfoCoordonneesY1

        'Affichage de l'axe en fonction de la catégorie
        If Me.categorie = 1 Then
            Call afficherJEL(charte, infoCoordonnees, infoCoordonneesY, afficherGrille)
        ElseIf Me.categorie = 2 Then
            Call afficherMois(charte, infoCoordonnees, infoCoordonneesY, afficherGrille)
        End If

        'Tracé de l'axe
        charte.DrawLine(penTraitsAxe, infoCoordonnees.getPointMinimum, infoCoordonnees.getPointMaximum)

        'Affichage du titre de l'axe en fonction de la position
        'donnée par InfoCoordonnees
        Call Me.afficherTitreAxe(charte, infoCoordonnees)
    End Sub

    '****************************************************************************************
    ' Fonction d'affichage de l'axe temporel de type JEL
    '****************************************************************************************
    Private Sub afficherJEL(ByRef charte As System.Drawing.Graphics, ByRef infoCoordonnees As PositionDansAxe, ByRef coordonneesY As PositionDansAxe, ByVal afficherGrille As Boolean)
        ' Integer counter. The Single pasSecondaire is converted to the loop step.
        Dim i As Integer = 0

        'BUG 3477 GESTION DE LA QUESTION DEBUT FIN PAS
        For i = min To max Step pasSecondaire
            Dim pointTick1 As Point
            Dim pointTick2 As Point
            Dim pointEtiquette As Point
            Dim tailleEtiquette As SizeF
            Dim lPen As New Pen(System.Drawing.Color.Black)

            'Créer PointTick2 correspondant à la valeur à placer sur le graphe
            pointTick1 = infoCoordonnees.calculerPosition(i)
            ' Both points start on the value's position. Ticks extend vertically, 10 pixels for
            ' majors and 4 for minors.
            pointTick2 = infoCoordonnees.calculerPosition(i)

            'Rendre les pas principaux plus visibles
            If ((i Mod Me.pasPrincipal) = 0) Then
                'Créer PointTick1 5 pixels plus à gauche
                pointTick1.Offset(0, -5)
                ' A value is major when it is a multiple of pasPrincipal, not a whole number of
                ' steps from min. With min 3, pasSecondaire 1 and pasPrincipal 5, the values 5 and
                ' 10 are major and 3 is a minor tick.
                pointTick2.Offset(0, 5)

                'Dessin du trait 
                charte.DrawLine(Me.penTraitsAxe, pointTick1, pointTick2)

                'Créer une étiquette
                pointEtiquette = infoCoordonnees.calculerPosition(i)

                'Assigner leur place aux étiquettes
                tailleEtiquette = charte.MeasureString(i, Me.fontEtiquettes)
                ' The label is centred horizontally under the tick, with its top 10 pixels below
                ' the axis.
                pointEtiquette.Offset(-tailleEtiquette.Width / 2, 10)
                charte.DrawString(i, Me.fontEtiquettes, Brushes.Black, pointEtiquette.X, pointEtiquette.Y)

                'Traçage des grilles
                If afficherGrille And i <> Me.min And i <> Me.max Then
                    ' Grid lines are never drawn at min or max, even when those values are major.
                    Dim pointGrille1 As Point
                    Dim pointGrille2 As Point
                    'BUG 3476 CHANGEMENT DE POINT POUR LE TRACAGE
                    pointGrille1 = New Point(pointTick1.X, coordonneesY.getPointMinimum.Y) 'Point de départ (gauche)
                    ' The vertical grid line runs at the tick's X from the Y1 minimum point to the
                    ' Y1 maximum point.
                    pointGrille2 = New Point(pointTick1.X, coordonneesY.getPointMaximum.Y) 'Point d'arrivée (droite)
                    charte.DrawLine(Me.penGrille, pointGrille1, pointGrille2)
                End If
            Else
                'Déplacer le point de base du tick pour le petit trait
                pointTick1.Offset(0, -2)
                pointTick2.Offset(0, 2)

                'Dessin du trait 
                charte.DrawLine(System.Drawing.Pens.Black, pointTick1, pointTick2)
            End If
            lPen.Dispose()
        Next
    End Sub

    '****************************************************************************************
    ' Fonction d'affichage de l'axe temporel de type "Mois" 
    '****************************************************************************************
    Private Sub afficherMois(ByRef charte As System.Drawing.Graphics, ByRef infoCoordonnees As PositionDansAxe, ByRef coordonneesY As PositionDansAxe, ByVal afficherGrille As Boolean)
        'Création du point de départ, pour pouvoir tracer
        Dim debutAxe As Date = getDate(max)
        ' The first tick is the first day of the month that contains max. Each later tick steps
        ' backwards by pasSecondaire months.
        Dim dateCourante As Date = Date.Parse(debutAxe.Year & "/" & debutAxe.Month & "/01")
        ' Tick positions use day numbers, the same scale as min and max.
        Dim dateCouranteCache As Integer = getDateCache(dateCourante)
        Dim i As Integer

        'BUG 3477 GESTION DE LA QUESTION DEBUT FIN PAS
        i = 0
        ' Do...Loop While always draws the first tick, even when it lies at or before min. The
        ' loop ends as soon as the next first-of-month falls on or before min, and that date gets
        ' no tick.
        Do
            Dim pointTick1 As Point
            Dim pointTick2 As Point
            Dim lPen As Pen

            'Créer PointTick1 5 pixels plus à gauche
            pointTick1 = infoCoordonnees.calculerPosition(dateCouranteCache)
            pointTick2 = infoCoordonnees.calculerPosition(dateCouranteCache)
            lPen = New Pen(System.Drawing.Color.Black)

            'Rendre les pas principaux plus visibles
            If ((i Mod Me.pasPrincipal) = 0) Then
                'Créer PointTick1 5 pixels plus à gauche
                pointTick1.Offset(0, -5)
                ' i counts ticks from the latest month, so every pasPrincipal-th tick is major.
                ' With pasPrincipal 3 and pasSecondaire 1, starting in March, March and December
                ' are major while February and January are minor.
                pointTick2.Offset(0, 5)
                ' A new 2-pixel pen is made for each major tick. Minor ticks use the shared black
                ' pen.
                lPen.Width = 2

                'Dessin du trait 
                charte.DrawLine(lPen, pointTick1, pointTick2)

                'Calculer le texte à afficher sur l'axe Y
                Dim etiquette As String = MonthName(dateCourante.Month, True) & vbCrLf & dateCourante.Year
                Dim pointEtiquette As Point
                ' The label has two lines: the abbreviated month name, then the year. This is why
                ' categorie 2 reserves two label heights below the axis.
                pointEtiquette = infoCoordonnees.calculerPosition(dateCouranteCache)

                'Calculer la proportion d'occupation du texte
                Dim tailleTexte As SizeF
                tailleTexte = charte.MeasureString(etiquette, fontEtiquettes)
                ' Centred under the tick, with its top 10 pixels below the axis.
                pointEtiquette.Offset(-tailleTexte.Width / 2, 10)

                'Dessiner l'étiquette
                charte.DrawString(etiquette, fontEtiquettes, Brushes.Black, pointEtiquette.X, pointEtiquette.Y)

                'Traçage des grilles
                If afficherGrille Then
                    Dim pointGrille1 As Point
                    Dim pointGrille2 As Point
                    'BUG 3476 CHANGEMENT DE POINT POUR LE TRACAGE
                    pointGrille1 = New Point(pointTick1.X, coordonneesY.getPointMinimum.Y) 'Point de départ (gauche)
                    pointGrille2 = New Point(pointTick1.X, coordonneesY.getPointMaximum.Y) 'Point d'arrivée (droite)
                    ' In month mode, grid lines are light gray and drawn at every major tick, the
                    ' first one included.
                    charte.DrawLine(Pens.LightGray, pointGrille1, pointGrille2)
                End If
            Else
                'Déplacer le point de base du tick pour le petit trait
                pointTick1.Offset(0, -2)
                pointTick2.Offset(0, 2)

                'Dessin du trait 
                charte.DrawLine(System.Drawing.Pens.Black, pointTick1, pointTick2)
            End If

            'Déterminer la prochaine date et sa clé
            dateCourante = dateCourante.AddMonths(-pasSecondaire)
            ' AddMonths takes an Integer, so the Single pasSecondaire is converted implicitly and
            ' a fractional step is rounded.
            dateCouranteCache = getDateCache(dateCourante)
            lPen.Dispose()
            i = i + 1
        Loop While dateCouranteCache > Me.min
    End Sub

    '****************************************************************************************
    ' Fonction d'affichage du titre de l'axe
    '****************************************************************************************
    Private Sub afficherTitreAxe(ByRef charte As System.Drawing.Graphics, ByRef infoCoordonnees As PositionDansAxe)
        'Créer le nom de l'axe
        Dim positionX As Integer 'Position horizontale du titre de l'axe en fonction de son caractère de centrage
        Dim margeBas As Integer 'Ecart par rapport au point max de l'axe en Y
        Dim tailleTitre As SizeF
        Dim positionTitre As Double

        'BUG 3471 CALCUL IMPROPRE CENTRAGE X
        positionTitre = (infoCoordonnees.getPointMaximum.X - infoCoordonnees.getPointMinimum.X) / 2 + infoCoordonnees.getPointMinimum.X
        tailleTitre = charte.MeasureString(titreAxe, Me.fontTitreAxe)
        ' The title is centred on the midpoint between the X axis minimum and maximum points.
        positionX = positionTitre - tailleTitre.Width / 2

        'Dans le cas où l'axe est l'axe temporel supérieur
        If Me.categorie = 1 Then
            ' Vertical room left for the labels before the title: one label height for days, two
            ' for months, whose labels have two lines.
            margeBas = fontEtiquettes.Height
        ElseIf Me.categorie = 2 Then
            margeBas = fontEtiquettes.Height * 2
        End If

        ' The title's top sits margeBas plus 10 pixels below the axis.
        charte.DrawString(titreAxe, fontTitreAxe, Brushes.Black, positionX, infoCoordonnees.getPointMinimum.Y + margeBas + 10)
    End Sub

    '****************************************************************************************
    ' Fonction d'obtention de la date cachée d'une date donnée
    'NOTE: Une date cachée est un nombre de jours depuis le 31 décembre 1840
    '****************************************************************************************
    Public Overloads Shared Function getDateCache(ByRef uneDate As Date) As Integer
        'Initialisation 
        Dim date0 As New Date(1840, 12, 31) 'Date de départ qelconque
        ' Whole days between the reference date and the given date. The reference date gives 0,
        ' the next day gives 1, and earlier dates give negative numbers. TimeSpan.Days keeps only
        ' whole days, so a time of day is dropped.
        Dim dateCache As Date = date0
        Dim TimeSpan As TimeSpan

        'Obtention du timespan entre les deux dates
        TimeSpan = uneDate.Subtract(dateCache)

        'Obtention de l'ecart en jours
        getDateCache = TimeSpan.Days
    End Function

    '****************************************************************************************
    ' Fonction d'obtention de la date correspondant à une date cachée
    'NOTE: Une date cachée est un nombre de jours depuis le 31 décembre 1840
    '****************************************************************************************
    Public Overloads Shared Function getDate(ByVal uneDateCache As Integer) As Date
        'Initialisation 
        Dim date0 As New Date(1840, 12, 31) 'Date de départ qelconque
        Dim oResultat As Object
        ' Inverse of getDateCache: adds the day count to the reference date.
        ' getDate(getDateCache(d)) returns d at midnight.
        Dim dateCache As Date = date0

        'Ajout de l'intervalle des dates
        oResultat = dateCache.AddDays(uneDateCache)

        getDate = CDate(oResultat)
    End Function

    '****************************************************************************************
    ' Fonction d'obtention de la marge du bas
    '****************************************************************************************
    Public Function getMargeBas() As Integer
        'Dans le cas où l'axe est l'axe temporel supérieur
        If Me.categorie = 1 Then
            ' Total room below the axis: the label lines, the title height and the same 10-pixel
            ' gap afficherTitreAxe leaves. This matches where the title is drawn.
            getMargeBas = fontEtiquettes.Height + fontTitreAxe.Height + 10
        ElseIf Me.categorie = 2 Then
            getMargeBas = fontEtiquettes.Height * 2 + fontTitreAxe.Height + 10
        End If
    End Function

    '****************************************************************************************
    ' Fonction de lecture du maximum de l'axe temporel
    '****************************************************************************************
    Public Function getMaximum() As Integer
        ' For categorie 2, this and getMinimum are day numbers on the getDateCache scale.
        getMaximum = Me.max
    End Function

    '****************************************************************************************
    ' Fonction de lecture du minimum de l'axe temporel
    '****************************************************************************************
    Public Function getMinimum() As Integer
        getMinimum = Me.min
    End Function
End Class
