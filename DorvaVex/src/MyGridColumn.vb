Public Class MyGridColumn


    Inherits DataGridTextBoxColumn


    ''' <summary>
    ''' Public wrapper around the inherited protected Paint overload, so outside code can draw one
    ''' row's cell with chosen background and foreground brushes.
    ''' </summary>
    Public Overloads Sub PaintCol(ByVal g As Graphics, ByVal cellRect As Rectangle, ByVal cm As CurrencyManager, ByVal rowNum As Integer, ByVal bBrush As Brush, ByVal fBrush As Brush, ByVal isVisible As Boolean)

        Paint(g, cellRect, cm, rowNum, bBrush, fBrush, isVisible)


    End Sub

End Class
