Imports System.Windows.Forms
Imports System.Drawing

'**************************************************************************************
'   Classe DataGridTextBoxColumnInherit
'   Permet de définir : 
'       -une colonne de Type chaine de caractère
'       -une couleur par ligne selon le code de la deuxième colonne
'**************************************************************************************

Public Class DataGridTextBoxColumnInherit
    Inherits DataGridTextBoxColumn

    ''' <summary>
    ''' Paint never reads these two brushes; only the TrueColor and FalseColor properties use
    ''' them.
    ''' </summary>
    Private trueBrush As SolidBrush = CType(Brushes.Blue, SolidBrush)
    Private falseBrush As SolidBrush = CType(Brushes.Yellow, SolidBrush)

    ' brosses supplementaires
    Private REDBrush As SolidBrush = CType(Brushes.Red, SolidBrush)
    Private BLUEBrush As SolidBrush = CType(Brushes.Blue, SolidBrush)
    Private MAUVE_OrangeBrush As SolidBrush = CType(Brushes.Purple, SolidBrush)
    Private Vert_TanBrush As SolidBrush = CType(Brushes.DarkGreen, SolidBrush)
    Private ROSE_PlumBrush As SolidBrush = CType(Brushes.Plum, SolidBrush)
    Private LIME_GWBrush As SolidBrush = CType(Brushes.Black, SolidBrush)
    Private NOIRBrush As SolidBrush = CType(Brushes.White, SolidBrush)

    ' brosses supplementaires

    Private SelectedRow As Integer
    Private Shadows expressionColumn As DataColumn = Nothing
    ''' <summary>
    ''' Shared by every instance and raised by 2 in each constructor, so it counts constructions
    ''' across the whole application. For example, after three columns are built it holds 6.
    ''' </summary>
    Private Shared count As Integer = 0


    ''' <summary>
    ''' Edit never calls the base Edit, so no text box cursor appears in the cell. Instead the
    ''' clicked row is selected as a whole, and the row selected before it is unselected.
    ''' </summary>
    Protected Overrides Sub Edit(ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)

        ' Unselects only when the stored index lies from 0 to the list count exclusive.
        If (SelectedRow > -1 And SelectedRow < source.List.Count) Then
            Me.DataGridTableStyle.DataGrid.UnSelect(SelectedRow)

        End If
        SelectedRow = rowNum
        Me.DataGridTableStyle.DataGrid.Select(SelectedRow)
    End Sub


    Public Overloads Property FalseColor() As Color
        Get
            Return Me.falseBrush.Color
        End Get
        Set(ByVal Value As Color)
            ' Replaces the brush rather than changing its colour, then calls Invalidate so the
            ' grid repaints.
            Me.falseBrush = New SolidBrush(Value)
            Invalidate()
        End Set
    End Property

    Public Overloads Property TrueColor() As Color
        Get
            Return Me.trueBrush.Color
        End Get
        Set(ByVal Value As Color)
            Me.trueBrush = New SolidBrush(Value)
            Invalidate()
        End Set
    End Property


    Public Sub New()
        count += 2
    End Sub

    ''' <summary>
    ''' Reads back as an empty string until a computed column has been created for this style.
    ''' </summary>
    Public Overloads Property Expression() As String
        Get
            If expressionColumn Is Nothing Then Return String.Empty
            Return expressionColumn.Expression
        End Get
        Set(ByVal Value As String)
            ' The first assignment tries to create the column. Later assignments only change
            ' the existing column's expression.
            If Not expressionColumn Is Nothing AndAlso expressionColumn.Expression.Equals(Value) Then Return
            If expressionColumn Is Nothing Then
                AddExpressionColumn(Value)
            Else
                expressionColumn.Expression = Value
            End If
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Resolves the CurrencyManager for the grid's DataSource and DataMember through the grid's
    ''' BindingContext. It then adds a column to the table behind that DataView.
    ''' </summary>
    Private Sub AddExpressionColumn(ByVal Value As String)
        ' Any failure leaves expressionColumn as Nothing, including a list that is not a
        ' DataView or an invalid expression. The next Expression assignment will then try
        ' again.
        Try
            If Me.DataGridTableStyle Is Nothing Or Me.DataGridTableStyle.DataGrid Is Nothing Then Return
            Dim expColumn As DataColumn
            Dim gridView As DataView = CType(Me.DataGridTableStyle.DataGrid.BindingContext(Me.DataGridTableStyle.DataGrid.DataSource(), Me.DataGridTableStyle.DataGrid.DataMember()), CurrencyManager).List
            If gridView Is Nothing Then Return
            expColumn = gridView.Table.Columns("__Computed__Column__")
            If Not expColumn Is Nothing Then Return
            ' The shared count gives the column name its suffix. For example, with count at 4
            ' the column is named "__Computed__Column__4".
            expColumn = New DataColumn("__Computed__Column__" & count.ToString)
            gridView.Table.Columns.Add(expColumn)
            ' The column is added to the table before its expression is set.
            expColumn.Expression = Value
            expressionColumn = expColumn
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The row's colour comes from the second field of the bound row, converted to a string.
    ''' For example, "3" paints the cell with BLUEBrush as both back and fore brush. Any code
    ''' other than "1" to "7" keeps the brushes the grid passed in.
    ''' </summary>
    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)
        Dim drwDrivesRowView As DataRowView
        drwDrivesRowView = CType(source.List(rowNum), DataRowView)

        Dim sCompare As String
        sCompare = CStr(drwDrivesRowView(1))

        Select Case sCompare
            Case "1"
                MyBase.Paint(g, bounds, source, rowNum, REDBrush, REDBrush, alignToRight)


            Case "3"
                MyBase.Paint(g, bounds, source, rowNum, BLUEBrush, BLUEBrush, alignToRight)


            Case "2"
                MyBase.Paint(g, bounds, source, rowNum, Vert_TanBrush, Vert_TanBrush, alignToRight)


            Case "4"
                MyBase.Paint(g, bounds, source, rowNum, MAUVE_OrangeBrush, MAUVE_OrangeBrush, alignToRight)


            Case "5"
                MyBase.Paint(g, bounds, source, rowNum, ROSE_PlumBrush, ROSE_PlumBrush, alignToRight)


            Case "6"
                MyBase.Paint(g, bounds, source, rowNum, LIME_GWBrush, LIME_GWBrush, alignToRight)


            Case "7"
                MyBase.Paint(g, bounds, source, rowNum, NOIRBrush, NOIRBrush, alignToRight)


            Case Else
                MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
        End Select

    End Sub

