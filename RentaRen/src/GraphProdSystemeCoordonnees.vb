Imports System.Drawing

''' <summary>
''' Maps chart data values to pixel positions by building one PositionDansAxe for the x axis and one
''' each for the left and right y axes, placed to leave room for the axis labels. The first
''' constructor also records a real system size and a display rectangle, so the Ajustee methods can
''' rescale a computed position; the popup uses these for hit-testing clicks. A position combines
''' the x axis's mapping of a point's time position with the chosen y axis's mapping of its observed
''' value.
''' </summary>
Public Class GraphProdSystemeCoordonnees
    Private infoCoordonneesX As PositionDansAxe
    Private infoCoordonneesY1 As PositionDansAxe
    Private infoCoordonneesY2 As PositionDansAxe
    ''' <summary>
    ''' Set only by the constructor that receives sizes; after the short constructor, the Ajustee
    ''' methods return unscaled positions.
    ''' </summary>
    Private affichageRelatifBarre As Boolean = False
    Private tailleSystemeReel As Size
    Private zoneAffichage As Rectangle

    Public Sub New(ByRef charte As Graphics, ByRef zoneCharte As Rectangle, ByVal axeX As AxeTemporel, ByVal axes As CollectionAxes, ByRef zoneAffichage As Rectangle, ByVal tailleSystemeReel As Size)
        Me.affichageRelatifBarre = True
        Me.tailleSystemeReel = tailleSystemeReel
        Me.zoneAffichage = zoneAffichage
        Me.calculerSystemeCoordonnees(charte, zoneCharte, axeX, axes)
    End Sub

    Public Sub New(ByRef charte As Graphics, ByRef zoneCharte As Rectangle, ByVal axeX As AxeTemporel, ByVal axes As CollectionAxes)
        Me.calculerSystemeCoordonnees(charte, zoneCharte, axeX, axes)
    End Sub

    ''' <summary>
    ''' The origin sits at the zone's bottom minus the x axis's bottom margin. Left axes shift the
    ''' left edge right, and right axes shift the right edge left, by their label widths summed over
    ''' all axes on that side.
    ''' </summary>
    Private Sub calculerSystemeCoordonnees(ByRef charte As Graphics, ByRef zoneCharte As Rectangle, ByRef axeX As AxeTemporel, ByRef axes As CollectionAxes)
        Dim axeY As AxeY
        Dim pointOrganisateurX As Integer = zoneCharte.Bottom - axeX.getMargeBas
        Dim pointOrganisateurY1 As Integer = zoneCharte.Left
        Dim pointOrganisateurY2 As Integer = zoneCharte.Right

        ' All widths are summed before any mapping is built, because the x span and both y axes
        ' depend on the final edges.
        For Each axeY In axes.Values
            If axeY.getPositionRelativeCharte = 1 Then
                ' on calcule la position relative à gauche
                pointOrganisateurY1 += axeY.getLargeurEtiquettes(charte)
            ElseIf axeY.getPositionRelativeCharte = 2 Then
                'Calcul de la position relative à droite
                pointOrganisateurY2 -= axeY.getLargeurEtiquettes(charte)
            End If
        Next

        Me.infoCoordonneesX = New PositionDansAxe(axeX, New Point(pointOrganisateurY1, pointOrganisateurX), New Point(pointOrganisateurY2, pointOrganisateurX))

        ' When several axes share a side, the last one enumerated is kept for that side; an axis
        ' with any other position value gets no mapping.
        For Each axeY In axes.Values
            If axeY.getPositionRelativeCharte = 1 Then
                Me.infoCoordonneesY1 = New PositionDansAxe(axeY, New Point(pointOrganisateurY1, pointOrganisateurX), New Point(pointOrganisateurY1, zoneCharte.Y))
            ElseIf axeY.getPositionRelativeCharte = 2 Then
                Me.infoCoordonneesY2 = New PositionDansAxe(axeY, New Point(pointOrganisateurY2, pointOrganisateurX), New Point(pointOrganisateurY2, zoneCharte.Y))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rectangle from the left axis's top (left edge, zone top) to the x axis's end (right edge,
    ''' baseline), i.e. the plotting area; it needs a left axis to have been set.
    ''' </summary>
    Public Function regionClipSeries() As Rectangle
        Dim pointMinimum As Point = Me.infoCoordonneesY1.getPointMaximum()
        Dim pointMaximum As Point = Me.infoCoordonneesX.getPointMaximum()

        Return New Rectangle(pointMinimum, New Size(pointMaximum.X - pointMinimum.X, pointMaximum.Y - pointMinimum.Y))

    End Function

    ''' <summary>
    ''' x comes from the time axis and y from the left axis; the other coordinate of each mapping is
    ''' discarded.
    ''' </summary>
    Public Function calculerPositionY1(ByRef valeur As GraphProdPointDonnees) As Point
        'cette fonction retourne les coordonnées normalisées du point donnee.  SI le controle n'a pas ete redimensione les coordonnees ne sont pas 
        'normalisee


        Dim positionX As Integer = Me.infoCoordonneesX.calculerPosition(valeur.getPositionTemporelle).X
        Return New Point(positionX, Me.infoCoordonneesY1.calculerPosition(valeur.getValeurObservation).Y)

    End Function
    Public Function calculerPositionY2(ByRef valeur As GraphProdPointDonnees) As Point
        'cette fonction retourne les coordonnées normalisées du point donnee.  SI le controle n'a pas ete redimensione les coordonnees ne sont pas 
        'normalisee


        Dim positionX As Integer = Me.infoCoordonneesX.calculerPosition(valeur.getPositionTemporelle).X
        Return New Point(positionX, Me.infoCoordonneesY2.calculerPosition(valeur.getValeurObservation).Y)

    End Function

    ''' <summary>
    ''' Example: a real width of 800 and a display width of 400 double x, so a computed 150 becomes
    ''' 300; heights are scaled the same way. The ratios use floating division, and CInt rounds the
    ''' result.
    ''' </summary>
    Public Function calculerPositionY1Ajustee(ByRef valeur As GraphProdPointDonnees) As Point
        ' cette fonction obtient la position du point, originalement calcule sur le systeme de coordonnees réel et la modifie pour la mettre a l'echelle du systeme de coordonnes
        'affiche

        Dim pos As Point = Me.calculerPositionY1(valeur)

        If affichageRelatifBarre Then
            ' ces manipulations ont lieu si le rapport d'aspect est modifié.
            pos = New Point( _
            CInt(pos.X * (tailleSystemeReel.Width / zoneAffichage.Width)), _
            CInt(pos.Y * (tailleSystemeReel.Height / zoneAffichage.Height)) _
            )
        End If

        Return pos
    End Function


    ''' <summary>
    ''' Same rescaling as calculerPositionY1Ajustee, for a point on the right axis.
    ''' </summary>
    Public Function calculerPositionY2Ajustee(ByRef valeur As GraphProdPointDonnees) As Point
        ' cette fonction obtient la position du point, originalement calcule sur le systeme de coordonnees réel et la modifie pour la mettre a l'echelle du systeme de coordonnes
        'affiche

        Dim pos As Point = Me.calculerPositionY2(valeur)

        If affichageRelatifBarre Then
            ' ces manipulations ont lieu si le rapport d'aspect est modifié.
            pos = New Point( _
            CInt(pos.X * (tailleSystemeReel.Width / zoneAffichage.Width)), _
            CInt(pos.Y * (tailleSystemeReel.Height / zoneAffichage.Height)) _
            )
        End If

        Return pos
    End Function

    Public Function getInfoCoordonneesX() As PositionDansAxe
        Return Me.infoCoordonneesX
    End Function
    Public Function getInfoCoordonneesY1() As PositionDansAxe
        Return Me.infoCoordonneesY1
    End Function

    Public Function getInfoCoordonneesY2() As PositionDansAxe
        Return Me.infoCoordonneesY2
    End Function

End Class
