Imports System.Drawing

''' <summary>
''' Linear mapping from an axis value range to a pixel segment between two points, horizontal for
''' the time axis and vertical for a y axis.
''' </summary>
Public Class PositionDansAxe

    ' Cette classe permet de transposer les coordonnees d'un point en chart divisée en dimensions vers une position
    ' dans la zone de la charte.

    Private minimum As Single
    Private maximum As Single
    Private pointMinimum As Point
    Private pointMaximum As Point
    ''' <summary>
    ''' 0 for the horizontal time axis and 1 for a vertical y axis, fixed by whichever constructor
    ''' ran.
    ''' </summary>
    Private orientation As Short

    Public Sub New(ByRef axe As AxeY, ByVal pointMinimum As Point, ByVal pointMaximum As Point)
        Me.orientation = 1
        Me.pointMinimum = pointMinimum
        Me.pointMaximum = pointMaximum
        Me.maximum = axe.getMaximum
        Me.minimum = axe.getMinimum
    End Sub
    Public Sub New(ByRef axe As AxeTemporel, ByVal pointMinimum As Point, ByVal pointMaximum As Point)
        Me.orientation = 0
        Me.pointMinimum = pointMinimum
        Me.pointMaximum = pointMaximum
        Me.maximum = axe.getMaximum
        Me.minimum = axe.getMinimum
    End Sub

    ''' <summary>
    ''' Interpolates between pointMinimum and pointMaximum: with range 0-100 on x from 50 to 450, a
    ''' value of 25 maps to 50 - 0.25*(50-450) = 150. Vertically, with pointMinimum.Y 400 and
    ''' pointMaximum.Y 0, 25 gives 300, so larger values rise. Values outside the range are not
    ''' clamped.
    ''' </summary>
    Public Function calculerPosition(ByVal valeur As Single) As Point
        ' Cette fonction permet de calculer la position d'un point par rapport a la position du bloc de donnees dans lequel il se trouve
        ' Le résultat serun point qui dépend de la zone dans laquelle la charte est dessinée
        Dim coord As Integer

        If Me.orientation = 0 Then
            coord = CInt(Me.pointMinimum.X - ((valeur - Me.minimum) / (Me.maximum - Me.minimum) * (Me.pointMinimum.X - Me.pointMaximum.X)))
            Return New Point(coord, Me.pointMinimum.Y)
        ElseIf Me.orientation = 1 Then
            coord = CInt(Me.pointMinimum.Y - ((valeur - Me.minimum) / (Me.maximum - Me.minimum) * (Me.pointMinimum.Y - Me.pointMaximum.Y)))
            Return New Point(Me.pointMinimum.X, coord)
        End If

    End Function

    Public Function getPointMinimum() As Point
        Return Me.pointMinimum
    End Function
    Public Function getPointMaximum() As Point
        Return Me.pointMaximum
    End Function

End Class
