Public Class Form_CALL_DLL

    ''' <summary>
    ''' Same getfile2 export name, but from intercom.DLL, exposed here as getfile.
    ''' </summary>
    Declare Unicode Function getfile Lib "intercom.DLL" Alias "getfile2" (ByVal classname As String) As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Sub DonneesPATLQ()

        ' On exécute la DLL (Expert Array)
        Dim cc As String
        cc = "c:\DorvaVex\DB\" & LeTroup

        Dim c As String
        ' The returned string is discarded and no exception is caught, so a failing call
        ' propagates to the caller.
        c = getfile(cc)

    End Sub

    Private Sub Form_CALL_DLL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
