Option Explicit On
Imports System.Collections

''' <summary>
''' Gives each data series its colour and marker once, during construction, and keeps the series
''' in the order set by `GraphProdSerieComparer`. Individual series take the next entry of a
''' six-colour palette of filled shapes. Herd-average series take the next entry of a
''' three-entry grey palette of ringed shapes. Two counters advance with each assignment, so the
''' order in which `getSerieDonnees` yields the series decides their colours. Later lookups
''' through `getCouleurSerie` must pass a series that the comparer treats as equal to one added
''' here.
''' </summary>
Public Class GraphProdCouleurs
    ''' <summary>
    ''' Key and value are the same series object; the list only supplies the sorted order.
    ''' </summary>
    Private seriesTriees As SortedList
    Private couleurs As Microsoft.VisualBasic.Collection
    Private couleursTroupeau As Microsoft.VisualBasic.Collection

    Private couleursSeries As SortedList
    ''' <summary>
    ''' Starts at 1 because `Microsoft.VisualBasic.Collection` indices are 1-based.
    ''' </summary>
    Private indexCouleurs As Short = 1

    Private indexTroupeau As Short = 1

    Public Sub New(ByRef donnees As GraphProdDonnees)
        Me.initialiserCouleurs()
        ' The palettes must exist before sorting, because `associerCouleurSerie` reads them
        ' for every series.
        Me.trierSeries(donnees)
    End Sub

    Private Sub trierSeries(ByRef donnees As GraphProdDonnees)
        ' With no data, both lists stay `Nothing`: `getSeriesTriees` returns `Nothing` and
        ' `getCouleurSerie` raises `NullReferenceException`.
        If Not donnees Is Nothing Then
            Me.seriesTriees = New SortedList( _
                New GraphProdSerieComparer)
            Me.couleursSeries = New SortedList( _
                New GraphProdSerieComparer)

            Dim serie As GraphProdSerieDonnees
            For Each serie In donnees.getSerieDonnees
                ' `SortedList.Add` throws `ArgumentException` when the comparer reports a
                ' series equal to one already added.
                Me.seriesTriees.Add(serie, serie)
                Me.couleursSeries.Add(serie, Me.associerCouleurSerie(serie))
            Next

        End If

    End Sub

    Private Sub initialiserCouleurs()
        Me.couleurs = New Microsoft.VisualBasic.Collection()
        ' The third argument is the shape code; codes 1 to 6 are the filled shapes of
        ' `GraphProdCouleurSerie`.
        Me.couleurs.Add(New GraphProdCouleurSerie( _
            Pens.Green, Brushes.Green, 1))
        Me.couleurs.Add(New GraphProdCouleurSerie( _
            Pens.Blue, Brushes.Blue, 2))
        Me.couleurs.Add(New GraphProdCouleurSerie( _
            Pens.Red, Brushes.Red, 3))
        Me.couleurs.Add(New GraphProdCouleurSerie( _
            Pens.Black, Brushes.Black, 4))
        Me.couleurs.Add(New GraphProdCouleurSerie( _
            Pens.Brown, Brushes.Brown, 5))
        Me.couleurs.Add(New GraphProdCouleurSerie( _
            Pens.Orange, Brushes.Orange, 6))

        Me.couleursTroupeau = New Microsoft.VisualBasic.Collection()
        ' Herd averages all share grey and differ only by their ringed shape, codes 10 to 12.
        Me.couleursTroupeau.Add(New GraphProdCouleurSerie( _
            Pens.Gray, Brushes.Gray, 10))
        Me.couleursTroupeau.Add(New GraphProdCouleurSerie( _
            Pens.Gray, Brushes.Gray, 11))
        Me.couleursTroupeau.Add(New GraphProdCouleurSerie( _
            Pens.Gray, Brushes.Gray, 12))

        'Vous pouvez ajouter d'autres couleurs selon vos choix.
        'Voir la classe Pens pour les couleurs possibles
    End Sub

    Public Function getSeriesTriees() As SortedList
        Return Me.seriesTriees
    End Function

    Private Function associerCouleurSerie(ByRef serie As GraphProdSerieDonnees) As GraphProdCouleurSerie
        Dim couleurSerie As GraphProdCouleurSerie

        If Not serie.getEstMoyenneTroupeau Then

            ' A seventh individual series finds `indexCouleurs` = 7 > Count = 6 and throws,
            ' which aborts the constructor.
            If Me.couleurs.Count < Me.indexCouleurs Then
                Throw New Exception("On a trop de séries pour le nombre de couleurs supportées.")
            Else
                couleurSerie = CType(Me.couleurs(Me.indexCouleurs), GraphProdCouleurSerie)
                Me.indexCouleurs = CType(Me.indexCouleurs + 1, Short)
            End If

        Else

            If Me.couleursTroupeau.Count < Me.indexTroupeau Then
                Throw New Exception("On a trop de séries de troupeau pour le nombre de couleurs supportées.")
            Else
                couleurSerie = CType(Me.couleursTroupeau(Me.indexTroupeau), GraphProdCouleurSerie)
                Me.indexTroupeau = CType(Me.indexTroupeau + 1, Short)
            End If
        End If

        Return couleurSerie
    End Function

    Public Function getCouleurSerie(ByRef serie As GraphProdSerieDonnees) As GraphProdCouleurSerie
        ' An unknown series gives `Nothing` from `Item`, and the cast then returns `Nothing`.
        Return CType(Me.couleursSeries.Item(serie), GraphProdCouleurSerie)
    End Function
End Class
