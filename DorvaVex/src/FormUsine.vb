Imports ClassText

Public Class FormUsine
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        AddHandler MyBase.Load, AddressOf FormUsine_Load
    End Sub

    ''' <summary>
    ''' Closes the window when the key value is 27 (Escape) or when Ctrl+D is pressed.
    ''' </summary>
    Private Sub FormUsine_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = CStr(27) Then
            Me.Close()
        End If
        If e.Control Then
            If e.KeyCode = Keys.D Then
                Me.Close()
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Places the timeline on the form, joins its hover labels and the Escape/Ctrl+D keys, then
    ''' loads the Regie rows of the window and draws page 1.
    ''' </summary>
    Private Sub FormUsine_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor
        Me.BackColor = cool
        uneRegieVie.Parent = Me
        uneRegieVie.Top = 10
        uneRegieVie.Left = 0
        ' Moving over the background or over the labels hides the labels that a point showed.
        AddHandler uneRegieVie.MouseMove, AddressOf uneRegieVie.Interne_MouseMove
        AddHandler uneRegieVie.LB_flot.MouseMove, AddressOf uneRegieVie.Interne_LB_flot_MouseMove
        AddHandler uneRegieVie.LB_dateF.MouseMove, AddressOf uneRegieVie.Interne_LB_flot_MouseMove
        ' A point sends Escape back to uneRegieVie, which gets the focus; Escape there closes.
        AddHandler uneRegieVie.KeyDown, AddressOf FormUsine_KeyDown
        AddHandler MyBase.KeyDown, AddressOf FormUsine_KeyDown

        uneRegieVie.ChargerLesInfos(Me)
        ClassVieRegie.Page = 1
        uneRegieVie.AfficheGraphique(Nothing, ClassVie.gPoint, "", 2006)
        Label1.Text = ClassVieRegie.Page.ToString + "/" + ClassVieRegie.PageMAX.ToString
        uneRegieVie.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub FormUsine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Click
    End Sub

    ''' <summary>
    ''' Moves one page forward. Page and PageMAX are shared on ClassVieRegie, so Page is raised and
    ''' then clamped: at page 3 of 3 it becomes 4, is set back to 3, and the same page is redrawn.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        ClassVieRegie.Page = ClassVieRegie.Page + 1
        If ClassVieRegie.Page > ClassVieRegie.PageMAX Then ClassVieRegie.Page = ClassVieRegie.PageMAX
        uneRegieVie.AfficheGraphique(Nothing, ClassVie.gPoint, "", 2006)
        Label1.Text = ClassVieRegie.Page.ToString + "/" + ClassVieRegie.PageMAX.ToString
        ' Gives focus back to uneRegieVie after each redraw.
        uneRegieVie.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Moves one page back, clamped at 1, so page 1 stays on page 1. Here the label is updated
    ''' before the redraw, whereas Button1_Click updates it after.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Cursor = Cursors.WaitCursor
        ClassVieRegie.Page = ClassVieRegie.Page - 1
        If ClassVieRegie.Page < 1 Then ClassVieRegie.Page = 1
        Label1.Text = ClassVieRegie.Page.ToString + "/" + ClassVieRegie.PageMAX.ToString
        uneRegieVie.AfficheGraphique(Nothing, ClassVie.gPoint, "", 2006)
        uneRegieVie.Focus()
        Me.Cursor = Cursors.Default
    End Sub

End Class
