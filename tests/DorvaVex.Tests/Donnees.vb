' The data folder of the tests: a new folder holding C:/DorvaVex/ with the files installed with
' the program, made the current folder as the start command does, and a herd file made by
' Form_InstalFichier's own code.
Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Donnees
    Public Function NouveauDossier() As String
        Dim dossier As String = Path.Combine(Path.GetTempPath(), "dorvavex-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(dossier, "C:/DorvaVex"))
        Dim installes As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../DorvaVex/install")
        For Each f As String In Directory.GetFiles(installes)
            File.Copy(f, Path.Combine(dossier, "C:/DorvaVex", Path.GetFileName(f)))
        Next
        Directory.SetCurrentDirectory(dossier)
        GarderDesFinaliseurs()
        Return dossier
    End Function

    ''' <summary>
    ''' A new data folder with the herd file a&lt;numero&gt;.dsa, chosen as the program's herd and
    ''' recorded as its last herd (registry FT), so FormOuvrir preselects it without the one-herd warning.
    ''' </summary>
    Public Function NouveauTroupeau(ByVal numero As String) As String
        Dim dossier As String = NouveauDossier()
        Call New Form_InstalFichier().CreerFichierTroupeau(numero, "Troupeau " & numero, "Producteur " & numero)
        Module1.LeTroup = "a" & numero & ".dsa"
        EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "FT", Module1.LeTroup)
        Return dossier
    End Function

    ''' <summary>
    ''' Runs sql on the program's herd, its ? marks bound to valeurs in order, and returns the first
    ''' value it reads (Nothing when it reads none).
    ''' </summary>
    Public Function Executer(ByVal sql As String, ByVal ParamArray valeurs As Object()) As Object
        Dim cnx As OleDb.OleDbConnection = ClassDSAConnextion.ConnectToTroupeau()
        cnx.Open()
        Try
            Dim cmd As New OleDb.OleDbCommand(sql, cnx)
            For Each v As Object In valeurs
                cmd.Parameters.AddWithValue("?", v)
            Next
            Return cmd.ExecuteScalar()
        Finally
            cnx.Close()
        End Try
    End Function

    ''' <summary>The program's day number of a date (ClasseDSA.DSADate.DateToJulien).</summary>
    Public Function Jour(ByVal d As Date) As Integer
        Return CInt(ClassDSADate.DateToJulien(Format(d, "dd-MM-yyyy")))
    End Function

    ''' <summary>The program's day number of the day n days before today.</summary>
    Public Function Jour(ByVal n As Integer) As Integer
        Return Jour(Date.Today.AddDays(-n))
    End Function
End Module
