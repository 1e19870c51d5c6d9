Imports System.Windows.Forms
Imports System.Drawing
Imports System.Xml

''' <summary>
''' A vertical value axis. It keeps the subjects it shows in a Collection and builds its title from
''' them. It draws itself onto a Graphics at the positions a GraphProdSystemeCoordonnees supplies.
''' The editor can change min, max and both steps before drawing, and genererXML writes them back.
''' </summary>
Public Class AxeY
    '****************************************
    ' ATTRIBUTS DE CLASSE
    '****************************************
    Dim sujetAxe As SujetProduction      'Sujet symbolisant l'axe
    ''' <summary>
    ''' Subjects shown on the axis, as SujetProduction objects. This is a VB Collection, so indexes
    ''' start at 1. Item(1) is the first subject added, and it supplies the unit and the leading
    ''' words of the title.
    ''' </summary>
    Dim sujets As Collection
    ''' <summary>
    ''' Unit of the first displayed subject, taken when the axis is built. Only the title uses it,
    ''' through genererTitreAxe, which reads the subject again.
    ''' </summary>
    Dim unite As String
    Dim max As Single                    'Valeur maximale affichée par l'axe
    Dim min As Single                    'Valeur minimale affichée par l'axe
    Dim pasPrincipal As Single           'Pas principal entre deux étiquettes sur l'axe
    Dim pasSecondaire As Single          'Pas secondaire entre deux ticks sur l'axe
    Dim titreAxe As String               'Titre de l'axe
    Dim positionRelativeCharte As Short 'Position de l'axe par rapport à la charte (1: gauche, 2: droite)

    'Outils graphiques
    Dim fontAxes As Font
    Dim fontEtiquettes As Font
    Dim penTraitsAxe As Pen
    Dim penGrille As Pen
    Dim penTraitsSecondaires As Pen

    '****************************************************************************************
    ' Fonction d'initialisation à partir de XML
    '****************************************************************************************
    Public Sub New(ByRef axeXML As XmlElement)
        Dim sujet As SujetProduction
        Dim lstSujets As XmlNodeList

        'Identifier le sujet symbolisant l'axe
        Dim sa As XmlNodeList = axeXML.GetElementsByTagName("Sujet")
        ' The axis subject is the first element named Sujet among all descendants of the axis
        ' node, in document order. GetElementsByTagName searches the whole subtree, not only the
        ' direct children.
        Me.sujetAxe = New SujetProduction(CType(sa.Item(0), XmlElement))

        'Création de la collection contenant les sujets affichés
        Me.sujets = New Collection

        'Pour chaque sujet du noeud, on crée le sujet correspondant
        Dim sujetsNode As XmlElement = CType(axeXML.GetElementsByTagName("Sujets").Item(0), XmlElement)
        ' Only the Sujet elements under the first Sujets node become displayed subjects. If there
        ' is no Sujets node, sujetsNode is Nothing and this call throws.
        lstSujets = sujetsNode.GetElementsByTagName("Sujet")
        For Each sujetNode As XmlElement In lstSujets
            'Instanciation du nouvel objet sujet affiché par l'axe
            sujet = New SujetProduction(sujetNode)

            'Ajout du sujet dans la collection
            Call Me.sujets.Add(sujet)
        Next

        'Déterminer l'unité de l'axe en fonction du premier sujet affiché
        If Me.sujets.Count > 0 Then
            ' The unit comes from the first displayed subject, not from the axis subject read
            ' above.
            Me.unite = CType(Me.sujets.Item(1), SujetProduction).getUnite
        Else
            ' An axis node with no displayed subject is rejected before any attribute is read or
            ' any drawing tool is created.
            Throw New Exception("On n'a pas réussi à identifier le sujet de l'axe.")
        End If

        'Création des outils graphiques pour le dessin
        Call genererOutilsDessin()

        'Générer les propriétés de l'axe
        Me.positionRelativeCharte = axeXML.Attributes("positionRelativeCharte").Value
        ' Each attribute string is converted implicitly to the field's type. A missing attribute
        ' raises an exception, and the text must parse as a number under the current culture,
        ' which is also the culture genererXML writes with.
        Me.min = axeXML.Attributes("min").Value
        Me.max = axeXML.Attributes("max").Value
        Me.pasPrincipal = axeXML.Attributes("pasPrincipal").Value
        Me.pasSecondaire = axeXML.Attributes("pasSecondaire").Value
        ' The stored title is kept as it is and not rebuilt from the subjects, so an edited title
        ' survives reloading. A later ajouterSujet that adds a subject replaces it with a
        ' generated one.
        Me.titreAxe = axeXML.Attributes("titreAxe").Value
    End Sub

    '****************************************************************************************
    ' Fonction d'initialisation à partir du sujet
    '****************************************************************************************
    Public Sub New(ByVal sujet As SujetProduction, ByVal positionRelativeCharte As Short)
        'Placement des éléments spécifiques à l'éditeur
        'de facon à ne pas accéder à la base
        Me.sujetAxe = sujet
        ' The given subject is both the axis subject and the only displayed subject: one object
        ' held in two places.
        Me.sujets = New Collection
        Call Me.sujets.Add(sujet)
        ' Expected to be 1 for a left axis or 2 for a right one. The drawing and width methods
        ' test exactly these two values.
        Me.positionRelativeCharte = positionRelativeCharte

        'Préparer l'axe pour le sujet
        Call preparerAxeSujet()
    End Sub

    '****************************************************************************************
    ' Fonction de préparation des données (pour obtenir les 
    ' valeurs avant toute modification par l'éditeur
    '****************************************************************************************
    Private Sub preparerAxeSujet()
        'BUG 2631 PERMET D'EVITER LE BUG DE LA MISE EN FORME DU TITRE EN ROTATION
        If Me.sujets.Count > 0 Then
            ' Bounds, unit and both steps all come from the first displayed subject. The title is
            ' built from every subject, though at this point there is only one.
            With CType(Me.sujets.Item(1), SujetProduction)
                'Déterminer le maximum de l'axe
                Me.max = .getMaximumAxe

                'Déterminer le minimum de l'axe
                Me.min = .getMinimumAxe

                'Déterminer l'unitée de l'axe
                Me.unite = .getUnite

                'Déterminer le titre de l'axe
                Call genererTitreAxe()

                'Déterminer le pas principal
                Me.pasPrincipal = .getPasPrincipal

                'Déterminer le pas secondaire
                Me.pasSecondaire = .getPasSecondaire
            End With
        End If

        'Génération des outils graphiques pour le dessin
        Call genererOutilsDessin()
    End Sub

    '****************************************************************************************
    ' Fonction de génération des outils graphiques pour le dessin
    '****************************************************************************************
    Private Sub genererOutilsDessin()
        'Font pour les titres des axes
        Me.fontAxes = New Font("verdana", 12, FontStyle.Bold, GraphicsUnit.Point, 1)

        'Font pour les étiquettes
        Me.fontEtiquettes = New Font("Arial", 10, FontStyle.Regular)

        'Pen pour les traits de l'axe
        Me.penTraitsAxe = New Pen(Color.Black)
        ' This 2-pixel pen draws both the axis line and the major ticks. Minor ticks use the
        ' 1-pixel penTraitsSecondaires, and grid lines use the gray pen.
        Me.penTraitsAxe.Width = 2

        'Pen pour la grille
        Me.penGrille = New Pen(Color.Gray)

        'Pens pour les petits traits
        Me.penTraitsSecondaires = New Pen(Color.Black)
    End Sub

    '****************************************************************************************
    ' Fonction de génération automatique du titre d'axe
    '****************************************************************************************
    Private Sub genererTitreAxe()
        ' The title starts with the first subject's getTitre. Each further subject adds " et de "
        ' and its lower-cased getNomPourGraphique. The first subject's unit comes last, in
        ' parentheses. For example, a first title "Débit", a second name "Pression" and unit "kg"
        ' give "Débit et de pression (kg)".
        Dim sujet As SujetProduction

        'Vider le titre de l'axe
        Me.titreAxe = ""

        'Pour tous les sujets
        For Each sujet In Me.sujets

            'Concaténer au titre de l'axe le titre du sujet suivant l'ordre de préférence
            If Me.titreAxe = "" Then
                'Elément vide
                Me.titreAxe = sujet.getTitre
            Else
                'Elements suivants
                Me.titreAxe = Me.titreAxe & " et de " & sujet.getNomPourGraphique.ToLower
            End If
        Next

        'Ajout de l'unité paramétrée dans la table des sujets
        If Me.sujets.Count > 0 Then
            With CType(Me.sujets.Item(1), SujetProduction)
                ' An empty unit adds no parentheses at all.
                If .getUnite <> "" Then
                    Me.titreAxe = Me.titreAxe & " (" & .getUnite & ")"
                End If
            End With
        End If
    End Sub

    '****************************************************************************************
    ' Fonction de vérification de la représentation d'un sujet
    ' sur l'axe (paramètre Sujet: ID du sujet)
    '****************************************************************************************
    Public Function representeSujet(ByVal sujet As SujetProduction) As Boolean
        ' Two subjects match when getSujet returns equal values. A separate SujetProduction
        ' instance for a subject already shown therefore counts as present.
        Dim s As SujetProduction

        'Parcourir tous les sujets présents sur l'axe
        representeSujet = False
        ' The loop visits every subject even after a match. The result is True if any subject
        ' matches, and False for an empty collection.
        For Each s In Me.sujets
            'Vérification de la correspondance de sujets
            If s.getSujet = sujet.getSujet Then
                representeSujet = True
            End If
        Next
    End Function

    '****************************************************************************************
    ' Fonction d'ajout d'un sujet à l'axe
    '****************************************************************************************
    Public Sub ajouterSujet(ByVal sujetA As SujetProduction)
        'Ajout du sujet dans la collection des sujets de l'axe
        If representeSujet(sujetA) = False Then
            ' A subject already shown (same getSujet) changes neither the collection nor the
            ' title. Otherwise the title is regenerated, which overwrites any title loaded from
            ' XML or set earlier.
            Call Me.sujets.Add(sujetA)

            'Changement automatique du titre de l'axe
            Call genererTitreAxe()
        End If
    End Sub

    '****************************************************************************************
    ' Fonction d'affichage
    '****************************************************************************************
    Public Sub afficher(ByRef charte As System.Drawing.Graphics, ByRef systemeCoordonnees As GraphProdSystemeCoordonnees, ByVal afficherGrille As Boolean)
        ' Draws in three passes: the title, then ticks, labels and grid lines, then the axis line
        ' last so it lies over the grid and the tick centres. A left axis uses the Y1 coordinates
        ' and a right axis the Y2 ones. The X coordinates only give the horizontal span of the
        ' grid lines.
        Dim infoCoordonnees As PositionDansAxe
        Dim coordonneesX As PositionDansAxe

        'Déterminer les coordonnées de l'axe par rapport à la charte
        If positionRelativeCharte = 1 Then
            'Axe gauche
            infoCoordonnees = systemeCoordonnees.getInfoCoordonneesY1
        ElseIf positionRelativeCharte = 2 Then
            'Axe droit
            infoCoordonnees = systemeCoordonnees.getInfoCoordonneesY2
        End If

        'Déterminer les coordonnées de l'axe X
        coordonneesX = systemeCoordonnees.getInfoCoordonneesX

        'Affichage du titre de l'axe en fonction de la position
        'donnée par InfoCoordonnees
        Call Me.afficherTitreAxe(charte, infoCoordonnees)

        'Affichage des ticks et des étiquettes de l'axe
        Call Me.afficherTicksEtiquettes(charte, infoCoordonnees, coordonneesX, afficherGrille)

        'Tracé de l'axe
        charte.DrawLine(penTraitsAxe, infoCoordonnees.getPointMinimum, infoCoordonnees.getPointMaximum)
    End Sub

    '****************************************************************************************
    ' Fonction d'affichage du titre de l'axe
    '****************************************************************************************
    Private Sub afficherTitreAxe(ByRef charte As System.Drawing.Graphics, ByRef infoCoordonnees As PositionDansAxe)
        'Calcul de la taille du titre de graphique
        Dim tailleTitreAxe As SizeF
        ' Left edge of the title in the rotated frame, truncated to whole pixels.
        Dim positionX As Integer

        'Tourner la charte
        charte.RotateTransform(-90)

        'Déterminer la position X du titre en prenant en compte la largeur en pixels
        Dim positionTitre As Double
        ' After RotateTransform(-90), a drawing point (x, y) lands on device point (y, -x), so a
        ' drawing X equals minus the device Y. This value is minus the axis midpoint. With a
        ' minimum point at Y 400 and a maximum at Y 100, it gives -400 + 150 = -250, which is
        ' device Y 250.
        positionTitre = ((-infoCoordonnees.getPointMinimum.Y) + ((infoCoordonnees.getPointMinimum.Y - infoCoordonnees.getPointMaximum.Y) / 2))
        tailleTitreAxe = charte.MeasureString(titreAxe, Me.fontAxes)
        ' Subtracting half the measured width centres the text on the midpoint. Because of the
        ' rotation, the text reads bottom to top along the axis.
        positionX = positionTitre - tailleTitreAxe.Width / 2

        'Dessiner le titre sur la charte
        If positionRelativeCharte = 1 Then
            'Axe placé à gauche
            charte.DrawString(titreAxe, Me.fontAxes, Brushes.Black, positionX, infoCoordonnees.getPointMinimum.X - charte.MeasureString(max, fontEtiquettes).Width - 40)
        ElseIf positionRelativeCharte = 2 Then
            ' In the rotated frame, the second coordinate becomes the device X. The left title
            ' sits the printed width of max plus 40 pixels to the left of the axis. The right
            ' title sits that width plus 15 pixels to the right, so both clear the tick labels.
            ' ResetTransform afterwards clears every transform on charte, including any the caller
            ' had set.
            charte.DrawString(titreAxe, Me.fontAxes, Brushes.Black, positionX, infoCoordonnees.getPointMinimum.X + charte.MeasureString(max, fontEtiquettes).Width + 15)
        End If

        'Remise à zéro du système de coordonnées de la charte
        charte.ResetTransform()
    End Sub

    '****************************************************************************************
    ' Fonction d'affichage des ticks et des étiquettes de l'axe
    '****************************************************************************************
    Private Sub afficherTicksEtiquettes(ByRef charte As System.Drawing.Graphics, ByRef infoCoordonnees As PositionDansAxe, ByRef coordonneesX As PositionDansAxe, ByVal afficherGrille As Boolean)
        ' Value of the current tick. It is a Single, so min, max and both steps may be fractional.
        Dim i As Single
        Dim txt As String
        Dim pointTick1 As Point
        Dim pointTick2 As Point
        Dim pointGrille1 As Point
        Dim pointGrille2 As Point
        Dim estPasPrincipal As Boolean
        Dim pointEtiquette As Point

        'Déterminer le premier pas principal
        'BUG 2612 REINITIALISER LA VARIABLE lPasPrincipal selon le cas où minval<0
        Dim lPasPrincipal As Single = min

        'Pour toutes les valeurs comprises entre la valeur minimale
        'et la valeur maximale, on ajoute un petit trait
        For i = min To max Step pasSecondaire
            'BUG 2612 FIXER l'arrondi à 4 décimales
            i = System.Math.Round(i, 4)

            'Connaître le type de tick
            estPasPrincipal = False

            'Déterminer s'il s'agit d'un pas principal ou pas secondaire
            If i = min Or i >= lPasPrincipal - 0.0001 Then
                ' A tick is major on the first value, and whenever it reaches the next expected
                ' major value within 0.0001. That tolerance absorbs Single drift, and the counter
                ' is also rounded to 4 decimals on each pass, so the next step starts from the
                ' rounded value. With min 0, pasSecondaire 0.5 and pasPrincipal 2: 0 is major, 0.5
                ' to 1.5 are minor, and 2 is major. Majors are counted from min, so min -3 with
                ' pasPrincipal 2 labels -3, -1 and 1.
                estPasPrincipal = True
                ' The next major value is measured from this tick, not from zero.
                lPasPrincipal = i + Me.pasPrincipal
            End If

            'Créer le texte utilisé pour l'étiquette
            txt = Str(i)

            'Créer le point correspondant à la valeur à placer sur le graphe
            pointTick2 = infoCoordonnees.calculerPosition(i)

            'Créer une copie du point
            pointTick1 = New Point(pointTick2.X, pointTick2.Y)

            'Créer un petit trait vers la droite de l'axe
            If estPasPrincipal Then
                'BUG 1435 CORRIGE LE DECALAGE DES LIBELLES EN LATERAL
                'correspond au déplacement longitudinal des traits à placer
                pointTick2.Offset(-5, 0)
                ' Major ticks are 10 pixels wide, centred on the axis with 5 pixels each side.
                ' Minor ticks further down are 4 pixels wide, 2 each side.
                pointTick1.Offset(5, 0)

                'Dessin du trait 
                charte.DrawLine(Me.penTraitsAxe, pointTick2, pointTick1)

                'Déplacer le point correspondant à la valeur à placer sur le graphe
                'pour créer l'étiquette
                pointEtiquette = infoCoordonnees.calculerPosition(i)
                ' Left-axis labels end 7 pixels left of the axis, and right-axis labels start 7
                ' pixels right of it. Both are raised by half the label height, so the text is
                ' centred vertically on the tick.
                If positionRelativeCharte = 1 Then
                    'Axe placé à gauche
                    pointEtiquette.Offset(-7 - charte.MeasureString(i, Me.fontEtiquettes).Width, -charte.MeasureString(i, Me.fontEtiquettes).Height / 2)
                ElseIf positionRelativeCharte = 2 Then
                    'Axe placé à droite
                    pointEtiquette.Offset(7, -charte.MeasureString(i, Me.fontEtiquettes).Height / 2)
                End If

                'Afficher l'étiquette
                charte.DrawString(System.Math.Round(i, 4), Me.fontEtiquettes, Brushes.Black, pointEtiquette.X, pointEtiquette.Y)

                ' Grid lines exist only at major ticks. Each runs at the tick's Y across the full
                ' span of the X axis.
                If afficherGrille Then
                    'Calculer les coordonnées de la grille
                    pointGrille1 = New Point(coordonneesX.getPointMinimum.X, pointTick2.Y)
                    pointGrille2 = New Point(coordonneesX.getPointMaximum.X, pointTick2.Y)

                    'Tracer la grille
                    charte.DrawLine(Me.penGrille, pointGrille1, pointGrille2)
                End If
            Else
                'Déplacer le point de base du tick pour le petit trait
                pointTick2.Offset(-2, 0)
                pointTick1.Offset(2, 0)

                'Dessin du trait 
                charte.DrawLine(Me.penTraitsSecondaires, pointTick2, pointTick1)
            End If
        Next
    End Sub

    '****************************************************************************************
    ' Fonction d'accès au sujet représenté par l'axe
    '****************************************************************************************
    Public Function getSujet() As SujetProduction
        ' Returns the axis subject, which is not necessarily the first displayed subject when the
        ' axis was loaded from XML.
        getsujet = Me.sujetAxe
    End Function

    '****************************************************************************************
    ' Fonction d'accès au titre de l'axe
    '****************************************************************************************
    Public Function getTitre() As String
        ' Either the title loaded from XML or the one built by genererTitreAxe, whichever was set
        ' last.
        getTitre = Me.titreAxe
    End Function

    '****************************************************************************************
    ' Fonction d'accès au maximum de l'axe
    '****************************************************************************************
    Public Function getMaximum() As Single
        getMaximum = Me.max
    End Function

    '****************************************************************************************
    ' Fonction d'accès au minimum de l'axe
    '****************************************************************************************
    Public Function getMinimum() As Single
        getMinimum = Me.min
    End Function

    '****************************************************************************************
    ' Fonction d'accès au pas principal entre deux étiquettes de l'axe
    '****************************************************************************************
    Public Function getPasPrincipal() As Single
        getPasPrincipal = Me.pasPrincipal
    End Function

    '****************************************************************************************
    ' Fonction d'accès au pas secondaire entre deux ticks de l'axe
    '****************************************************************************************
    Public Function getPasSecondaire() As Single
        getPasSecondaire = Me.pasSecondaire
    End Function

    '****************************************************************************************
    ' Fonction d'affectation du maximum de l'axe
    '****************************************************************************************
    Public Sub setMaximum(ByVal max As Single)
        ' Setters only store the value. Nothing is checked or redrawn, so keeping min below max
        ' and the steps positive is up to the caller. With min above max and a positive step,
        ' afficherTicksEtiquettes draws no tick.
        Me.max = max
    End Sub

    '****************************************************************************************
    ' Fonction d'affectation du minimum de l'axe
    '****************************************************************************************
    Public Sub setMinimum(ByVal min As Single)
        Me.min = min
    End Sub

    '****************************************************************************************
    ' Fonction d'affectation du pas principal entre deux étiquettes
    '****************************************************************************************
    Public Sub setPasPrincipal(ByVal pasPrincipal As Single)
        Me.pasPrincipal = pasPrincipal
    End Sub

    '****************************************************************************************
    ' Fonction d'affectation du pas entre deux ticks (une étiquette)
    '****************************************************************************************
    Public Sub setPasSecondaire(ByVal pasSecondaire As Single)
        Me.pasSecondaire = pasSecondaire
    End Sub

    '****************************************************************************************
    ' Fonction d'affectation de la position relative par rapport à la charte
    '****************************************************************************************
    Public Sub setPositionRelativeCharte(ByRef positionRelativeCharte As Short)
        ' The ByRef parameter is only read.
        Me.positionRelativeCharte = positionRelativeCharte
    End Sub

    '****************************************************************************************
    ' Fonction d'accès à la position relative de l'axe par rapport à la charte
    '****************************************************************************************
    Public Function getPositionRelativeCharte() As Short
        getPositionRelativeCharte = Me.positionRelativeCharte
    End Function

    '****************************************************************************************
    ' Fonction d'obtention de la largeur des étiquettes de l'axe
    '****************************************************************************************
    Public Function getLargeurEtiquettes(ByRef charte As System.Drawing.Graphics) As Integer
        'Ajouter la hauteur du titre de l'axe
        getLargeurEtiquettes = Me.fontAxes.Height

        'Ajouter la hauteur maximale d'une étiquette
        getLargeurEtiquettes = getLargeurEtiquettes + charte.MeasureString(max, fontEtiquettes).Width

        'Obtention de la taille "normale" d'une étiquette
        If positionRelativeCharte = 1 Then
            ' Width reserved beside the chart: one title-font height plus the printed width of
            ' max. A left axis adds 20 pixels, and a right axis adds a second title-font height.
            ' The Single sum is converted to Integer on return.
            getLargeurEtiquettes = getLargeurEtiquettes + 20
        ElseIf positionRelativeCharte = 2 Then
            getLargeurEtiquettes = getLargeurEtiquettes + fontAxes.Height
        End If
    End Function

    '****************************************************************************************
    ' Fonction de génération des données XML
    '****************************************************************************************
    Public Sub genererXML(ByRef doc As XmlDocument, ByRef out As XmlElement)
        'Déclaration des variables
        Dim xmlAxeY As XmlElement
        Dim s As SujetProduction
        Dim sujetsNode As XmlElement

        ' An axis with no subjects writes no AxeY node at all, so it vanishes from the saved
        ' document.
        If Me.sujets.Count > 0 Then
            'Création du noeud "AxeY"
            xmlAxeY = doc.CreateElement("AxeY")
            out.AppendChild(xmlAxeY)

            'Ajout des propriétés générales
            xmlAxeY.SetAttribute("min", min)
            ' Values are written with their default string conversion, under the same attribute
            ' names the XML constructor reads back.
            xmlAxeY.SetAttribute("max", max)
            xmlAxeY.SetAttribute("pasPrincipal", pasPrincipal)
            xmlAxeY.SetAttribute("pasSecondaire", pasSecondaire)
            xmlAxeY.SetAttribute("positionRelativeCharte", positionRelativeCharte)
            xmlAxeY.SetAttribute("titreAxe", titreAxe)

            'Création du noeud des sujets
            sujetsNode = doc.CreateElement("Sujets")
            xmlAxeY.AppendChild(sujetsNode)

            'Création des noeud de sujets
            For Each s In Me.sujets
                ' Each subject writes its own XML under the Sujets node, in collection order.
                s.genererXml(doc, sujetsNode)
            Next
        End If
    End Sub

    '****************************************************************************************
    ' Fonction de réinitialisation de la collection de sujets
    '****************************************************************************************
    Public Sub resetSujets()
        ' Empties the displayed subjects but keeps the axis subject, title, bounds, steps and
        ' unit. Until a subject is added again, genererXML writes nothing.
        Me.sujets = New Collection
    End Sub
End Class
