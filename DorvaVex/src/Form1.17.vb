Imports ClassPRIVIVAN.Dossier
Imports ClassPRIVIVAN.GestionXML
Imports ClassPRIVIVAN.Recherche
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.Web.UI
Imports System.Text
Imports ClassText.ClassWord
Imports System.ServiceProcess
Imports System.Data.Common
Imports AbaleZipLibrary
Partial Public Class Form1
	Inherits System.Windows.Forms.Form

#Region "TDB"

#End Region

#Region "declarations"

#End Region

#Region "Recherche"

	''' <summary>
	''' Also wired to the three status check boxes, so ticking or clearing one reruns the search
	''' with the current codes, dates and note choices.
	''' </summary>
	Private Sub BTRechercher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTRechercher.Click, CBRecherElim.Click, CBrechertaure.Click, cbrechervaches.Click

		DGRecherche.Enabled = True
		Cursor = Cursors.WaitCursor
		Call SauvLargColRecherche()

		'-----------------déclaration--------------------------
		Dim lecommand1 As OleDb.OleDbCommand
		Dim lecommandBuilder1 As OleDb.OleDbCommandBuilder
		Dim lespara, Date1, Date2, maclause, autreclause, laSelection, CodeAN, ChaineSelect, ChaineOrder As String
		Dim chaine1 As String = Me.CBChaine1.Text
		' Index 0 is the blank entry added by load_Mcode, so only a real list pick gets a leading
		' backslash; "\VEL" then matches a code that starts a backslash-separated segment of Info
		' or Eve, not text inside another word.
		If Me.CBChaine1.SelectedIndex > 0 Then chaine1 = "\" + chaine1
		' Single quotes are doubled before the text goes into the Like literal.
		chaine1 = TexteSQL(chaine1)
		' Both pickers become Julian day numbers, compared with Evenement.DateE by Between, which
		' includes both end days.
		Date1 = ClassDSADate.DateToJulien(Me.DTDebut.Text)
		Date2 = ClassDSADate.DateToJulien(Me.DTfin.Text)

		'clause de recherce = Où

		If Me.RBou.Checked Then
			If Me.CBChaine2.Text = "" Then
				' A backslash is put in front of each field so that a code at the very start of
				' Info or Eve also has the backslash the "\code" pattern expects.
				maclause = " (('\'&Evenement.Info Like '%" + chaine1 + "%') or ( '\'&Evenement.Eve Like '%" + chaine1 + "%')) "
			End If
			If Me.CBChaine2.Text <> "" Then
				Dim chaine2 As String = Me.CBChaine2.Text
				If Me.CBChaine2.SelectedIndex > 0 Then chaine2 = "\" + chaine2
				chaine2 = TexteSQL(chaine2)
				' "Ou" mode keeps an event when either string appears in Info or Eve; with
				' CBChaine2 empty, both modes build the same one-string clause.
				maclause = " (" + _
						   "(('\'&Evenement.Info Like '%" + chaine1 + "%') or ('\'&Evenement.Eve Like '%" + chaine1 + "%'))" + _
						   "or " + _
						   "(('\'&Evenement.Info Like '%" + chaine2 + "%') or ('\'&Evenement.Eve Like '%" + chaine2 + "%'))" + _
						   ") "
			End If
		End If

		If Me.RBet.Checked Then
			If Me.CBChaine2.Text = "" Then
				maclause = " (('\'&Evenement.Info Like '%" + chaine1 + "%') or ('\'&Evenement.Eve Like '%" + chaine1 + "%')) "
			End If
			If Me.CBChaine2.Text <> "" Then
				Dim chaine2 As String = Me.CBChaine2.Text
				If Me.CBChaine2.SelectedIndex > 0 Then chaine2 = "\" + chaine2
				chaine2 = TexteSQL(chaine2)
				' "Et" mode needs each of the two strings to appear somewhere in Info or Eve,
				' though not both in the same field.
				maclause = " ((('\'&Evenement.Info Like '%" + chaine1 + "%') or ('\'&Evenement.Eve Like '%" + chaine1 + "%')) " + _
							"and " + _
						   "(('\'&Evenement.Info Like '%" + chaine2 + "%') or ('\'&Evenement.Eve Like '%" + chaine2 + "%'))" + _
						   ") "
			End If
		End If

		' The selection decides which identifier labels each animal (Numero, Nom, Controle or the
		' tail of ATQ); the text choices use '@' plus anid when the chosen field is empty.
		laSelection = cSelec.Selection
		Select Case laSelection
			Case "1"
				CodeAN = " animal.Numero AS [Animal] "
			Case "2"
				CodeAN = " iif(animal.Nom<>'',animal.Nom,'@'& animal.anid ) AS [Animal]  "
			Case "3"
				CodeAN = " iif(animal.Controle<>'',animal.Controle,'@'& animal.anid ) AS [Animal] "
			Case "4"
				' When ATQ is longer than ATQ4 characters, MID keeps only its last ATQ4
				' characters; with ATQ4 = 5 and an 11-character ATQ, the start is 11-(5-1)=7,
				' which gives the last five characters.
				CodeAN = " iif(IIF(len([Animal].[ATQ])< " + ATQ4 + " ,[Animal].[ATQ],MID([Animal].[ATQ],len([Animal].[ATQ])-(" + ATQ4 + "-1)))<>'',IIF(len([Animal].[ATQ])< " + ATQ4 + " ,[Animal].[ATQ],MID([Animal].[ATQ],len([Animal].[ATQ])-(" + ATQ4 + "-1))), '@'& animal.anid) AS [Animal] "
		End Select
		' The same expressions without an alias, reused below to build the Tri sort column.
		Select Case laSelection
			Case "1"
				ChaineOrder = " animal.Numero "
			Case "2"
				ChaineOrder = " iif(animal.Nom<>'',animal.Nom,'@'& animal.anid )  "
			Case "3"
				ChaineOrder = " iif(animal.Controle<>'',animal.Controle,'@'& animal.anid ) "
			Case "4"
				ChaineOrder = " IIF(len([Animal].[ATQ])< " + ATQ4 + " ,iif([Animal].[ATQ]<>'',[Animal].[ATQ],'@'& [Animal].[anid] ),MID([Animal].[ATQ],len([Animal].[ATQ])-(" + ATQ4 + "-1)))   "
		End Select

		' DateE is moved by a fixed offset before CDate and shown as yyyy-MM-dd; Eve and Info are
		' returned as they are.
		lespara = "SELECT  animal.Anid, " + CodeAN + " , Format(CDate([datee]-21548),'yyyy-MM-dd') AS [Date] , Evenement.Eve as [Événement] , Evenement.Info as [Détail] , "

		Dim TitreNote1 As String
		Dim TitreNote2 As String

		' Each note is the text after "CODE|" up to the next backslash; for Info
		' "COM|bonne\REM|x", the prefixed string puts "COM|" at 2, so the start is 6, and the
		' backslash in the text after position 7 is at 5, giving Mid(s,6,5) = "bonne".
		Select Case CBNotes.SelectedIndex
			Case 0
				lespara = lespara + "iif( instr('\'&info,'COM|')>0,mid('\'&info,instr('\'&info,'COM|')+4, instr(mid('\'&info,instr('\'&info,'COM|')+5),'\')),'') as [Note_1], "
				TitreNote1 = "Com"
			Case 1
				lespara = lespara + "iif( instr('\'&info,'REM|')>0,mid('\'&info,instr('\'&info,'REM|')+4, instr(mid('\'&info,instr('\'&info,'REM|')+5),'\')),'') as [Note_1], "
				TitreNote1 = "Rem"
			Case 2
				lespara = lespara + "iif( instr('\'&info,'MESS|')>0,mid('\'&info,instr('\'&info,'MESS|')+5, instr(mid('\'&info,instr('\'&info,'MESS|')+6),'\')),'') as [Note_1], "
				TitreNote1 = "Mess"
			Case 3
				Dim ch As String = Me.CBChaine1.Text
				' Indexes 3 and 4 use the search strings themselves as note codes; with no
				' backslash in front, the start offset is Len+1 (code plus pipe).
				lespara = lespara & "iif( instr('\'&info,'" & TexteSQL(ch) & "|')>0,mid('\'&info,instr('\'&info,'" & TexteSQL(ch) & "|')+" & (Len(ch) + 1) & ", instr(mid('\'&info,instr('\'&info,'" & TexteSQL(ch) & "|')+" & (Len(ch) + 2) & "),'\')),'') as [Note_1], "
				TitreNote1 = CBChaine1.Text
			Case 4
				Dim ch As String = Me.CBChaine2.Text
				lespara = lespara & "iif( instr('\'&info,'" & TexteSQL(ch) & "|')>0,mid('\'&info,instr('\'&info,'" & TexteSQL(ch) & "|')+" & (Len(ch) + 1) & ", instr(mid('\'&info,instr('\'&info,'" & TexteSQL(ch) & "|')+" & (Len(ch) + 2) & "),'\')),'') as [Note_1], "
				TitreNote1 = CBChaine2.Text
			Case Else
				' Any other entry is taken as a free note code matched with a leading backslash,
				' so the offsets become Len+2 and Len+3 to cover both the backslash and the pipe.
				lespara = lespara & " iif( instr('\'&info,'" & "\" & TexteSQL(CBNotes.Text) & "|')>0,mid('\'&info,instr('\'&info,'" & "\" & TexteSQL(CBNotes.Text) & "|')+" & (Len(Me.CBNotes.Text) + 2) & ", instr(mid('\'&info,instr('\'&info,'" & "\" & TexteSQL(CBNotes.Text) & "|')+" & (Len(Me.CBNotes.Text) + 3) & "),'\')),'') as [Note_1], "
				TitreNote1 = CBNotes.Text
		End Select

		' CBnotes2 lists its entries in a different order from CBNotes: index -1 or 0 uses the
		' typed text, 1 to 3 are the fixed codes, and 4 and 5 are the search strings.
		Select Case CBnotes2.SelectedIndex
			Case -1, 0
				lespara = lespara & " iif( instr('\'&info,'" & "\" & TexteSQL(CBnotes2.Text) & "|')>0,mid('\'&info,instr('\'&info,'" & "\" & TexteSQL(CBnotes2.Text) & "|')+" & (Len(Me.CBnotes2.Text) + 2) & ", instr(mid('\'&info,instr('\'&info,'" & "\" & TexteSQL(CBnotes2.Text) & "|')+" & (Len(Me.CBnotes2.Text) + 3) & "),'\')),'') as [Note_2], "
				' Each title is passed to Grid_style_Recherche, which uses it as the header of
				' that note column.
				TitreNote2 = CBnotes2.Text
			Case 1
				lespara = lespara + " iif( instr('\'&info,'COM|')>0,mid('\'&info,instr('\'&info,'COM|')+4, instr(mid('\'&info,instr('\'&info,'COM|')+5),'\')),'') as [Note_2], "
				TitreNote2 = "Com"
			Case 2
				lespara = lespara + " iif( instr('\'&info,'REM|')>0,mid('\'&info,instr('\'&info,'REM|')+4, instr(mid('\'&info,instr('\'&info,'REM|')+5),'\')),'') as [Note_2], "
				TitreNote2 = "Rem"
			Case 3
				lespara = lespara + " iif( instr('\'&info,'MESS|')>0,mid('\'&info,instr('\'&info,'MESS|')+5, instr(mid('\'&info,instr('\'&info,'MESS|')+6),'\')),'') as [Note_2], "
				TitreNote2 = "Mess"
			Case 4
				Dim ch As String = Me.CBChaine1.Text
				lespara = lespara & " iif( instr('\'&info,'" & TexteSQL(ch) & "|')>0,mid('\'&info,instr('\'&info,'" & TexteSQL(ch) & "|')+" & (Len(ch) + 1) & ", instr(mid('\'&info,instr('\'&info,'" & TexteSQL(ch) & "|')+" & (Len(ch) + 2) & "),'\')),'') as [Note_2], "
				TitreNote2 = CBChaine1.Text
			Case 5
				Dim ch As String = Me.CBChaine2.Text
				lespara = lespara & " iif( instr('\'&info,'" & TexteSQL(ch) & "|')>0,mid('\'&info,instr('\'&info,'" & TexteSQL(ch) & "|')+" & (Len(ch) + 1) & ", instr(mid('\'&info,instr('\'&info,'" & TexteSQL(ch) & "|')+" & (Len(ch) + 2) & "),'\')),'') as [Note_2], "
				TitreNote2 = CBChaine2.Text
		End Select

		' Each ticked box adds its own condition that starts with "and", so it follows straight
		' after the date range; all chosen conditions must hold together.
		If Me.CBRecherElim.Checked Then autreclause = " and animal.statut='L' "
		If Me.CBrechertaure.Checked Then autreclause = autreclause + " and animal.Lact<>0 "
		If Me.cbrechervaches.Checked Then autreclause = autreclause + " and animal.Lact=0 "


		' Tri pads the identifier on the left with zeros up to 20 characters, so a text sort gives
		' numeric order; a 3-character "123" becomes seventeen zeros then "123".
		lespara = lespara & "  animal.Statut as [S],animal.Lact as [L],  left('0000000000000000000',abs(20-len(" & ChaineOrder & ")))& " & ChaineOrder & " as [Tri] "
		lespara = lespara + "FROM  Animal INNER JOIN Evenement ON Animal.AnID = Evenement.RAnID "
		lespara = lespara + "WHERE " & maclause & " and (Evenement.DateE Between " & Date1 & " And " & Date2 & ") " & autreclause
		' Column 10 is Tri (Anid, Animal, Date, Événement, Détail, Note_1, Note_2, S, L, Tri), so
		' rows are grouped by animal with its newest events first.
		lespara = lespara + "ORDER BY 10 ,Evenement.DateE DESC ;"

		lecommand1 = New OleDb.OleDbCommand((lespara + ChaineSelect), cnn1)

		dap1.SelectCommand = lecommand1
		lecommandBuilder1 = New OleDb.OleDbCommandBuilder
		lecommandBuilder1 = New OleDb.OleDbCommandBuilder(dap1)
		Try
			' Old rows are cleared so that Fill replaces the earlier results instead of adding to
			' them. The grid lets go of the table meanwhile, so that it never keeps the rows of the
			' emptied table.
			DGRecherche.DataSource = Nothing
			If Not das1.Tables("Recherche") Is Nothing Then das1.Tables("Recherche").Clear()
			dap1.Fill(das1, "Recherche")

			DGRecherche.DataSource = das1.Tables("Recherche")
			DGRecherche.CaptionText = "Nombre de résultats : " & das1.Tables("Recherche").Rows.Count

			If das1.Tables("Recherche").Rows.Count = 0 Then
				' With no rows the grid is turned off, though its caption still shows the count of
				' zero.
				DGRecherche.Enabled = False
			End If
			DGRecherche.TableStyles.Clear()
			' The style is rebuilt on every search so that the note column headers follow the
			' current note choices.
			DGRecherche.TableStyles.Add(Grid_style_Recherche(TitreNote1, TitreNote2))

			DGRecherche.ReadOnly = True
		Catch Err As Exception
			MsgBox(Err.Message)
		End Try

		Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' Doubles each single quote so the text can sit inside a SQL string literal; "O'Neil" becomes
	''' "O''Neil".
	''' </summary>
	Private Shared Function TexteSQL(ByVal texte As String) As String
		Return Replace(texte, "'", "''")
	End Function

