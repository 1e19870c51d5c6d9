' Shows the Protocole table in a read-only grid and edits it with SQL. ChargerLaTable loads the
' rows into das1 through dap1, turning the stored Flag into "Oui" or "Non", and one UnStyle
' overload sets the columns. GetCleActuel copies the current row into the public fields, turning
' "Oui" back into True; the modify and delete methods call it first. Every write opens its own
' connection and leaves the grid as it was, so ChargerLaTable has to run again to show the change.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.Common
Imports DorvaVex.DataGridBrowser
Imports ClasseDSA
Imports DorvaVex.ModuleRapport

Public Class ClassGrilleProtocol
    Inherits DataGrid
    ''' <summary>
    ''' Set by GetCleActuel from the current row's Ind; supprimerUnEnregistrement pastes it into its
    ''' WHERE clause.
    ''' </summary>
    Public cleActuel As String
    Public NomProtocoleActuel As String
    Public descriptionActuel As String
    Public ProtocoleActuel As String
    ''' <summary>
    ''' True only when the current row's displayed Flag is "Oui", that is when the stored value is
    ''' 'x'.
    ''' </summary>
    Public flagActuel As Boolean
    ''' <summary>
    ''' Names the DataSet table and the table of every SQL statement; it must stay equal to the
    ''' styles' MappingName "Protocole" for them to apply.
    ''' </summary>
    Public NomDelaTable As String = "Protocole"

    Sub New()
        Me.Top = 45
        Me.Left = 11
        Me.Width = 557
        Me.Height = 384
        Me.Visible = True
        Me.ReadOnly = True
        Me.BackgroundColor = System.Drawing.Color.Silver
        Me.CaptionForeColor = System.Drawing.Color.Black
        Me.CaptionText = "Liste des protocoles"
    End Sub

    Sub New(ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal Width As Integer, _
            ByVal Height As Integer)
        Me.Top = top
        Me.Left = left
        Me.Width = Width
        Me.Height = Height
        Me.Visible = True
        Me.ReadOnly = True
        Me.BackgroundColor = System.Drawing.Color.Silver
        Me.CaptionForeColor = System.Drawing.Color.Black
        Me.CaptionText = titre
    End Sub

    Sub ChargerLaTable()
        Dim dsa As New Medic()
        ' The guard asks Medic.TableEXISTE; when it returns False the method leaves the grid as it
        ' was.
        If Not dsa.TableEXISTE() Then Exit Sub
        Try
            Dim tgtCo As OleDbConnection = ClassDSAConnextion.connectFichierTroupeauDSA(LeTroup)
            ' Only a stored 'x' gives "Oui"; any other value, null included, gives "Non". Rows
            ' come sorted by Nom.
            dap1.SelectCommand = New OleDbCommand("SELECT Ind,Nom,Description,Protocole,iif(Flag='x','Oui'" & _
                                                  ",'Non') as [Flag]  FROM Protocole ORDER BY Nom ", tgtCo)

            If das1.Tables(NomDelaTable) IsNot Nothing Then
                ' The grid lets go of the table while it is emptied and filled again, so that it
                ' never makes a row current in the middle of the reload.
                DataSource = Nothing
                das1.Tables(NomDelaTable).Clear()
                das1.Tables(NomDelaTable).Rows.Clear()
                ' Columns are dropped too, so Fill rebuilds them from the select, including the
                ' text Flag column.
                das1.Tables(NomDelaTable).Columns.Clear()
            End If
            dap1.Fill(das1, NomDelaTable)
            DataSource = das1.Tables(NomDelaTable)
        Catch
            ' Any exception ends here with a message, even after the grid was detached, which can
            ' leave it without a data source.
            MsgBox("Les données de la table " & NomDelaTable & " ne sont pas accessibles.")
        End Try
    End Sub

    ''' <summary>
    ''' Lays out the five columns as DataGridNoActiveCellColumn with fixed widths; Ind gets width 0,
    ''' so it is hidden but still read by GetCleActuel as column 0.
    ''' </summary>
    Sub UnStyle()
        Dim TableStyle1 As New DataGridTableStyle
        TableStyle1.MappingName = "Protocole"
        TableStyle1.RowHeadersVisible = False
        TableStyle1.AllowSorting = True
        ' première Colonne - IDs
        Dim ColIND As New DataGridNoActiveCellColumn
        ColIND.MappingName = "IND"
        ColIND.HeaderText = "Ind"
        ColIND.Width = 0
        ColIND.ReadOnly = True
        TableStyle1.GridColumnStyles.Add(ColIND)

        ' deuxième Colonne - Nom
        Dim colNom As New DataGridNoActiveCellColumn
        colNom.MappingName = "Nom"
        colNom.HeaderText = "Nom"
        colNom.Width = 170
        colNom.ReadOnly = True
        colNom.TextBox.Enabled = False
        TableStyle1.GridColumnStyles.Add(colNom)

        ' 3ème Colonne - description
        Dim colDesc As New DataGridNoActiveCellColumn
        colDesc.MappingName = "Description"
        colDesc.HeaderText = "Description"
        colDesc.Width = 240
        colDesc.NullText = ""  ' affichage des rangées à NULL
        colDesc.ReadOnly = True
        colDesc.TextBox.Enabled = False
        TableStyle1.GridColumnStyles.Add(colDesc)

        ' 4ème Colonne - type
        Dim colTypeID As New DataGridNoActiveCellColumn
        colTypeID.MappingName = "Protocole"
        colTypeID.HeaderText = "Protocole"
        colTypeID.Width = 20
        colTypeID.NullText = ""  ' affichage des rangées à NULL
        colTypeID.ReadOnly = True
        colTypeID.TextBox.Enabled = False
        TableStyle1.GridColumnStyles.Add(colTypeID)

        Dim colFlag As New DataGridNoActiveCellColumn
        colFlag.MappingName = "Flag"
        colFlag.HeaderText = "Inclus dans les listes"
        colFlag.NullText = ""
        colFlag.ReadOnly = True
        colFlag.Width = 15
        colFlag.TextBox.Enabled = False
        TableStyle1.GridColumnStyles.Add(colFlag)
        ' The style collection accepts one style per MappingName, so a grid gets only one UnStyle
        ' call, of either overload.
        Me.TableStyles.Add(TableStyle1)
    End Sub

    ''' <summary>
    ''' On a mouse-up over a data cell, makes that cell current and highlights its row, so the next
    ''' GetCleActuel reads the clicked row; header or blank-area clicks do nothing.
    ''' </summary>
    Public Sub ProtocolMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim P As New Point(e.X, e.Y)
        Dim ht As DataGrid.HitTestInfo
        ht = Me.HitTest(P)
        If ht.Type = DataGrid.HitTestType.Cell Then
            Me.CurrentCell = New DataGridCell(ht.Row, ht.Column)
            Me.Select(ht.Row)
        End If
    End Sub

    ''' <summary>
    ''' Gives the same layout as the other overload with the caller's widths; here Ind, Nom,
    ''' Description and Flag are DataGridTextBoxColumn and only Protocole keeps
    ''' DataGridNoActiveCellColumn.
    ''' </summary>
    Sub UnStyle(ByVal WidthNom As Integer, ByVal WidthDesc As Integer, ByVal WidthProtocol As Integer, _
                ByVal Widthflag As Integer)
        Dim TableStyle1 As New DataGridTableStyle
        TableStyle1.MappingName = "Protocole"
        TableStyle1.RowHeadersVisible = False
        TableStyle1.AllowSorting = True
        ' première Colonne - IDs
        Dim ColIND As New DataGridTextBoxColumn
        ColIND.MappingName = "IND"
        ColIND.HeaderText = "Ind"
        ColIND.Width = 0
        ColIND.ReadOnly = True
        TableStyle1.GridColumnStyles.Add(ColIND)

        ' deuxième Colonne - Nom
        Dim colNom As New DataGridTextBoxColumn
        colNom.MappingName = "Nom"
        colNom.HeaderText = "Nom"
        colNom.Width = WidthNom
        colNom.TextBox.Enabled = False

        colNom.ReadOnly = True
        TableStyle1.GridColumnStyles.Add(colNom)

        ' 3ème Colonne - description
        Dim colDesc As New DataGridTextBoxColumn
        colDesc.MappingName = "Description"
        colDesc.HeaderText = "Description"
        colDesc.Width = WidthDesc
        colDesc.TextBox.Enabled = False
        colDesc.NullText = ""  ' affichage des rangées à NULL
        colDesc.ReadOnly = True
        TableStyle1.GridColumnStyles.Add(colDesc)

        ' 4ème Colonne - type
        Dim colTypeID As New DataGridNoActiveCellColumn
        colTypeID.MappingName = "Protocole"
        colTypeID.HeaderText = "Protocole"
        colTypeID.Width = WidthProtocol
        colTypeID.NullText = ""  ' affichage des rangées à NULL
        colTypeID.ReadOnly = True
        colTypeID.TextBox.Enabled = False
        TableStyle1.GridColumnStyles.Add(colTypeID)

        Dim colFlag As New DataGridTextBoxColumn
        colFlag.MappingName = "Flag"
        colFlag.HeaderText = "Inclus dans les listes"
        colFlag.NullText = ""
        colFlag.ReadOnly = True
        colFlag.Width = Widthflag
        colFlag.TextBox.Enabled = False
        TableStyle1.GridColumnStyles.Add(colFlag)
        Me.TableStyles.Add(TableStyle1)
    End Sub

    Sub GetCleActuel()
        ' A current row is the list's position, -1 for an empty list (what .NET's CurrentRowIndex
        ' reads; Mono's grid answers 0 there).
        If Me.ListManager IsNot Nothing AndAlso Me.ListManager.Position <> -1 Then
            ' Columns 0 to 4 follow the select order Ind, Nom, Description, Protocole, Flag, which
            ' both styles keep.
            cleActuel = Me.Item(CurrentRowIndex, 0)
            NomProtocoleActuel = Me.Item(CurrentRowIndex, 1)
            ' Convert.ToString turns a null description (DBNull) into an empty string.
            descriptionActuel = Convert.ToString(Me.Item(CurrentRowIndex, 2))
            ProtocoleActuel = Me.Item(CurrentRowIndex, 3)
            ' Compares with the "Oui" produced by the select's iif, not with the stored 'x'.
            If Me.Item(CurrentRowIndex, 4) = "Oui" Then
                flagActuel = True
            Else
                flagActuel = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns Max(Ind)+1, or 1 when the table is empty and Max is null; with keys 3 and 9 the next
    ''' one is 10.
    ''' </summary>
    Protected Function IndexSuivant() As Long
        ' get the higher existing ID
        Dim tgtCo As OleDbConnection = ClassDSAConnextion.connectFichierTroupeauDSA(LeTroup)
        Dim tgtCmd As OleDbCommand
        Dim DernierID As Long = 0
        tgtCo.Open()
        Try
            tgtCmd = New OleDbCommand( _
                "SELECT  iif(( Max(Ind)+1) is null ,1, Max(Ind)+1) FROM " & NomDelaTable & " ", tgtCo)
            DernierID = CInt(tgtCmd.ExecuteScalar)
        Finally
            tgtCo.Close()
        End Try
        Return DernierID
    End Function

    Sub EffacerTousLesEnregistrements()
        Dim tgtco As OleDbConnection = ClassDSAConnextion.connectFichierTroupeauDSA(LeTroup)
        Dim tgtcmd As OleDbCommand
        tgtco.Open()
        ' Deletes every protocol; the grid still shows them until ChargerLaTable runs.
        tgtcmd = New OleDbCommand("DELETE * FROM " & NomDelaTable & " ", tgtco)
        tgtcmd.ExecuteNonQuery()
        tgtco.Close()
    End Sub


    ''' <summary>
    ''' ValFlag is stored as given, so callers pass the stored form ('x' for included) rather than
    ''' the "Oui" or "Non" the grid shows.
    ''' </summary>
    Sub ajouterUnEnregistrement(ByVal ValNom As String, ByVal ValDesc As String, ByVal ValProtocole As String, _
                                ByVal ValFlag As String)
        ' création d'un enregistrement de nouvel élément
        Dim DS_Id_Suivant As String = IndexSuivant()
        Dim Sql As String

        Sql = "INSERT INTO " & NomDelaTable & "  ( [Ind],[Nom],[Description],[Protocole], Flag ) "
        ' The key goes in as a quoted literal; the four ? placeholders are filled by position, in
        ' the order Nom, Description, Protocole, Flag that the AddWithValue calls follow.
        Sql += "Values (" & Chr(34) & DS_Id_Suivant & Chr(34) & ",?,?,?,?)"
        Dim tgtCo As OleDbConnection

        tgtCo = ClassDSAConnextion.connectFichierTroupeauDSA(LeTroup)
        tgtCo.Open()

        Dim tgtCmd As New OleDbCommand(Sql, tgtCo)
        tgtCmd.CommandText = Sql
        tgtCmd.Parameters.AddWithValue("@Nom", ValNom)
        tgtCmd.Parameters.AddWithValue("@Description", ValDesc)
        tgtCmd.Parameters.AddWithValue("@Protocole", ValProtocole)
        tgtCmd.Parameters.AddWithValue("@Flag", ValFlag)

        Try
            ' Only OleDbException is caught and logged; other exceptions reach the caller after
            ' Finally closes the connection.
            tgtCmd.ExecuteNonQuery()
        Catch ex As OleDbException
            MsgBox(ex.Message & " " & ex.Source & vbCrLf & " La fonction ajouterUnEnregistrement() a échoué. " & _
                   vbCrLf & "SQL: " & Sql, vbCritical, "Message d'erreur")
            Outils.ErrorLOG(ex.Message & " " & ex.Source & " La fonction ajouterUnEnregistrement() a échoué. SQL: " & _
                     Sql)
        Finally
            tgtCo.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The row to change is chosen by indActiv, not by cleActuel; GetCleActuel only refreshes the
    ''' public fields here.
    ''' </summary>
    Sub modifierUnEnregistrement(ByVal ValNom As String, ByVal ValDesc As String, ByVal ValProtocole As String, _
                                 ByVal indActiv As String, ByVal ValFlag As String)
        GetCleActuel()
        Dim Sql As String

        Sql = "UPDATE " & NomDelaTable & " "
        Sql += "Set [Nom]=? , [Description]=? , [Protocole]=?  , [Flag]=? "
        ' Five positional placeholders: Nom, Description, Protocole, Flag, then Ind, matching the
        ' order of the parameters below.
        Sql += "Where Ind=?"
        Dim tgtCo As OleDbConnection

        tgtCo = ClassDSAConnextion.connectFichierTroupeauDSA(LeTroup)
        tgtCo.Open()
        ' exécuter la commande sql
        Dim tgtCmd As New OleDbCommand(Sql, tgtCo)
        tgtCmd.CommandText = Sql
        tgtCmd.Parameters.AddWithValue("@Nom", ValNom)
        tgtCmd.Parameters.AddWithValue("@Description", ValDesc)
        tgtCmd.Parameters.AddWithValue("@Protocole", ValProtocole)
        tgtCmd.Parameters.AddWithValue("@Flag", ValFlag)
        ' CLng needs a numeric string, so "12" becomes 12; anything else throws before the command
        ' runs.
        tgtCmd.Parameters.AddWithValue("@Ind", CLng(indActiv))

        Try
            tgtCmd.ExecuteNonQuery()
        Catch ex As OleDbException
            MsgBox(ex.Message & " " & ex.Source & vbCrLf & " La fonction modifierUnEnregistrement() a échoué. " & _
                   vbCrLf & "SQL: " & Sql, vbCritical, "Message d'erreur")
            Outils.ErrorLOG(ex.Message & " " & ex.Source & " La fonction modifierUnEnregistrement() a échoué. SQL: " & _
                     Sql)
        Finally
            tgtCo.Close()
        End Try
    End Sub

    Sub supprimerUnEnregistrement()
        GetCleActuel()
        Dim Sql As String

        ' The key is the current row's Ind from GetCleActuel, pasted into the text; with no
        ' current row it is whatever the previous call left.
        Sql = "DELETE * FROM " & NomDelaTable & " WHERE (Ind=" & cleActuel & ") "

        Dim tgtCo As OleDbConnection

        tgtCo = ClassDSAConnextion.connectFichierTroupeauDSA(LeTroup)

        tgtCo.Open()

        Dim tgtCmd As New OleDbCommand(Sql, tgtCo)
        tgtCmd.CommandText = Sql

        Try
            ' If no row has that Ind, nothing is deleted and no error is shown.
            tgtCmd.ExecuteNonQuery()
        Catch ex As OleDbException
            MsgBox(ex.Message & " " & ex.Source & vbCrLf & " La fonction supprimerUnEnregistrement() a échoué. " & _
                   vbCrLf & "SQL: " & Sql, vbCritical, "Message d'erreur")
            Outils.ErrorLOG(ex.Message & " " & ex.Source & " La fonction supprimerUnEnregistrement() a échoué. SQL: " & _
                     Sql)
        Finally
            tgtCo.Close()
        End Try
    End Sub
End Class
