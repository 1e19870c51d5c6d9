' Answers the program's modal windows from the tests, as a user would.
Public Module Fenetres
    ''' <summary>
    ''' Runs action once on the first open form of type T, for example while a ShowDialog opens it.
    ''' It waits for the message loop's Idle, which Mono does not raise while a window is still
    ''' being mapped or unmapped, and posts the action to that loop.
    ''' </summary>
    Public Sub Repondre(Of T As Form)(ByVal action As Action(Of T))
        Guetter(Function(f) TypeOf f Is T, Sub(f) action(DirectCast(f, T)))
    End Sub

    ' The dialogs that the test answered through Dialogue. Mono's ShowDialog makes the active
    ' window their owner without listing them in its OwnedForms; one left to the finalizer lays out
    ' its owner there, whose fonts may already be finalized, and the exception ends the process.
    Private ReadOnly dialogues As New List(Of Form)

    ''' <summary>Repondre, keeping the dialog to dispose of with the main window (FermerForm1).</summary>
    Public Sub Dialogue(Of T As Form)(ByVal action As Action(Of T))
        Repondre(Of T)(Sub(f)
                           dialogues.Add(f)
                           action(f)
                       End Sub)
    End Sub

    ''' <summary>Closes the dialogs answered through Dialogue, then the main window, and leaves no grid of it in Module1.</summary>
    Public Sub FermerForm1(ByVal principale As Form1)
        For Each f As Form In dialogues
            f.Dispose()
        Next
        dialogues.Clear()
        principale.Dispose()
        Module1.DGRegie = Nothing
    End Sub

    ''' <summary>
    ''' Runs action on the first visible form whose type is named nom, as Repondre does for a type:
    ''' Mono's message box and file or print dialogs are forms of its own non-public types.
    ''' Returns the watcher, to remove when no such form came.
    ''' </summary>
    Public Function RepondreA(ByVal nom As String, ByVal action As Action(Of Form)) As EventHandler
        Return Guetter(Function(f) f.GetType().Name = nom, action)
    End Function

    ''' <summary>Answers the next message box with reponse, handing its text to lu when given.</summary>
    Public Function RepondreMessage(ByVal reponse As DialogResult, Optional ByVal lu As Action(Of String) = Nothing) As EventHandler
        Return RepondreA("MessageBoxForm", Sub(f)
                                               If lu IsNot Nothing Then lu(TexteDuMessage(f))
                                               f.DialogResult = reponse
                                           End Sub)
    End Function

    ''' <summary>The text of Mono's message box window.</summary>
    Public Function TexteDuMessage(ByVal boite As Form) As String
        Return CStr(boite.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(boite))
    End Function

    ''' <summary>Presses OK (or Save) in the next print or file dialog.</summary>
    Public Function RepondreDialogue() As EventHandler
        Return RepondreA("DialogForm", Sub(f) CType(f.AcceptButton, Button).PerformClick())
    End Function

    ''' <summary>Answers the next file dialog with the file nom, typed in its name box and confirmed.</summary>
    Public Function RepondreFichier(ByVal nom As String) As EventHandler
        Dim champ As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Return RepondreA("DialogForm", Sub(f)
                                           Dim dialogue As Object = f.GetType().GetField("owner", champ).GetValue(f)
                                           CType(GetType(FileDialog).GetField("fileNameComboBox", champ).GetValue(dialogue), ComboBox).Text = nom
                                           CType(GetType(FileDialog).GetField("openSaveButton", champ).GetValue(dialogue), Button).PerformClick()
                                       End Sub)
    End Function

    ''' <summary>Raises a control's event through its protected On... method, as the mouse or keyboard would.</summary>
    Public Sub Declencher(ByVal ctl As Object, ByVal methode As String, ByVal e As EventArgs)
        ctl.GetType().GetMethod(methode, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, New Type() {e.GetType()}, Nothing).Invoke(ctl, New Object() {e})
    End Sub

    ''' <summary>Clicks row ligne of a grid, in its second column, as the mouse would (button down, then up).</summary>
    Public Sub Cliquer(ByVal grille As DataGrid, ByVal ligne As Integer)
        Dim cellule As Drawing.Rectangle = grille.GetCellBounds(ligne, 1)
        For Each methode As String In {"OnMouseDown", "OnMouseUp"}
            Declencher(grille, methode, New MouseEventArgs(MouseButtons.Left, 1, cellule.X + 2, cellule.Y + 2, 0))
        Next
        Attendre(100)
    End Sub

    ''' <summary>Whether a grid's cell, as the screen shows it, holds more than one colour: its text drawn on its background.</summary>
    Public Function Lisible(ByVal grille As DataGrid, ByVal ligne As Integer, ByVal colonne As Integer) As Boolean
        Dim cellule As Drawing.Rectangle = grille.GetCellBounds(ligne, colonne)
        cellule.Inflate(-2, -2)
        Using image As Drawing.Bitmap = RegieTests.Ecran(grille)
            Dim fond As Drawing.Color = image.GetPixel(cellule.Left, cellule.Top)
            For x As Integer = cellule.Left To cellule.Right
                For y As Integer = cellule.Top To cellule.Bottom
                    If image.GetPixel(x, y) <> fond Then Return True
                Next
            Next
        End Using
        Return False
    End Function

    Private Function Guetter(ByVal voulue As Func(Of Form, Boolean), ByVal action As Action(Of Form)) As EventHandler
        Dim guetteur As EventHandler = Nothing
        guetteur = Sub()
                       For Each f As Form In Application.OpenForms
                           If voulue(f) AndAlso f.Visible Then
                               RemoveHandler Application.Idle, guetteur
                               Dim fenetre As Form = f
                               fenetre.BeginInvoke(New MethodInvoker(Sub() action(fenetre)))
                               Exit For
                           End If
                       Next
                   End Sub
        AddHandler Application.Idle, guetteur
        Return guetteur
    End Function

    Private guetteurFinaliseurs As EventHandler

    ''' <summary>
    ''' Keeps every window that opens from its finalizer. The tests leave dialogs undisposed once
    ''' their main window is gone; Mono's finalizer then lays such a window out with fonts already
    ''' finalized, and the GDI+ error ends the test process.
    ''' </summary>
    Public Sub GarderDesFinaliseurs()
        If guetteurFinaliseurs IsNot Nothing Then Exit Sub
        guetteurFinaliseurs = Sub()
                                  For Each f As Form In Application.OpenForms
                                      GC.SuppressFinalize(f)
                                  Next
                              End Sub
        AddHandler Application.Idle, guetteurFinaliseurs
    End Sub

    ''' <summary>Lets the windows' pending events and paints run.</summary>
    Public Sub Attendre(Optional ByVal millisecondes As Integer = 200)
        Dim fin As Date = Date.Now.AddMilliseconds(millisecondes)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Date.Now < fin
    End Sub

    ''' <summary>
    ''' Creates the main window as Main does after its checks, choosing the herd in FormOuvrir with
    ''' its OK button, and shows it.
    ''' </summary>
    Public Function OuvrirForm1() As Form1
        ' One main window per run in the program: the current animal and the Régie grid of an
        ' earlier test's window go.
        Form1.vaani = Nothing
        Module1.DGRegie = Nothing
        Module1.FinDeLoader = False
        Repondre(Of FormOuvrir)(Sub(f) f.Button1.PerformClick())
        Dim principale As New Form1
        principale.Show()
        Attendre()
        Return principale
    End Function
End Module
