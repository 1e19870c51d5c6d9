Imports System.Drawing


''' <summary>
''' Answers a click on the chart with text describing the data points under it. identifierPoints
''' tests every point of every series against a small square around its adjusted screen position and
''' groups the hits per series in CommentaireSeriePopup objects. faireMessageInformation then joins
''' each group's comment into one message.
''' </summary>
Public Class GraphProdPopup

    Private zoneAutourPoint As Size
    Private donnees As GraphProdDonnees
    Private systemeCoordonnees As GraphProdSystemeCoordonnees
    Private axesY As CollectionAxes
    Private axeX As AxeTemporel

    Public Sub New(ByRef donnees As GraphProdDonnees, ByRef systemeCoordonnees As GraphProdSystemeCoordonnees, ByVal axesY As CollectionAxes, ByVal axeX As AxeTemporel)
        Me.donnees = donnees
        Me.axesY = axesY
        Me.axeX = axeX
        Me.systemeCoordonnees = systemeCoordonnees
        Me.initialiser()
    End Sub

    Private Sub initialiser()
        ' 15 by 15 pixel hit box around each point.
        Me.zoneAutourPoint = New Size(15, 15)
    End Sub

    Public Function genererPopup(ByVal positionClick As Point) As String
        Return Me.faireMessageInformation(Me.identifierPoints(positionClick))
    End Function

    Private Function identifierPoints(ByRef positionClick As Point) As Collection
        Dim seriesTrouvees As New Collection
        Dim commentaireTrouves As CommentaireSeriePopup
        For Each serie As GraphProdSerieDonnees In Me.donnees.getSerieDonnees
            commentaireTrouves = New CommentaireSeriePopup(serie)
            For Each pointDonnees As GraphProdPointDonnees In serie.getPointsDonnees
                'on obtient la position reelle sans ajustement relatif du point en question

                Dim position As Point
                ' The series' y axis decides whether the left or right mapping is used; an axis at
                ' any other position leaves position at (0, 0).
                Dim axeASerie As AxeY = axesY.axeRepresenteSujet(serie.getSujet)

                If axeASerie.getPositionRelativeCharte = 1 Then
                    position = Me.systemeCoordonnees.calculerPositionY1Ajustee(pointDonnees)
                ElseIf axeASerie.getPositionRelativeCharte = 2 Then
                    position = Me.systemeCoordonnees.calculerPositionY2Ajustee(pointDonnees)
                End If

                ' (0 - 15) / 2 is -7.5, which the implicit Integer conversion rounds to -8, so the
                ' box spans from 8 pixels before the point to 7 after it.
                position.Offset((0 - Me.zoneAutourPoint.Width) / 2, (0 - Me.zoneAutourPoint.Height) / 2)
                Dim rect As New Rectangle(position, Me.zoneAutourPoint)
                If rect.Contains(positionClick) Then
                    commentaireTrouves.ajouterPoint(pointDonnees)
                End If
            Next

            ' Only series with at least one hit are reported.
            If commentaireTrouves.count > 0 Then
                seriesTrouvees.Add(commentaireTrouves)
            End If
        Next

        Return seriesTrouvees
    End Function

    ''' <summary>
    ''' Returns Nothing when no point was hit, since no Return runs in that case.
    ''' </summary>
    Private Function faireMessageInformation(ByRef seriesCommentaires As Collection) As String
        If seriesCommentaires.Count > 0 Then
            Dim message As String = "Informations sur les donnees sélectionnées " & vbCrLf

            For Each seriePoint As CommentaireSeriePopup In seriesCommentaires
                message &= vbCrLf & seriePoint.genererCommentaire(Me.donnees)
            Next
            Return message
        End If
    End Function
End Class
