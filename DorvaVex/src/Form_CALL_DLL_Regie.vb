Public Class Form_CALL_DLL_Regie

    ''' <summary>
    ''' Calls the getfile2 export of InterComChal.dll; Unicode marshals the path as a UTF-16 string.
    ''' </summary>
    Declare Unicode Function getfile2 Lib "InterComChal.dll" Alias "getfile2" (ByVal classname As String) As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Function AppelDLL() As String

        ' On exécute la DLL (Expert Array)
        Dim cc As String
        cc = "c:\DorvaVex\DB\" & LeTroup

        Dim c As String
        Try
            c = getfile2(cc)
        Catch ex As Exception
            Return ex.Message
        End Try

        ' A failed call returns its error message above; only an empty result from the DLL
        ' returns "Ok".
        If c = "" Then
            c = "Ok"
        End If

        AppelDLL = c
    End Function

End Class
