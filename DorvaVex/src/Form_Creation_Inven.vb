Imports System.IO
Imports System.Xml

''' <summary>
''' Modal dialog that builds a custom inventory from the columns listed in LBCOLS and from event
''' codes, then writes a query and its column layout to an XML file. The caller sets nomInventaire
''' before showing it and reads OK_Annuler afterwards. Three things must stay in step for every
''' column: the width table in ComboTri, the SQL branch in BTOK_Click and the Colonne branch in
''' BTOK_Click. The mapping-name rules in LoaderUnInven must also match what BTOK_Click writes.
''' </summary>
Public Class Form_Creation_Inven
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Estimated printed width, rebuilt from scratch by each ComboTri call. Only ComboTri reads it,
	''' to choose the portrait or landscape warning.
	''' </summary>
	Private largeurTotal As Integer
	''' <summary>
	''' Empty means a new inventory. Otherwise it is the file name without ".xml", which
	''' LoaderUnInven reads back and BTOK_Click offers as the default save name.
	''' </summary>
	Public nomInventaire As String
	''' <summary>
	''' Set to "OK" only after a successful save and to "Annuler" only by BTannuler_Click. Closing
	''' through Escape on BTannuler or the title bar leaves it unchanged.
	''' </summary>
	Public OK_Annuler As String

	''' <summary>
	''' Rebuilds the dialog state from a saved inventory file. It walks the XML and rebuilds
	''' ListBox1 from the saved column list. It restores the description, TriNumero box and sort
	''' column. It does nothing when nomInventaire is empty.
	''' </summary>
	Private Sub LoaderUnInven()
		Dim MyValue As String
		Dim NomElement As String
		Dim NomNoeud As String
		Dim Description As String
		Dim i As Integer
		Dim j As Integer
		Dim nomcol As String
		Dim nbcol As String
		Dim Tri As String
		Dim SQL As String
		' Same fixed folder that BTOK_Click writes to, so only files saved by this dialog can be
		' reloaded here.
		Const xmlsheet As String = "C:\DorvaVex\Inven\"
		Dim SousListe() As String

		If nomInventaire <> "" Then

			Label4.Text = "Modification de l'inventaire : " & nomInventaire
			Dim reader As XmlTextReader = Nothing
			Try
				' Every node is read in sequence. NomNoeud keeps the last start tag, MyValue keeps
				' the last text and NomElement keeps the last end tag.
				reader = New XmlTextReader(xmlsheet & nomInventaire & ".xml")
				reader.WhitespaceHandling = WhitespaceHandling.None
				' Whitespace nodes are suppressed, so after a leaf such as <Width>80</Width> the
				' sequence is Element, Text, EndElement. At the EndElement both names are equal,
				' which marks a complete leaf value.
				While reader.Read
					Select Case reader.NodeType
						Case XmlNodeType.Element
							NomNoeud = reader.Name
						Case XmlNodeType.Text
							MyValue = reader.Value
						Case XmlNodeType.EndElement
							NomElement = reader.Name
					End Select
					' The equality also holds on nodes read after a leaf's end tag until the next
					' start tag. Each branch therefore clears MyValue so a second pass appends
					' nothing new.
					If NomElement = NomNoeud Then
						If NomElement = "NomInven" Then
							nomcol = MyValue
							MyValue = ""
						End If
						If NomElement = "SQL" Then
							SQL = MyValue
							MyValue = ""
						End If
						If NomElement = "Description" Then
							Description = MyValue
							MyValue = ""
						End If
						If NomElement = "NBColonnes" Then
							nbcol = MyValue
							MyValue = ""
							' BTOK_Click writes <NBColonnes> before any <Colonne>, so the array
							' exists before the first MappingName arrives. Index 0 stays unused
							' because j is incremented before each use. With NBColonnes 5 the
							' array has slots 0 to 5 and slots 1 to 5 are filled.
							ReDim SousListe(CInt(nbcol))
						End If
						If NomElement = "OrderBY" Then
							Tri = MyValue
						End If
						' A MappingName starts a new column entry. The HeaderText, Width and
						' ColDescription that follow are appended to the same slot, each ended by
						' a tab. Example: "Nom<tab>Nom<tab>100<tab>Nom<tab>".
						If NomElement = "MappingName" Then
							j += 1
							SousListe(j) &= MyValue & vbTab
							MyValue = ""
						End If
						If NomElement = "HeaderText" Then
							SousListe(j) &= MyValue & vbTab
							MyValue = ""
						End If
						If NomElement = "Width" Then
							SousListe(j) &= MyValue & vbTab
							MyValue = ""
						End If
						If NomElement = "ColDescription" Then
							SousListe(j) &= MyValue & vbTab
							MyValue = ""
						End If
					End If
				End While
			Finally
				If Not reader Is Nothing Then
					reader.Close()
				End If
			End Try
			' nomcol comes from the <NomInven> element, not from the root attribute.
			nomInven = nomcol
			' Cleared first and set back only if a TriNumero column is found. Each change raises
			' CBTriNumero_CheckedChanged, which reruns ComboTri.
			CBTriNumero.Checked = False

			' Starts after the unused slot 0. The first tab-separated field, the mapping name,
			' decides how each column returns to ListBox1.
			For i = SousListe.GetLowerBound(0) + 1 To SousListe.GetUpperBound(0)
				tmp = Extraire(SousListe(i), vbTab, 1)
				If tmp = "TriNumero" Then
					CBTriNumero.Checked = True
				End If
				' anid, Identifiant and TriNumero are fixed or checkbox columns that BTOK_Click
				' always or optionally adds. They never appear as list entries, so they are
				' skipped here.
				If (tmp <> "anid") And (tmp <> "Identifiant") And (tmp <> "TriNumero") And InStr(tmp, "JulD") = 0 Then
					' Event columns are saved as "PDate CODE" or "SDate CODE". They are turned
					' back into the list texts that Button1_Click and Button3_Click build, such as
					' "Date du dernier :VELA".
					If InStr(tmp, "PDate") > 0 Then
						ListBox1.Items.Add("Date du dernier :" & Extraire(tmp, "PDate ", 2))
					ElseIf InStr(tmp, "SDate") > 0 Then
						ListBox1.Items.Add("La date du dernier :" & Extraire(tmp, "SDate ", 2))
					ElseIf InStr(tmp, "Detail ") > 0 Then
						' A "Detail CODE" column is always written right after its "SDate CODE"
						' column. It is therefore folded into the previous list entry as the ": et
						' son détail" suffix rather than added as its own line.
						ListBox1.Items(ListBox1.Items.Count - 1) &= ": et son détail"
					Else
						ListBox1.Items.Add(tmp)
					End If
				End If
			Next
			TBDesc.Text = Description
			' ComboTri must refill CBTri from the rebuilt list before the saved sort text can be
			' matched to an item.
			ComboTri()
			CBTri.Text = Tri
			' Selecting by index gives a real selection in the drop-down list. If the saved sort
			' column is no longer listed, nothing is selected.
			For i = 0 To CBTri.Items.Count - 1
				If CBTri.Items(i) = Tri Then
					CBTri.SelectedIndex = i
					Exit For
				End If
			Next
		End If
	End Sub

	''' <summary>
	''' Fills the two code drop-downs from the herd database, replacing the placeholder items set in
	''' the designer. Each list starts with an empty entry meaning "no code chosen".
	''' </summary>
	Private Sub load_LesCode()
		Dim CNX As OleDb.OleDbConnection
		CNX = ClassDSAConnextion.ConnectToTroupeau
		Me.Cursor = Cursors.WaitCursor

		Dim CMD As OleDb.OleDbCommand
		Dim ds As New DataSet
		Dim da As New OleDb.OleDbDataAdapter
		Dim dr As OleDb.OleDbDataReader

		Dim SQL As String
		' Codes whose MMcode desc is not '0' feed CBCodeP, the list used for "Date du dernier"
		' columns.
		SQL = "SELECT index FROM MMcode where desc<>'0';"

		CNX.Open()
		CMD = New OleDb.OleDbCommand(SQL, CNX)
		dr = CMD.ExecuteReader()		' créé le dataReaderT
		' Cleared before refilling so repeated loads do not duplicate items. The leading blank
		' keeps an empty choice that the Inclure buttons ignore.
		CBCodeP.Items().Clear()
		CBCodeP.Items().Add("")
		While dr.Read
			CBCodeP.Items.Add(dr(0) & "")
		End While
		dr.Close()
		dr = Nothing
		CMD = Nothing

		' Secondary codes are those marked with desc '0' in MMcode. Also included are mcode
		' entries that appear neither in mmcode nor among dict entries whose desc has no
		' backslash.
		SQL = "SELECT  index "
		SQL &= "FROM mcode as a "
		SQL &= "WHERE index IN (SELECT index FROM MMcode WHERE desc='0') "
		SQL &= "         or  ((a.index not in (SELECT index FROM mmcode)) and (a.index not in (SELECT index FROM dict WHERE instr(desc,'\')=0 )) ) "

		CMD = New OleDb.OleDbCommand(SQL, CNX)
		dr = CMD.ExecuteReader()		' créé le dataReaderT
		CBCodeS.Items().Clear()
		CBCodeS.Items().Add("")
		While dr.Read
			CBCodeS.Items.Add(dr(0) & "")
		End While
		dr.Close()
		CNX.Close()

		dr = Nothing
		CMD = Nothing
		Me.Cursor = Cursors.Default

	End Sub

	''' <summary>
	''' Sets the form colour and keyword help. It then fills the code lists before any saved
	''' inventory is loaded into the list.
	''' </summary>
	Private Sub Form_Creation_Inven_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.BackColor = cool
		Dim hlp As System.Windows.Forms.HelpProvider = New System.Windows.Forms.HelpProvider
		hlp.HelpNamespace = NomFichierAide
		hlp.SetHelpKeyword(Me, "Creation Inventaires personnalises")
		hlp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
		hlp.SetHelpString(Me, "Creation Inventaires personnalises")

		load_LesCode()
		LoaderUnInven()
	End Sub

	''' <summary>
	''' Adds a "Date du dernier :CODE" column for the chosen main code. A blank code adds nothing
	''' but still refreshes the sort list and width warning.
	''' </summary>
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		' The list may hold at most 76 entries. The check is made before adding, so at 76 entries
		' any further add is refused.
		If ListBox1.Items.Count > 75 Then
			MsgBox("Vous ne pouvez plus ajouter de colonne à cet inventaire", MsgBoxStyle.Information)
			Exit Sub
		End If
		If CBCodeP.Text <> "" Then
			Dim i As Integer
			Dim MyValue As String
			MyValue = "Date du dernier :" & CBCodeP.Text
			' An existing entry for the same code is removed and the new one is appended.
			' Re-including a code moves it to the end instead of duplicating it.
			For i = 0 To ListBox1.Items.Count - 1
				If ListBox1.Items(i) = MyValue Then
					If ListBox1.Items(i) = MyValue Then
						ListBox1.SelectedIndex = i
						ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
						Exit For
					End If
				End If
			Next
			ListBox1.Items.Add(MyValue)
		End If
		ComboTri()
	End Sub

	''' <summary>
	''' Adds a "La date du dernier :CODE" column for a secondary code. When CheckBox1 is ticked, ":
	''' et son détail" is appended so BTOK_Click also writes the matching Detail column.
	''' </summary>
	Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
		If ListBox1.Items.Count > 75 Then
			MsgBox("Vous ne pouvez plus ajouter de colonne à cet inventaire", MsgBoxStyle.Information)
			Exit Sub
		End If
		If CBCodeS.Text <> "" Then
			Dim i As Integer
			Dim MyValue As String
			Dim MyValueRechercher As String
			MyValue = "La date du dernier :" & CBCodeS.Text
			MyValueRechercher = MyValue
			' Only the displayed text changes with the checkbox. The search below still uses the
			' text without the suffix.
			If CheckBox1.Checked Then
				MyValue = "La date du dernier :" & CBCodeS.Text & ": et son détail"
			End If
			For i = 0 To ListBox1.Items.Count - 1
				' An exact comparison against both the plain and the detail form of the entry.
				' Toggling the checkbox and pressing Inclure therefore replaces the old entry at
				' the end of the list.
				If ListBox1.Items(i) = MyValueRechercher Or ListBox1.Items(i) = MyValueRechercher & ": et son détail" Then
					ListBox1.SelectedIndex = i
					ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
					Exit For
				End If
			Next
			ListBox1.Items.Add(MyValue)
		End If
		ComboTri()
	End Sub

	''' <summary>
	''' Drops the listed characters as they are typed, so they never reach the description written
	''' into the XML file.
	''' </summary>
	Private Sub TBDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDesc.KeyPress
		Dim C As Char
		' caractères interdits
		C = e.KeyChar
		Select Case C
			Case "|"c, ","c, """"c, "'"c, "\"c, "`"c, ":"c, "^"c, "@"c
				e.Handled = True
		End Select
	End Sub

	''' <summary>
	''' Also runs SansLesInterdits on every key release, which covers text that arrives without a
	''' KeyPress, such as pasted text.
	''' </summary>
	Private Sub TBDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDesc.KeyUp
		Dim cp As Integer
		cp = TBDesc.SelectionStart
		TBDesc.Text = SansLesInterdits(TBDesc.Text, True)
		' Replacing Text resets the caret. The old position is restored and clamped in case the
		' text got shorter.
		If cp > Len(TBDesc.Text) Then cp = Len(TBDesc.Text)
		TBDesc.SelectionStart = cp
	End Sub

	''' <summary>
	''' Swaps the selected entry with the one above it and keeps it selected, so repeated clicks
	''' keep moving the same column. Column order here becomes the SELECT and Colonne order in the
	''' saved file.
	''' </summary>
	Private Sub BTHaut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTHaut.Click
		Dim i As Integer
		Dim tmp As String
		Dim tmp2 As String
		i = ListBox1.SelectedIndex
		If i > 0 Then
			'Permet d'echanger les 2 elements de la liste
			tmp = CStr(ListBox1.SelectedItem)
			i -= 1
			tmp2 = CStr(ListBox1.Items.Item(i))
			ListBox1.Items.Item(i + 1) = tmp2
			ListBox1.Items.Item(i) = tmp
			ListBox1.SelectedIndex = i
		End If
	End Sub

	Private Sub BTBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTBas.Click
		Dim i As Integer
		Dim tmp As String
		Dim tmp2 As String

		i = ListBox1.SelectedIndex
		' Stops at the last entry, and -1 means nothing is selected.
		If i >= 0 And i + 1 < ListBox1.Items.Count Then
			tmp = CStr(ListBox1.SelectedItem)
			i += 1
			tmp2 = CStr(ListBox1.Items.Item(i))
			ListBox1.Items.Item(i - 1) = tmp2
			ListBox1.Items.Item(i) = tmp
			ListBox1.SelectedIndex = i
		End If
	End Sub

	''' <summary>
	''' Removes the selected column, then rebuilds the sort list and width warning.
	''' </summary>
	Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
		If ListBox1.SelectedIndex > -1 And ListBox1.SelectedIndex < ListBox1.Items.Count Then
			ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
		End If
		ComboTri()
		' LBCOLS greys out entries already in ListBox1 in its DrawItem handler, so it is repainted
		' to un-grey the removed column.
		LBCOLS.Refresh()
	End Sub

	''' <summary>
	''' Rebuilds CBTri from ListBox1 plus TriNumero and keeps the current sort choice only if it is
	''' still offered. It then re-estimates the report width and shows the matching warning. Every
	''' add, remove or TriNumero change calls it.
	''' </summary>
	Private Sub ComboTri()
		Dim i As Integer
		Dim k As Integer
		Dim j As Integer
		Dim MyValue As Object
		Dim tmp2 As String
		tmp2 = CBTri.Text
		' The previous text is saved first because clearing the items also clears the text.
		CBTri.Items().Clear()
		Dim exists As Boolean = False
		For k = 0 To ListBox1.Items.Count - 1
			CBTri.Items.Add(ListBox1.Items(k))
		Next
		If CBTriNumero.Checked Then
			CBTri.Items.Add("TriNumero")
		End If
		For j = 0 To CBTri.Items.Count - 1
			If tmp2 = CBTri.Items(j) Then
				CBTri.Text = tmp2
				exists = True
				Exit For
			End If
		Next j
		' A sort column that was removed from the list is dropped, so BTOK_Click never writes an
		' ORDER BY for a missing column.
		If Not exists Then
			CBTri.Text = ""
		End If

		' Starts at 80 for the Identifiant column that is always present. Each amount below
		' matches the Width that BTOK_Click writes for that column.
		largeurTotal = 80
		For i = 0 To ListBox1.Items.Count - 1
			' The comparison keys on the first " :" field, so event entries match by their prefix.
			' For example, "Date du dernier :VELA" yields "Date du dernier".
			MyValue = Extraire(ListBox1.Items(i), " :", 1)
			If MyValue = "Naissance" Then largeurTotal += 80 : GoTo suite
			If MyValue = "Achat" Then largeurTotal += 80 : GoTo suite
			If MyValue = "Nom" Then largeurTotal += 100 : GoTo suite
			If MyValue = "Numero" Then largeurTotal += 100 : GoTo suite
			If MyValue = "ATQ" Then largeurTotal += 50 : GoTo suite
			If MyValue = "ATQ Complet" Then largeurTotal += 130 : GoTo suite
			If MyValue = "Controle" Then largeurTotal += 50 : GoTo suite
			If MyValue = "Lactation" Then largeurTotal += 35 : GoTo suite
			If MyValue = "Statut" Then largeurTotal += 35 : GoTo suite
			If MyValue = "CCS" Then largeurTotal += 35 : GoTo suite
			If MyValue = "Lait" Then largeurTotal += 35 : GoTo suite
			If MyValue = "JEL" Then largeurTotal += 50 : GoTo suite
			If MyValue = "JDS" Then largeurTotal += 35 : GoTo suite
			If MyValue = "Age" Then largeurTotal += 45 : GoTo suite
			If MyValue = "Age Jours" Then largeurTotal += 45 : GoTo suite
			If MyValue = "Velage prevu" Then largeurTotal += 80 : GoTo suite
			If MyValue = "TAR prevu" Then largeurTotal += 80 : GoTo suite
			If MyValue = "JAV" Then largeurTotal += 35 : GoTo suite
			If MyValue = "Premiere Saillie" Then largeurTotal += 80 : GoTo suite
			If MyValue = "Premiere Saillie" Then largeurTotal += 80 : GoTo suite
			If MyValue = "Premiere Saillie" Then largeurTotal += 80 : GoTo suite
			If MyValue = "Nbr Sailles" Then largeurTotal += 35 : GoTo suite
			If MyValue = "Dernier Velage" Then largeurTotal += 80 : GoTo suite
			If MyValue = "Premiere Saillie" Then largeurTotal += 80 : GoTo suite
			If MyValue = "Derniere Saillie" Then largeurTotal += 80 : GoTo suite
			If MyValue = "Date du dernier" Then largeurTotal += 80 : GoTo suite
			' A secondary code adds 80, plus 120 more when its detail column is included. Example:
			' "La date du dernier :MESS: et son détail" adds 200.
			If MyValue = "La date du dernier" Then
				largeurTotal += 80
				If InStr(ListBox1.Items(i), "et son détail") > 0 Then largeurTotal += 120
				GoTo suite
			End If
suite:
			' IVV entries match none of the names above. They fall through to this label and add
			' 45 each.
			If InStr(ListBox1.Items(i), "IVV ") > 0 Then largeurTotal += 45
		Next
		' TriNumero adds 15, matching its saved Width.
		If CBTriNumero.Checked Then largeurTotal += 15

		LB_Limite.Visible = False
		' Two thresholds are checked in order, so the red landscape message overrides the black
		' portrait one. Example: Nom, Numero, Naissance and five "Date du dernier" codes give
		' 80+100+100+80+400 = 760, which shows the portrait warning. Adding Lait (35) and JEL (50)
		' gives 845, which switches to the landscape warning.
		If largeurTotal > 612 Then
			LB_Limite.ForeColor = Color.Black
			LB_Limite.Text = "L'affichage de l'inventaire va dépasser la limite du format portrait"
			LB_Limite.Visible = True
		End If
		If largeurTotal > 812 Then
			LB_Limite.ForeColor = Color.Red
			LB_Limite.Text = "L'affichage de l'inventaire va dépasser la limite du format paysage"
			LB_Limite.Visible = True
		End If
	End Sub

	''' <summary>
	''' Adds every selected LBCOLS entry not already in the list, in list order. It then refreshes
	''' the sort list and width warning.
	''' </summary>
	Private Sub BTInclure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTInclure.Click

		If ListBox1.Items.Count > 75 Then
			MsgBox("Vous ne pouvez plus ajouter de colonne à cet inventaire", MsgBoxStyle.Information)
			Exit Sub
		End If
		Dim Extst As Boolean
		Dim i As Integer
		Dim a As Object
		Dim j As String
		For Each a In LBCOLS.SelectedItems
			j = a.ToString
			Extst = False
			For i = 0 To ListBox1.Items.Count - 1
				' Exact text comparison, so a column can appear only once.
				If j = CStr(ListBox1.Items(i)) Then Extst = True
			Next
			If Not Extst Then
				' The limit is checked again per item. A large multi-selection stops partway,
				' keeping the items added so far.
				If ListBox1.Items.Count > 75 Then
					MsgBox("Vous ne pouvez plus ajouter de colonne à cet inventaire", MsgBoxStyle.Information)
					Exit Sub
				End If
				ListBox1.Items.Add(j)
			End If
		Next
		ComboTri()
	End Sub

	''' <summary>
	''' Writes the inventory file. It asks for a name and builds one Access SELECT from the list in
	''' order. It then writes the matching Colonne layout in the same order and records the widths
	''' through EnregistreDANSINI. The SQL loop and the layout loop must handle the same columns in
	''' the same order, or the saved column count and the query columns disagree.
	''' </summary>
	Private Sub BTOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTOK.Click
		If ListBox1.Items.Count = 0 Then
			MsgBox("Inutile de créer un inventaire sans colonnes.", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		Const xmlsheet As String = "C:\DorvaVex\Inven\"

		Dim dinfo As DirectoryInfo = New DirectoryInfo(xmlsheet)
		Dim finfo As FileInfo

		Dim champs As Boolean
		Dim nomCustoms As String
		Dim fichierSortie As System.IO.TextWriter
		Dim NomfichierSortie As String
		Dim DefintionCol As String
		Dim nom As String
		' Counts the columns written so far. It starts at 2 for anid and Identifiant, which are
		' always the first two SELECT items, so nombrecol + 1 is always the 1-based position of
		' the column about to be written.
		Dim nombrecol As Integer = 2
		Dim nombrecol2 As Integer
		' Holds the 1-based SELECT position of the sort column. It stays 0 when no list entry
		' equals CBTri.Text.
		Dim pointeurTri As Integer
		Dim NomColeparLarg As String
		Dim nomexec As String
		Dim nomexec2 As String
		Dim i As Integer

		Dim ee As Object
		Dim v As Object
		Dim X As Integer
		Dim x1 As String
		Dim x2 As String

		'creer le ficheir de sortie
		SaveFileDialog1.InitialDirectory = "C:\DorvaVex\Inven\"
		SaveFileDialog1.ValidateNames = True
		SaveFileDialog1.DefaultExt = "xml"
		SaveFileDialog1.Filter = "Inventaires personnalisé (Custom_*.xml)|Custom_*.xml"
		SaveFileDialog1.FilterIndex = 1
		SaveFileDialog1.RestoreDirectory = True


		nomCustoms = ""
		If nomInventaire <> "" Then
			' When editing, the current name is offered so that saving overwrites the same
			' inventory by default.
			SaveFileDialog1.FileName = nomInventaire & ".xml"
		End If
		If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
			nomCustoms = SaveFileDialog1.FileName
			' Whatever the user types is normalised. The folder part and any "Custom_" or "Custom"
			' text are removed, forbidden characters are stripped, and the result is placed back
			' in the fixed folder with a single "Custom_" prefix. Example: "Custom_Vaches.xml"
			' becomes "Custom_Vaches.xml" in that folder, and nom becomes "Custom_Vaches".
			NomfichierSortie = System.IO.Path.GetFileName(nomCustoms)
			NomfichierSortie = Replace(NomfichierSortie, "Custom_", "")
			NomfichierSortie = Replace(NomfichierSortie, "Custom", "")
			NomfichierSortie = SansLesInterdits(NomfichierSortie, True)
			' nom is written unescaped into the XML attribute and element, where a bare & is not
			' allowed, so it is replaced.
			NomfichierSortie = Replace(NomfichierSortie, "&", "#")
			nomCustoms = "C:\DorvaVex\Inven\Custom_" & NomfichierSortie

			nom = Extraire(nomCustoms, "C:\DorvaVex\Inven\", 2)
			nom = Extraire(nom, ".xml", 1)
		End If
		' The dialog was cancelled, so nothing is written and the form stays open.
		If nomCustoms = "" Then
			Exit Sub
		End If

		If System.IO.Directory.Exists(xmlsheet) = True Then
			Dim eachfile As FileInfo
			' Removes any existing file with that name before creating the new one.
			For Each eachfile In dinfo.GetFiles(nom & ".xml")
				finfo = New FileInfo(eachfile.FullName)
				finfo.Delete()
			Next
		End If

		fichierSortie = New System.IO.StreamWriter(nomCustoms, False, System.Text.Encoding.GetEncoding("ISO-8859-1"))
		fichierSortie.WriteLine("<?xml version=""1.0"" encoding=""ISO-8859-1""?>")
		fichierSortie.WriteLine(" <Inventaire NomInven=""" & nom & """>")
		fichierSortie.WriteLine("  <NomInven>" & nom & "</NomInven>")
		fichierSortie.WriteLine("  <SQL>")
		fichierSortie.WriteLine("       SELECT   anid ")
		' Identifiant is a Switch on the Selecteurs value. The {%1} and {%2} tokens are written
		' literally and are not filled in by this form. Comparison signs are written as &lt; and
		' &gt; because the query sits inside the <SQL> element and is unescaped when the file is
		' read back.
		fichierSortie.WriteLine("               ,Switch(DLookup('Selection','Selecteurs','')=1,a.numero,DLookup('Selection','Selecteurs','')=2,a.NOM,DLookup('Selection','Selecteurs','')=3,a.controle,DLookup('Selection','Selecteurs','')=4,IIF(len(a.ATQ)&lt;{%2},a.ATQ,MID(a.ATQ,len(a.ATQ)-({%2}-1))))  as Identifiant ")

		' champs turns true when any column needs the joined subqueries. That choice later picks
		' between the plain FROM and the long join chain.
		champs = False
		For i = 0 To ListBox1.Items.Count - 1
			' Same first-field key as ComboTri. Each matching branch records the sort position if
			' this entry is the sort column, writes one SELECT item and counts it.
			v = Extraire(ListBox1.Items(i), " :", 1)
			If v = "Naissance" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				' Stored dates are day numbers. 21548 is subtracted before CDate, and all date
				' columns below use the same conversion.
				fichierSortie.WriteLine("               ,Format(CDate(nais-21548),'yyyy-MM-dd') AS Naissance ")
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "Achat" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				fichierSortie.WriteLine("               ,iif((achat is null),'',Format(CDate(Achat-21548),'yyyy-MM-dd')) AS [Achat] ")
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "Nom" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				fichierSortie.WriteLine("               ,Nom")
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "Numero" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				fichierSortie.WriteLine("               ,Numero")
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "ATQ" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				fichierSortie.WriteLine("               ,IIF(len(ATQ)&lt;{%2},ATQ,MID(ATQ,len(ATQ)-({%2}-1))) as [ATQ] ")
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "ATQ Complet" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				fichierSortie.WriteLine("               ,ATQ as [ATQ Complet] ")
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "Controle" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				fichierSortie.WriteLine("               ,Controle")
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "Lactation" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				fichierSortie.WriteLine("               ,Lact as [Lactation]")
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "Statut" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				fichierSortie.WriteLine("               ,Statut")
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "Age" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				' Adds 21548 to Date() instead of subtracting it from nais, so both operands share
				' the stored scale. The day difference divided by 30.25 and rounded to one decimal
				' gives the months shown in the Age column.
				fichierSortie.WriteLine("               ,Round(((Date()+21548)-a.nais)/30.25,1) as Age ")
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "Age Jours" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				fichierSortie.WriteLine("               ,Round(((Date()+21548)-a.nais)/1,0) as [Age Jours] ")
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "CCS" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				' CCS and Lait take the production row with the animal's latest datep, through a
				' correlated subquery per animal.
				fichierSortie.WriteLine("               ,(SELECT ccs FROM production")
				fichierSortie.WriteLine("                  WHERE (production.ranid=a.anid) and (production.datep = (SELECT max(datep)")
				fichierSortie.WriteLine("                  FROM production as pp where pp.ranid=[A].[AnID] ))  ) AS [CCS]")
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "Lait" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				fichierSortie.WriteLine("               ,(SELECT lait FROM production")
				fichierSortie.WriteLine("                  WHERE (production.ranid=a.anid) and (production.datep = (SELECT max(datep)")
				fichierSortie.WriteLine("                  FROM production as pp where pp.ranid=[A].[AnID] ))  ) AS [Lait]")
				nombrecol = nombrecol + 1
				GoTo suite

			End If
			If v = "JEL" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If

				fichierSortie.WriteLine("               ,JEL")
				champs = True
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "JDS" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				fichierSortie.WriteLine("               ,JDS")
				champs = True
				' DefintionCol records which extra views must be joined. Only whether each name is
				' present matters, not how many times it was added.
				DefintionCol &= "Inven_JDS,"
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "Premiere Saillie" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				' Both dates come from Ssail1, the first and last SAILA, SAIL or SAILF events
				' after the last calving in velad. An empty string is shown when there are none.
				fichierSortie.WriteLine("               ,iif ((velad.velad is null)or(Ssail1.sail1 is null),iif(Ssail1.saild is null,'',Format(CDate(Ssail1.sail1-21548),'yyyy-MM-dd')),iif(velad.velad&gt;Ssail1.sail1,null,Format(CDate(Ssail1.sail1-21548),'yyyy-MM-dd'))) as [Premiere saillie] ")
				champs = True
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "Derniere Saillie" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				fichierSortie.WriteLine("               ,iif((velad.velad is null)or(Ssail1.saild is null), iif(Ssail1.saild is null,'',Format(CDate(Ssail1.saild-21548),'yyyy-MM-dd')) ,iif(velad.velad&gt;Ssail1.saild,null,Format(CDate(Ssail1.saild-21548),'yyyy-MM-dd'))) as [Derniere saillie]  ")
				champs = True
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "Dernier Velage" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				fichierSortie.WriteLine("               ,iif(velad.velad is null,'',Format(CDate(velad.velad-21548),'yyyy-MM-dd')) as [Dernier Velage]  ")
				champs = True
				nombrecol = nombrecol + 1
				GoTo suite
			End If

			If v = "Velage prevu" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				' The planned calving date is shown only when several conditions hold. Velad,
				' Sngst and Ssailf must all exist, the last NGST or AVOR date must not be later
				' than the last SAILA or SAILF date, and velad must not be later than that
				' service. Otherwise the column is an empty string.
				fichierSortie.WriteLine("               ,iif((iif((velad.velad is null)or((iif((Sngst.ngst is null)or(Sdvelap.sailf is null),null,iif(sngst.ngst&gt;Sdvelap.sailf,null,Sdvelap.sailf)))is null),null,iif(velad.velad&gt;(iif((Sngst.ngst is null)or(Sdvelap.sailf is null),null,iif(sngst.ngst&gt;Sdvelap.sailf,null,Sdvelap.sailf))),null,(iif((Sngst.ngst is null)or(Sdvelap.sailf is null),null,iif(sngst.ngst&gt;Sdvelap.sailf,null,Sdvelap.sailf)))))) is null,'',Format(CDate(Sdvelap.dvelap-21548),'yyyy-MM-dd')) as [Velage Prevu] ")
				champs = True
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "TAR prevu" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				' Shown only for animals with a positive dvelap and at least one lactation. It
				' uses an offset of 21608 instead of the 21548 of the other dates.
				fichierSortie.WriteLine("               ,IIF((Sdvelap.dvelap&gt;0)AND(lact&gt;0), Format(CDate(Sdvelap.dvelap-21608),'yyyy-MM-dd'),' ') AS [TAR prevu] ")
				champs = True
				nombrecol = nombrecol + 1
				GoTo suite
			End If
			If v = "JAV" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				' Same condition as Velage prevu. The value is the day difference between dvelap
				' and today, both on the stored scale.
				fichierSortie.WriteLine("               ,iif((iif((velad.velad is null)or((iif((Sngst.ngst is null)or(Sdvelap.sailf is null),null,iif(sngst.ngst&gt;Sdvelap.sailf,null,Sdvelap.sailf)))is null),null,iif(velad.velad&gt;(iif((Sngst.ngst is null)or(Sdvelap.sailf is null),null,iif(sngst.ngst&gt;Sdvelap.sailf,null,Sdvelap.sailf))),null,(iif((Sngst.ngst is null)or(Sdvelap.sailf is null),null,iif(sngst.ngst&gt;Sdvelap.sailf,null,Sdvelap.sailf)))))) is null,'',Sdvelap.dvelap-Clng(Date()+21548)) as [JAV]")
				champs = True
				nombrecol = nombrecol + 1
				GoTo suite
			End If

			If v = "Nbr Sailles" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If

				' Animals without a row in NBSAIL_depuis_VELAD get 0 instead of null.
				fichierSortie.WriteLine("               , iif(NBSAIL_depuis_VELAD.NBSail is null,0,NBSAIL_depuis_VELAD.NBSail)  as [Nbr Sailles]")

				champs = True
				DefintionCol &= "NBSAIL_depuis_VELAD,"
				nombrecol = nombrecol + 1
				GoTo suite
			End If

			If v = "Date du dernier" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				' The code after "Date du dernier :" becomes both the event filter and the "PDate
				' CODE" alias. LoaderUnInven reads that alias back.
				ee = Extraire(ListBox1.Items(i), "Date du dernier :", 2)
				fichierSortie.WriteLine("               ,(SELECT top 1 Format(CDate(Ee.datee-21548),'yyyy-mm-dd') ")
				fichierSortie.WriteLine("                    FROM Evenement as ee ")
				fichierSortie.WriteLine("                    WHERE (ee.ranid= [A].[AnID])  and( Ee.eve= '" & ee & "') ")
				fichierSortie.WriteLine("                    ORDER BY Ee.datee desc,ee.eve) AS [PDate " & ee & "] ")
				nombrecol = nombrecol + 1
				GoTo suite
			End If

			If v = "La date du dernier" Then
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				' The second ":" field is the bare code. For "La date du dernier :MESS: et son
				' détail" it is "MESS".
				v = Extraire(ListBox1.Items(i), ":", 2)
				fichierSortie.WriteLine("               ,(SELECT top 1 Format(CDate(Ee.datee-21548),'yyyy-mm-dd') ")
				fichierSortie.WriteLine("                    FROM Evenement as ee ")
				' Matches events whose info starts with "CODE|" or contains "\CODE|". That is,
				' CODE appears as a key in the backslash-separated info list, and the latest such
				' event wins.
				fichierSortie.WriteLine("                    WHERE (ee.ranid= [A].[AnID])  and(( Ee.info like  '%\" & v & "|%')or(Ee.info like '" & v & "|%')) ")
				fichierSortie.WriteLine("                    ORDER BY Ee.datee desc,ee.eve) AS [SDate " & v & "] ")
				nombrecol = nombrecol + 1
				If InStr(ListBox1.Items(i), "et son détail") > 0 Then
					' The offsets skip past "CODE|". With "MESS", x1 is 5 and x2 is 6.
					X = Len(v) + 1
					x1 = X.ToString
					X = Len(v) + 2
					x2 = X.ToString

					' Example with info "MESS|ABC\X|1". Prefixing '\' gives "\MESS|ABC\X|1" and
					' instr finds "MESS|" at 2. mid(...,7) would start at 'A', while mid(...,8) is
					' "BC\X|1", whose '\' is at 3. mid(...,7,3) therefore returns "ABC", the value
					' up to the next backslash.
					fichierSortie.WriteLine("               ,(SELECT top 1 iif( instr('\'&amp;Eee.info,'" & v & "|')&gt;0,mid('\'&amp;Eee.info,instr('\'&amp;Eee.info,'" & v & "|')+" & x1 & ", instr(mid('\'&amp;Eee.info,instr('\'&amp;Eee.info,'" & v & "|')+" & x2 & "),'\')),'')   as [" & v & "] ")
					fichierSortie.WriteLine("                    FROM Evenement as eee ")
					fichierSortie.WriteLine("                    WHERE (eee.ranid= [A].[AnID])  and(( Eee.info like  '%\" & v & "|%')or(Eee.info like '" & v & "|%'))  ")
					fichierSortie.WriteLine("                    ORDER BY Eee.datee desc,eee.eve) AS [Detail " & v & "] ")
					' The detail column is counted right after its SDate column. The sort position
					' set above still points at the SDate column.
					nombrecol = nombrecol + 1
				End If

				GoTo suite

			End If
suite:

			' traitement pour les troupeaux laitier
			If InStr(ListBox1.Items(i), "IVV ") > 0 Then
				' IVV entries reach this block after falling through all the named branches.
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				' The second space-separated field is the interval number, so "IVV 3" reads field
				' [3] of the IVV view.
				nomexec2 = Extraire(ListBox1.Items(i), " ", 2)
				If CBTri.Text = ListBox1.Items(i) Then
					pointeurTri = nombrecol + 1
				End If
				' Takes the five characters after the first '|' of the field and keeps what
				' precedes the next '|'. Example: "x|412|y" gives "412|y", then "412".
				fichierSortie.WriteLine("               ,mid(mid([IVV].[" & nomexec2 & "],instr([IVV].[" & nomexec2 & "],'|')+1,5) ,1,instr(mid([IVV].[" & nomexec2 & "],instr([IVV].[" & nomexec2 & "],'|')+1,5),'|')-1)  as [IVV " & nomexec2 & "] ")
				champs = True
				DefintionCol &= "IVV,"
				nombrecol = nombrecol + 1
			End If
		Next
		' TriNumero is always the last SELECT item. Left-padding numero with zeros to 20
		' characters makes a text sort follow numeric order. Example: "45" becomes eighteen zeros
		' followed by "45".
		If CBTriNumero.Checked Then
			fichierSortie.WriteLine("               ,left('0000000000000000000',20-len(a.numero)) &amp; a.numero as [TriNumero]")
			nombrecol = nombrecol + 1
			If CBTri.Text = "TriNumero" Then
				' Assigned after the increment, so it is the same position the other columns get
				' with nombrecol + 1.
				pointeurTri = nombrecol
			End If
		End If
		' Without joined columns the query reads only the animal subquery, which excludes numero
		' '999' and empty numbers.
		If champs = False Then
			fichierSortie.WriteLine("       FROM (Select * From animal Where ( {%1} (Numero &lt;&gt;'999') AND (numero&lt;&gt;'') ) ) as a ")
		Else
			' structure de nom empruntés très différents suivant nombre d'option dans la requete SQL
			nombrecol2 = 0
			' Access requires each additional join to be wrapped in parentheses. One extra opening
			' parenthesis is therefore written per extra view, and each is closed by the matching
			' ")left join" below. Example: JDS and IVV give nombrecol2 2 and the "FROM ((" prefix.
			If InStr(DefintionCol, "Inven_JDS") > 0 Then
				nombrecol2 += 1
			End If
			If InStr(DefintionCol, "IVV") > 0 Then
				nombrecol2 += 1
			End If
			If InStr(DefintionCol, "NBSAIL_depuis_VELAD") > 0 Then
				nombrecol2 += 1
			End If

			Select Case nombrecol2
				Case 0
					' The three base parentheses are closed after the velad, Ssail1 and Sngst
					' joins. The Sdvelap join that follows needs none.
					fichierSortie.WriteLine("       FROM      ((( (Select * From animal Where ( {%1} (Numero &lt;&gt;'999') AND (numero&lt;&gt;'') ) ) as a left join velad on velad.ranid=a.anid) ")

				Case 1
					fichierSortie.WriteLine("       FROM (    ((( (Select * From animal Where ( {%1} (Numero &lt;&gt;'999') AND (numero&lt;&gt;'') ) ) as a left join velad on velad.ranid=a.anid) ")

				Case 2
					fichierSortie.WriteLine("       FROM ((   ((( (Select * From animal Where ( {%1} (Numero &lt;&gt;'999') AND (numero&lt;&gt;'') ) ) as a left join velad on velad.ranid=a.anid) ")

				Case 3
					fichierSortie.WriteLine("       FROM (((  ((( (Select * From animal Where ( {%1} (Numero &lt;&gt;'999') AND (numero&lt;&gt;'') ) ) as a left join velad on velad.ranid=a.anid) ")

			End Select

			fichierSortie.WriteLine("              left join ")
			fichierSortie.WriteLine("                (select evenement.ranid,min(evenement.dateE) as sail1,max(evenement.dateE) as saild ")
			fichierSortie.WriteLine("                 from ( evenement left join velad on evenement.ranid=velad.ranid)  where evenement.eve in ('SAILA','SAIL','SAILF') and ((velad.velad is null)or(evenement.dateE&gt;velad.velad))  ")
			fichierSortie.WriteLine("                 group by evenement.ranid) Ssail1 on (a.anid=Ssail1.ranid)) ")
			fichierSortie.WriteLine("              left join ")
			fichierSortie.WriteLine("                (select evenement.ranid,max(evenement.dateE) as ngst ")
			fichierSortie.WriteLine("                 from evenement where evenement.eve in ('NGST','AVOR') ")
			fichierSortie.WriteLine("                 group by evenement.ranid) Sngst on a.anid=Sngst.ranid) ")
			fichierSortie.WriteLine("              left join ")
			fichierSortie.WriteLine("                (select evenement.ranid,ssailf.sailf, ")
			' Dvelap is the service date plus 274 days for a SAILF whose info contains "ET|" or
			' "ET\", and plus 281 otherwise. It is taken from the animal's latest SAILA or SAILF
			' event.
			fichierSortie.WriteLine("                 IIf((evenement.eve='SAILF') And ((InStr(Evenement.Info,'ET|')&gt;0) Or (InStr(evenement.info,'ET\')&gt;0)),evenement.datee+274,evenement.datee+281) AS  [Dvelap] ")
			fichierSortie.WriteLine("                 from evenement, ")
			fichierSortie.WriteLine("                               (select evenement.ranid,max(evenement.dateE) as sailf ")
			fichierSortie.WriteLine("                                from evenement where evenement.eve in ('SAILA','SAILF') ")
			fichierSortie.WriteLine("                                group by evenement.ranid)Ssailf ")
			fichierSortie.WriteLine("                                where (evenement.ranid=Ssailf.ranid)and(evenement.datee=Ssailf.sailf)and(evenement.eve in ('SAILA','SAILF'))) Sdvelap on a.anid=Sdvelap.ranid ")
			' Each optional view is joined only once, however many of its columns were chosen.
			If InStr(DefintionCol, "Inven_JDS") > 0 Then
				fichierSortie.WriteLine("              )left join ")
				fichierSortie.WriteLine("                   (Inven_JDS) on a.anid=Inven_JDS.ranid ")
			End If
			If InStr(DefintionCol, "IVV") > 0 Then
				fichierSortie.WriteLine("              )left join ")
				fichierSortie.WriteLine("                   (IVV) on a.anid=IVV.ranid ")
			End If
			If InStr(DefintionCol, "NBSAIL_depuis_VELAD") > 0 Then
				fichierSortie.WriteLine("              )left join ")
				fichierSortie.WriteLine("                   (NBSAIL_depuis_VELAD) on a.anid=NBSAIL_depuis_VELAD.ranid ")
			End If
		End If


		' If no entry matched the sort text, the last column is used. The ORDER BY is written only
		' when a sort column was chosen.
		If pointeurTri = 0 Then pointeurTri = nombrecol
		If CBTri.Text <> "" Then
			' Sorts by column position, not by name, so the aliases above need no repeating.
			fichierSortie.WriteLine("       Order by " & pointeurTri.ToString & "")
		End If
		fichierSortie.WriteLine("  </SQL>")
		fichierSortie.WriteLine("<Description>" & Replace(Replace(TBDesc.Text, "&", "&amp;"), "<", "&lt;") & "</Description>")
		' The column count is written as an attribute and as an element. LoaderUnInven sizes its
		' array from the element, which must come before the first <Colonne>.
		fichierSortie.WriteLine("<LESColonnes NBColonnes=""" & nombrecol.ToString & """> ")
		If CBTri.Text <> "" Then
			fichierSortie.WriteLine("  <OrderBY>" & CBTri.Text & "</OrderBY>")
		End If
		fichierSortie.WriteLine("  <NBColonnes>" & nombrecol.ToString & "</NBColonnes> ")

		' The two fixed columns lead the layout, matching the first two SELECT items. anid has
		' width 0.
		fichierSortie.WriteLine("    <Colonne ID=""anid"">")
		fichierSortie.WriteLine("       <MappingName>anid</MappingName>")
		fichierSortie.WriteLine("       <HeaderText>anid</HeaderText>")
		fichierSortie.WriteLine("       <Width>0</Width>")
		fichierSortie.WriteLine("       <ColDescription>Numero interne DSA</ColDescription>")
		fichierSortie.WriteLine("    </Colonne>")
		fichierSortie.WriteLine("       <Colonne ID=""Identifiant""> ")
		fichierSortie.WriteLine("       <MappingName>Identifiant</MappingName>")
		fichierSortie.WriteLine("       <HeaderText>Identifiant</HeaderText>")
		fichierSortie.WriteLine("       <Width>80</Width>")
		fichierSortie.WriteLine("       <ColDescription>Identifiant selectionne</ColDescription>")
		fichierSortie.WriteLine("    </Colonne>")

		' Collects every column width in order, starting with the two fixed ones. It is later
		' prefixed by the column count. Example: Nom, Numero and TriNumero give
		' "5/0/80/100/100/15/".
		NomColeparLarg = "0/80/"
		For i = 0 To ListBox1.Items.Count - 1
			' This loop must mirror the SQL loop entry for entry, including the extra Detail
			' column and the trailing TriNumero, so that the Colonne count equals nombrecol.
			v = Extraire(ListBox1.Items(i), " :", 1)
			If v = "Naissance" Then
				fichierSortie.WriteLine("    <Colonne ID=""Naissance"">")
				fichierSortie.WriteLine("       <MappingName>Naissance</MappingName>")
				fichierSortie.WriteLine("       <HeaderText>Naissance</HeaderText>")
				fichierSortie.WriteLine("       <Width>80</Width>")
				fichierSortie.WriteLine("       <ColDescription>Date de naissance</ColDescription>")
				fichierSortie.WriteLine("    </Colonne>")
				NomColeparLarg &= "80/"
				GoTo suite2
			End If
			If v = "Achat" Then
				fichierSortie.WriteLine("    <Colonne ID=""Achat""> ")
				fichierSortie.WriteLine("       <MappingName>Achat</MappingName>")
				fichierSortie.WriteLine("       <HeaderText>Achat</HeaderText>")
				fichierSortie.WriteLine("       <Width>80</Width> ")
				fichierSortie.WriteLine("       <ColDescription>Date d'achat</ColDescription>")
				fichierSortie.WriteLine("    </Colonne>")
				NomColeparLarg &= "80/"
				GoTo suite2
			End If
			If v = "ATQ" Then
				fichierSortie.WriteLine("    <Colonne ID=""ATQ""> ")
				fichierSortie.WriteLine("       <MappingName>ATQ</MappingName>")
				fichierSortie.WriteLine("       <HeaderText>ATQ</HeaderText>")
				fichierSortie.WriteLine("       <Width>50</Width> ")
				fichierSortie.WriteLine("       <ColDescription>Numero ATQ</ColDescription>")
				fichierSortie.WriteLine("    </Colonne>")

				NomColeparLarg &= "50/"
				GoTo suite2
			End If
			If v = "ATQ Complet" Then
				fichierSortie.WriteLine("    <Colonne ID=""ATQ Complet""> ")
				fichierSortie.WriteLine("       <MappingName>ATQ Complet</MappingName>")
				fichierSortie.WriteLine("       <HeaderText>ATQ Complet</HeaderText>")
				fichierSortie.WriteLine("       <Width>130</Width> ")
				fichierSortie.WriteLine("       <ColDescription>Numero ATQ Complet</ColDescription>")
				fichierSortie.WriteLine("    </Colonne>")
				NomColeparLarg &= "130/"
				GoTo suite2
			End If
			If v = "Nom" Then
				fichierSortie.WriteLine("    <Colonne ID=""Nom""> ")
				fichierSortie.WriteLine("       <MappingName>Nom</MappingName>")
				fichierSortie.WriteLine("       <HeaderText>Nom</HeaderText>")
				fichierSortie.WriteLine("       <Width>100</Width> ")
				fichierSortie.WriteLine("       <ColDescription>Nom</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "100/"
				GoTo suite2
			End If
			If v = "Numero" Then
				fichierSortie.WriteLine("     <Colonne ID=""Numero""> ")
				fichierSortie.WriteLine("        <MappingName>Numero</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>Numero</HeaderText>")
				fichierSortie.WriteLine("        <Width>100</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Numero</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "100/"
				GoTo suite2
			End If
			If v = "Controle" Then
				fichierSortie.WriteLine("     <Colonne ID=""Controle""> ")
				fichierSortie.WriteLine("        <MappingName>Controle</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>Controle</HeaderText>")
				fichierSortie.WriteLine("        <Width>50</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Controle</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "50/"
				GoTo suite2
			End If
			If v = "Lactation" Then
				fichierSortie.WriteLine("     <Colonne ID=""Lactation""> ")
				fichierSortie.WriteLine("        <MappingName>Lactation</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>Lactation</HeaderText>")
				fichierSortie.WriteLine("        <Width>35</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Nombre de lactation</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "35/"
				GoTo suite2
			End If
			If v = "Statut" Then
				fichierSortie.WriteLine("     <Colonne ID=""Statut""> ")
				fichierSortie.WriteLine("        <MappingName>Statut</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>Statut</HeaderText>")
				fichierSortie.WriteLine("        <Width>35</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Statut de l'animal (L=Actif, R=Reforme, E=Elimine)</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "35/"
				GoTo suite2
			End If
			If v = "Age" Then
				fichierSortie.WriteLine("     <Colonne ID=""Age""> ")
				fichierSortie.WriteLine("        <MappingName>Age</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>Age</HeaderText>")
				fichierSortie.WriteLine("        <Width>45</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Age actuel en mois</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "45/"
				GoTo suite2
			End If

			If v = "Age Jours" Then
				fichierSortie.WriteLine("     <Colonne ID=""Age Jours""> ")
				fichierSortie.WriteLine("        <MappingName>Age Jours</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>Age Jours</HeaderText>")
				fichierSortie.WriteLine("        <Width>45</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Age actuel en jours</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "45/"
				GoTo suite2
			End If

			If v = "CCS" Then
				fichierSortie.WriteLine("     <Colonne ID=""CCS""> ")
				fichierSortie.WriteLine("        <MappingName>CCS</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>CCS</HeaderText>")
				fichierSortie.WriteLine("        <Width>35</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Derniere donnee de CCS au dossier de production</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "35/"
				GoTo suite2
			End If
			If v = "Lait" Then
				fichierSortie.WriteLine("     <Colonne ID=""Lait""> ")
				fichierSortie.WriteLine("        <MappingName>Lait</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>Lait</HeaderText>")
				fichierSortie.WriteLine("        <Width>35</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Derniere donnee de LAIT au dossier de production</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "35/"
				GoTo suite2
			End If
			If v = "JEL" Then
				fichierSortie.WriteLine("     <Colonne ID=""JEL""> ")
				fichierSortie.WriteLine("        <MappingName>JEL</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>JEL</HeaderText>")
				fichierSortie.WriteLine("        <Width>50</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Nombre de jours en Lait</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "50/"
				GoTo suite2
			End If
			If v = "JDS" Then
				fichierSortie.WriteLine("     <Colonne ID=""JDS""> ")
				fichierSortie.WriteLine("        <MappingName>JDS</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>JDS</HeaderText>")
				fichierSortie.WriteLine("        <Width>35</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Nombre de jours depuis la derniere saillie</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "35/"
				GoTo suite2
			End If
			If v = "Velage prevu" Then
				fichierSortie.WriteLine("     <Colonne ID=""Velage prevu""> ")
				fichierSortie.WriteLine("        <MappingName>Velage prevu</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>Velage prevu</HeaderText>")
				fichierSortie.WriteLine("        <Width>80</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Date du velage prevu</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "80/"
				GoTo suite2
			End If
			If v = "TAR prevu" Then
				fichierSortie.WriteLine("     <Colonne ID=""TAR prevu""> ")
				fichierSortie.WriteLine("        <MappingName>TAR prevu</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>TAR prevu</HeaderText>")
				fichierSortie.WriteLine("        <Width>80</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Date du tarissement prevu</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "80/"
				GoTo suite2
			End If
			If v = "JAV" Then
				fichierSortie.WriteLine("    <Colonne ID=""JAV""> ")
				fichierSortie.WriteLine("       <MappingName>JAV</MappingName>")
				fichierSortie.WriteLine("       <HeaderText>JAV</HeaderText>")
				fichierSortie.WriteLine("       <Width>35</Width> ")
				fichierSortie.WriteLine("       <ColDescription>Nombre de jours avant le velage prevu</ColDescription>")
				fichierSortie.WriteLine("    </Colonne>")
				NomColeparLarg &= "35/"
				GoTo suite2
			End If
			If v = "Premiere Saillie" Then
				fichierSortie.WriteLine("     <Colonne ID=""Premiere Saillie""> ")
				fichierSortie.WriteLine("        <MappingName>Premiere Saillie</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>Premiere Saillie</HeaderText>")
				fichierSortie.WriteLine("        <Width>80</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Date de la premiere saillie</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "80/"
				GoTo suite2
			End If
			If v = "Derniere Saillie" Then
				fichierSortie.WriteLine("     <Colonne ID=""Derniere Saillie""> ")
				fichierSortie.WriteLine("        <MappingName>Derniere Saillie</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>Derniere Saillie</HeaderText>")
				fichierSortie.WriteLine("        <Width>80</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Date de la derniere saillie depuis le dernier velage</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "80/"
				GoTo suite2
			End If

			If v = "Dernier Velage" Then
				fichierSortie.WriteLine("     <Colonne ID=""Dernier Velage""> ")
				fichierSortie.WriteLine("        <MappingName>Dernier Velage</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>Dernier Velage</HeaderText>")
				fichierSortie.WriteLine("        <Width>80</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Date du dernier velage</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "80/"
				GoTo suite2
			End If
			If v = "Nbr Sailles" Then
				fichierSortie.WriteLine("     <Colonne ID=""Nbr Sailles""> ")
				fichierSortie.WriteLine("        <MappingName>Nbr Sailles</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>Nbr Sailles</HeaderText>")
				fichierSortie.WriteLine("        <Width>35</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Nombre de saillies depuis le dernier velage</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "35/"
				GoTo suite2
			End If
			If v = "Date du dernier" Then
				' MappingName repeats the "PDate CODE" alias from the query, which LoaderUnInven
				' turns back into the list text.
				ee = Extraire(ListBox1.Items(i), "Date du dernier :", 2)
				fichierSortie.WriteLine("     <Colonne ID=""PDate " & ee & """> ")
				fichierSortie.WriteLine("        <MappingName>PDate " & ee & "</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>Date " & ee & "</HeaderText>")
				fichierSortie.WriteLine("        <Width>80</Width> ")
				fichierSortie.WriteLine("        <ColDescription>Date dernier code " & ee & "</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "80/"

				GoTo suite2
			End If
			If v = "La date du dernier" Then
				v = Extraire(ListBox1.Items(i), ":", 2)
				fichierSortie.WriteLine("     <Colonne ID=""SDate " & v & """>")
				fichierSortie.WriteLine("        <MappingName>SDate " & v & "</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>Date " & v & "</HeaderText>")
				fichierSortie.WriteLine("        <Width>80</Width>")
				fichierSortie.WriteLine("        <ColDescription>Date du dernier code " & v & "</ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= "80/"

				' The Detail layout comes right after its SDate layout, the order LoaderUnInven
				' relies on when it appends ": et son détail" to the previous entry.
				If InStr(ListBox1.Items(i), "et son détail") > 0 Then
					fichierSortie.WriteLine("     <Colonne ID=""Detail " & v & """>")
					fichierSortie.WriteLine("        <MappingName>Detail " & v & "</MappingName>")
					fichierSortie.WriteLine("        <HeaderText>Detail " & v & "</HeaderText>")
					fichierSortie.WriteLine("        <Width>120</Width>")
					fichierSortie.WriteLine("        <ColDescription>Detail du dernier code " & v & "</ColDescription>")
					fichierSortie.WriteLine("     </Colonne>")
					NomColeparLarg &= "120/"
				End If
				GoTo suite2
			End If
suite2:

			' traitement pour les troupeaux laitier
			If InStr(ListBox1.Items(i), "IVV ") > 0 Then
				nomexec = Extraire(ListBox1.Items(i), " ", 2)
				fichierSortie.WriteLine("     <Colonne ID=""IVV " & nomexec & """> ")
				fichierSortie.WriteLine("        <MappingName>IVV " & nomexec & "</MappingName>")
				fichierSortie.WriteLine("        <HeaderText>IVV " & nomexec & "</HeaderText>")
				fichierSortie.WriteLine("        <Width>45</Width> ")
				' The description names interval n and n + 1, so a non-numeric suffix after "IVV "
				' would make CInt throw.
				fichierSortie.WriteLine("        <ColDescription>Intervalle entre le velage " & nomexec & " et le velage " & (CInt(nomexec) + 1).ToString & " </ColDescription>")
				fichierSortie.WriteLine("     </Colonne>")
				NomColeparLarg &= ("45/")
			End If
		Next
		If CBTriNumero.Checked Then
			fichierSortie.WriteLine("     <Colonne ID=""TriNumero""> ")
			fichierSortie.WriteLine("        <MappingName>TriNumero</MappingName>")
			fichierSortie.WriteLine("        <HeaderText>TriNumero</HeaderText>")
			fichierSortie.WriteLine("        <Width>15</Width> ")
			fichierSortie.WriteLine("        <ColDescription>Colonne pour trier sur les numeros</ColDescription>")
			fichierSortie.WriteLine("     </Colonne>")
			NomColeparLarg &= "15/"
		End If
		fichierSortie.WriteLine("  </LESColonnes>")
		fichierSortie.WriteLine("</Inventaire>")
		fichierSortie.Close()
		NomColeparLarg = nombrecol.ToString & "/" & NomColeparLarg
		Try
			' Any exception from EnregistreDANSINI is swallowed. The XML file is already written
			' and the dialog still closes with "OK".
			EnregistreDANSINI("INVEN", nom, NomColeparLarg)
		Catch ex As Exception

		End Try

		OK_Annuler = "OK"
		Me.Close()
	End Sub

	''' <summary>
	''' Records the cancel outcome for the caller before closing.
	''' </summary>
	Private Sub BTannuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTannuler.Click
		OK_Annuler = "Annuler"
		Me.Close()
	End Sub

	''' <summary>
	''' Copies the selected event entry back into its code combo, and for secondary codes into the
	''' detail checkbox. That makes Inclure re-add it with changes.
	''' </summary>
	Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
		Dim i As String
		If ListBox1.SelectedIndex > -1 Then
			i = ListBox1.Items(ListBox1.SelectedIndex)
			' With the default binary comparison "Date du dernier" does not occur inside "La date
			' du dernier". Each branch therefore reacts only to its own kind of entry.
			If InStr(i, "Date du dernier") > 0 Then
				CBCodeP.Text = Extraire(i, ":", 2)
			End If
			If InStr(i, "La date du dernier") > 0 Then
				CBCodeS.Text = Extraire(i, ":", 2)
				If InStr(i, "détail") > 0 Then
					CheckBox1.Checked = True
				Else
					CheckBox1.Checked = False
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Adds or removes TriNumero from the sort choices and changes the width estimate by 15.
	''' </summary>
	Private Sub CBTriNumero_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBTriNumero.CheckedChanged
		ComboTri()
	End Sub


	''' <summary>
	''' Draws each LBCOLS entry, showing entries already in ListBox1 in grey on a light-grey band.
	''' Button4_Click repaints the list after a removal so the band disappears.
	''' </summary>
	Private Sub LBCOLS_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles LBCOLS.DrawItem
		' cette fonction devrait faire apparaitre la ligne enfocus en couleur
		' car l'option des listbox n' est que du vide .....
		LBCOLS.DrawMode = DrawMode.OwnerDrawFixed
		Dim ii As Integer
		e.DrawBackground()

		Dim MaChaine As String
		MaChaine = LBCOLS.Items(e.Index)

		Dim BBrush As System.Drawing.Brush = System.Drawing.Brushes.Black
		' Exact text comparison with the included list. Event entries never match because LBCOLS
		' holds only plain column names.
		For ii = 0 To ListBox1.Items.Count - 1
			If MaChaine = ListBox1.Items(ii) Then
				With e.Graphics
					.FillRectangle(System.Drawing.Brushes.LightGray, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.X + LBCOLS.Width, e.Bounds.Height))
				End With
				BBrush = System.Drawing.Brushes.Gray
				Exit For
			End If
		Next
		e.Graphics.DrawString(MaChaine, e.Font, BBrush, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
		e.DrawFocusRectangle()
	End Sub

	''' <summary>
	''' Shared key handler for the dialog controls. Escape moves focus to the Fermer button, and
	''' Enter moves focus to the next control in a fixed order ending on Enregistrer.
	''' </summary>
	Private Sub LBCOLS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Button3.KeyDown, Button1.KeyDown, Button4.KeyDown, BTOK.KeyDown, BTInclure.KeyDown, BTHaut.KeyDown, BTBas.KeyDown, CBTriNumero.KeyDown, CBTri.KeyDown, CBCodeS.KeyDown, CBCodeP.KeyDown, CheckBox1.KeyDown, TBDesc.KeyDown, LBCOLS.KeyDown, ListBox1.KeyDown
		' A second Escape then reaches BTannuler_KeyDown, which closes the form.
		If e.KeyValue = 27 Then
			BTannuler.Focus()
		End If
		If e.KeyValue = 13 Then
			If sender Is LBCOLS Then
				BTInclure.Focus()
			End If
			If sender Is BTInclure Then
				CBCodeP.Focus()
			End If
			If sender Is CBCodeP Then
				Button1.Focus()
			End If
			If sender Is Button1 Then
				CBCodeS.Focus()
			End If
			If sender Is CBCodeS Then
				CheckBox1.Focus()
			End If
			If sender Is CheckBox1 Then
				Button3.Focus()
			End If
			If sender Is Button3 Then
				ListBox1.Focus()
			End If

			If sender Is ListBox1 Then
				BTHaut.Focus()
			End If
			If sender Is BTHaut Then
				BTBas.Focus()
			End If
			If sender Is BTBas Then
				Button4.Focus()
			End If
			If sender Is Button4 Then
				CBTriNumero.Focus()
			End If
			If sender Is CBTriNumero Then
				CBTri.Focus()
			End If
			If sender Is CBTri Then
				TBDesc.Focus()
			End If
			If sender Is TBDesc Then
				BTOK.Focus()
			End If

		End If
	End Sub
	''' <summary>
	''' Closes without setting OK_Annuler, unlike a click on the same button.
	''' </summary>
	Private Sub BTannuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BTannuler.KeyDown
		If e.KeyValue = 27 Then
			Me.Close()
		End If
	End Sub

	''' <summary>
	''' Shows a description of the highlighted LBCOLS entry below the list and clears it first, so
	''' entries without a case leave it blank.
	''' </summary>
	Private Sub LBCOLS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBCOLS.SelectedIndexChanged
		Dim li As String

		LBDescCol.Text = ""
		If LBCOLS.SelectedIndex > -1 Then
			li = LBCOLS.Items(LBCOLS.SelectedIndex)
			' All "IVV n" entries share one description.
			If InStr(li, "IVV ") > 0 Then
				li = "IVV"
			End If
		End If

		Select Case li
			Case "Naissance"
				LBDescCol.Text = "Date de naissance"
			Case "Achat"
				LBDescCol.Text = "Date d'achat"
			Case "Nom"
				LBDescCol.Text = "Nom de l'animal"
			Case "Numero"
				LBDescCol.Text = "Numéro de l'animal"
			Case "ATQ"
				LBDescCol.Text = "Numéro Agri-Traçabilité Québec"
			Case "ATQ Complet"
				LBDescCol.Text = "Numéro Agri-Traçabilité Québec au complet"
			Case "Controle"
				LBDescCol.Text = "Contrôle de l'animal"
			Case "Lactation"
				LBDescCol.Text = "Nombre de lactation"
			Case "Statut"
				LBDescCol.Text = "Statut de l'animal (L=Actif, R=Réformé, E=Éliminé)"
			Case "CCS"
				LBDescCol.Text = "Dernières données de CCS au dossier de production"
			Case "Lait"
				LBDescCol.Text = "Dernières données de LAIT au dossier de production"
			Case "JEL"
				LBDescCol.Text = "Nombre de jours en lait"
			Case "JDS"
				LBDescCol.Text = "Nombre de jours depuis la dernière saillie"
			Case "Age"
				LBDescCol.Text = "Âge actuel en mois"
			Case "Age Jours"
				LBDescCol.Text = "Âge actuel en jours"
			Case "Velage prevu"
				LBDescCol.Text = "Date du vêlage prévu"
			Case "TAR prevu"
				LBDescCol.Text = "Date du tarissement prévu"
			Case "JAV"
				LBDescCol.Text = "Nombre de jours avant le vêlage prévu"
			Case "Premiere Saillie"
				LBDescCol.Text = "Date de la première saillie"
			Case "Derniere Saillie"
				LBDescCol.Text = "Date de la dernière saillie"
			Case "Nbr Sailles"
				LBDescCol.Text = "Nombre de saillies depuis le dernier vêlage"
			Case "Dernier Velage"
				LBDescCol.Text = "Date du dernier vêlage"
			Case "IVV"
				LBDescCol.Text = "Intervalle en jours entre deux vêlages"
		End Select
	End Sub
End Class
