' Defines data-access classes that derive from DSA, each bound to one table of the herd file
' through a shared NomDelaTable field. Every method gets a connection from
' ConnectFichierTroupeau(NomFichierTroupeau), opens it, runs a single OleDb command and closes it
' in a Finally block, so a connection never spans two calls. The insert methods of Medic and
' Protocole first call IndexSuivant on a separate connection to compute the next Ind key, then run
' the insert. The add, modify and delete methods catch OleDbException, show it in a message box
' and log it through ErrorLOG instead of rethrowing. Several classes declare nothing but their
' table name.
Imports System.Data.OleDb
Imports Planempl


''' <summary>
''' Maps the Medic table, whose rows carry an Ind key, an Index, a Desc and a Flag; the key is never
''' supplied by the caller but derived through IndexSuivant.
''' </summary>
Public Class Medic
    Inherits DSA

    ''' <summary>
    ''' Shared, so there is one value per class, and every statement in Medic concatenates it into
    ''' its SQL, so changing it retargets all of them at once.
    ''' </summary>
    Protected Shared NomDelaTable As String = "Medic"

    '*****************************************************
    Protected Function IndexSuivant() As Long
        '/// <remarks>Retourne la valeur d'index suivante de la table disponible pour insertion</remarks>
        Dim objCommand As OleDbCommand
        Dim objConnection As OleDbConnection

        ' Runs on its own connection, which is closed before the caller opens another one to
        ' insert, so the computed key is fixed before the insert starts.
        objConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        Dim mIndex As Long = 0
        objConnection.Open()
        Try
            ' The next key is the largest Ind plus one, e.g. rows with Ind 1, 2 and 5 give 6; on
            ' an empty table Max yields Null, so the iif returns 1.
            objCommand = New OleDbCommand("SELECT  iif(( Max(Ind)+1) is null ,1, Max(Ind)+1) FROM " & NomDelaTable & " ", objConnection)
            ' ExecuteScalar returns the first column of the single result row, and CInt converts
            ' it to Integer before it is widened to the Long result, so the key must stay within
            ' the Integer range for the conversion to succeed.
            mIndex = CInt(objCommand.ExecuteScalar())
        Finally
            objConnection.Close()
        End Try
        Return mIndex
    End Function
    '*****************************************************
    ' *** appeler la fonction EfffacerTousLesEnregistrement() au début de la modification du Plan de marche ..
    Public Sub EffacerTousLesEnregistrements()
        Dim objCommand As OleDbCommand
        Dim objConnection As OleDbConnection


        ' Deletes every row in one statement; there is no Catch here, so an OleDbException reaches
        ' the caller while Finally still closes the connection.
        objConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        objConnection.Open()
        Try
            objCommand = New OleDbCommand("DELETE * FROM " & NomDelaTable & " ", objConnection)
            objCommand.ExecuteNonQuery()
        Finally
            objConnection.Close()
        End Try

    End Sub
    '*****************************************************
    Public Sub ajouterUnEnregistrement(ByVal ValIndex As String, ByVal ValDesc As String)

        ' The Long from IndexSuivant is turned into text so it can be spliced into the SQL string
        ' below.
        Dim IndSuiv As _
             String = IndexSuivant()


        Dim stm As String


        ' The key goes in as a double-quoted literal, Index and Desc go through ? placeholders,
        ' and Flag is always the literal 'x' for rows added here.
        stm = "INSERT INTO " & NomDelaTable & "  ( [Ind],[Index], [Desc], Flag ) " & _
            "Values (""" & IndSuiv & """,?,?,'x')"


        Dim objConnection As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        '    Open the connection
        objConnection.Open()
        '    Create a command object
        Dim objCommand As New OleDbCommand(stm, objConnection)
        objCommand.CommandText = stm
        ' OleDb binds ? placeholders by position, not by the names given here, so these calls must
        ' stay in the same order as the ? marks in stm: Index first, then Desc.
        objCommand.Parameters.AddWithValue("@Index", ValIndex)
        objCommand.Parameters.AddWithValue("@Desc", ValDesc)
        Try

            '    Execute the query
            objCommand.ExecuteNonQuery()


        Catch excError As OleDbException
            '    Show error message
            MsgBox(excError.Message & " " & excError.Source _
             & vbCrLf & " La fonction ajouterUnEnregistrement() a échoué. " & vbCrLf & "SQL: " & stm, MsgBoxStyle.Critical, "Message d'erreur")
            ' The failure is shown and logged together with the SQL text but not rethrown, so the
            ' method returns normally even when no row was added.
            ErrorLOG(excError.Message & " " & excError.Source & " La fonction ajouterUnEnregistrement() a échoué. SQL: " & stm)
        Finally
            '    Close the connection
            objConnection.Close()
        End Try
    End Sub
    '*****************************************************
    Public Sub modifierUnEnregistrement(ByVal ValIndex As String, ByVal ValDesc As String, ByVal indActiv As String)

        Dim stm As String
        ' Updates Index and Desc of the row whose Ind equals indActiv; Ind itself is never changed
        ' by this method.
        stm = "UPDATE " & NomDelaTable & " "
        stm = stm & "Set [Index]=? , [Desc]=?  "
        stm = stm & "Where Ind=?"
        Dim objConnection As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        '    Open the connection
        objConnection.Open()
        '    Create a command object
        Dim objCommand As New OleDbCommand(stm, objConnection)
        objCommand.CommandText = stm
        objCommand.Parameters.AddWithValue("@Index", ValIndex)
        objCommand.Parameters.AddWithValue("@Desc", ValDesc)
        ' CLng runs before the Try, so non-numeric text such as "abc" raises an
        ' InvalidCastException to the caller rather than reaching the message box; Ind is added
        ' last to match the ? in the Where clause.
        objCommand.Parameters.AddWithValue("@Ind", CLng(indActiv))
        Try

            '    Execute the query
            objCommand.ExecuteNonQuery()


        Catch excError As OleDbException
            '    Show error message
            MsgBox(excError.Message & " " & excError.Source _
             & vbCrLf & " La fonction modifierUnEnregistrement() a échoué. " & vbCrLf & "SQL: " & stm, MsgBoxStyle.Critical, "Message d'erreur")
            ErrorLOG(excError.Message & " " & excError.Source & " La fonction modifierUnEnregistrement() a échoué. SQL: " & stm)
        Finally
            '    Close the connection
            objConnection.Close()
        End Try

    End Sub

    '*****************************************************
    Public Sub supprimerUnEnregistrement(ByVal indActiv As String)

        Dim stm As String
        ' indActiv is concatenated straight into the Where clause, so it must be the numeric text
        ' of an Ind, e.g. "12" gives WHERE (Ind=12); a value matching no row deletes nothing and
        ' raises no error.
        stm = "DELETE * FROM " & NomDelaTable & " WHERE (Ind=" & indActiv & ") "
        Dim objConnection As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        '    Open the connection
        objConnection.Open()
        '    Create a command object
        Dim objCommand As New OleDbCommand(stm, objConnection)
        objCommand.CommandText = stm
        Try

            '    Execute the query
            objCommand.ExecuteNonQuery()


        Catch excError As OleDbException
            '    Show error message
            MsgBox(excError.Message & " " & excError.Source _
             & vbCrLf & " La fonction supprimerUnEnregistrement() a échoué. " & vbCrLf & "SQL: " & stm, MsgBoxStyle.Critical, "Message d'erreur")
            ErrorLOG(excError.Message & " " & excError.Source & " La fonction supprimerUnEnregistrement() a échoué. SQL: " & stm)
        Finally
            '    Close the connection
            objConnection.Close()
        End Try
    End Sub

End Class

'*****************************************************
'*****************************************************
Public Class Protocole
    Inherits DSA

    ''' <summary>
    ''' Same pattern as Medic for the Protocole table, whose rows carry Nom, Description, Protocole
    ''' and Flag, with Flag supplied by the caller instead of fixed.
    ''' </summary>
    Protected Shared NomDelaTable As String = "Protocole"

    '*****************************************************
    Protected Function IndexSuivant() As Long
        '/// <remarks>Retourne la valeur d'index suivante de la table disponible pour insertion</remarks>
        Dim objCommand As OleDbCommand
        Dim objConnection As OleDbConnection

        objConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        Dim mIndex As Long = 0
        objConnection.Open()
        Try
            ' Same key rule as Medic: Max(Ind)+1, or 1 when the table is empty.
            objCommand = New OleDbCommand("SELECT  iif(( Max(Ind)+1) is null ,1, Max(Ind)+1) FROM " & NomDelaTable & " ", objConnection)
            mIndex = CInt(objCommand.ExecuteScalar())
        Finally
            objConnection.Close()
        End Try
        Return mIndex
    End Function
    '*****************************************************
    '*****************************************************
    ' *** appeler la fonction EfffacerTousLesEnregistrement() au début de la modification du Plan de marche ..
    Public Sub EffacerTousLesEnregistrements()
        Dim objCommand As OleDbCommand
        Dim objConnection As OleDbConnection


        ' Removes every row; only Finally runs on failure, so exceptions reach the caller.
        objConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        objConnection.Open()
        Try
            objCommand = New OleDbCommand("DELETE * FROM " & NomDelaTable & " ", objConnection)
            objCommand.ExecuteNonQuery()
        Finally
            objConnection.Close()
        End Try

    End Sub
    '*****************************************************
    Public Sub ajouterUnEnregistrement(ByVal ValNom As String, ByVal ValDesc As String, ByVal ValProtocol As String, ByVal ValFlag As String)

        ' Computed on a separate connection before the insert connection opens.
        Dim IndSuiv As _
              String = IndexSuivant()


        Dim stm As String


        ' Four placeholders are bound positionally in the order Nom, Description, Protocole, Flag;
        ' Ind again goes in as a quoted literal.
        stm = "INSERT INTO " & NomDelaTable & "  ( [Ind],[Nom],[Description],[Protocole], Flag ) " & _
            "Values (""" & IndSuiv & """,?,?,?,?)"


        Dim objConnection As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        '    Open the connection
        objConnection.Open()
        '    Create a command object
        Dim objCommand As New OleDbCommand(stm, objConnection)
        objCommand.CommandText = stm
        objCommand.Parameters.AddWithValue("@Nom", ValNom)
        objCommand.Parameters.AddWithValue("@Description", ValDesc)
        objCommand.Parameters.AddWithValue("@Protocole", ValProtocol)
        objCommand.Parameters.AddWithValue("@Flag", ValFlag)
        Try

            '    Execute the query
            objCommand.ExecuteNonQuery()


        Catch excError As OleDbException
            '    Show error message
            MsgBox(excError.Message & " " & excError.Source _
             & vbCrLf & " La fonction ajouterUnEnregistrement() a échoué. " & vbCrLf & "SQL: " & stm, MsgBoxStyle.Critical, "Message d'erreur")
            ErrorLOG(excError.Message & " " & excError.Source & " La fonction ajouterUnEnregistrement() a échoué. SQL: " & stm)
        Finally
            '    Close the connection
            objConnection.Close()
        End Try
    End Sub
    '*****************************************************
    Public Sub modifierUnEnregistrement(ByVal ValNom As String, ByVal ValDesc As String, ByVal ValProtocol As String, ByVal indActiv As String, ByVal ValFlag As String)

        Dim stm As String
        stm = "UPDATE " & NomDelaTable & " "
        ' Rewrites all four data columns, Flag included; the parameters below must follow this
        ' order and end with Ind for the Where clause.
        stm = stm & "Set [Nom]=? , [Description]=? , [Protocole]=?  , [Flag]=? "
        stm = stm & "Where Ind=?"
        Dim objConnection As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        '    Open the connection
        objConnection.Open()
        '    Create a command object
        Dim objCommand As New OleDbCommand(stm, objConnection)
        objCommand.CommandText = stm
        objCommand.Parameters.AddWithValue("@Nom", ValNom)
        objCommand.Parameters.AddWithValue("@Description", ValDesc)
        objCommand.Parameters.AddWithValue("@Protocole", ValProtocol)
        objCommand.Parameters.AddWithValue("@Flag", ValFlag)
        ' CLng runs before the Try, so a non-numeric indActiv surfaces as an exception to the
        ' caller instead of the message box.
        objCommand.Parameters.AddWithValue("@Ind", CLng(indActiv))
        Try

            '    Execute the query
            objCommand.ExecuteNonQuery()


        Catch excError As OleDbException
            '    Show error message
            MsgBox(excError.Message & " " & excError.Source _
             & vbCrLf & " La fonction modifierUnEnregistrement() a échoué. " & vbCrLf & "SQL: " & stm, MsgBoxStyle.Critical, "Message d'erreur")
            ErrorLOG(excError.Message & " " & excError.Source & " La fonction modifierUnEnregistrement() a échoué. SQL: " & stm)
        Finally
            '    Close the connection
            objConnection.Close()
        End Try

    End Sub
    '*****************************************************
    Public Sub supprimerUnEnregistrement(ByVal indActiv As String)

        Dim stm As String
        ' Same direct splice as in Medic, so indActiv must be numeric text naming an Ind.
        stm = "DELETE * FROM " & NomDelaTable & " WHERE (Ind=" & indActiv & ") "
        Dim objConnection As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        '    Open the connection
        objConnection.Open()
        '    Create a command object
        Dim objCommand As New OleDbCommand(stm, objConnection)
        objCommand.CommandText = stm
        Try

            '    Execute the query
            objCommand.ExecuteNonQuery()


        Catch excError As OleDbException
            '    Show error message
            MsgBox(excError.Message & " " & excError.Source _
             & vbCrLf & " La fonction supprimerUnEnregistrement() a échoué. " & vbCrLf & "SQL: " & stm, MsgBoxStyle.Critical, "Message d'erreur")
            ErrorLOG(excError.Message & " " & excError.Source & " La fonction supprimerUnEnregistrement() a échoué. SQL: " & stm)
        Finally
            '    Close the connection
            objConnection.Close()
        End Try
    End Sub
End Class

'*****************************************************
Public Class REGIE
    Inherits DSA

    ''' <summary>
    ''' Regie rows have no generated key; the update and delete conditions identify a row by the
    ''' combination of Ranid, Datee and Action.
    ''' </summary>
    Protected Shared NomDelaTable As String = "Regie"
    '*****************************************************


    '*****************************************************
    ' *** appeler la fonction EfffacerTousLesEnregistrement() au début de la modification du Plan de marche ..
    Public Sub EffacerTousLesEnregistrements()
        Dim objCommand As OleDbCommand
        Dim objConnection As OleDbConnection


        ' Removes every row of Regie; exceptions pass to the caller after Finally closes the
        ' connection.
        objConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        objConnection.Open()
        Try
            objCommand = New OleDbCommand("DELETE * FROM " & NomDelaTable & " ", objConnection)
            objCommand.ExecuteNonQuery()
        Finally
            objConnection.Close()
        End Try

    End Sub
    '*****************************************************
    Public Sub ajouterUnEnregistrement(ByVal Ranid As String, ByVal ID As String, ByVal Datee As String, ByVal Action As String, ByVal Detail As String, ByVal Fait As String, ByVal Codes As String, ByVal Info As String)


        Dim stm As String


        ' Every argument is spliced in unchanged, with no quoting or escaping, so each must
        ' already be a valid SQL literal: text needs its own quotes and a date its own delimiters,
        ' and an empty argument leaves two adjacent commas and the statement fails.
        stm = "INSERT INTO " & NomDelaTable & "  ( [Ranid],[ID], [Datee], [Action], [Detail], [Fait], [Codes], [Info] ) " & _
            "Values (" & Ranid & "," & ID & "," & Datee & "," & Action & "," & Detail & "," & Fait & "," & Codes & "," & Info & ")"

        Dim objConnection As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
      '    Open the connection
        objConnection.Open()
      '    Create a command object
        Dim objCommand As New OleDbCommand(stm, objConnection)
        objCommand.CommandText = stm
        Try

      '    Execute the query
            objCommand.ExecuteNonQuery()


        Catch excError As OleDbException
      '    Show error message
            MsgBox(excError.Message & " " & excError.Source _
                    & vbCrLf & " La fonction ajouterUnEnregistrement() a échoué. " & vbCrLf & "SQL: " & stm, MsgBoxStyle.Critical, "Message d'erreur")
            ErrorLOG(excError.Message & " " & excError.Source & " La fonction ajouterUnEnregistrement() a échoué. SQL: " & stm)
        Finally

      '    Close the connection
            objConnection.Close()
        End Try


    End Sub
    '*****************************************************
    Public Sub modifierUnEnregistrement(ByVal Ranid As String, ByVal ID As String, ByVal Datee As String, ByVal Action As String, ByVal Detail As String, ByVal Fait As String, ByVal Codes As String, ByVal Info As String)

        Dim stm As String
        stm = "UPDATE " & NomDelaTable & " "
        ' Ranid, Datee and Action are set to the same values used in the Where clause, so those
        ' three columns keep their values; moving a row to another trio takes
        ' supprimerUnEnregistrement followed by ajouterUnEnregistrement.
        stm = stm & "Set [Ranid]=" & Ranid & " , [ID]=" & ID & " , [Datee]=" & Datee & " , [Action]=" & Action & " , [Detail]=" & Detail & " , [Fait]=" & Fait & " , [Codes]=" & Codes & " , [Info]=" & Info & " "
        ' Every row matching all three values is updated, so rows sharing the same Ranid, Datee
        ' and Action change together.
        stm = stm & "Where (Ranid=" & Ranid & ") and ([DAtee]=" & Datee & ") and ([Action]=" & Action & ")"
        Dim objConnection As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
      '    Open the connection
        objConnection.Open()
      '    Create a command object
        Dim objCommand As New OleDbCommand(stm, objConnection)
        objCommand.CommandText = stm
        Try

      '    Execute the query
            objCommand.ExecuteNonQuery()


        Catch excError As OleDbException
      '    Show error message
            MsgBox(excError.Message & " " & excError.Source _
                    & vbCrLf & " La fonction modifierUnEnregistrement() a échoué. " & vbCrLf & "SQL: " & stm, MsgBoxStyle.Critical, "Message d'erreur")
            ErrorLOG(excError.Message & " " & excError.Source & " La fonction modifierUnEnregistrement() a échoué. SQL: " & stm)
        Finally

      '    Close the connection
            objConnection.Close()
        End Try
    End Sub
    '*****************************************************
    Public Sub supprimerUnEnregistrement(ByVal Ranid As String, ByVal datee As String, ByVal action As String)

        Dim stm As String
        ' Deletes by the same Ranid, Datee and Action trio, with each argument already formatted
        ' as an SQL literal as in the update, and removes every row that matches it.
        stm = "DELETE * FROM " & NomDelaTable & " WHERE (Ranid=" & Ranid & ") and ([DAtee]=" & datee & ") and ([Action]=" & action & ")"
        Dim objConnection As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
      '    Open the connection
        objConnection.Open()
      '    Create a command object
        Dim objCommand As New OleDbCommand(stm, objConnection)
        objCommand.CommandText = stm
        Try

      '    Execute the query
            objCommand.ExecuteNonQuery()


        Catch excError As OleDbException
      '    Show error message
            MsgBox(excError.Message & " " & excError.Source _
                    & vbCrLf & " La fonction supprimerUnEnregistrement() a échoué. " & vbCrLf & "SQL: " & stm, MsgBoxStyle.Critical, "Message d'erreur")
            ErrorLOG(excError.Message & " " & excError.Source & " La fonction supprimerUnEnregistrement() a échoué. SQL: " & stm)
        Finally

      '    Close the connection
            objConnection.Close()
        End Try
    End Sub
End Class
'*****************************************************
'*****************************************************
Public Class Limbes
    Inherits DSA

    ''' <summary>
    ''' Limbes exposes only key generation, public here, unlike the protected versions in Medic and
    ''' Protocole, so code outside the class hierarchy can call it.
    ''' </summary>
    Protected Shared NomDelaTable As String = "Limbes"

    '*****************************************************
    Public Function IndexSuivant() As Long
        '/// <remarks>Retourne la valeur d'index suivante de la table disponible pour insertion</remarks>
        Dim objCommand As OleDbCommand
        Dim objConnection As OleDbConnection

        objConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        Dim mIndex As Long = 0
        objConnection.Open()
        ' Works on the Cle column rather than Ind: Max(Cle)+1, or 1 when the table is empty, e.g.
        ' Cle values 3 and 4 give 5.
        objCommand = New OleDbCommand("SELECT  iif(( Max(Cle)+1) is null ,1, Max(Cle)+1) FROM " & NomDelaTable & " ", objConnection)
        mIndex = CInt(objCommand.ExecuteScalar())

        objConnection.Close()
        Return mIndex
    End Function
    '*****************************************************
End Class

'*****************************************************
Public Class Reservoir
    Inherits DSA

    ''' <summary>
    ''' Declares only its table name; every other member comes from DSA.
    ''' </summary>
    Protected Shared NomDelaTable As String = "Reservoir"

    '*****************************************************

End Class

'*****************************************************
'*****************************************************
Public Class ActesRegie
    Inherits DSA

    ''' <summary>
    ''' Like Limbes, offers only a public next-key function for its table.
    ''' </summary>
    Protected Shared NomDelaTable As String = "ActesRegie"

    '*****************************************************
    Public Function IndexSuivant() As Long
        '/// <remarks>Retourne la valeur d'index suivante de la table disponible pour insertion</remarks>
        Dim objCommand As OleDbCommand
        Dim objConnection As OleDbConnection

        objConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        Dim mIndex As Long = 0
        objConnection.Open()
        ' Next Cle key: largest Cle plus one, or 1 on an empty table; CInt limits it to the
        ' Integer range.
        objCommand = New OleDbCommand("SELECT  iif(( Max(Cle)+1) is null ,1, Max(Cle)+1) FROM " & NomDelaTable & " ", objConnection)
        mIndex = CInt(objCommand.ExecuteScalar())

        objConnection.Close()
        Return mIndex
    End Function
    '*****************************************************
    '*****************************************************


End Class
'*****************************************************

Public Class NbrVeauAnne
    Inherits DSA

    ''' <summary>
    ''' Declares only its table name; every other member comes from DSA.
    ''' </summary>
    Protected Shared NomDelaTable As String = "NbrVeauAnne"
End Class
''' <summary>
''' Declares only its table name; every other member comes from DSA.
''' </summary>
Public Class Quota
    Inherits DSA

    Protected Shared NomDelaTable As String = "Quota"
    '*****************************************************
End Class

''' <summary>
''' Declares only its table name; every other member comes from DSA.
''' </summary>
Public Class Production
    Inherits DSA

    Protected Shared NomDelaTable As String = "Production"

    '*****************************************************
End Class

''' <summary>
''' Declares only its table name; every other member comes from DSA.
''' </summary>
Public Class Evenement
    Inherits DSA

    Protected Shared NomDelaTable As String = "Evenement"


    '*****************************************************
End Class

''' <summary>
''' Declares only its table name; every other member comes from DSA.
''' </summary>
Public Class VeauxMales
    Inherits DSA

    Protected Shared NomDelaTable As String = "VeauxMales"

    '*****************************************************

End Class

''' <summary>
''' EntreesMultiple rows hold Ranid, DateM, Code and Message, with no generated key, and the class
''' can only clear the table or add rows.
''' </summary>
Public Class EntreesMultiple
    Inherits DSA

    Protected Shared NomDelaTable As String = "EntreesMultiple"

    '*****************************************************
    Public Sub EffacerTousLesEnregistrements()
        Dim objCommand As OleDbCommand
        Dim objConnection As OleDbConnection


        ' Clears the whole table; exceptions reach the caller once Finally has closed the
        ' connection.
        objConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        objConnection.Open()
        Try
            objCommand = New OleDbCommand("DELETE * FROM " & NomDelaTable & " ", objConnection)
            objCommand.ExecuteNonQuery()
        Finally
            objConnection.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Adds one row: vaani and ladate are spliced raw and so must already be SQL literals, while
    ''' lecode and mess are wrapped in single quotes with each ' doubled so that an apostrophe does
    ''' not end the literal.
    ''' </summary>
    Public Sub ajouterUnEnregistrement(ByVal vaani As String, ByVal ladate As String, ByVal lecode As String, ByVal mess As String)


        Dim stm As String


        ' Mid keeps the first 200 characters of mess before the quotes are doubled, so the stored
        ' message never exceeds 200 characters even if the SQL literal is longer; e.g. "l'eau"
        ' becomes 'l''eau' in the SQL and is stored as l'eau.
        stm = "INSERT INTO " & NomDelaTable & " (Ranid,DateM,Code,Message) " & _
            "Values (" & vaani & "," & ladate & ",'" & Replace(lecode, "'", "''") & "','" & Replace(Mid(mess, 1, 200), "'", "''") & "')"


        Dim objConnection As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        '    Open the connection
        objConnection.Open()
        '    Create a command object
        Dim objCommand As New OleDbCommand(stm, objConnection)
        objCommand.CommandText = stm
        Try

            '    Execute the query
            objCommand.ExecuteNonQuery()


        Catch excError As OleDbException
            '    Show error message
            MsgBox(excError.Message & " " & excError.Source _
             & vbCrLf & " La fonction ajouterUnEnregistrement() a échoué. " & vbCrLf & "SQL: " & stm, MsgBoxStyle.Critical, "Message d'erreur")
            ErrorLOG(excError.Message & " " & excError.Source & " La fonction ajouterUnEnregistrement() a échoué. SQL: " & stm)
        Finally
            '    Close the connection
            objConnection.Close()
        End Try
    End Sub
End Class
''' <summary>
''' Offers only the removal of its whole table.
''' </summary>
Public Class ListeDeChoix
    Inherits DSA
    Protected Shared NomDelaTable As String = "ListeDeChoix"
    '*****************************************************
    Public Sub DropperLaTable()
        Dim objCommand As OleDbCommand
        Dim objConnection As OleDbConnection


        objConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        objConnection.Open()
        Try
            ' Names the table literally instead of using NomDelaTable and removes the table
            ' definition, not just its rows, so later queries on ListeDeChoix fail until it is
            ' created again; dropping a table that is already gone raises an exception to the
            ' caller.
            objCommand = New OleDbCommand("DROP TABLE ListeDeChoix  ", objConnection)
            objCommand.ExecuteNonQuery()
        Finally
            objConnection.Close()
        End Try

    End Sub
    '*****************************************************
End Class
