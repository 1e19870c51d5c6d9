' Shows a herd's bulls from the Taureaux table in a read-only WinForms DataGrid and writes changes
' back through OleDb. ChargerLaTable fills a shared dataset table named by NomDelaTable and binds
' it to the grid, and UnStyle maps column styles onto that table by name. When a row is clicked,
' TaureauxMouseUp makes it current, and GetCleActuel copies its cells into the public "Actuel"
' fields. modifierUnEnregistrement and supprimerUnEnregistrement target rows by that copied Ind
' key. The grid is not refreshed after any write until ChargerLaTable runs again.
Option Compare Binary
Option Explicit On
Imports System.Data
Imports System.Data.OleDb
Imports System.Web
Imports System.Web.HttpServerUtility
Imports System.Drawing.Color
Imports System.Windows.Forms.DataGridTableStyle
Imports DorvaVex.DataGridBrowser
Imports ClasseDSA

Public Class ClassGrilleTaureaux
    Inherits DataGrid

    ''' <summary>
    ''' cleActuel holds the Ind key read from hidden column 0 by GetCleActuel, and the update and
    ''' delete statements embed it directly in their WHERE clause.
    ''' </summary>
    Public cleActuel As String
    Public IDTaureauActuel As String
    Public descriptionActuel As String
    ''' <summary>
    ''' flagActuel is True only when the displayed Flag cell reads "Oui", which the SELECT produces
    ''' from a stored 'x'.
    ''' </summary>
    Public flagActuel As Boolean

    ''' <summary>
    ''' This name is used for the dataset table, the error message and the insert, delete and max
    ''' statements, but the SELECT and both table styles hard-code "Taureaux", so changing it alone
    ''' unbinds the styles.
    ''' </summary>
    Public NomDelaTable As String = "Taureaux"

    ''' <summary>
    ''' The default placement and caption are fixed, and ReadOnly keeps every cell from being edited
    ''' in place.
    ''' </summary>
    Sub New()
        MyBase.New()
        MyBase.Top = 45
        MyBase.Left = 11
        MyBase.Width = 557
        MyBase.Height = 384
        MyBase.Visible = True
        MyBase.ReadOnly = True
        MyBase.BackgroundColor = System.Drawing.Color.Silver
        MyBase.CaptionForeColor = System.Drawing.Color.Black
        MyBase.CaptionText = "Liste des taureaux prioritaires"
    End Sub

    Sub New(ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal Width As Integer, ByVal Height As Integer)
        MyBase.New()
        MyBase.Top = top
        MyBase.Left = left
        MyBase.Width = Width
        MyBase.Height = Height
        MyBase.Visible = True
        MyBase.ReadOnly = True
        MyBase.BackgroundColor = System.Drawing.Color.Silver
        MyBase.CaptionForeColor = System.Drawing.Color.Black
        MyBase.CaptionText = titre
    End Sub

    ''' <summary>
    ''' When TableEXISTE reports false, this returns without touching the grid, so any earlier
    ''' binding stays on screen.
    ''' </summary>
    Sub ChargerLaTable()
        Dim LaDSA As New Medic
        If Not LaDSA.TableEXISTE() Then Exit Sub
        Try

            Dim CN As OleDbConnection

            CN = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)

            ' The IIf turns the stored marker into a display string, so a row whose Flag is 'x'
            ' shows "Oui" and any other value, including null, shows "Non".
            dap1.SelectCommand = New OleDb.OleDbCommand("SELECT Ind,ID,Desc,iif(Flag='x','Oui','Non') as [Flag]  FROM Taureaux ORDER BY ID " _
                                                           , CN)


            If das1.Tables(NomDelaTable) IsNot Nothing Then
                ' The grid lets go of the table while it is emptied and filled again, so that it
                ' never keeps the rows of the emptied table.
                MyBase.DataSource = Nothing
                das1.Tables(NomDelaTable).Clear()
                das1.Tables(NomDelaTable).Rows.Clear()
                ' Columns are cleared too, so Fill rebuilds the schema from the SELECT instead of
                ' merging into the old one.
                das1.Tables(NomDelaTable).Columns.Clear()
            End If

            ' Filling under NomDelaTable names the DataTable, and the table style's MappingName
            ' must match that name for the column styles to apply.
            dap1.Fill(das1, NomDelaTable)

            MyBase.DataSource = das1.Tables(NomDelaTable)
        Catch ex As Exception
            ' On failure the grid may already have been unbound by the reset above, leaving it
            ' empty.
            MsgBox("Les données de la table " & NomDelaTable & " ne sont pas accessibles.")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Width 0 hides the Ind column while keeping it at position 0, where GetCleActuel reads the
    ''' key.
    ''' </summary>
    Sub UnStyle()
        Dim RowTableStyle As New DataGridTableStyle

        RowTableStyle.MappingName = "Taureaux"
        RowTableStyle.RowHeadersVisible = False
        RowTableStyle.AllowSorting = True

        Dim dtgIND As New DataGridNoActiveCellColumn
        dtgIND.MappingName = "IND"
        dtgIND.HeaderText = "Ind"
        dtgIND.Width = 0
        dtgIND.ReadOnly = True
        RowTableStyle.GridColumnStyles.Add(dtgIND)

        Dim dtgID As New DataGridNoActiveCellColumn
        dtgID.MappingName = "ID"
        dtgID.HeaderText = "Taureaux"
        dtgID.Width = 170
        dtgID.ReadOnly = True
        dtgID.TextBox.Enabled = False
        RowTableStyle.GridColumnStyles.Add(dtgID)

        Dim dtgDesc As New DataGridNoActiveCellColumn
        dtgDesc.MappingName = "Desc"
        dtgDesc.HeaderText = "Information"
        dtgDesc.Width = 240
        dtgDesc.NullText = ""
        dtgDesc.ReadOnly = True
        dtgDesc.TextBox.Enabled = False
        RowTableStyle.GridColumnStyles.Add(dtgDesc)

        Dim dtgflag As New DataGridNoActiveCellColumn
        dtgflag.MappingName = "Flag"
        dtgflag.HeaderText = "Inclus dans les listes"
        dtgflag.NullText = ""
        dtgflag.ReadOnly = True
        dtgflag.Width = 115
        dtgflag.TextBox.Enabled = False
        RowTableStyle.GridColumnStyles.Add(dtgflag)

        Me.TableStyles.Add(RowTableStyle)

    End Sub

    ''' <summary>
    ''' Its signature matches a MouseUp handler. A click inside a cell makes that row current and
    ''' selected, so CurrentRowIndex points at it when GetCleActuel runs, while clicks on headers or
    ''' background change nothing.
    ''' </summary>
    Sub TaureauxMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim hti As DataGrid.HitTestInfo
        hti = Me.HitTest(e.X, e.Y)
        If hti.Type = DataGrid.HitTestType.Cell Then
            Me.CurrentCell = New DataGridCell(hti.Row, hti.Column)
            Me.Select(hti.Row)
        End If
    End Sub

    ''' <summary>
    ''' This has the same layout as the parameterless UnStyle, but the caller chooses three widths,
    ''' and it uses plain DataGridTextBoxColumn instead of DataGridNoActiveCellColumn.
    ''' </summary>
    Sub UnStyle(ByVal WidthIDTaureaux As Integer, ByVal WidthDesc As Integer, ByVal Widthflag As Integer)
        Dim RowTableStyle As New DataGridTableStyle

        RowTableStyle.MappingName = "Taureaux"
        RowTableStyle.RowHeadersVisible = False
        RowTableStyle.AllowSorting = True

        Dim dtgIND As New DataGridTextBoxColumn
        dtgIND.MappingName = "IND"
        dtgIND.HeaderText = "Ind"
        dtgIND.Width = 0
        dtgIND.ReadOnly = True
        RowTableStyle.GridColumnStyles.Add(dtgIND)

        Dim dtgID As New DataGridTextBoxColumn
        dtgID.MappingName = "ID"
        dtgID.HeaderText = "Taureaux"
        dtgID.Width = WidthIDTaureaux
        dtgID.TextBox.Enabled = False
        dtgID.ReadOnly = True
        RowTableStyle.GridColumnStyles.Add(dtgID)

        Dim dtgDesc As New DataGridTextBoxColumn
        dtgDesc.MappingName = "Desc"
        dtgDesc.HeaderText = "Information"
        dtgDesc.Width = WidthDesc
        dtgDesc.TextBox.Enabled = False
        dtgDesc.NullText = ""
        dtgDesc.ReadOnly = True
        RowTableStyle.GridColumnStyles.Add(dtgDesc)

        Dim dtgflag As New DataGridTextBoxColumn
        dtgflag.MappingName = "Flag"
        dtgflag.HeaderText = "Inclus dans les listes"
        dtgflag.NullText = ""
        dtgflag.ReadOnly = True
        dtgflag.Width = Widthflag
        dtgflag.TextBox.Enabled = False
        RowTableStyle.GridColumnStyles.Add(dtgflag)

        MyBase.TableStyles.Add(RowTableStyle)

    End Sub

    ''' <summary>
    ''' Cells are read by column position, which follows the SELECT order: Ind, ID, Desc and Flag.
    ''' When no row is current (index -1), all four fields keep their previous values.
    ''' </summary>
    Sub GetCleActuel()
        If MyBase.CurrentRowIndex <> -1 Then
            cleActuel = CStr(MyBase.Item(MyBase.CurrentRowIndex, 0))
            IDTaureauActuel = CStr(MyBase.Item(MyBase.CurrentRowIndex, 1))
            ' Convert.ToString turns a null Desc into an empty string, whereas CStr on the ID
            ' column has no such guard.
            descriptionActuel = Convert.ToString(MyBase.Item(MyBase.CurrentRowIndex, 2))

            If MyBase.Item(MyBase.CurrentRowIndex, 3) = "Oui" Then
                flagActuel = True
            Else
                flagActuel = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns one more than the largest Ind, or 1 for an empty table, because Max over no rows is
    ''' null. For example, existing keys 1, 2 and 7 give 8.
    ''' </summary>
    Protected Function IndexSuivant() As Long

        Dim CN As OleDbConnection

        CN = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)


        Dim index As Long
        Dim CMD0 As OleDbCommand

        index = 0
        CN.Open()
        Try

            CMD0 = New OleDb.OleDbCommand("SELECT  iif(( Max(Ind)+1) is null ,1, Max(Ind)+1) FROM " & NomDelaTable & " ", CN)
            index = CInt(CMD0.ExecuteScalar())

        Finally
            CN.Close()
        End Try

        Return index

    End Function

    ''' <summary>
    ''' Removes every row of the table in one statement, and the grid keeps showing the old rows
    ''' until ChargerLaTable is called.
    ''' </summary>
    Sub EffacerTousLesEnregistrements()


        Dim CN As OleDbConnection

        CN = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)
        CN.Open()
        Try
            Dim CMD1 As OleDbCommand
            CMD1 = New OleDb.OleDbCommand("DELETE * FROM " & NomDelaTable & " ", CN)
            CMD1.ExecuteNonQuery()
        Finally
            CN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The new Ind comes from IndexSuivant on its own connection before the insert, and ValIndex is
    ''' stored in the ID column, not Ind.
    ''' </summary>
    Sub ajouterUnEnregistrement(ByVal ValIndex As String, ByVal ValDesc As String, ByVal ValFlag As String)

        Dim S As String = CStr(IndexSuivant)
        Dim strinsert As String
        strinsert = "INSERT INTO " & NomDelaTable & _
        "  ( [Ind],[ID], [Desc], Flag ) "
        ' The computed key is placed in the SQL as a quoted literal, and the three question marks
        ' take the parameters below.
        strinsert = strinsert & "Values (""" & S & """,?,?,?)"
        Dim CN As OleDbConnection

        CN = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)

        CN.Open()
        Dim CMD11 As New OleDbCommand(strinsert, CN)
        CMD11.CommandText = strinsert
        ' OleDb binds question-mark parameters by position, so the names are ignored and the Add
        ' order must stay ID, Desc, Flag.
        CMD11.Parameters.AddWithValue("@ID", ValIndex)
        CMD11.Parameters.AddWithValue("@Desc", ValDesc)
        ' ValFlag is stored as given, and only the value 'x' later reads back as "Oui" in the
        ' grid.
        CMD11.Parameters.AddWithValue("@Flag", ValFlag)

        Try ' Essayer d'executer le sql
            CMD11.ExecuteNonQuery()
        Catch ex As OleDbException ' Il y a une erreur d'execution
            MsgBox(ex.Message & " " & ex.Source & vbCrLf _
                & " La fonction ajouterUnEnregistrement() a échoué. " _
                & vbCrLf & "SQL: " & strinsert, MsgBoxStyle.Critical, _
                "Message d'erreur")
            Outils.ErrorLOG(ex.Message & " " & ex.Source & " La fonction ajouterUnEnregistrement() a échoué. SQL: " & strinsert)
        Finally
            CN.Close()
        End Try


    End Sub

    ''' <summary>
    ''' GetCleActuel runs first, so the update hits the row that is current in the grid, not one
    ''' chosen by the arguments.
    ''' </summary>
    Sub modifierUnEnregistrement(ByVal ValID As String, ByVal ValDesc As String, ByVal ValFlag As String)


        GetCleActuel()

        Dim strupdate As String

        strupdate = "UPDATE " & NomDelaTable & " "
        strupdate = strupdate & "Set [ID]=? , [Desc]=?  , [Flag]=? "
        strupdate = strupdate & "Where Ind=" & cleActuel & ""


        Dim CN As OleDbConnection

        CN = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)


        CN.Open()
        Dim CMD11a As New OleDbCommand(strupdate, CN)
        CMD11a.CommandText = strupdate
        CMD11a.Parameters.AddWithValue("@ID", ValID)
        CMD11a.Parameters.AddWithValue("@Desc", ValDesc)
        CMD11a.Parameters.AddWithValue("@Flag", ValFlag)
        Try ' Essayer d'executer le sql
            CMD11a.ExecuteNonQuery()
        Catch ex As OleDbException ' Il y a une erreur d'execution
            MsgBox(ex.Message & " " & ex.Source & vbCrLf _
                  & " La fonction modifierUnEnregistrement() a échoué. " _
                  & vbCrLf & "SQL: " & strupdate, MsgBoxStyle.Critical, _
                  "Message d'erreur")
            Outils.ErrorLOG(ex.Message & " " & ex.Source & " La fonction modifierUnEnregistrement() a échoué. SQL: " & strupdate)
        Finally
            CN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' This deletes the current grid row, by its Ind key, as captured by GetCleActuel.
    ''' </summary>
    Sub supprimerUnEnregistrement()
        GetCleActuel()

        Dim strdelete As String
        strdelete = "DELETE * FROM " & NomDelaTable _
                & " WHERE (Ind=" & cleActuel _
                & ") "


        Dim CN As OleDbConnection

        CN = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)

        CN.Open()
        Dim CMD111 As New OleDbCommand(strdelete, CN)
        CMD111.CommandText = strdelete
        Try ' Essayer d'executer le sql
            ' Database errors are shown and logged but not rethrown, so callers cannot tell
            ' whether the delete succeeded.
            CMD111.ExecuteNonQuery()
        Catch ex As OleDbException ' Il y a une erreur d'execution
            MsgBox(ex.Message & " " & ex.Source & vbCrLf _
                & " La fonction supprimerUnEnregistrement() a échoué. " _
                & vbCrLf & "SQL: " & strdelete, MsgBoxStyle.Critical, _
                "Message d'erreur")
            Outils.ErrorLOG(ex.Message & " " & ex.Source & " La fonction supprimerUnEnregistrement() a échoué. SQL: " & strdelete)
        Finally
            CN.Close()
        End Try


    End Sub


End Class
