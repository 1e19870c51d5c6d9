' Maintains the Taureaux table of numbered entries, each with an ID, a description and a flag,
' keyed by an integer Ind column. To add a row, the class first asks IndexSuivant for the next Ind
' on a separate connection and then inserts with that number, so Ind grows from the current
' maximum. Modifying and deleting both locate the row by Ind. Each method opens and closes its own
' connection, and OleDb errors on insert, update and delete are shown in a message box and logged
' instead of being thrown.
Imports System.Data.OleDb

Public Class Taureaux : Inherits DSA

      Protected Shared NomDelaTable As String = "Taureaux"

    ''' <summary>
    ''' Does nothing: unlike the settings classes, Taureaux loads no data at construction.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Returns one more than the largest Ind, or 1 when the table is empty, because Max over no
    ''' rows is null and the iif replaces it. Example: Ind values 3, 5 and 8 give 9.
    ''' </summary>
    Protected Function IndexSuivant() As Long

        Dim OleCnt As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        Dim OleCmd As OleDbCommand
        Dim ncl As Long = 0

        OleCnt.Open()
        Try
            OleCmd = New OleDbCommand("SELECT  iif(( Max(Ind)+1) is null ,1, Max(Ind)+1) FROM " & NomDelaTable & " ", OleCnt)
            ncl = CInt(OleCmd.ExecuteScalar)
        Finally
            OleCnt.Close()
        End Try

        Return ncl

    End Function

    ''' <summary>
    ''' Removes every row of the table; afterwards IndexSuivant starts again at 1.
    ''' </summary>
    Public Sub EffacerTousLesEnregistrements()

        Dim OleCmd As OleDbCommand
        Dim cnt As OleDbConnection

        cnt = ConnectFichierTroupeau(NomFichierTroupeau)
        cnt.Open()
        Try
            OleCmd = New OleDbCommand("DELETE * FROM " & NomDelaTable & " ", cnt)
            OleCmd.ExecuteNonQuery()
        Finally
            cnt.Close()
        End Try


    End Sub

    ''' <summary>
    ''' ValIndex fills the ID column, not Ind; Ind always comes from IndexSuivant, computed just
    ''' before the insert.
    ''' </summary>
    Public Sub ajouterUnEnregistrement(ByVal ValIndex As String, ByVal ValDesc As String, ByVal ValFlag As String)

        Dim ncl As String = CStr(IndexSuivant)
        Dim strSQLInsert As String = "INSERT INTO " & NomDelaTable & "  ( [Ind],[ID], [Desc], Flag ) "
        strSQLInsert &= "Values (""" & ncl & """,?,?,?)"
        Dim oleConn As OleDbConnection
        Dim oleCmd As OleDbCommand

        oleConn = ConnectFichierTroupeau(NomFichierTroupeau)
        oleConn.Open()

        oleCmd = New OleDbCommand(strSQLInsert, oleConn)
        oleCmd.CommandText = strSQLInsert
        ' OleDb parameters are positional: their names are ignored, and they fill the ? marks in
        ' the order they are added, here ID, Desc, then Flag.
        oleCmd.Parameters.AddWithValue("@ID", ValIndex)
        oleCmd.Parameters.AddWithValue("@Desc", ValDesc)
        oleCmd.Parameters.AddWithValue("@Flag", ValFlag)

        Try
            oleCmd.ExecuteNonQuery()
        Catch oleExp As OleDbException
            ' Only OleDbException is caught. It is reported and logged, and the method then
            ' returns without rethrowing.
            MsgBox(oleExp.Message & " " & oleExp.Source & vbCrLf & _
              " La fonction ajouterUnEnregistrement() a échoué. " & vbCrLf & _
              "SQL: " & strSQLInsert, MsgBoxStyle.Critical, "Message d'erreur")

            Outils.ErrorLOG(oleExp.Message & " " & oleExp.Source & _
                " La fonction ajouterUnEnregistrement() a échoué. SQL: " & strSQLInsert)
        Finally
            oleConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Rewrites ID, Desc and Flag of the row whose Ind equals indActiv. indActiv must be numeric
    ''' text because CLng converts it, e.g. "12" to 12.
    ''' </summary>
    Public Sub modifierUnEnregistrement(ByVal ValID As String, ByVal ValDesc As String, ByVal indActiv As String, ByVal ValFlag As String)

        Dim strSQLUPDATE As String = "UPDATE " & NomDelaTable & " "
        strSQLUPDATE &= "Set [ID]=? , [Desc]=?  , [Flag]=? "
        strSQLUPDATE &= "Where Ind=?"

        Dim oleConn As OleDbConnection
        Dim oleCmd As OleDbCommand

        oleConn = ConnectFichierTroupeau(NomFichierTroupeau)
        oleConn.Open()


        oleCmd = New OleDbCommand(strSQLUPDATE, oleConn)
        oleCmd.CommandText = strSQLUPDATE
        oleCmd.Parameters.AddWithValue("@ID", ValID)
        oleCmd.Parameters.AddWithValue("@Desc", ValDesc)
        oleCmd.Parameters.AddWithValue("@Flag", ValFlag)
        ' Added last to match the ? in the WHERE clause, which comes after the three SET markers.
        oleCmd.Parameters.AddWithValue("@Ind", CLng(indActiv))


        Try
            oleCmd.ExecuteNonQuery()
        Catch oleExp As OleDbException
            MsgBox(oleExp.Message & " " & oleExp.Source & vbCrLf & _
              " La fonction modifierUnEnregistrement() a échoué. " & vbCrLf & _
              "SQL: " & strSQLUPDATE, MsgBoxStyle.Critical, "Message d'erreur")

            Outils.ErrorLOG(oleExp.Message & " " & oleExp.Source & _
                 " La fonction modifierUnEnregistrement() a échoué. SQL: " & strSQLUPDATE)
        Finally
            oleConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' indActiv goes directly into the WHERE text, so it must be the numeric Ind, e.g. "8" gives
    ''' WHERE (Ind=8). An Ind that matches no row deletes nothing.
    ''' </summary>
    Public Sub supprimerUnEnregistrement(ByVal indActiv As String)

        Dim oleConn As OleDbConnection
        Dim oleCmd As OleDbCommand
        Dim strSQLDelete As String = "DELETE * FROM " & NomDelaTable & " WHERE (Ind=" & indActiv & ") "

        oleConn = ConnectFichierTroupeau(NomFichierTroupeau)
        oleConn.Open()

        oleCmd = New OleDbCommand(strSQLDelete, oleConn)
        oleCmd.CommandText = strSQLDelete


        Try
            oleCmd.ExecuteNonQuery()
        Catch oleExp As OleDbException
            MsgBox(oleExp.Message & " " & oleExp.Source & vbCrLf & _
              " La fonction supprimerUnEnregistrement() a échoué. " & vbCrLf & _
              "SQL: " & strSQLDelete, MsgBoxStyle.Critical, "Message d'erreur")

            Outils.ErrorLOG(oleExp.Message & " " & oleExp.Source & _
              " La fonction supprimerUnEnregistrement() a échoué. SQL: " & strSQLDelete)
        Finally
            oleConn.Close()
        End Try

    End Sub


End Class