#End Region

	''' <summary>
	''' Fills the code and filter lists from the herd database; each list starts with a blank entry,
	''' which is why the search treats SelectedIndex 0 as "no list pick".
	''' </summary>
	Private Sub load_Mcode()
		Me.Cursor = Cursors.WaitCursor
		Dim unecommand As OleDb.OleDbCommand
		Dim unreader As OleDb.OleDbDataReader
		Dim lespara As String
		lespara = "SELECT * FROM mcode;"
		CBChaine1.Items.Add("")
		CBChaine2.Items.Add("")
		cnn1.Open()
		unecommand = New OleDb.OleDbCommand(lespara, cnn1)
		' Each reader is closed before the next command runs on the same connection.
		unreader = unecommand.ExecuteReader
		Do While unreader.Read()
			CBChaine1.Items.Add(unreader(0) & "")
			CBChaine2.Items.Add(unreader(0) & "")
			' CBDictio shows "code = description" and is sorted after loading, while the two
			' search lists keep the table order.
			CBDictio.Items.Add(unreader(0) & "   =   " & unreader(1) & "")

		Loop
		unreader.Close()
		unreader = Nothing
		unecommand = Nothing
		CBDictio.Sorted = True


		' Main filter list: MMcode indexes whose desc is not '0'.
		lespara = "SELECT index FROM MMcode where desc<>'0';"
		CBfiltre.Items.Add("")
		unecommand = New OleDb.OleDbCommand(lespara, cnn1)
		unreader = unecommand.ExecuteReader
		Do While unreader.Read()
			CBfiltre.Items.Add(unreader(0) & "")
		Loop
		unreader.Close()
		unreader = Nothing
		unecommand = Nothing


		' Second filter list: codes marked '0' in MMcode, plus mcode codes absent from MMcode and
		' absent from dict entries whose desc contains no backslash.
		lespara = "SELECT  index "
		lespara = lespara + "FROM mcode as a "
		lespara = lespara + "WHERE index IN (SELECT index FROM MMcode WHERE desc='0') "
		lespara = lespara + "         or  ((a.index not in (SELECT index FROM mmcode)) and (a.index not in (SELECT index FROM dict WHERE instr(desc,'\')=0 )) ) "
		CBfiltre_sec.Items.Add("")
		unecommand = New OleDb.OleDbCommand(lespara, cnn1)
		unreader = unecommand.ExecuteReader
		Do While unreader.Read()
			CBfiltre_sec.Items.Add(unreader(0) & "")
		Loop
		unreader.Close()
		cnn1.Close()
		unreader = Nothing
		unecommand = Nothing

		Me.Cursor = Cursors.Default

	End Sub

