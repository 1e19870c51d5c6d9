Option Strict Off
Option Explicit On 

Imports System.Drawing.Drawing2D
Imports System.Xml

''' <summary>
''' Charts are built in two ways. One way starts from live data and creates the Y axes from the data
''' series. The other way rebuilds the titles, axes and data from saved XML. After that, the paint
''' handler redraws everything from this state each time, while the click handler reuses a popup
''' generator created during painting.
''' </summary>
Public Class GraphProdCharte
    'Cette classe est le coeur de l'affichage du graphique. Elle est responsable de la création de tous 
    'les éléments graphiques qui composent le graphique final et s'occupe de les afficher dans l'espace
    'alloué.

    Private titre As String
    Private sousTitre As String
    Private nomProducteur As String
    Private fontTitre As Font
    Private fontSousTitre As Font
    Private fontAxe As Font
    ''' <summary>
    ''' Holds the display options (titles, legend, grids, fixed relative size). It also keeps the Y
    ''' axes saved per production subject, which genererAxesY reads and updates.
    ''' </summary>
    Private parametresAffichage As ParametresPersonnalises
    Private couleurs As GraphProdCouleurs

    ''' <summary>
    ''' Y axes keyed by the subject they show. Each axis knows its chart position, where 1 is the
    ''' first Y axis and 2 is the second.
    ''' </summary>
    Private axes As CollectionAxes
    Private axeX As AxeTemporel
    Private donnees As GraphProdDonnees

    ''' <summary>
    ''' Cached between paints and built only when it is Nothing. It keeps the coordinate system of
    ''' the paint that created it, so it must be cleared whenever the geometry changes.
    ''' </summary>
    Private generateurPopup As GraphProdPopup
    ''' <summary>
    ''' The picture box's actual size, recorded only in fixed relative size mode and passed to the
    ''' coordinate system along with the relative drawing size.
    ''' </summary>
    Private tailleReelle As Size

    Public Sub New(ByRef donnees As GraphProdDonnees, ByRef parametres As ParametresPersonnalises)
        Me.donnees = donnees
        Me.parametresAffichage = parametres
        initialiser()
    End Sub

    ''' <summary>
    ''' lireXML must run first, because genererAxeX and genererOutilsDessin both read the donnees it
    ''' rebuilds. The Y axes come from the XML instead of genererAxesY, so the saved axis settings
    ''' are kept.
    ''' </summary>
    Public Sub New(ByRef charteXML As Xml.XmlElement, ByRef parametres As ParametresPersonnalises)
        Me.parametresAffichage = parametres
        Me.lireXML(charteXML)
        axeX = genererAxeX(donnees)
        genererOutilsDessin()
    End Sub

    ''' <summary>
    ''' Drawing tools come before the axes because the colour set is built from the same data. If
    ''' there is no data, nothing is built and only a message box is shown.
    ''' </summary>
    Private Sub initialiser()
        If Not donnees Is Nothing Then
            genererOutilsDessin()
            axes = genererAxesY(donnees)
            axeX = genererAxeX(donnees)
        Else
            MsgBox("Les données n'ont pas été initialisées")
        End If
    End Sub

    ''' <summary>
    ''' Dropping the popup generator forces the next paint to build one with the new geometry.
    ''' Invalidate then queues that repaint.
    ''' </summary>
    Public Sub redimensionner(ByVal sender As Object, ByVal pe As EventArgs)
        Dim charte As PictureBox
        charte = CType(sender, PictureBox)
        generateurPopup = Nothing
        charte.Invalidate()
    End Sub

    Public Sub invaliderPopup()
        generateurPopup = Nothing
    End Sub

    ''' <summary>
    ''' A message is shown only when it contains a line break after its first character. Any other
    ''' result, including Nothing, is ignored.
    ''' </summary>
    Public Sub mouseDown(ByVal sender As Object, ByVal mea As System.Windows.Forms.MouseEventArgs)
        Dim message As String
        If mea.Button = Windows.Forms.MouseButtons.Left Then 'Generer un popup...
            message = generateurPopup.genererPopup(New Point(mea.X, mea.Y))
            If Not message Is Nothing Then
                If message.IndexOf(vbCrLf) > 0 Then
                    MsgBox(message, MsgBoxStyle.Information, "Information sur les données")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' In relative size mode, everything is drawn at the fixed relative size and scaled to the box.
    ''' For example, a 400x300 relative size in an 800x600 box gives a scale of 2 on both axes. The
    ''' container wraps only the inner drawing call.
    ''' </summary>
    Public Sub afficher(ByVal sender As Object, ByVal pe As PaintEventArgs)
        Dim charte As PictureBox
        charte = CType(sender, PictureBox)
        Dim state As Drawing2D.GraphicsContainer

        If parametresAffichage.barrerTailleRelative Then
            'Il faut rescaler l'image
            pe.Graphics.ScaleTransform(CType(charte.Size.Width / parametresAffichage.getTailleRelative.Width, Single), CType(charte.Size.Height / parametresAffichage.getTailleRelative.Height, Single))
            tailleReelle = charte.Size 'Déterminer la taille réelle
            state = pe.Graphics.BeginContainer
            afficher(pe.Graphics, parametresAffichage.getTailleRelative)
            pe.Graphics.EndContainer(state)
        Else
            afficher(pe.Graphics, charte.Size)
        End If
    End Sub

    ''' <summary>
    ''' The legend is drawn first because the plot area is what remains after the titles and legend
    ''' take their space. The series are drawn last so that only they fall under the clip region.
    ''' That clip stays set on the Graphics after this returns.
    ''' </summary>
    Public Sub afficher(ByRef charte As Graphics, ByVal zoneDessin As Rectangle)
        Dim systemeCoordonnees As GraphProdSystemeCoordonnees
        Dim legende As GraphProdLegende

        legende = afficherLegende(charte, zoneDessin)
        Dim zone As Rectangle = calculerZoneCharte(charte, legende, zoneDessin)

        If parametresAffichage.barrerTailleRelative Then
            systemeCoordonnees = New GraphProdSystemeCoordonnees(charte, zone, axeX, axes, zoneDessin, tailleReelle)
        Else : systemeCoordonnees = New GraphProdSystemeCoordonnees(charte, zone, axeX, axes)
        End If

        ' Built only once, on the first paint after construction, a resize or invaliderPopup.
        ' Later paints reuse the old coordinate system for clicks.
        If generateurPopup Is Nothing Then
            generateurPopup = New GraphProdPopup(donnees, systemeCoordonnees, axes, axeX)
        End If

        afficherTitres(charte, legende, zoneDessin)
        afficherAxesY(charte, systemeCoordonnees)

        axeX.afficher(charte, systemeCoordonnees, parametresAffichage.getAfficherGrilleX)
        charte.SetClip(systemeCoordonnees.regionClipSeries)
        afficherSeries(charte, systemeCoordonnees)
    End Sub

    ''' <summary>
    ''' Draws over the whole given size, starting at the origin.
    ''' </summary>
    Public Sub afficher(ByRef charte As Graphics, ByVal tailleCharte As Size)
        afficher(charte, New Rectangle(New Point(0, 0), tailleCharte))
    End Sub

    Private Sub afficherAxesY(ByRef charte As Graphics, ByRef systemeCoordonnees As GraphProdSystemeCoordonnees)
        Dim axe As AxeY
        Dim afficherGrille As Boolean 'Axe Y1 ou Y2

        ' Position 1 uses the Y1 grid option and position 2 uses the Y2 option. Any other position
        ' keeps the grid flag left over from the previous axis.
        For Each axe In axes.Values
            If axe.getPositionRelativeCharte = 1 Then
                afficherGrille = parametresAffichage.getAfficherGrilleY1
            ElseIf axe.getPositionRelativeCharte = 2 Then
                afficherGrille = parametresAffichage.getAfficherGrilleY2
            End If
            axe.afficher(charte, systemeCoordonnees, afficherGrille)
        Next
    End Sub

    Private Sub afficherTitres(ByRef charte As Graphics, ByRef legende As GraphProdLegende, ByRef zoneDessin As Rectangle)
        Dim largeur, hauteur As Integer
        Dim taille, tailleSousTitre As SizeF

        ' Titles are generated only when all three are empty, so values from setTitres or XML are
        ' kept. The title sits 5 pixels below the top and the subtitle just under it. The producer
        ' name sits at the bottom, above the legend when a legend is shown.
        If parametresAffichage.getAfficherTitres Then 'Sinon ne pas afficher les titres, trop mou... 
            'Titre de la charte... y-a-t'il vraiment un titre ou bien peut-être qu'un simple 
            'vide est déjà assigné...
            If titre = "" And sousTitre = "" And nomProducteur = "" Then 'Pas de titres... En générer
                genererTitres()
            End If

            'Tracage des titres et sous-titres
            taille = charte.MeasureString(titre, fontTitre)
            largeur = CType(getCentre(zoneDessin).X - taille.Width / 2, Integer)
            charte.DrawString(titre, fontTitre, Brushes.Black, CType(largeur, Single), CType(zoneDessin.Y + 5, Single))
            tailleSousTitre = charte.MeasureString(sousTitre, fontSousTitre)
            largeur = CType(getCentre(zoneDessin).X - tailleSousTitre.Width / 2, Integer)
            charte.DrawString(sousTitre, fontSousTitre, Brushes.Black, CType(largeur, Single), zoneDessin.Y + taille.Height)
            tailleSousTitre = charte.MeasureString(nomProducteur, fontSousTitre)
            largeur = CType(getCentre(zoneDessin).X - tailleSousTitre.Width / 2, Integer)
            hauteur = zoneDessin.Bottom - fontSousTitre.Height
            If parametresAffichage.getAfficherLegende And Not legende Is Nothing Then
                hauteur -= legende.determinerTaille(charte).Height
            End If
            charte.DrawString(nomProducteur, fontSousTitre, Brushes.Black, CType(largeur, Single), CType(hauteur, Single))
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the legend option is off, so callers must check it before measuring.
    ''' The legend is anchored at the bottom centre of the drawing area.
    ''' </summary>
    Private Function afficherLegende(ByRef charte As Graphics, ByRef zoneDessin As Rectangle) As GraphProdLegende
        Dim legende As GraphProdLegende

        If parametresAffichage.getAfficherLegende Then
            'Afficher une légende...
            legende = New GraphProdLegende(donnees, couleurs, 0, New Point(getCentre(zoneDessin).X, zoneDessin.Bottom))
            legende.afficherLegende(charte)
        End If
        Return legende
    End Function

    ''' <summary>
    ''' The series are copied in reverse order. The first series in the data is therefore drawn last
    ''' and ends up on top of the others.
    ''' </summary>
    Private Sub afficherSeries(ByRef charte As Graphics, ByRef systemeCoordonnees As GraphProdSystemeCoordonnees)
        Dim couleurForme As GraphProdCouleurSerie
        Dim serie As GraphProdSerieDonnees
        Dim i, j As Short
        Dim point, pointPrec As Point
        Dim pointDonnees As GraphProdPointDonnees

        j = 1
        Dim serieDonnees As New Collection
        For i = donnees.getSerieDonnees.Count To 1 Step -1
            serieDonnees.Add(donnees.getSerieDonnees.Item(i))
        Next

        For Each serie In serieDonnees
            couleurForme = couleurs.getCouleurSerie(serie)
            j += 1
            ' An empty point means this is the first point of the series, so no segment is drawn
            ' back to the previous series.
            pointPrec = Point.Empty

            For Each pointDonnees In serie.getPointsDonnees
                point = positionnerDansCharte(systemeCoordonnees, serie, pointDonnees)
                If Not pointPrec.IsEmpty Then
                    charte.DrawLine(couleurForme.crayon, pointPrec, point)
                End If

                ' The marker is drawn 4 pixels up and to the left of the data point. The point is
                ' then shifted back, so the next segment starts from the data point itself.
                point.Offset(-4, -4)
                couleurForme.dessinerForme(charte, point)
                point.Offset(4, 4)
                pointPrec = point
            Next
        Next
    End Sub

    ''' <summary>
    ''' The division gives a Double that is converted to Integer with banker's rounding. For
    ''' example, Rectangle(10, 20, 100, 50) gives (60, 45). A width of 101 gives 50.5, which rounds
    ''' to 50, for an x of 60.
    ''' </summary>
    Private Function getCentre(ByRef zoneDessin As Rectangle) As Point
        Dim x, y As Integer
        Dim centre As Point

        x = (zoneDessin.Right - zoneDessin.Left) / 2 + zoneDessin.Left
        y = (zoneDessin.Bottom - zoneDessin.Top) / 2 + zoneDessin.Top

        centre = New Point(x, y)
        Return centre
    End Function

    ''' <summary>
    ''' The title joins the axis titles in collection order with ", ". For example, axes titled A
    ''' and B give "A, B". The subtitle starts from the time category, then adds the animal number
    ''' and the three-lactation grouping when they apply.
    ''' </summary>
    Private Sub genererTitres()
        Dim axeY As AxeY
        For Each axeY In axes.Values
            If titre <> "" Then
                titre += ", "
            End If

            titre += axeY.getTitre
        Next

        'SousTitre établi selon le type de données affichées.
        If donnees.getCategorie = CategorieTemps.jourLactation Then
            sousTitre = "selon les jours en lait (JEL)"
        ElseIf donnees.getCategorie = CategorieTemps.mois Then
            sousTitre = "selon les mois du calendrier"
        End If

        If donnees.getSerie = TypeSerie.animal Then
            sousTitre += " pour l'animal #" + donnees.getNumeroAnimalExterne
        End If

        If donnees.getLactationnelRegroupement = LactationnelRegroupement.trois Then
            sousTitre += " en 3 lactations"
        End If

        nomProducteur = donnees.getNomTroupeau + " (" + donnees.getDateProduction.ToShortDateString + ")"
    End Sub

    ''' <summary>
    ''' Chooses the Y1 or Y2 conversion based on the position of the axis that shows the series'
    ''' subject. Any other position returns an empty point.
    ''' </summary>
    Private Function positionnerDansCharte(ByRef systemeCoordonnees As GraphProdSystemeCoordonnees, ByRef serie As GraphProdSerieDonnees, ByRef pointDonnees As GraphProdPointDonnees) As Point
        Dim axe As AxeY
        Dim point As Point
        axe = axes.axeRepresenteSujet(serie.getSujet)

        If axe.getPositionRelativeCharte = 1 Then
            point = systemeCoordonnees.calculerPositionY1(pointDonnees)
        ElseIf axe.getPositionRelativeCharte = 2 Then
            point = systemeCoordonnees.calculerPositionY2(pointDonnees)
        End If
        Return point
    End Function

    ''' <summary>
    ''' The colour set is built from the data, so donnees must already be assigned.
    ''' </summary>
    Private Sub genererOutilsDessin()
        couleurs = New GraphProdCouleurs(donnees)
        fontTitre = New Font("Verdana", 12, FontStyle.Bold, GraphicsUnit.Point, 1)
        fontSousTitre = New Font("arial", 12, FontStyle.Regular, GraphicsUnit.Point, 1)
        fontAxe = New Font("verdana", 12, FontStyle.Bold, GraphicsUnit.Point, 1)
    End Sub

    ''' <summary>
    ''' Clears the subject links stored in the parameters before rebuilding them. Each subject that
    ''' no existing axis can show gets the next position (1, 2, and so on) in the order it first
    ''' appears. That axis is reused from the parameters when one exists; otherwise it is created
    ''' and registered. Subjects an existing axis can already show are added to that axis instead.
    ''' </summary>
    Private Function genererAxesY(ByRef donnees As GraphProdDonnees) As CollectionAxes
        Dim serieDonnees As GraphProdSerieDonnees
        Dim sujetProd As SujetProduction
        Dim axe As AxeY

        parametresAffichage.resetSujets() 'Détruit l'information concernant l'axe auxquels étaient rattachés les sujets 
        Dim sujets As New CollectionAxes
        Dim j As Short = 1

        For Each serieDonnees In donnees.getSerieDonnees
            'Déterminer le sujet représenté par la serie
            sujetProd = serieDonnees.getSujet
            If Not sujets.peutAfficherSujet(sujetProd) Then
                If Not parametresAffichage Is Nothing Then
                    axe = parametresAffichage.getAxe(sujetProd)

                    If Not axe Is Nothing Then
                        axe.setPositionRelativeCharte(j)
                        axe.ajouterSujet(sujetProd)
                    End If
                End If

                If axe Is Nothing Then
                    axe = New AxeY(sujetProd, j)
                    parametresAffichage.ajouterAxe(axe)
                End If

                sujets.Add(axe)
                j += 1
            Else
                sujets.ajouterSujet(sujetProd)
            End If
        Next

        Return sujets
    End Function

    Public Function genererAxeX(ByRef donnees As GraphProdDonnees) As AxeTemporel
        'Dans un premier temps, cette fonction établira les paramètres par défault
        'X1 : Représente la date minimale à afficher sur le graphique
        'X2 : Représente la date maximale à afficher sur le graphique
        'repere : Représente la distance en # unité sur l'échelle temporelle
        Dim x1, x2, repere, reperePrincipal As Integer
        Dim axeX As AxeTemporel
        Dim titre As String

        ' Lactation days always use the same fixed range, 400 and 0, with ticks of 40 and 10.
        If donnees.getCategorie = CategorieTemps.jourLactation Then
            'X1 wo change point (naissance)
            titre = "Jours en lait (JEL)"
            x1 = 400
            x2 = 0
            repere = 40
            reperePrincipal = 10
        ElseIf donnees.getCategorie = CategorieTemps.mois Then
            'X1 change à chaque date de production (aujourd'hui)
            'X2 = Pas de naissance, mais date maximale ???
            titre = "Mois de production"
            ' The calendar range uses day counts from the same reference date. x1 is today, and x2
            ' is today minus getNombreJours.
            x1 = getDateCacheToday()
            x2 = Val(getDateReference)
            ' The span in days chooses the tick spacing. For example, 800 days is above 730 and at
            ' most 1000, which gives 3 and 1. Spans of 365 days or less always give 1 and 1.
            If donnees.getNombreJours > (365 * 5) Then
                'Plus de 5 ans...
                repere = 4
                reperePrincipal = 2
            ElseIf donnees.getNombreJours > 1000 And donnees.getNombreJours <= (365 * 5) Then
                'Plus de 1000 jours... 
                repere = 3
                reperePrincipal = 1
            ElseIf donnees.getNombreJours > (365 * 2) And donnees.getNombreJours <= 1000 Then
                'Plus de 2 ans...
                repere = 3
                reperePrincipal = 1
            ElseIf donnees.getNombreJours > (365) And donnees.getNombreJours <= (365 * 2) Then
                'Plus de 1 ans...
                repere = 2
                reperePrincipal = 1
            ElseIf donnees.getNombreJours > 180 And donnees.getNombreJours <= (365) Then
                'Plus de 6 mois...
                repere = 1
                reperePrincipal = 1
            ElseIf donnees.getNombreJours <= 180 Then
                'Moins de 6 mois...
                repere = 1
                reperePrincipal = 1
            End If

        End If

        ' For any other category, every value stays 0 and the title stays Nothing.
        axeX = New AxeTemporel(x1, x2, repere, reperePrincipal, titre, donnees.getCategorie)

        Return axeX
    End Function

    ''' <summary>
    ''' Starts with a 10-pixel inset on every side. Titles move the top down by the title plus
    ''' subtitle font heights and move the bottom up by one title font height. The legend moves the
    ''' bottom up by its own height. For example, with an 800x600 area, font heights of 20 and 19,
    ''' and a 40-pixel legend, the result is (10, 49) to (790, 530), a size of 780x481.
    ''' </summary>
    Public Function calculerZoneCharte(ByRef charte As Drawing.Graphics, ByRef legende As GraphProdLegende, ByRef zoneDessin As Rectangle) As Rectangle
        Dim topLeft, bottomRight As Point
        Dim indentation As Integer = 10

        topLeft = New Point(zoneDessin.Left + indentation, zoneDessin.Top + indentation)
        bottomRight = New Point(zoneDessin.Right - indentation, zoneDessin.Bottom - indentation)

        'D'abord réduire la surface de dessin en fonction des titres
        If parametresAffichage.getAfficherTitres Then
            topLeft.Offset(0, fontTitre.Height + fontSousTitre.Height)
            bottomRight.Offset(0, -fontTitre.Height)
        End If

        'Ensuite réduire en fonction de la légende
        If parametresAffichage.getAfficherLegende And Not legende Is Nothing Then
            bottomRight.Offset((0), -legende.determinerTaille(charte).Height)
        End If

        Return New Rectangle(topLeft, New Size(bottomRight.X - topLeft.X, bottomRight.Y - topLeft.Y))
    End Function

    ''' <summary>
    ''' Counts whole days from the fixed reference date to today. It uses the same origin as
    ''' getDateReference, so the two values can be compared on one axis.
    ''' </summary>
    Private Function getDateCacheToday() As Integer
        Dim dateReference, dateActuelle As Date
        Dim interval As TimeSpan

        dateReference = New Date(1840, 12, 31)

        dateActuelle = Today
        interval = dateActuelle.Subtract(dateReference)
        Return interval.Days
    End Function

    ''' <summary>
    ''' Goes back getNombreJours days from today and counts days from the same reference. Str adds a
    ''' leading space before positive numbers, which Val removes again in genererAxeX.
    ''' </summary>
    Private Function getDateReference() As String
        'Doit retourner le jour de cache avec x jours de production...
        Dim dateDernierJourProduction As DateTime
        Dim dateReference, dateActuelle As Date
        Dim interval As TimeSpan

        dateDernierJourProduction = Today
        dateDernierJourProduction = dateDernierJourProduction.AddDays(-1 * donnees.getNombreJours)

        dateReference = New Date(1840, 12, 31)
        dateActuelle = dateDernierJourProduction
        interval = dateActuelle.Subtract(dateReference)

        Return Str(interval.Days)
    End Function

    ''' <summary>
    ''' Writes a Charte element with the three title attributes, followed by each Y axis and then
    ''' the data. lireXML reads back exactly these attribute and element names.
    ''' </summary>
    Public Sub genererXML(ByRef doc As Xml.XmlDocument, ByRef out As Xml.XmlElement)
        Dim elCharte As Xml.XmlElement
        Dim axeY As RentaRen.AxeY

        elCharte = doc.CreateElement("Charte")
        out.AppendChild(elCharte)
        elCharte.SetAttribute("titre", titre)
        elCharte.SetAttribute("sousTitre", sousTitre)
        elCharte.SetAttribute("nomProducteur", nomProducteur)

        For Each axeY In axes.Values
            axeY.genererXML(doc, elCharte)
        Next

        donnees.sauvegarderXML(doc, elCharte)
    End Sub

    ''' <summary>
    ''' GetNamedItem fails if any of the three title attributes is missing. GetElementsByTagName
    ''' searches every level below the element. Only the first GraphProdDonnees element is used.
    ''' </summary>
    Public Sub lireXML(ByRef charteXML As Xml.XmlElement)
        Dim axe As RentaRen.AxeY
        Dim axeXML As Xml.XmlElement
        Dim axes As Xml.XmlNodeList
        Dim donnees As Xml.XmlNodeList

        With charteXML
            Me.titre = .Attributes.GetNamedItem("titre").Value
            Me.sousTitre = .Attributes.GetNamedItem("sousTitre").Value
            Me.nomProducteur = .Attributes.GetNamedItem("nomProducteur").Value
        End With

        axes = charteXML.GetElementsByTagName("AxeY")
        Me.axes = New CollectionAxes

        For Each axeXML In axes
            axe = New AxeY(axeXML)
            Me.axes.Add(axe)
        Next

        donnees = charteXML.GetElementsByTagName("GraphProdDonnees")
        Me.donnees = New GraphProdDonnees(CType(donnees.Item(0), XmlElement))
    End Sub

    ''' <summary>
    ''' Titles set here are kept as they are, because afficherTitres generates titles only when all
    ''' three are empty.
    ''' </summary>
    Public Sub setTitres(ByVal titre As String, ByVal soustitre As String, ByVal nomProducteur As String)
        Me.titre = titre
        Me.sousTitre = soustitre
        Me.nomProducteur = nomProducteur
    End Sub

    Public Function getTitre() As String
        Return Me.titre
    End Function

    Public Function getSousTitre() As String
        Return Me.sousTitre
    End Function

    Public Function getNomProducteur() As String
        Return Me.nomProducteur
    End Function

    Public Function getAxesY() As CollectionAxes
        Return axes
    End Function

    Public Function getDonnees() As GraphProdDonnees
        Return Me.donnees
    End Function

    ''' <summary>
    ''' Uses the generator from the last paint; returns Nothing until the chart is painted again
    ''' after it was invalidated.
    ''' </summary>
    Public Function getPopup(ByRef point As Point) As String
        If Me.generateurPopup Is Nothing Then Return Nothing
        Return Me.generateurPopup.genererPopup(New Point(point.X, point.Y))
    End Function
End Class

''' <summary>
''' The codes of DSAGraphProd.Categorie, Serie and RegroupementLactationnel, by name.
''' </summary>
Public Enum CategorieTemps As Short
    jourLactation = 1
    mois = 2
End Enum

Public Enum TypeSerie As Short
    animal = 1
End Enum

Public Enum LactationnelRegroupement As Short
    trois = 1
End Enum
