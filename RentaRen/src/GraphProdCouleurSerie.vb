Option Explicit On
Imports System.Drawing

''' <summary>
''' Pairs a pen and a brush with a point-shape code and draws that marker on a chart at a given
''' point. The shape code picks one of the `Select Case` branches in `dessinerForme`, and any
''' code not listed falls back to a filled circle. Most markers fill a 7×7 box whose top-left
''' corner is the given point. Codes 10 to 12 also draw a ring with the pen around the filled
''' marker. `GraphProdCouleurs` builds a fixed set of these objects and shares each one with the
''' series it is assigned to.
''' </summary>
Public Class GraphProdCouleurSerie

    ''' <summary>
    ''' Only the ring of codes 10 to 12 is drawn with this pen; every other shape is drawn with
    ''' the brush alone.
    ''' </summary>
    Public crayon As Pen
    Public brosse As Brush
    ''' <summary>
    ''' Shape code compared against the constants below; any other value, zero included, draws a
    ''' filled circle.
    ''' </summary>
    Public forme As Short
#Region "Constantes pour déterminer la forme de point associée à la couleur serie"
    Const FORME_CARRE_PLEIN As Short = 1
    Const FORME_CERCLE_PLEIN As Short = 2
    Const FORME_TRIANGLE_PLEIN As Short = 3
    Const FORME_DIAMANT_PLEIN As Short = 4
    Const FORME_PLUS_PLEIN As Short = 5
    Const FORME_TRAIT_HORIZONTAL As Short = 6
    ''' <summary>
    ''' Codes 10 to 12 draw a filled marker with a pen ring around it, which sets them apart
    ''' from the plain markers 1 to 6.
    ''' </summary>
    Const FORME_CARRE_VIDE As Short = 10
    Const FORME_CERCLE_VIDE As Short = 11
    Const FORME_TRIANGLE_VIDE As Short = 12
#End Region

    Public Sub New(ByVal crayon As Pen, ByVal brosse As Brush, ByVal forme As Short)
        MyBase.New()
        Me.crayon = crayon
        Me.brosse = brosse
        Me.forme = forme
    End Sub

    ''' <summary>
    ''' The point is the top-left corner of the marker, not its centre. The polygon shapes reach
    ''' 2 pixels above and left of it: a triangle at (100,50) has vertices (98,59), (109,59) and
    ''' (104,48).
    ''' </summary>
    Public Sub dessinerForme(ByRef charte As Graphics, ByVal point As Point)
        Select Case forme
            Case FORME_CARRE_PLEIN
                charte.FillRectangle(Me.brosse, _
                    New Rectangle(point, New Size(7, 7)))

            Case FORME_CERCLE_PLEIN
                charte.FillEllipse(Me.brosse, _
                    New Rectangle(point, New Size(7, 7)))

            Case FORME_TRIANGLE_PLEIN
                ' A VB array declared with (3) has four elements, 0 to 3, so the last slot
                ' repeats the first vertex to close the outline.
                Dim pointsPolygone(3) As PointF
                pointsPolygone(0) = New PointF(point.X - 2, point.Y + 9)
                pointsPolygone(1) = New PointF(point.X + 9, point.Y + 9)
                pointsPolygone(2) = New PointF(point.X + 4, point.Y - 2)
                pointsPolygone(3) = pointsPolygone(0)
                charte.FillPolygon(Me.brosse, pointsPolygone)

            Case FORME_DIAMANT_PLEIN
                Dim pointsPolygone(4) As PointF
                pointsPolygone(0) = New PointF(point.X - 2, point.Y + 4)
                pointsPolygone(1) = New PointF(point.X + 4, point.Y - 2)
                pointsPolygone(2) = New PointF(point.X + 9, point.Y + 4)
                pointsPolygone(3) = New PointF(point.X + 4, point.Y + 9)
                pointsPolygone(4) = pointsPolygone(0)
                charte.FillPolygon(Me.brosse, pointsPolygone)

            Case FORME_PLUS_PLEIN
                ' Two overlapping bars: the vertical one spans x+2 to x+6 and y-1 to y+8, the
                ' horizontal one x-1 to x+8 and y+2 to y+6. Both cross near (x+4, y+4), the
                ' middle of the usual 7×7 box.
                charte.FillRectangle(Me.brosse, _
                    New RectangleF(point.X + 2, point.Y - 1, 4, 9))
                charte.FillRectangle(Me.brosse, _
                    New RectangleF(point.X - 1, point.Y + 2, 9, 4))

            Case FORME_TRAIT_HORIZONTAL
                ' A 7×2 bar moved 3 pixels down, so it sits at mid-height of the 7×7 box the
                ' other markers use.
                charte.FillRectangle(Me.brosse, _
                    New Rectangle(New Point(point.X, point.Y + 3), New Size(7, 2)))

            Case FORME_CARRE_VIDE
                charte.FillRectangle(Me.brosse, _
                    New Rectangle(point, New Size(7, 7)))
                ' The ring is 10×10 and starts 2 pixels up and left, so it surrounds the 7×7
                ' fill with a small gap on every side.
                charte.DrawEllipse(Me.crayon, _
                    New Rectangle(New Point(point.X - 2, point.Y - 2), New Size(10, 10)))

            Case FORME_CERCLE_VIDE
                charte.FillEllipse(Me.brosse, _
                    New Rectangle(point, New Size(7, 7)))
                charte.DrawEllipse(Me.crayon, _
                    New Rectangle(New Point(point.X - 2, point.Y - 2), New Size(10, 10)))

            Case FORME_TRIANGLE_VIDE
                Dim pointsPolygone(3) As PointF
                pointsPolygone(0) = New PointF(point.X - 2, point.Y + 9)
                pointsPolygone(1) = New PointF(point.X + 9, point.Y + 9)
                pointsPolygone(2) = New PointF(point.X + 4, point.Y - 2)
                pointsPolygone(3) = pointsPolygone(0)

                charte.FillPolygon(Me.brosse, pointsPolygone)
                ' The ring is 11×11 here because the triangle spans x-2 to x+9, one pixel
                ' wider than the square and circle markers.
                charte.DrawEllipse(Me.crayon, _
                    New Rectangle(New Point(point.X - 2, point.Y - 2), New Size(11, 11)))

            ' Fallback for unknown codes, so a series always gets a visible marker.
            Case Else
                charte.FillEllipse(Me.brosse, _
                    New Rectangle(point, New Size(7, 7)))

        End Select
    End Sub
End Class
