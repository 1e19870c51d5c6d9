''' <summary>
''' Shows the custom medication table Medic in a read-only grid and edits it with direct SQL.
''' ChargerLaTable fills das1 through dap1 and binds the grid to the result, and one of the UnStyle
''' overloads lays out the columns. GetCleActuel copies the current row into the three public
''' fields, and the modify and delete methods call it first, so they act on the row the user
''' selected. Add, modify and delete each open their own connection and leave the grid as it was, so
''' ChargerLaTable must run again before a change shows.
''' </summary>
Public Class ClassGrilleMEDIC
	Inherits DataGrid
	''' <summary>
	''' Holds the current row's Ind as read by GetCleActuel; modifierUnEnregistrement and
	''' supprimerUnEnregistrement paste it into their WHERE clause. It keeps its earlier value when
	''' no row is current.
	''' </summary>
	Public cleActuel As String
	Public medicamentActuel As String
	Public descriptionActuel As String
	''' <summary>
	''' Serves as the DataSet table name and in every SQL statement; it equals the MappingName
	''' "Medic" of both UnStyle overloads, which is what lets those styles apply to the loaded
	''' table.
	''' </summary>
	Private NomDelaTable As String = "Medic"

	Sub New()
		Top = 45
		Left = 11
		Width = 557
		Height = 384
		Visible = True
		Me.ReadOnly = True
		BackgroundColor = Color.Silver
		CaptionForeColor = Color.Black
		CaptionText = "Liste des médicaments personnalisés"
	End Sub
	Sub New(ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal Width As Integer, ByVal Height As Integer)
		Me.Top = top
		Me.Left = left
		Me.Width = Width
		Me.Height = Height
		Visible = True
		Me.ReadOnly = True
		BackgroundColor = Color.Silver
		CaptionForeColor = Color.Black
		CaptionText = titre
	End Sub
	''' <summary>
	''' Hit-tests the mouse-up point; on a data cell it makes that cell current and highlights its
	''' whole row, so GetCleActuel then reads the clicked row. Clicks on headers or the empty area
	''' change nothing.
	''' </summary>
	Sub MedicMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		Dim MyPoint As New Point(e.X, e.Y)
		Dim MyHitTestInfo As HitTestInfo = HitTest(MyPoint)
		If MyHitTestInfo.Type = HitTestType.Cell Then
			CurrentCell = New DataGridCell(MyHitTestInfo.Row, MyHitTestInfo.Column)
			Me.Select(MyHitTestInfo.Row)
		End If


	End Sub
	Sub ChargerLaTable()
		Dim tableMedic As New ClasseDSA.Medic
		' When the Medic table does not exist the method returns at once and the grid keeps what
		' it showed.
		If tableMedic.TableEXISTE() = False Then Exit Sub


		Try
			Dim connexion As OleDb.OleDbConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)


			' Categorie is looked up in mcode: the part of Desc before the first "|" is matched
			' against mcode.index, and a null mcode description becomes ''. For Desc "12|..." the
			' key is "12".
			dap1.SelectCommand = New OleDb.OleDbCommand("SELECT ind,Index,Desc,Flag , (select iif( mcode.desc is null ,'', mcode.desc)  from mcode   where  mcode.index=mid(medic.desc,1,instr(medic.desc,'|')-1)  ) as categorie  FROM medic ORDER BY Index   ", connexion)
			If das1.Tables(NomDelaTable) IsNot Nothing Then
				' The grid lets go of the table while it is emptied and filled again, so that it
				' never keeps the rows of the emptied table.
				Me.DataSource = Nothing
				das1.Tables(NomDelaTable).Clear()
				' Dropping the columns as well lets Fill rebuild the table's schema from this
				' select.
				das1.Tables(NomDelaTable).Columns.Clear()

			End If
			dap1.Fill(das1, NomDelaTable)
			Me.DataSource = das1.Tables(NomDelaTable)

		Catch

			' Any exception ends here, even one in Fill after the grid was detached, which can
			' leave the grid without a data source.
			MsgBox("Les données de la table " & NomDelaTable & " ne sont pas accessibles.")
		End Try

	End Sub
	''' <summary>
	''' Ind, Desc and Flag get width 0, so only the medication name and category show while the
	''' hidden values stay readable by column index.
	''' </summary>
	Sub UnStyle()
		Dim Style As New DataGridTableStyle
		Style.MappingName = "Medic"
		Style.RowHeadersVisible = False
		Style.AllowSorting = True


		Dim PremierDeColonnes As New DataGridBrowser.DataGridNoActiveCellColumn
		PremierDeColonnes.MappingName = "IND"
		PremierDeColonnes.HeaderText = "Ind"
		PremierDeColonnes.Width = 0
		PremierDeColonnes.ReadOnly = True
		Style.GridColumnStyles.Add(PremierDeColonnes)

		Dim monCol As New DataGridBrowser.DataGridNoActiveCellColumn
		monCol.MappingName = "Index"
		monCol.HeaderText = "Médicament"
		monCol.Width = 250
		monCol.ReadOnly = True
		monCol.TextBox.Enabled = False
		Style.GridColumnStyles.Add(monCol)

		Dim monCol1 As New DataGridBrowser.DataGridNoActiveCellColumn
		monCol1.MappingName = "Desc"
		monCol1.HeaderText = "Code DSA"
		monCol1.Width = 0
		monCol1.NullText = ""
		monCol1.ReadOnly = True
		Style.GridColumnStyles.Add(monCol1)

		Dim monCol2 As New DataGridBrowser.DataGridNoActiveCellColumn
		monCol2.MappingName = "Flag"
		monCol2.HeaderText = "Inclus"
		monCol2.NullText = ""
		monCol2.ReadOnly = True
		monCol2.Width = 0
		Style.GridColumnStyles.Add(monCol2)

		Dim monCol3 As New DataGridBrowser.DataGridNoActiveCellColumn
		monCol3.MappingName = "Categorie"
		monCol3.HeaderText = "Catégorie"
		monCol3.NullText = ""
		monCol3.ReadOnly = True
		monCol3.Width = 250
		monCol3.TextBox.Enabled = False
		Style.GridColumnStyles.Add(monCol3)

		' The style collection refuses a second style with the same MappingName, so a grid takes
		' only one UnStyle call, of either overload.
		TableStyles.Add(Style)

	End Sub
	''' <summary>
	''' Uses the same five columns and hidden widths as the other overload, but as
	''' DataGridTextBoxColumn and with the caller's widths for the medication and category columns.
	''' </summary>
	Sub UnStyle(ByVal WidthIndex As Integer, ByVal WidthCategorie As Integer)
		Dim Style As New DataGridTableStyle
		Style.MappingName = "Medic"
		Style.RowHeadersVisible = False
		Style.AllowSorting = True


		Dim PremierDeColonnes As New DataGridTextBoxColumn
		PremierDeColonnes.MappingName = "IND"
		PremierDeColonnes.HeaderText = "Ind"
		PremierDeColonnes.Width = 0
		PremierDeColonnes.ReadOnly = True
		Style.GridColumnStyles.Add(PremierDeColonnes)

		Dim monCol As New DataGridTextBoxColumn
		monCol.MappingName = "Index"
		monCol.HeaderText = "Médicament"
		monCol.Width = WidthIndex
		monCol.ReadOnly = True
		monCol.TextBox.Enabled = False
		Style.GridColumnStyles.Add(monCol)

		Dim monCol1 As New DataGridTextBoxColumn
		monCol1.MappingName = "Desc"
		monCol1.HeaderText = "Code DSA"
		monCol1.Width = 0
		monCol1.NullText = ""
		monCol1.ReadOnly = True
		Style.GridColumnStyles.Add(monCol1)

		Dim monCol2 As New DataGridTextBoxColumn
		monCol2.MappingName = "Flag"
		monCol2.HeaderText = "Inclus"
		monCol2.NullText = ""
		monCol2.ReadOnly = True
		monCol2.Width = 0
		Style.GridColumnStyles.Add(monCol2)

		Dim monCol3 As New DataGridTextBoxColumn
		monCol3.MappingName = "Categorie"
		monCol3.HeaderText = "Catégorie"
		monCol3.NullText = ""
		monCol3.ReadOnly = True
		monCol3.Width = WidthCategorie
		monCol3.TextBox.Enabled = False
		Style.GridColumnStyles.Add(monCol3)

		TableStyles.Add(Style)

	End Sub
	Sub GetCleActuel()

		' CurrentRowIndex is -1 when there is no current row; then the three fields keep their
		' previous values.
		If Me.CurrentRowIndex <> -1 Then
			' Columns 0, 1 and 2 are Ind, Index and Desc in the select and in both styles, so
			' reordering either changes what these fields hold.
			cleActuel = Me.Item(Me.CurrentRowIndex, 0)
			medicamentActuel = Me.Item(Me.CurrentRowIndex, 1)
			descriptionActuel = Me.Item(Me.CurrentRowIndex, 2)
		End If
	End Sub

	''' <summary>
	''' Returns one more than the largest Ind, or 1 for an empty table, where Max gives null. With
	''' keys 1, 2 and 7 it returns 8, so gaps are not reused.
	''' </summary>
	Protected Function IndexSuivant() As Long
		Dim cmd As OleDb.OleDbCommand
		Dim cn As OleDb.OleDbConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)
		Dim ProchainIndex As Long = 0

		cn.Open()
		Try
			cmd = New OleDb.OleDbCommand("SELECT  iif((Max(Ind)+1) is null ,1, Max(Ind)+1) FROM " & NomDelaTable & " ", cn)
			ProchainIndex = CInt(cmd.ExecuteScalar())
		Finally
			cn.Close()
		End Try
		Return ProchainIndex

	End Function

	Sub EffacerTousLesEnregistrements()
		Dim cmd As OleDb.OleDbCommand
		Dim cn As OleDb.OleDbConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)
		cn.Open()
		Try
			' Removes every row of the table; the grid keeps showing them until ChargerLaTable
			' runs.
			cmd = New OleDb.OleDbCommand("DELETE * FROM " & NomDelaTable & " ", cn)
			cmd.ExecuteNonQuery()
		Finally
			cn.Close()
		End Try

	End Sub
	Sub ajouterUnEnregistrement(ByVal ValIndex As String, ByVal ValDesc As String)

		Dim cn As OleDb.OleDbConnection
		Dim cmd As OleDb.OleDbCommand
		Dim SQL As String = ""
		Dim IndexProchain As String = IndexSuivant()


		SQL = "INSERT INTO " & NomDelaTable & "  ( [Ind],[Index], [Desc], Flag ) "


		' The key is written as a quoted literal, while Index and Desc fill the two ? placeholders
		' by position, in the order the AddWithValue calls add them; Flag is always 'x'.
		SQL = SQL & "Values (""" & IndexProchain & """,?,?,'x')"
		cn = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)

		cn.Open()
		cmd = New OleDb.OleDbCommand(SQL, cn)
		cmd.CommandText = SQL
		cmd.Parameters.AddWithValue("@Index", ValIndex)
		cmd.Parameters.AddWithValue("@Desc", ValDesc)
		'Éxécuter l'Insert SQL
		Try
			' Only OleDbException is reported, in a message box and the error log; other
			' exceptions reach the caller after Finally closes the connection.
			cmd.ExecuteNonQuery()

		Catch ex As OleDb.OleDbException
			MsgBox(ex.Message & " " & ex.Source & vbCrLf & " La fonction ajouterUnEnregistrement() a échoué. " & vbCrLf & "SQL: " & SQL, MsgBoxStyle.Critical, "Message d'erreur")
			ClasseDSA.Outils.ErrorLOG(ex.Message & " " & ex.Source & " La fonction ajouterUnEnregistrement() a échoué. SQL: " & SQL)

		Finally
			cn.Close()
		End Try

	End Sub
	Sub modifierUnEnregistrement(ByVal ValIndex As String, ByVal ValDesc As String)
		' The WHERE key is the current grid row's Ind, refreshed here; with no current row it
		' stays whatever the last call left.
		GetCleActuel()

		Dim cn As OleDb.OleDbConnection
		Dim cmd As OleDb.OleDbCommand
		Dim SQL As String = ""
		SQL = "UPDATE " & NomDelaTable & " "
		SQL = SQL & "Set [Index]=? , [Desc]=?  "
		SQL = SQL & "Where Ind=" & cleActuel & ""

		cn = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)


		cn.Open()
		cmd = New OleDb.OleDbCommand(SQL, cn)
		cmd.CommandText = SQL
		cmd.Parameters.AddWithValue("@Index", ValIndex)
		cmd.Parameters.AddWithValue("@Desc", ValDesc)
		'Éxécuter l'Update SQL
		Try
			cmd.ExecuteNonQuery()

		Catch ex As OleDb.OleDbException
			MsgBox(ex.Message & " " & ex.Source & vbCrLf & " La fonction modifierUnEnregistrement() a échoué. " & vbCrLf & "SQL: " & SQL, MsgBoxStyle.Critical, "Message d'erreur")
			ClasseDSA.Outils.ErrorLOG(ex.Message & " " & ex.Source & " La fonction modifierUnEnregistrement() a échoué. SQL: " & SQL)


		Finally
			cn.Close()
		End Try
	End Sub

	Sub supprimerUnEnregistrement()
		GetCleActuel()

		Dim cn As OleDb.OleDbConnection
		Dim cmd As OleDb.OleDbCommand
		Dim SQL As String

		' Deletes the row whose Ind matches the current grid row; if none matches, nothing is
		' removed and no error is raised.
		SQL = "DELETE * FROM " & NomDelaTable & " WHERE (Ind=" & cleActuel & ") "

		cn = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)

		cn.Open()
		cmd = New OleDb.OleDbCommand(SQL, cn)
		cmd.CommandText = SQL
		'Éxécuter le Delete SQL
		Try
			cmd.ExecuteNonQuery()

		Catch ex As OleDb.OleDbException
			MsgBox(ex.Message & " " & ex.Source & vbCrLf & " La fonction supprimerUnEnregistrement() a échoué. " & vbCrLf & "SQL: " & SQL, MsgBoxStyle.Critical, "Message d'erreur")
			ClasseDSA.Outils.ErrorLOG(ex.Message & " " & ex.Source & " La fonction supprimerUnEnregistrement() a échoué. SQL: " & SQL)

		Finally
			cn.Close()
		End Try
	End Sub

End Class