End Class

'**************************************************************************************
'   Classe DataGridNoActiveCellColumn :
'       permet lors de la selection d'un ligne dans une Grid de ne
'       pas avoire de curseur dans les champs de la ligne selectionée
'**************************************************************************************

Namespace DataGridBrowser
    ''' <summary>
    ''' Lets a grid select whole rows without opening a cell editor. It keeps the same logic as the
    ''' Edit override above, but swallows any exception.
    ''' </summary>
    Public Class DataGridNoActiveCellColumn
        Inherits DataGridTextBoxColumn

        Private SelectedRow As Integer
        Protected Overrides Sub Edit(ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal bounds As System.Drawing.Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)
            ' Errors are swallowed, for example when the column is not yet attached to a table
            ' style or grid. In that case the click does nothing.
            Try
                If (SelectedRow > -1 And SelectedRow < source.List.Count) Then
                    Me.DataGridTableStyle.DataGrid.UnSelect(SelectedRow)

                End If
                SelectedRow = rowNum
                Me.DataGridTableStyle.DataGrid.Select(SelectedRow)

            Catch ex As Exception

            End Try
        End Sub
    End Class
End Namespace

'**************************************************************************************
'   Classe DataGridTextBoxColumnInheritPASCAL : colonne date de la grille de régie
'       -la sélection d'une ligne se fait comme DataGridNoActiveCellColumn
'       -une couleur par ligne selon la période de la ligne (colonne Periode) :
'        passé en rouge orangé comme CBpasse, aujourd'hui en blanc, futur en bleu pâle
'        comme CBfutur, en texte noir
'**************************************************************************************

Public Class DataGridTextBoxColumnInheritPASCAL
    Inherits DataGridBrowser.DataGridNoActiveCellColumn

    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal bounds As System.Drawing.Rectangle, ByVal source As System.Windows.Forms.CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As System.Drawing.Brush, ByVal foreBrush As System.Drawing.Brush, ByVal alignToRight As Boolean)
        Select Case CType(source.List(rowNum), DataRowView)("Periode") & ""
            Case "passe"
                MyBase.Paint(g, bounds, source, rowNum, Brushes.OrangeRed, Brushes.Black, alignToRight)
            Case "present"
                MyBase.Paint(g, bounds, source, rowNum, Brushes.White, Brushes.Black, alignToRight)
            Case "future"
                MyBase.Paint(g, bounds, source, rowNum, Brushes.LightBlue, Brushes.Black, alignToRight)
            Case Else
                MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
        End Select
    End Sub

End Class

'**************************************************************************************
'   Classe CustomDateTimePicker : Permet de redéfinire la méthode ProcessKeyMessage()
'**************************************************************************************

Public Class CustomDateTimePicker
    Inherits DateTimePicker

    ''' <summary>
    ''' Skips the parent's key preview that the base method normally runs first. Each key
    ''' message is passed straight to this control's own KeyDown, KeyPress and KeyUp processing.
    ''' </summary>
    Protected Overrides Function ProcessKeyMessage(ByRef m As System.Windows.Forms.Message) As Boolean
        Return ProcessKeyEventArgs(m)
    End Function

End Class
