Imports System.Drawing.Drawing2D
Public Class FormAssistant
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Width in pixels of every bar and the gap between a bar's left edge and its label; a width of
    ''' zero draws no bar.
    ''' </summary>
    Public Gpoint As Integer

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub FormAssistant_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    Private Sub FormAssistant_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Moves the form so the cursor ends up at its centre: with Width 520 and e.X 300, Left
        ' grows by 300 - 260 = 40.
        Me.Left = Me.Left + e.X - CInt(Me.Width / 2)
        Me.Top = Me.Top + e.Y - CInt(Me.Height / 2)
    End Sub
    Public Sub LeDessin(ByVal sender As Object)
        Dim MacouleurA As Color
        Dim i As Integer
        Dim MonItemLBRegie As String
        Dim lin As Integer
        Dim g As Graphics
        Dim Ephone As String
        Dim Mypen As New Pen(Color.Red, 2)
        Dim mypen1 As New Pen(Color.Gray, 2)
        ' Draws on a Graphics made from sender's handle rather than the paint event's, so sender
        ' must expose Handle.
        g = Graphics.FromHwnd(sender.Handle)

        Dim Mesrect(0) As RectangleF
        Mesrect(0) = New RectangleF(235, 550, Gpoint, 4)
        Dim MaFont As Object = New Font("Small font", 7, FontStyle.Regular)
        For i = 0 To LBRegie.Items.Count - 1
            MonItemLBRegie = CStr(LBRegie.Items(i))
            MacouleurA = Color.Black
            ' Markers not listed here leave the bar black, and LIME is also black.
            Select Case CStr(Extraire(MonItemLBRegie, "|", 10))
                Case "RED"
                    MacouleurA = Color.Red
                Case "BLEU"
                    MacouleurA = Color.Blue
                Case "VERT"
                    MacouleurA = Color.DarkGreen
                Case "LIME"
                    MacouleurA = Color.Black
                Case "MAUVE"
                    MacouleurA = Color.Purple
                Case "ROSE"
                    MacouleurA = Color.Plum
            End Select

            ' Maps this field to a baseline in 10-pixel bands; values outside 15 to 460 are kept
            ' unchanged as the baseline.
            lin = CInt(Extraire(MonItemLBRegie, "|", 9))
            Select Case lin
                Case 15 To 174
                    lin = 535
                Case 175 To 261
                    lin = 545
                Case 262 To 348
                    lin = 555
                Case 349 To 435
                    lin = 565
                Case 436 To 460
                    lin = 575
            End Select

            g.DrawEllipse(mypen1, New Rectangle(15, 520, 450, 60))

            ' Each entry sits 8 pixels above the one before: a value of 200 gives baseline 545, so
            ' item 2 is drawn at y 545 - 24 = 521, 4 pixels tall.
            Using MaBrosse As New SolidBrush(MacouleurA)
                g.FillRectangle(MaBrosse, New Rectangle(CInt(Extraire(MonItemLBRegie, "|", 8)), lin - (i + 1) * 8, Gpoint, 4))
            End Using
            Ephone = ""
            ' Reference entries get a label prefix and a 1-pixel line along the top of the bar.
            If Extraire(MonItemLBRegie, "|", 7) = "R" Then
                Ephone = "Ref: "
                g.DrawLine(Pens.Black, CInt(Extraire(MonItemLBRegie, "|", 8)), lin - (i + 1) * 8, CInt(Extraire(MonItemLBRegie, "|", 8)) + Gpoint, lin - (i + 1) * 8 + 1)
            End If
            ' The label starts where the bar ends and sits 4 pixels higher than the bar.
            g.DrawString(CStr(Ephone & Extraire(MonItemLBRegie, "  ", 1)), CType(MaFont, Font), Brushes.Black, CInt(Extraire(MonItemLBRegie, "|", 8)) + Gpoint, lin - 4 - (i + 1) * 8, New StringFormat())
        Next
        CType(MaFont, Font).Dispose()
        Mypen.Dispose()
        mypen1.Dispose()
        g.Dispose()
    End Sub
    Private Sub FormAssistant_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        LeDessin(sender)
    End Sub
    ''' <summary>
    ''' Closes on the form's own Click, which is raised by clicks on its uncovered background.
    ''' </summary>
    Private Sub FormAssistant_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        Me.Close()
    End Sub
End Class