#Region "copie DG dans clipboard"
	''' <summary>
	''' Builds tab-separated text with a header row followed by one row per result, starting at
	''' column 1 so that Anid is left out, with CRLF after each row.
	''' </summary>
	Private Sub Btcopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btcopy.Click

		' Before any search has run there is no "Recherche" table, so nothing is copied.
		If das1.Tables("Recherche") Is Nothing Then Exit Sub

		Dim i, j As Integer

		Dim lechaine As New System.Text.StringBuilder()

		' The two note headers carry the CBNotes and CBnotes2 text, so pasted data shows which
		' codes were pulled out.
		lechaine.Append("Numéro" & vbTab & "DateEVE" & vbTab & "Évenement" & vbTab & "Détail" & vbTab & "Note1 (" & CBNotes.Text & ")" & vbTab & "Note2 (" & CBnotes2.Text & ")" & vbTab & "S" & vbTab & "L" & vbTab & "Tri")
		lechaine.Append(Chr(13) & Chr(10))

		For i = 0 To (DGRecherche.DataSource.rows.count - 1)
			For j = 1 To (DGRecherche.DataSource.columns.count - 1)
				lechaine.Append(DGRecherche.Item(i, j).ToString + vbTab)
			Next

			lechaine.Append(Chr(13) & Chr(10))
		Next
		Clipboard.SetDataObject(lechaine.ToString)
	End Sub
