' Answers the program's modal windows from the tests, as a user would.
Public Module Fenetres
    ''' <summary>
    ''' Runs action once on the first open form of type T, for example while a ShowDialog opens it.
    ''' It waits for the message loop's Idle, which Mono does not raise while a window is still
    ''' being mapped or unmapped, and posts the action to that loop.
    ''' </summary>
    Public Sub Repondre(Of T As Form)(ByVal action As Action(Of T))
        Dim guetteur As EventHandler = Nothing
        guetteur = Sub()
                       For Each f As Form In Application.OpenForms
                           If TypeOf f Is T AndAlso f.Visible Then
                               RemoveHandler Application.Idle, guetteur
                               Dim fenetre As T = DirectCast(f, T)
                               fenetre.BeginInvoke(New MethodInvoker(Sub() action(fenetre)))
                               Exit For
                           End If
                       Next
                   End Sub
        AddHandler Application.Idle, guetteur
    End Sub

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
        ' One main window per run in the program: the Régie grid of an earlier test's window goes.
        Module1.DGRegie = Nothing
        Module1.FinDeLoader = False
        Repondre(Of FormOuvrir)(Sub(f) f.Button1.PerformClick())
        Dim principale As New Form1
        principale.Show()
        Attendre()
        Return principale
    End Function
End Module
