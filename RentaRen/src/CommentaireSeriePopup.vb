Option Explicit On


''' <summary>
''' Builds the popup text for the points of one series that lie under the cursor. Points are
''' added one by one with `ajouterPoint`. `genererCommentaire` then writes a header naming the
''' subject, the lactation and whether the series is a herd average, followed by one line per
''' point. The data's category decides whether a point is labelled by days in milk or by
''' calendar date.
''' </summary>
Public Class CommentaireSeriePopup
    Private points As Microsoft.VisualBasic.Collection
    Private serie As GraphProdSerieDonnees

    Public Sub New(ByRef serie As GraphProdSerieDonnees)
        MyBase.New()
        Me.points = New Microsoft.VisualBasic.Collection
        Me.serie = serie
    End Sub

    Public Sub ajouterPoint(ByRef point As GraphProdPointDonnees)
        Me.points.Add(point)
    End Sub

    Public Function genererCommentaire(ByRef donnees As GraphProdDonnees) As String
        Dim commentaire As String = "Série " & Me.serie.getSujet.getTitre
        ' A lactation of zero or less leaves the lactation out of the header.
        If Me.serie.getLactation > 0 Then
            commentaire &= " (Lactation " & Me.serie.getLactation & ")"
        End If
        If Me.serie.getEstMoyenneTroupeau Then
            commentaire &= " pour le troupeau"
        End If
        commentaire &= vbNewLine

        Dim point As GraphProdPointDonnees
        For Each point In Me.points
            ' For a category other than 1 or 2, no label is written and the line starts
            ' directly with " a une valeur de".
            If donnees.getCategorie = 1 Then
                commentaire &= "Le point du jour en lait " _
                    & point.getPositionTemporelle()
            ElseIf donnees.getCategorie = 2 Then
                commentaire &= "Le point du " _
                    & AxeTemporel.getDate(point.getPositionTemporelle).ToShortDateString
            End If

            ' Rounds to two decimals, for example 12.3456 becomes 12.35; the unit comes from
            ' the series' subject.
            commentaire &= " a une valeur de " _
                & System.Math.Round(point.getValeurObservation, 2) _
                & " " & Me.serie.getSujet.getUnite

            ' A point built from a single observation gets no count clause.
            If point.getNombreObservations > 1 Then
                commentaire &= " et est calculé à partir de " _
                    & point.getNombreObservations & " observations"
            End If

            commentaire &= "." & vbNewLine
        Next

        Return commentaire
    End Function

    ''' <summary>
    ''' Number of points added so far; at zero, `genererCommentaire` returns only the header.
    ''' </summary>
    Public Function count() As Integer
        Return Me.points.Count
    End Function
End Class
