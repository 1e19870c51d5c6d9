''' <summary>
''' A Windows Forms dialog for editing the coded event entry of one record. The upper grid DGEVE
''' shows primary code, secondary code and detail rows backed by myTable, DGMcode lists the mcode
''' table, and DGDict shows the dict rows that match a chosen code. The caller must run init and
''' then AjouterUneRow at least once before the form loads, because loading binds through DGEVE's
''' data source and reads its first cell as the starting primary code. Picking a code (combo box,
''' grid row or Mcode double-click) runs DonneListeDict, which fills TBCodeP, TBCodeS and TBDetail
''' through DGDict_DoubleClick. BTAjout_Click appends those boxes to the backslash-separated string
''' in TBentre, and Synchroniser_Grille_ET_Liste then rebuilds DGEVE from that string.
''' BTecverif_Click hands the string, with the original and new dates, to ecverif, and
''' BTSupprimer_Click deletes the original entry through TableEvenement.
''' </summary>
Public Class FormEvenement

    Public Sub New()
        MyBase.New()

        'REMARQUE : Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Backing table of DGEVE, created by init and filled by AjouterUneRow and
    ''' Synchroniser_Grille_ET_Liste; the clearing code blanks row 0 instead of deleting it, so
    ''' later writes to row 0 have a row to land in.
    ''' </summary>
    Dim myTable As DataTable    ' DataTable de la grid supérieure
    ''' <summary>
    ''' Record key set by the caller; it is passed to TableEvenement and ecverif and used in the
    ''' ranid filter of Button2_Click's query.
    ''' </summary>
    Public vaani As String
    Public Action As String   ' peut être " Date" ou "ajout"
    ''' <summary>
    ''' Julian day of the date shown when the form loaded, or after a delete; TableEvenement and
    ''' ecverif receive it as the original date.
    ''' </summary>
    Dim DateduDebut As Integer ' en julien pour la clé
    ''' <summary>
    ''' Primary code read from the first grid cell at load; DGDict_DoubleClick falls back to it when
    ''' the current row has none, and ecverif receives it.
    ''' </summary>
    Dim codePduDebut As String
    ''' <summary>
    ''' Copy kept for BTSupprimer_Click, which deletes the entry under the code it was loaded with.
    ''' </summary>
    Dim codePduDebut_Initiale As String
    ''' <summary>
    ''' Opened when the form is constructed, from the global LeTroup; load_Mcode and DonneListeDict
    ''' both query through it.
    ''' </summary>
    Private cnn1 As OleDb.OleDbConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)

    Private Sub FormEvenement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool

        ' The table styles must exist before the grids are bound; load_Mcode adds the Mcode style
        ' itself, after binding DGMcode.
        StyleDeLaGrid()
        StyleDeLaGrid_Dict()
        load_Mcode()
        Dim I As Integer
        ' Routes KeyDown of each child control hosted by DGEVE to MyGril_KeyDown, so keys typed
        ' inside the grid's hosted controls reach the same handler as the grid.
        For I = 0 To DGEVE.Controls.Count - 1
            AddHandler DGEVE.Controls.Item(I).KeyDown, AddressOf Me.MyGril_KeyDown
        Next

        ' Only the hosted controls at indexes 5 and 4 get the MyGril_KeyPres character filter.
        AddHandler DGEVE.Controls.Item(5).KeyPress, AddressOf Me.MyGril_KeyPres
        AddHandler DGEVE.Controls.Item(4).KeyPress, AddressOf Me.MyGril_KeyPres


        'on empeche l'ajout et la suppresion de lignes
        Dim myCM As CurrencyManager = CType(BindingContext.Item(DGEVE.DataSource, DGEVE.DataMember), CurrencyManager)
        ' The DataView is reached through the CurrencyManager of DGEVE's current data source, so
        ' that source must already be set, which AjouterUneRow does; new and deleted rows are then
        ' refused from the grid itself.
        Dim MyDV As DataView = CType(myCM.List, DataView)
        MyDV.AllowNew = False
        MyDV.AllowDelete = False


        ' DGEVE.Item(0, 0) is the CodeP cell of the first row; without a row this throws, which is
        ' why a row must be added before the form is shown.
        codePduDebut = DGEVE.Item(0, 0)
        codePduDebut_Initiale = codePduDebut
        ' Converted once here, so later edits of TBDate do not change the key the entry was loaded
        ' under; BTSupprimer_Click recomputes it after a delete.
        DateduDebut = ClassDSADate.DateToJulien(TBDate.Text)

        TBDate.Focus()
        TBDate.SelectionStart = 0
        TBDate.SelectionLength = 0


        'on désactive  les bouttons non indispos en mode " photocopie
        If Barre Then
            ' Barre is a global flag; when it is set, neither the check-and-save button nor the
            ' add button can be used.
            BTecverif.Enabled = False
            BTAjout.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Must run before AjouterUneRow, which adds rows to myTable.
    ''' </summary>
    Public Sub init()
        ' on construit l'entete de la dataGrid
        myTable = FaireTableVirtuelle()
    End Sub
    Private Function FaireTableVirtuelle() As DataTable
        'on crée une table virtuelle pour le datagrid

        Dim myTable As DataTable
        ' The name CodeEve matches the MappingName of the style built in StyleDeLaGrid, which is
        ' how DGEVE picks up that column layout.
        myTable = New DataTable("CodeEve")

        ' on crée d'abord les colonnes
        Dim myColumn1, myColumn2, myColumn3 As DataColumn
        'premiere colonne

        myColumn1 = New DataColumn
        ' All three columns are strings defaulting to "", so a row created without a value holds
        ' "" rather than DBNull.
        myColumn1.DataType = Type.GetType("System.String")
        myColumn1.ColumnName = "CodeP"
        myColumn1.DefaultValue = ""
        myTable.Columns.Add(myColumn1)

        'colonne 2
        myColumn2 = New DataColumn
        myColumn2.DataType = Type.GetType("System.String")
        myColumn2.ColumnName = "Code"
        myColumn2.DefaultValue = ""
        myTable.Columns.Add(myColumn2)

        'colonne 3
        myColumn3 = New DataColumn
        myColumn3.DataType = Type.GetType("System.String")
        myColumn3.ColumnName = "Detail"
        myColumn3.DefaultValue = ""
        myColumn3.ReadOnly = False
        myTable.Columns.Add(myColumn3)

        Dim PK(1) As DataColumn
        PK(0) = myColumn3

        ' on retourne demande
        Return myTable
    End Function
    ''' <summary>
    ''' Parameters come as code, event text, primary code, unlike the column order CodeP, Code,
    ''' Detail; setting DataSource on every call is what attaches myTable to DGEVE on the first
    ''' call.
    ''' </summary>
    Public Sub AjouterUneRow(ByVal code As String, ByVal eve As String, ByVal codeP As String)
        Dim myNewRow As DataRow
        myNewRow = myTable.NewRow()
        myNewRow.Item("CodeP") = codeP
        myNewRow.Item("Code") = code
        myNewRow.Item("Detail") = eve
        myTable.Rows.Add(myNewRow)

        DGEVE.DataSource = myTable
    End Sub
    ''' <summary>
    ''' Layout for DGEVE: the primary and secondary columns are read-only, only Detail accepts
    ''' typing, and both row and column headers are hidden.
    ''' </summary>
    Private Sub StyleDeLaGrid()

        Dim txtCodePrivate2TableStyle As New DataGridTableStyle
        txtCodePrivate2TableStyle.MappingName = "CodeEve"
        txtCodePrivate2TableStyle.RowHeadersVisible = False
        txtCodePrivate2TableStyle.ColumnHeadersVisible = False
        txtCodePrivate2TableStyle.RowHeaderWidth = 5
        txtCodePrivate2TableStyle.AllowSorting = False
        txtCodePrivate2TableStyle.ReadOnly = False

        Dim PrimCodeColS1 As New DataGridTextBoxColumn

        PrimCodeColS1.MappingName = "codep"
        PrimCodeColS1.HeaderText = "Code principal"
        PrimCodeColS1.Width = 75
        PrimCodeColS1.ReadOnly = True

        PrimCodeColS1.NullText = ""
        txtCodePrivate2TableStyle.GridColumnStyles.Add(PrimCodeColS1)

        Dim PrimCodeColS0 As New DataGridTextBoxColumn
        PrimCodeColS0.MappingName = "Code"
        PrimCodeColS0.HeaderText = "Code secondaire"
        PrimCodeColS0.Width = 70
        PrimCodeColS0.ReadOnly = True
        txtCodePrivate2TableStyle.GridColumnStyles.Add(PrimCodeColS0)

        Dim PrimCodeColS2 As New DataGridTextBoxColumn
        PrimCodeColS2.MappingName = "Detail"
        PrimCodeColS2.HeaderText = "Détail"
        PrimCodeColS2.Width = 445
        PrimCodeColS2.ReadOnly = False

        PrimCodeColS2.NullText = ""
        txtCodePrivate2TableStyle.GridColumnStyles.Add(PrimCodeColS2)
        DGEVE.TableStyles.Add(txtCodePrivate2TableStyle)
    End Sub

    ''' <summary>
    ''' Called by load_Mcode after DGMcode is bound; column 0, Index, is the value the code-matching
    ''' loops compare against.
    ''' </summary>
    Private Sub StyleDeLaGrid_Mcode()
        Dim StyDG1 As New DataGridTableStyle
        StyDG1.MappingName = "Mcode"
        StyDG1.RowHeadersVisible = False
        StyDG1.ColumnHeadersVisible = True
        StyDG1.RowHeaderWidth = 5
        StyDG1.AllowSorting = False
        StyDG1.AlternatingBackColor = System.Drawing.Color.Silver
        StyDG1.BackColor = StyDG1.AlternatingBackColor

        Dim PrimCodeColS1 As New DataGridTextBoxColumn
        PrimCodeColS1.MappingName = "Index"
        PrimCodeColS1.HeaderText = "Codes"
        PrimCodeColS1.Width = 70
        PrimCodeColS1.ReadOnly = True
        StyDG1.GridColumnStyles.Add(PrimCodeColS1)
        Dim PrimCodeColS2 As New DataGridTextBoxColumn
        PrimCodeColS2.MappingName = "Desc"
        PrimCodeColS2.HeaderText = "Descriptions"
        PrimCodeColS2.Width = 190
        PrimCodeColS2.ReadOnly = True
        PrimCodeColS2.NullText = ""
        StyDG1.GridColumnStyles.Add(PrimCodeColS2)
        DGMcode.TableStyles.Add(StyDG1)
    End Sub
    ''' <summary>
    ''' The Desc column, headed "Codes", is column 1, which DonneListeDict compares with the code
    ''' and DGDict_DoubleClick splits into codes; Index is headed "Descriptions".
    ''' </summary>
    Private Sub StyleDeLaGrid_Dict()
        Dim StyDG2 As New DataGridTableStyle
        StyDG2.MappingName = "Dict"
        StyDG2.RowHeadersVisible = False
        StyDG2.ColumnHeadersVisible = True
        StyDG2.RowHeaderWidth = 5
        StyDG2.AllowSorting = False
        StyDG2.AlternatingBackColor = System.Drawing.Color.Silver
        StyDG2.BackColor = StyDG2.AlternatingBackColor

        Dim PrimCodeColD0 As New DataGridTextBoxColumn
        PrimCodeColD0.MappingName = "Index"
        PrimCodeColD0.HeaderText = "Descriptions"
        PrimCodeColD0.Width = 150
        PrimCodeColD0.ReadOnly = True
        StyDG2.GridColumnStyles.Add(PrimCodeColD0)

        Dim PrimCodeColD1 As New DataGridTextBoxColumn
        PrimCodeColD1.MappingName = "Desc"
        PrimCodeColD1.HeaderText = "Codes"
        PrimCodeColD1.Width = 150
        PrimCodeColD1.ReadOnly = True
        PrimCodeColD1.NullText = ""
        StyDG2.GridColumnStyles.Add(PrimCodeColD1)

        DGDict.TableStyles.Add(StyDG2)
    End Sub
    ''' <summary>
    ''' When the current cell of DGEVE moves, the row's secondary code (column 1), or else its
    ''' primary code (column 0), reloads DGDict and is highlighted in DGMcode; a row with both empty
    ''' changes nothing.
    ''' </summary>
    Private Sub DGEVE_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGEVE.CurrentCellChanged
        Dim Lecode As String
        Dim indexLigne As Integer
        If Not DGEVE.CurrentRowIndex = -1 Then

            ' The row is selected while the grid is disabled and then re-enabled; the same three
            ' steps are used on each grid in this form.
            DGEVE.Enabled = False
            DGEVE.Select(DGEVE.CurrentRowIndex)
            DGEVE.Enabled = True

            Lecode = DGEVE.Item(DGEVE.CurrentRowIndex, 1)

            If Lecode = "" Then Lecode = DGEVE.Item(DGEVE.CurrentRowIndex, 0)

            If Lecode = "" Then Exit Sub

            ' DonneListeDict also refills TBCodeP, TBCodeS and TBDetail through
            ' DGDict_DoubleClick, so moving in the grid replaces whatever was typed in those
            ' boxes.
            DonneListeDict(Lecode)

            Dim DT As DataTable = DGMcode.DataSource
            ' The first Mcode row whose Index equals the code becomes current and selected; with
            ' no match DGMcode keeps its current row.
            For indexLigne = 0 To DT.Rows.Count - 1
                If Lecode = DT.Rows(indexLigne).Item(0) Then
                    DGMcode.UnSelect(DGMcode.CurrentRowIndex)
                    DGMcode.CurrentRowIndex = indexLigne
                    DGMcode.Select(DGMcode.CurrentRowIndex)
                    Exit For
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Reloads DGDict for the Mcode code under the cursor, which in turn refills the entry boxes.
    ''' </summary>
    Private Sub DGMcode_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGMcode.DoubleClick
        If Not DGMcode.CurrentRowIndex = -1 Then
            Cursor = Cursors.WaitCursor
            DGMcode.Enabled = False
            DGMcode.Select(DGMcode.CurrentRowIndex)
            DGMcode.Enabled = True
            DonneListeDict(DGMcode.Item(DGMcode.CurrentRowIndex, 0))
            Cursor = Cursors.Default
        End If

    End Sub
    Private Sub DGEVE_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGEVE.DoubleClick
    End Sub
    ''' <summary>
    ''' Selects the full current row whenever the current cell moves, using the same disable, select
    ''' and re-enable steps.
    ''' </summary>
    Private Sub DGMcode_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGMcode.CurrentCellChanged
        DGMcode.Enabled = False
        DGMcode.Select(DGMcode.CurrentRowIndex)
        DGMcode.Enabled = True
    End Sub
    Private Sub DGDict_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGDict.CurrentCellChanged
        DGDict.Enabled = False
        DGDict.Select(DGDict.CurrentRowIndex)
        DGDict.Enabled = True
    End Sub
    ''' <summary>
    ''' On Enter the typed code is upper-cased, looked up in dict and located in DGMcode; when
    ''' found, focus moves to TBDetail if the lookup left it editable, otherwise to BTAjout.
    ''' </summary>
    Private Sub CBcodeP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcodeP.KeyDown
        If e.KeyValue = Keys.Enter Then
            CBcodeP.Text = CBcodeP.Text.ToUpper()
            Dim Trouve As Integer = 0
            If Not CBcodeP.Text = "" Then
                Dim indexLigne As Integer
                Dim Lecode As String = CBcodeP.Text
                If Lecode = "" Then Exit Sub

                DonneListeDict(Lecode)

                Dim DT As DataTable = DGMcode.DataSource
                For indexLigne = 0 To DT.Rows.Count - 1
                    If Lecode = DT.Rows(indexLigne).Item(0) Then
                        DGMcode.UnSelect(DGMcode.CurrentRowIndex)
                        DGMcode.CurrentRowIndex = indexLigne
                        Trouve = indexLigne
                        DGMcode.Select(DGMcode.CurrentRowIndex)
                        CBcodeP.Focus()
                        CBcodeP.SelectionStart = Len(CBcodeP.Text)
                        If Not TBDetail.ReadOnly Then
                            TBDetail.Focus()
                            Exit Sub
                        End If
                        BTAjout.Focus()
                        Exit Sub
                    End If
                Next
                CBcodeP.Focus()
                CBcodeP.SelectionStart = Len(CBcodeP.Text)
                BTAjout.Focus()
                DGMcode.CurrentRowIndex = 1
            End If
            ' Reached when the box was empty or no Mcode row matched; Trouve is still 0 on both
            ' paths, so BTAjout receives focus.
            If Not TBDetail.ReadOnly And Trouve > 0 Then
                TBDetail.Focus()
            Else
                BTAjout.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same lookup as the Enter path, run whenever the combo's selected value changes, but focus
    ''' returns to the combo with the caret at the end instead of moving on.
    ''' </summary>
    Private Sub CBcodeP_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBcodeP.SelectedValueChanged
        If Not CBcodeP.Text = "" Then
            Dim indexLigne As Integer
            Dim Lecode As String = CBcodeP.Text
            If Lecode = "" Then Exit Sub

            DonneListeDict(Lecode)

            Dim DT As DataTable = DGMcode.DataSource
            For indexLigne = 0 To DT.Rows.Count - 1
                If Lecode = DT.Rows(indexLigne).Item(0) Then
                    DGMcode.UnSelect(DGMcode.CurrentRowIndex)
                    DGMcode.CurrentRowIndex = indexLigne
                    DGMcode.Select(DGMcode.CurrentRowIndex)
                    CBcodeP.Focus()
                    CBcodeP.SelectionStart = Len(CBcodeP.Text)
                    Exit Sub
                End If
            Next
            CBcodeP.Focus()
            CBcodeP.SelectionStart = Len(CBcodeP.Text)
        End If
    End Sub
    Private Sub MyGril_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGEVE.KeyDown

    End Sub
    ''' <summary>
    ''' Letters, digits and the listed accented letters and punctuation pass; any other character is
    ''' swallowed by setting Handled. Backspace (code 8) leaves before the test.
    ''' </summary>
    Private Sub MyGril_KeyPres(ByVal o As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim Virgule As Char = ","c
        If Asc(e.KeyChar) = 8 Then Exit Sub
        Select Case e.KeyChar
            Case "0"c To "9"c, "a"c To "z"c, "A"c To "Z"c
            Case "É"c, "À"c, "Ê"c, "ê"c, Chr(0), " "c, ";"c, "-"c, "%"c, "+"c, "_"c, "("c, ")"c, "&"c, ","c, "."c, _
                 "["c, "]"c, "$"c, "#"c, "/"c, "*"c, ":"c, "è"c, "é"c, "à"c, "ô"c, "<"c, ">"c, "?"c, "!"c, "ç"c, "ù"c, "="c, _
                 Virgule, CChar(CStr(Keys.Back)), CChar(CStr(Keys.Down)), CChar(CStr(Keys.Delete)), CChar(CStr(Keys.Up)), _
                 CChar(CStr(Keys.Left)), CChar(CStr(Keys.Right)), CChar(CStr(Keys.Escape))
            Case Else
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Enter in the detail box commits the current boxes exactly as a click on BTAjout would, then
    ''' sends the user back to the combo for the next code.
    ''' </summary>
    Private Sub TBDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDetail.KeyDown
        If e.KeyValue = Keys.Enter Then
            BTAjout_Click(sender, e)
            CBcodeP.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Fills DGMcode and the CBcodeP list from the whole mcode table; CBcodeP receives the Index
    ''' values and is sorted once they are all added.
    ''' </summary>
    Private Sub load_Mcode()
        Cursor = Cursors.WaitCursor
        Dim MonBuilder As OleDb.OleDbCommandBuilder
        Dim MaCommande As OleDb.OleDbCommand
        Dim MonAdapter As OleDb.OleDbDataAdapter
        Dim MonDataSet As New DataSet
        MonAdapter = New OleDb.OleDbDataAdapter
        Dim DT As DataTable
        Dim I As Integer
        Dim sql As String = "SELECT * FROM mcode;"
        MaCommande = New OleDb.OleDbCommand(sql, cnn1)
        MonAdapter.SelectCommand = MaCommande
        MonBuilder = New OleDb.OleDbCommandBuilder
        MonBuilder = New OleDb.OleDbCommandBuilder(MonAdapter)
        ' Fill opens cnn1 if it is closed and closes it again afterwards, so the connection is not
        ' left open between lookups.
        MonAdapter.Fill(MonDataSet, "Mcode")
        DGMcode.PreferredColumnWidth = 65
        DGMcode.DataSource = MonDataSet.Tables("Mcode")
        StyleDeLaGrid_Mcode()
        DT = MonDataSet.Tables("Mcode")
        For I = 0 To MonDataSet.Tables("Mcode").Rows.Count - 1
            CBcodeP.Items.Add(MonDataSet.Tables("Mcode").Rows(I).Item("Index").ToString)
        Next
        CBcodeP.Sorted = True
        DGMcode.CaptionVisible = False
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Finds the dict rows linked to a code, selects the best one and runs DGDict_DoubleClick so
    ''' the entry boxes reflect it.
    ''' </summary>
    Private Sub DonneListeDict(ByVal lecode As String)
        Cursor = Cursors.WaitCursor
        Dim MonBuilder As OleDb.OleDbCommandBuilder
        Dim MaCommande As OleDb.OleDbCommand
        Dim MonAdapter As OleDb.OleDbDataAdapter
        Dim MonDataSet As DataSet
        Dim I As Integer
        Dim sql As String
        Dim DT As DataTable
        Dim Ligne As Integer

        ' A row matches when desc equals the code, ends with "\code" or "|code", starts with
        ' "code\" or "code|", or when index equals the code.
        sql = "SELECT * FROM dict WHERE (dict.desc = ?)or(desc LIKE ?)or(desc LIKE ?)or(desc LIKE ?)or(desc LIKE ?) or (index = ? ) ;"
        MonDataSet = New DataSet
        MonAdapter = New OleDb.OleDbDataAdapter
        MaCommande = New OleDb.OleDbCommand(sql, cnn1)
        ' OleDb binds ? markers by position, not by name, so these six values must stay in the
        ' order of the markers in the SQL text.
        MaCommande.Parameters.AddWithValue("@desc", lecode & "")
        MaCommande.Parameters.AddWithValue("@desc1", "%\" & lecode)
        MaCommande.Parameters.AddWithValue("@desc2", lecode & "\%")
        MaCommande.Parameters.AddWithValue("@desc3", "%|" & lecode)
        MaCommande.Parameters.AddWithValue("@desc4", lecode & "|%")
        MaCommande.Parameters.AddWithValue("@index", lecode & "")
        MonAdapter.SelectCommand = MaCommande
        MonBuilder = New OleDb.OleDbCommandBuilder
        MonBuilder = New OleDb.OleDbCommandBuilder(MonAdapter)
        If Not MonDataSet.Tables("Dict") Is Nothing Then
            MonDataSet.Tables("Dict").Clear()
        End If
        MonAdapter.Fill(MonDataSet, "Dict")
        DGDict.PreferredColumnWidth = 65
        DGDict.DataSource = MonDataSet.Tables("Dict")
        DGDict.CaptionVisible = False

        ' The first row whose Desc column equals the code exactly is preferred; when none does,
        ' row 0 is used.
        DT = DGDict.DataSource
        Ligne = 0
        For I = 0 To DT.Rows.Count - 1
            If lecode = DT.Rows(I).Item(1) Then
                Ligne = I
                Exit For
            End If
        Next
        ' With no matching row, the entry boxes and the DGDict selection keep their previous
        ' content.
        If DT.Rows.Count > 0 Then
            TBCodeP.Text = ""
            TBCodeS.Text = ""
            TBDetail.Text = ""
            DGDict.UnSelect(DGDict.CurrentRowIndex)
            DGDict.CurrentRowIndex = Ligne
            DGDict.Select(DGDict.CurrentRowIndex)
            ' Nothing is passed for both arguments because DGDict_DoubleClick does not read them.
            DGDict_DoubleClick(Nothing, Nothing)
        End If
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' AndAlso means TableEvenement is called only after a Yes, and the grid is cleared only when
    ''' it returns True.
    ''' </summary>
    Private Sub BTSupprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTSupprimer.Click
        If MsgBox("Voulez-vous vraiment effacer cet enregistrement?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes AndAlso TableEvenement("DELETE", vaani, CStr(DateduDebut), codePduDebut_Initiale, "") Then
            Dim I As Integer
            Dim Top As Integer
            Dim dt As DataTable = DGEVE.DataSource
            Top = dt.Rows.Count - 1
            ' Same clearing as in Synchroniser_Grille_ET_Liste: row 0 is blanked and the remaining
            ' rows are deleted from the end, with errors ignored.
            dt.Rows(0).Item(0) = ""
            dt.Rows(0).Item(1) = ""
            dt.Rows(0).Item(2) = ""
            For I = 1 To Top
                Try
                    dt.Rows(dt.Rows.Count - 1).Delete()
                Catch
                End Try
            Next
            ' Both codes are emptied and the date is re-read from TBDate, so later calls pass
            ' empty original codes and the date currently shown.
            codePduDebut = ""
            codePduDebut_Initiale = ""
            DateduDebut = ClassDSADate.DateToJulien(TBDate.Text)
        End If
    End Sub
    Private Sub BTAnnuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTAnnuler.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns the selected dict row into the three entry boxes: column 1 is cut by Extraire into up
    ''' to three "\" pieces, each split again at "|", and mmcode's answer for the codes decides
    ''' which box each part goes to and whether TBDetail is locked.
    ''' </summary>
    Private Sub DGDict_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGDict.DoubleClick
        ' On met à jour la table des codes et evenments

        TBCodeP.Text = ""
        TBCodeS.Text = ""
        TBDetail.Text = ""
        TBDetail.ReadOnly = False
        Dim ligne As String
        Dim CodeP As String
        Dim CodeS As String
        Dim CodeSS As String
        Dim SecondCode As String
        Dim Detail As String
        Dim mmc As String
        Dim Lecodep As String

        ' With no current row in DGEVE the exception is swallowed and Lecodep stays Nothing, which
        ' VB compares equal to "", so the fallbacks below run.
        Try
            Lecodep = DGEVE.Item(DGEVE.CurrentRowIndex, 0)
        Catch

        End Try
        ' Fallback order for the primary code in force: current grid row, then the code loaded at
        ' start, then TBCodeP, then the first grid row.
        If Lecodep = "" Then Lecodep = codePduDebut
        If Lecodep = "" Then
            Lecodep = TBCodeP.Text
        End If

        If Lecodep = "" Then
            Try
                Lecodep = DGEVE.Item(0, 0)
            Catch

            End Try
        End If


        If Not DGDict.CurrentRowIndex = -1 Then

            DGEVE.DataSource = myTable '<= c'est important absoluementpour prendre en compte les modifs faites à la main

            Cursor = Cursors.WaitCursor
            DGDict.Enabled = False
            DGDict.Select(DGDict.CurrentRowIndex)
            DGDict.Enabled = True

            'va chercher dans dict le premier code primaire et les premier code secondaire et remplit les multiples tbcode
            ' puis les griles

            ligne = DGDict.Item(DGDict.CurrentRowIndex, 1) & "\"
            ' A trailing "\" is added to the row text before it is split at "\".
            SecondCode = Extraire(ligne, "\", 1)

            CodeP = Extraire(SecondCode, "|", 2) : SecondCode = Extraire(SecondCode, "|", 1)
            CodeS = Extraire(ligne, "\", 2)
            Detail = Extraire(CodeS, "|", 2) : CodeS = Extraire(CodeS, "|", 1)
            CodeSS = Extraire(ligne, "\", 3)
            CodeSS = Extraire(CodeSS, "|", 1)

            ' A row whose first code is empty is not usable; the wait cursor set above is reset
            ' and the boxes stay empty.
            If SecondCode = "" Then Cursor = Cursors.Default : Exit Sub ' on verifi que cest un code correct

            ' ********si pas de code secondaire :   *****************
            If CodeS = "" Then
                ' With a single code, mmcode decides: "0" files it as secondary under the current
                ' primary (POUB if none); "1" makes it the primary with a locked detail; a value
                ' starting "2\" makes it primary unless that value contains the current primary;
                ' "" takes the primary from dict.
                mmc = mmcode(SecondCode)
                ' The text after "|" in the first piece becomes the detail in each of these
                ' branches.
                TBDetail.Text = CodeP

                If mmc = "0" Then
                    TBCodeS.Text = SecondCode
                    If Lecodep = "" Then
                        TBCodeP.Text = "POUB"
                    Else
                        TBCodeP.Text = Lecodep
                    End If
                End If
                If mmc = "1" Then
                    ' The code is already the primary in force; leaving now keeps TBCodeP empty,
                    ' so a BTAjout_Click that follows returns without adding anything.
                    If SecondCode = Lecodep Then Cursor = Cursors.Default : Exit Sub

                    TBCodeP.Text = SecondCode
                    TBDetail.ReadOnly = True
                End If
                If Extraire(mmc, "\", 1) = "2" Then
                    If SecondCode = Lecodep Then Cursor = Cursors.Default : Exit Sub
                    TBCodeP.Text = SecondCode
                    ' InStr searches the whole mcode answer; when it contains the current primary,
                    ' that primary stays and the picked code is filed as secondary.
                    If InStr(mmc, Lecodep) > 0 And Not Lecodep = "" Then
                        TBCodeP.Text = Lecodep
                        TBCodeS.Text = SecondCode
                    End If
                    TBDetail.ReadOnly = True
                End If
                ' An empty answer from mmcode: the primary is read from dict(SecondCode) instead,
                ' and the detail locks when mmcode of the code returns "1" or a value starting
                ' "2\".
                If mmc = "" Then 'on a une erreur donc on prend la table dict
                    TBCodeS.Text = SecondCode
                    TBCodeP.Text = Extraire(dict(SecondCode), "\", 1)
                    If mmcode(TBCodeS.Text) = "1" Or Extraire(mmcode(TBCodeS.Text), "\", 1) = "2" Then
                        TBDetail.ReadOnly = True
                    End If
                End If
            End If

            ' **********si 1 code secondaire et pas de code tertiaire :   *****************

            If Not CodeS = "" And CodeSS = "" Then
                ' With one secondary code: for "0" both codes go into TBCodeS joined by "\"; for
                ' "1" or a "2\" value the first code becomes primary and the second secondary,
                ' e.g. SecondCode AB, CodeS CD, Detail txt and mmcode(AB) = "1" give the boxes AB,
                ' CD and txt.
                mmc = mmcode(SecondCode)
                If mmc = "0" Then
                    If Lecodep = "" Then
                        TBCodeP.Text = "POUB"
                    Else
                        TBCodeP.Text = Lecodep
                    End If
                    TBCodeS.Text = SecondCode & "\" & CodeS
                    TBDetail.Text = Detail
                End If

                If mmc = "1" Then
                    TBCodeP.Text = SecondCode
                    TBCodeS.Text = CodeS
                    TBDetail.Text = Detail
                End If

                If Extraire(mmc, "\", 1) = "2" Then
                    TBCodeP.Text = SecondCode
                    TBCodeS.Text = CodeS
                    TBDetail.Text = Detail
                    If InStr(mmc, Lecodep) > 0 And Not Lecodep = "" Then
                        TBCodeP.Text = Lecodep
                        TBCodeS.Text = SecondCode & "\" & CodeS
                        TBDetail.Text = Detail
                    End If
                End If
                ' The detail is locked when mmcode of the secondary itself returns "1" or a value
                ' starting "2\".
                If mmcode(CodeS) = "1" Or Extraire(mmcode(CodeS), "\", 1) = "2" Then
                    TBDetail.ReadOnly = True
                End If
            End If

            ' *****si code tertiaire :  ******

            If Not CodeSS = "" Then
                'gérer le cas valeur décrite et ou Lcode en MULTI et le trouver
                TBCodeP.Text = SecondCode
                ' With a third code, the first is the primary and the other two are joined by "\"
                ' as the secondary; the detail is left empty.
                TBCodeS.Text = CodeS & "\" & CodeSS
                TBDetail.Text = ""
                If mmcode(CodeSS) = "1" Or Extraire(mmcode(CodeSS), "\", 1) = "2" Then
                    TBDetail.ReadOnly = True
                End If
            End If

            Cursor = Cursors.Default
        End If
        ' Focus goes where the user types next: the detail box when it is editable, otherwise the
        ' add button.
        If Not TBDetail.ReadOnly Then
            TBDetail.Focus()
        Else
            BTAjout.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Appends the entry boxes to the TBentre string as "P\", "P\S\" or "P\S|detail\", leaving out
    ''' the primary when TBentre already holds it; e.g. TBentre "ABC\" with boxes ABC, CD, txt gives
    ''' Resultat "CD|txt\" and TBentre "ABC\CD|txt\".
    ''' </summary>
    Private Sub BTAjout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTAjout.Click
        If TBCodeP.Text = "" Then Exit Sub

        Dim Resultat As String = TBCodeP.Text & "\"


        If Not TBCodeP.Text = "" Then
            'gerer validité code XxYzu' gerer les Nombre ??  ' géer le cas valeur décrite et ou Lcode en MULTI  et se placer sur le premier
            'Lcode pour afficher
            If InStr("\" & TBentre.Text & "\", "\" & TBCodeP.Text & "\") > 0 Then
                Resultat = "\"
            End If
        End If
        If Not TBCodeS.Text = "" Then
            Resultat = TBCodeP.Text & "\" & TBCodeS.Text & "\"
            ' Only the front of TBentre is wrapped here, so the primary counts as present only if
            ' a "\" already follows it in TBentre.
            If InStr("\" & TBentre.Text, "\" & TBCodeP.Text & "\") > 0 Then
                Resultat = TBCodeS.Text & "\"
            End If
        End If
        If Not TBDetail.Text = "" Then
            Resultat = TBCodeP.Text & "\" & TBCodeS.Text & "|" & TBDetail.Text & "\"
            If InStr("\" & TBentre.Text, "\" & TBCodeP.Text & "\") > 0 Then
                Resultat = TBCodeS.Text & "|" & TBDetail.Text & "\"
            End If
        End If

        TBentre.Text = TBentre.Text & Resultat

        ' A leading separator is removed so that item 1 of the string is the primary read by
        ' Synchroniser_Grille_ET_Liste.
        If TBentre.Text.StartsWith("\") And Len(TBentre.Text) > 1 Then
            TBentre.Text = TBentre.Text.Substring(1)
        End If
        TBentre.Text = SansLesInterdits(TBentre.Text, False)
        ' The boxes are cleared, and BTAjout_Click returns early while TBCodeP is empty, so a
        ' second click does not append the same entry again.
        TBCodeP.Text = "" : TBCodeS.Text = "" : TBDetail.Text = ""

        ' The grid is rebuilt from the new string, which keeps DGEVE and TBentre showing the same
        ' entries.
        Synchroniser_Grille_ET_Liste("Grille")
        CBcodeP.Focus()
    End Sub
    Private Sub TBentre_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBentre.KeyDown

    End Sub
    ''' <summary>
    ''' "Liste" rebuilds TBentre from the grid rows, "Grille" rebuilds the grid from TBentre; any
    ''' other value does nothing.
    ''' </summary>
    Private Sub Synchroniser_Grille_ET_Liste(ByVal QuelObjet As String)
        If QuelObjet = "Liste" Then
            Dim Liste As String
            'on verifit que la grid a changée depuis le dernier double click sur la liste
            Dim dt As DataTable = DGEVE.DataSource
            Dim indexLigne As Integer
            Dim Code As String
            Dim CodeP As String
            Dim Detail As String
            Dim NbLignes As Integer
            NbLignes = 0
            TBentre.Text = ""

            ' Each row gives its CodeP column once (later duplicates skipped), then "Code\" or
            ' "Code|Detail\"; rows (A, B, "") and (A, C, x) give "A\B\C|x\". The variable Code
            ' holds column 0 and CodeP holds column 1.
            For indexLigne = 0 To dt.Rows.Count - 1
                Code = dt.Rows(indexLigne).Item(0) + ""
                CodeP = dt.Rows(indexLigne).Item(1) + ""  'peut etre 0 ou le Code
                Detail = dt.Rows(indexLigne).Item(2) + ""

                If Not Code = "" Then
                    If InStr("\" & Liste & "\", "\" & Code & "\") > 0 Then
                        Liste = Liste 'pas de traitement
                    Else
                        Liste = Liste & Code & "\"
                    End If
                End If

                If Not CodeP = "" And Detail = "" Then
                    Liste = Liste & CodeP & "\"
                End If
                If Not CodeP = "" And Not Detail = "" Then
                    Liste = Liste & CodeP & "|" & Detail & "\"
                End If
            Next
            Dim result As String = Liste
            ' A non-empty result is made to end with "\" before it replaces TBentre and the caret
            ' is put at its end.
            If Not result = "" Then
                If Not result.Substring(Len(result) - 1) = "\" Then
                    result = result & "\"
                End If
            End If
            TBentre.Text = result : TBentre.SelectionStart = Len(TBentre.Text) : TBentre.SelectionLength = 1

        End If

        If QuelObjet = "Grille" Then
            '*************on construit la grille      puis après on synchronise la liste 

            'On vide la grid
            Dim dt As DataTable = DGEVE.DataSource
            Dim Top As Integer = dt.Rows.Count - 1
            Dim I As Integer
            dt.Rows(0).Item(0) = "" : dt.Rows(0).Item(1) = "" : dt.Rows(0).Item(2) = ""
            For I = 1 To Top
                Try : dt.Rows(dt.Rows.Count - 1).Delete()
                Catch
                End Try
            Next
            Dim NumeroListe As Integer = 1

            Dim Liste As String = TBentre.Text

            ' The string is made to start without and end with "\" so its items can be read by
            ' position.
            If Liste.StartsWith("\") And Len(Liste) > 1 Then Liste = Liste.Substring(1)
            If Not Liste.Substring(Len(Liste) - 1) = "\" Then Liste = Liste & "\"
            Dim Morceau, CodeP, CodeS, CodeDetail As String
            ' Item 1 is taken as the primary code for the rows that follow.
            Morceau = Extraire(Liste, "\", 1)
            CodeP = Morceau   ' si un code primaire donc CodeP= code primaire; CodeS= 0 et CodeDetail = détail final
            '                                                                  ' ou pas de code div CodeP= CodeS et CodeS= 0; CodeDetail = détail final
            Dim myNewRow As DataRow
            Dim Etat As String
            Dim AfficherLigne As Boolean
            Dim SansExamen As Boolean

            I = 2
            ' un seul code dans la liste : on l'affiche tel quel
            SansExamen = CBool(Extraire(Liste, "\", 2) = "")
            If SansExamen Then
                CodeS = "" : CodeDetail = ""
            End If
            ' Each later item is read as "code|detail"; the loop stops once an item comes back
            ' empty, and that empty item adds no row.
            Do While SansExamen Or Not Morceau = ""
                AfficherLigne = True
                If Not SansExamen Then
                    Morceau = Extraire(Liste, "\", I)
                    ' The part before "|" becomes the code, upper-cased below, and the part after
                    ' it becomes the detail text kept in CodeS; an item without "|" is used whole
                    ' as the code.
                    CodeS = Extraire(Morceau, "|", 2) : CodeDetail = Extraire(Morceau, "|", 1)
                    If CodeDetail = "" Then
                        CodeDetail = Morceau
                    End If
                    CodeDetail = UCase(CodeDetail)
                    If CodeDetail = "" Then
                        AfficherLigne = False
                    Else
                        ' mmcode's answer for the code decides how the primary changes: "0" with
                        ' no primary yet gives POUB, "1" may swap code and primary, a "2\" value
                        ' may start a new primary, and "" takes the primary from dict.
                        Etat = mmcode(CodeDetail)
                        Dim Erreur As Boolean = False

                        If Etat = "0" And CodeP = "" Then CodeP = "POUB"
                        ' When the primary's mmcode answer starts with "2\" and contains this
                        ' code, the two swap: this code becomes primary and the old primary moves
                        ' to the code column. Otherwise the code becomes primary only if the
                        ' primary's answer contains it, and is flagged as an error if not.
                        If Etat = "1" And Not CodeDetail = "POUB" Then
                            'car dans ce cas C'est du champ libre mais avec un un code inclus pour faciliter la recherche
                            If Not CodeP = "" And Extraire(mmcode(CodeP), "\", 1) = "2" Then
                                'si y'a un code secondaire le suivant passe en primaire et lui devient detail     
                                If InStr(mmcode(CodeP), CodeDetail) > 0 Then
                                    CodeS = CodeP
                                    CodeP = CodeDetail
                                    CodeDetail = CodeS
                                    CodeS = ""
                                End If
                            Else
                                If Not InStr(mmcode(CodeP), CodeDetail) > 0 Then
                                    Erreur = True ' c'est une erreur donc pas de code primaire
                                Else
                                    CodeP = CodeDetail : CodeDetail = ""
                                End If
                            End If
                        End If
                        If Not Erreur Then
                            If Extraire(Etat, "\", 1) = "2" Then
                                ' A "2\" code whose answer does not contain the current primary
                                ' starts a new group: it becomes the primary itself and
                                ' NumeroListe gets an extra step.
                                If Not InStr(Etat, CodeP) > 0 And Not CodeP = "" Then
                                    CodeP = CodeDetail : CodeDetail = "" : CodeS = ""
                                    NumeroListe = NumeroListe + 1
                                End If
                            Else
                                If Etat = "" Then 'on a une erreur donc on prend la table dict
                                    ' The primary is taken from the dict entry for this code, as
                                    ' in DGDict_DoubleClick.
                                    CodeP = Extraire(dict(CodeDetail), "\", 1, True)
                                    If mmcode(CodeDetail) = "1" Or Extraire(mmcode(CodeDetail), "\", 1) = "2" Then
                                        'RAS
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                SansExamen = False

                ' Row 0 receives the first displayed item; after it NumeroListe is above 1, so
                ' each later item gets a new row, written through DGEVE at index Rows.Count - 1.
                If AfficherLigne Then
                    ' il faut ajouter une ligne dans la grid si ce n'est pas le 1er enreg
                    myNewRow = myTable.NewRow()
                    myNewRow.Item("Code") = ""
                    myNewRow.Item("Detail") = ""
                    If NumeroListe > 1 Then
                        myTable.Rows.Add(myNewRow)
                    End If
                    DGEVE.DataSource = myTable
                    ' The detail text is cleaned before display: "\", "@" and "^" are removed and
                    ' ":" is turned into "|".
                    CodeS = Replace(CodeS, "\", "")
                    CodeS = Replace(CodeS, ":", "|")
                    CodeS = Replace(CodeS, "@", "")
                    CodeS = Replace(CodeS, "^", "")
                    DGEVE.Item(myTable.Rows.Count - 1, 0) = UCase(CodeP)
                    DGEVE.Item(myTable.Rows.Count - 1, 1) = UCase(CodeDetail)
                    DGEVE.Item(myTable.Rows.Count - 1, 2) = Replace(CodeS, "\", "")
                End If
                I = I + 1
                NumeroListe = NumeroListe + 1
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Validates TBDate, then passes the entry string, the original date and primary, the new date
    ''' and vaani to ecverif; a result starting with "0" closes the form, and any other result is
    ''' shown, minus its first character, as an error.
    ''' </summary>
    Private Sub BTecverif_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTecverif.Click
        '/// le probleme est que DateSaisie  peut etre interprété par tbdate.text comme
        'daé ou mois ' le 2-5 peut etre consideré  comme la date selectionnée par erreur
        Dim retour As String
        Dim datesaisieLong As Integer
        Dim ladate As Integer = ClassDSADate.DateToJulien(Format(Date.Today(), "dd-MM-yyyy"))
        Try
            ' A date that DateToJulien cannot convert is reported, and focus goes back to TBDate
            ' without saving.
            datesaisieLong = ClassDSADate.DateToJulien(TBDate.Text)
        Catch
            Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            TBDate.Focus() : TBDate.SelectionStart = 0 : TBDate.SelectionLength = 0
            Exit Sub
        End Try

        retour = ecverif(TBentre.Text, DateduDebut.ToString, codePduDebut, datesaisieLong.ToString, vaani)


        If retour.StartsWith("0") Then
            Me.Close()
        Else
            MsgBox(retour.Substring(1), MsgBoxStyle.Critical)

        End If

    End Sub


    ''' <summary>
    ''' Walks the evenement rows of vaani for the listed event codes in (datee, eve) order, one row
    ''' per FetchUneLigne call; each later query resumes after the last date and code read, and the
    ''' loop ends when the event code comes back empty.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim LeGroup As OleDb.OleDbConnection = ClassDSAConnextion.ConnectToTroupeau
        Dim datevide As String = "0"
        Dim Enregistrement As String
        Dim cp As String ' code principal
        Dim cs As String ' code secondaire
        Dim sql As String
        sql = "SELECT datee,eve,info FROM evenement WHERE (ranid= " & vaani & ")  AND (datee>" & datevide & ") and " _
                     & "(eve in ('NAIS','ACH','AVOR','ELIM','GST','NGST','VELA','CHAL','SAIL','SAILA','SAILF','REF')) ORDER BY datee ,eve "

        Enregistrement = FetchUneLigne(sql)
        ' Fields are taken from the fetched record by position with Chr(0) as separator, following
        ' the SELECT order datee, eve, info.
        cp = Extraire(Enregistrement, Chr(0), 2)     'la premiere fois c'est pas code P uniquement cs
        datevide = Extraire(Enregistrement, Chr(0), 1)
        cs = Extraire(Enregistrement, Chr(0), 3) + ""
        While Not cp = ""
            Enregistrement = FetchUneLigne(sql)
            cp = Extraire(Enregistrement, Chr(0), 2)     'la premiere fois c'est pas code P uniquement cs
            datevide = Extraire(Enregistrement, Chr(0), 1)
            cs = Extraire(Enregistrement, Chr(0), 3) + ""

            ' Resume condition: a later date, or the same date with an event code that sorts after
            ' the last one read.
            sql = "SELECT datee,eve,info FROM evenement WHERE (ranid= " & vaani & ")  AND ((datee>" & datevide _
                           & ")or ((datee=" & datevide & ")and( eve>'" & cp & "'))) and " _
                           & "(eve in ('NAIS','ACH','AVOR','ELIM','GST','NGST','VELA','CHAL','SAIL','SAILA','SAILF','REF')) ORDER BY datee ,eve "
            Enregistrement = FetchUneLigne(sql)
            cp = Extraire(Enregistrement, Chr(0), 2)     'la premiere fois c'est pas code P uniquement cs
            datevide = Extraire(Enregistrement, Chr(0), 1)
            cs = Extraire(Enregistrement, Chr(0), 3) + ""

        End While

    End Sub
    ''' <summary>
    ''' After each key, SansLesInterdits filters TBentre and the caret is put back where it was,
    ''' clamped to the length of the filtered text.
    ''' </summary>
    Private Sub TBentre_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBentre.KeyUp
        Dim tempSelectionStart As Integer = TBentre.SelectionStart
        TBentre.Text = SansLesInterdits(TBentre.Text, False)
        If tempSelectionStart > Len(TBentre.Text) Then tempSelectionStart = Len(TBentre.Text)
        TBentre.SelectionStart = tempSelectionStart
    End Sub
    ''' <summary>
    ''' Backspace is blocked; digits and the Escape character go to SetFromatDate, which returns the
    ''' new caret position; all other characters are swallowed.
    ''' </summary>
    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
        'avec cette touche on remplace de droite a gauche et pas de decalage
        'SelectionStart donne la position du cusaeur
        ' SelectionLength donne le nombre de caracetre sélectionnés
        If Asc(e.KeyChar) = 8 Then
            e.Handled = True
            Exit Sub
        End If

        ' Validation partielle: 2 premiers cars sont DIgits et 4 derniers également et inversion jour charniere 30 ANs

        Dim dates() As Char
        dates = TBDate.Text.ToCharArray
        Select Case e.KeyChar
            Case "0"c To "9"c, CChar(CStr(Keys.Escape))
                TBDate.SelectionStart = SetFromatDate(TBDate, TBDate.SelectionStart, e.KeyChar, TBDate.Text)
            Case Else
                e.Handled = True
        End Select

    End Sub
    ''' <summary>
    ''' Delete is marked handled; Enter moves to the code combo and Escape to the cancel button,
    ''' where a second Escape closes the form.
    ''' </summary>
    Private Sub TBDate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
        If e.KeyValue = Keys.Delete Then
            e.Handled = True
        End If
        If e.KeyValue = Keys.Enter Then CBcodeP.Focus()
        If e.KeyValue = Keys.Escape Then BTAnnuler.Focus()
    End Sub
    ''' <summary>
    ''' The raw entry string is shown only while the box is checked; the grid shows the same entries
    ''' either way.
    ''' </summary>
    Private Sub CHBvoir_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHBvoir.CheckedChanged
        TBentre.Visible = CHBvoir.Checked
    End Sub
    Private Sub BTAnnuler_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BTAnnuler.KeyDown
        If e.KeyValue = Keys.Escape Then Me.Close()
    End Sub
    ''' <summary>
    ''' "\" and "|" are the separators BTAjout_Click writes into TBentre, so they are refused here
    ''' along with quotes, back-quote, comma and colon; "^" and "@" are named but let through, and
    ''' the grid strips them later.
    ''' </summary>
    Private Sub TBDetail_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDetail.KeyPress
        ' caracteres interdits:
        Select Case e.KeyChar
            Case "^"c, "@"c
            Case "'"c, Chr(34), "\"c, "`"c, "|"c, ","c, ":"c
                e.Handled = True
        End Select
    End Sub


End Class