#End Region

#Region "menu 9 Select Troupeau"

    ''' <summary>
    ''' Runs the close handler, starts a new copy of the program from its fixed install path, and
    ''' then End stops this process even if the start failed, so the user comes back to herd choice
    ''' in the new copy.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MI_selectionnerTroupeau.Click
        Form1_Closed(Nothing, e)
        Try
            Const ls_prog As String = "DorvaVex.exe"
            ' Full path in the system's separators: Mono drops the drive of a path starting with C:.
            System.Diagnostics.Process.Start(System.IO.Path.GetFullPath("C:\DorvaVex\bin\" & ls_prog).Replace("\"c, System.IO.Path.DirectorySeparatorChar))
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
        End
    End Sub

#End Region

    ''' <summary>
    ''' Also wired to the five inventory filter boxes, so changing a filter reloads the selected
    ''' report with the new settings.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged, _
                                        CBInven_Actif.Click, _
                                        CBInven_vaches.Click, _
                                        CBInven_taures.Click, _
                                        CBInven_ref.Click, _
                                        CBInven_ELIM.Click
        Try
            If Me.ListView1.SelectedItems.Count = 0 Then Exit Sub
            Cursor = Cursors.WaitCursor
            ' Reports whose name contains "Custom_" set the button to "Modification"; all others
            ' set it to "Nouveau".
            If InStr(Me.ListView1.SelectedItems(0).Text(), "Custom_") > 0 Then
                Me.BTNewInven.Text = "Modification"
            Else
                Me.BTNewInven.Text = "Nouveau"
            End If
            BTNewInven.Refresh()
            ' afficheFiltre is reset before the load and read after it, so GBInven appears only if
            ' the load sets it.
            afficheFiltre = False
            ' The grid lets go of the table while LireXML_Inventaire empties and fills it again (under
            ' Mono, given back the same table, it kept the rows of the emptied one).
            Me.DGInven.DataSource = Nothing
            Me.DGInven.DataSource = LireXML_Inventaire(Me, Me.ListView1.SelectedItems(0).Text & ".xml", Me.CBInven_vaches.Checked, Me.CBInven_taures.Checked, Me.CBInven_Actif.Checked, Me.CBInven_ELIM.Checked, Me.CBInven_ref.Checked)
            ' The count comes from the das1 table named by nomInven, not from the grid.
            Me.DGInven.CaptionText = "Nombre de résultats : " & das1.Tables(nomInven).Rows.Count
            Me.GBInven.Visible = afficheFiltre
            Me.DGInven.TableStyles.Clear()
            Me.DGInven.TableStyles.Add(Grid_style_Inven_Fichier)
            Me.DGInven.ReadOnly = True
            Me.LabelLADescINVEN.Text = LADescINVEN
            Me.LBTitresCOL.Items.Clear()
            Me.LBTitresCOL.Sorted = False
            Dim i As Integer
            ' The first entry of LesColonnes is skipped; each entry holds tab-separated fields,
            ' and those whose third field is "0" are not listed, while the rest show as "field 2 =
            ' field 4".
            For i = LesColonnes.GetLowerBound(0) + 1 To LesColonnes.GetUpperBound(0)
                Dim d As String = LesColonnes(i)
                If Extraire(d, vbTab, 3) <> "0" Then Me.LBTitresCOL.Items.Add(Extraire(d, vbTab, 2) & "  =  " & Extraire(d, vbTab, 4))
            Next
        Catch err As Exception
            ' Any failure during the load gives only this general message, and the cursor is still
            ' restored below.
            MsgBox("L'inventaire sélectionnée n'a pas pu être affichée.", MsgBoxStyle.Exclamation)
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A line reads "&lt;date&gt; &lt;code&gt;^&lt;name&gt;…": the code is the second space field
    ''' of the part before "^", the name is the part after it, and the date is the first space
    ''' field.
    ''' </summary>
    Private Sub LBDossier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBDossier.SelectedIndexChanged
        Try
            Dim la_ligne As Object
            Dim ceCode, ceNom As String
            la_ligne = Me.LBDossier.Items(LBDossier.SelectedIndex)
            ceCode = Extraire(la_ligne, "^", 1)
            ceCode = Extraire(ceCode, " ", 2)
            ceNom = Extraire(la_ligne, "^", 2)
            Me.TBEnter.Text = ceCode & "\" & ceNom
            If Me.TBEnter.Text <> "" Then infocode.AffichierInfoCode(Me.TBEnter.Text)
            Me.TBenterDate.Text = Extraire(la_ligne, " ", 1)

            ' A lone "\" means both the code and the name were empty, so no elapsed time is shown.
            If Me.TBEnter.Text <> "\" Then
                Dim total As Integer
                ' Today's Julian day minus the event's Julian day, so a result of 30 reads "il y a
                ' 30 jours".
                total = ClassDSADate.DateToJulien(Format(DateTime.Today, "dd-MM-yyyy")) - ClassDSADate.DateToJulien(Me.TBenterDate.Text)
                Me.Label27.Text = "L'événement sélectionné s'est produit il y a " + total.ToString + " jours."
            Else
                Me.Label27.Text = ""
            End If
            ' When the code is empty the leading backslash is removed, so that codePduDebut takes
            ' the name instead.
            If Me.TBEnter.Text.StartsWith("\") Then Me.TBEnter.Text = Me.TBEnter.Text.Substring(1)
            Me.codePduDebut = Extraire(Me.TBEnter.Text, "\", 1)
            Me.DateduDebut = ClassDSADate.DateToJulien(Me.TBenterDate.Text)

            ' An open unevie window gets the same line with spaces turned into "^" and is
            ' positioned on it.
            If Not unevie Is Nothing AndAlso unevie.Visible = True Then
                unevie.LaLigne = Replace(la_ligne, " ", "^")
                unevie.placeLaLigne(unevie)
            End If
        Catch Err As Exception
            ' A bad line clears both start values, so later code does not use the previous event's
            ' code or date.
            Me.codePduDebut = ""
            Me.DateduDebut = 0
            MsgBox("Il y a une erreur dans le dossier de cet animal. " + vbCr + Err.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

End Class
