Public Class FormReservoir
    ''' <summary>
    ''' Set to True at the end of every load so that the next CurrentCellChanged only highlights the
    ''' row the load chose, without copying it into the entry boxes.
    ''' </summary>
    Public Flag_FristRun As Boolean
    ''' <summary>
    ''' Counts how many times the table style has been added. Load runs again after every write, and
    ''' this guard keeps StyleDeLaGrid to a single call, so a second style for the same "Reservoir"
    ''' table is never added.
    ''' </summary>
    Public uno As Integer = 0
    ''' <summary>
    ''' The decimal separator of the current culture, detected by FormatVirgulePoint.
    ''' TBGras_Validated uses it to rewrite typed values.
    ''' </summary>
    Public DecimalSeparateur As String
    Public MauvaisSeparateur As String
    ''' <summary>
    ''' One connection, created when the form is constructed and shared by the grid load and every
    ''' write. Each write opens it and closes it again in its Finally block. Fill opens and closes a
    ''' closed connection by itself.
    ''' </summary>
    Private cnn1 As OleDb.OleDbConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "FormLoad"
    ''' <summary>
    ''' Also runs again after each insert, update or delete, so the grid is rebuilt from the
    ''' database. It also resets the date box, re-arms Flag_FristRun and re-detects the decimal
    ''' separator each time.
    ''' </summary>
    Private Sub FormReservoir_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool
        DGReservoir.CaptionBackColor = cool
        'Active l'aide
        Dim LaHelp As New HelpProvider
        LaHelp.HelpNamespace = NomFichierAide
        LaHelp.SetHelpKeyword(Me, "Entree du reservoir de lait")
        LaHelp.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        LaHelp.SetHelpString(Me, "Entree du reservoir de lait")

        'LA GRID
        Me.Cursor = Cursors.WaitCursor
        '-On créer un dataset vide qui est rempli par 
        '  les données renvoyées par la requete SQL associée à DaTrOUP
        Dim ds As New DataSet
        '- On créer un objet de type DataAdapter
        Dim DaTrOUP As New OleDb.OleDbDataAdapter
        '-Creation de la commande SELECT
        Dim SQLString As String
        ' DateR is stored as a number: 21548 is subtracted from it before CDate turns it into a
        ' date shown as dd-MM-yyyy. Every Null measure becomes '', so the grid and the text boxes
        ' never receive DBNull. The aliases must match the MappingName values in StyleDeLaGrid.
        SQLString = "SELECT Format(CDate(DateR-21548),'dd-MM-yyyy') AS [Date]," & _
                    "iif(Lait is null,'',Lait) AS [Lait]," & _
                    "iif(Gras is null,'',Gras) AS [Gras]," & _
                    "iif(Proteine is null,'',Proteine) AS [Proteine]," & _
                    "iif(Lactose is null,'',Lactose) AS [Lactose]," & _
                    "iif(CCS is null,'',CCS) AS [CCS]," & _
                    "iif(BactCru is null,'',BactCru) AS [BactCru]," & _
                    "iif(BactPast is null,'',BactPast) AS [BactPast]," & _
                    "iif(EMCA is null,'',EMCA) AS [EMCA] " & _
                    "FROM REservoir  order by dateR;"
        ' This command runs only against cnn1. The adapter opens and closes the connection itself
        ' during Fill.
        Dim Selectcmd As New OleDb.OleDbCommand(SQLString, cnn1)
        '-Définition de la commande SELECT
        DaTrOUP.SelectCommand = Selectcmd
        '
        Dim DaTrOUPCommandBuilder As New OleDb.OleDbCommandBuilder
        '-MaJ de la BD
        DaTrOUPCommandBuilder = New OleDb.OleDbCommandBuilder(DaTrOUP)
        'Chargement du DataSet par la commande SELECT
        DaTrOUP.Fill(ds, "Reservoir")
        'Taille par defaut pour les colonnes de la grille
        DGReservoir.PreferredColumnWidth = 65
        With DGReservoir
            'Remplissage de la grille par le dataset
            .DataSource = ds.Tables("Reservoir")
            ' StyleDeLaGrid is called only on the first load. Later loads reuse the style already
            ' in TableStyles.
            If uno < 1 Then
                Call StyleDeLaGrid()
                uno += 1
            End If
            .RowHeadersVisible = False
            .ColumnHeadersVisible = False
            .CaptionVisible = False
        End With
        Flag_FristRun = True
        'positionne la grille sur la derniere date
        With ds.Tables("Reservoir")
            ' The rows are ordered by dateR ascending, so the last row is the most recent month. An
            ' empty table has no row to choose (Mono's grid fails on row -1, which Windows ignores).
            If .Rows.Count > 0 Then DGReservoir.CurrentRowIndex = .Rows.Count - 1
        End With


        ' The literal 01 takes the place of the day, so the box always starts on the first of the
        ' current month. On 17 March 2024 it becomes 01-03-2024, in the grid's dd-MM-yyyy form.
        TBDate.Text = Format(Date.Today, "01-MM-yyyy")
        Me.Cursor = Cursors.Default

        ' When Barre is set, the form is view-only: both buttons that write to the database are
        ' disabled.
        If Barre Then
            BTEnregistrer.Enabled = False
            BTSupprimer.Enabled = False
        End If
        Call FormatVirgulePoint()
    End Sub
#End Region

#Region "FormatVirgulePoint"
    ''' <summary>
    ''' Finds the culture's decimal separator by formatting a fraction. 4/22 is 0.1818…; on a comma
    ''' culture it prints "0,1818…", InStr returns 2, and the nonzero Integer counts as True. On a
    ''' dot culture InStr returns 0 (False).
    ''' </summary>
    Private Sub FormatVirgulePoint()
        Dim quatre As Double = 4 / 22
        Dim position As Integer
        position = InStr(quatre.ToString, ",")
        If position Then
            DecimalSeparateur = ","
            MauvaisSeparateur = "."
        Else
            DecimalSeparateur = "."
            MauvaisSeparateur = ","
        End If
    End Sub
#End Region

#Region "StyleDeLaGrid"
    ''' <summary>
    ''' Builds the one table style that lays out the grid. Each column's width is copied from the
    ''' entry box above it, so grid cells line up under TBDate…TBEMCA. The Date column and the whole
    ''' style are read-only, which keeps editing in the text boxes only.
    ''' </summary>
    Private Sub StyleDeLaGrid()
        Dim MonStyle As New DataGridTableStyle
        ' This must equal the table name given to Fill in Load, or the grid ignores the style and
        ' shows default columns.
        MonStyle.MappingName = "Reservoir"
        MonStyle.RowHeadersVisible = False
        MonStyle.ColumnHeadersVisible = False
        MonStyle.RowHeaderWidth = 5
        MonStyle.AllowSorting = False
        MonStyle.ReadOnly = True
        Dim Colonne1 As New DataGridTextBoxColumn
        Colonne1.MappingName = "Date"
        Colonne1.HeaderText = "Date"
        Colonne1.Width = TBDate.Width
        Colonne1.ReadOnly = True
        MonStyle.GridColumnStyles.Add(Colonne1)

        Dim Colonne2 As New DataGridTextBoxColumn
        Colonne2.MappingName = "Lait"
        Colonne2.HeaderText = "Lait"
        Colonne2.Width = TBLait.Width
        ' The query already turns Null into '', so NullText only matters if a real DBNull ever
        ' reaches the grid.
        Colonne2.NullText = ""
        MonStyle.GridColumnStyles.Add(Colonne2)
        Dim Colonne3 As New DataGridTextBoxColumn
        Colonne3.MappingName = "Gras"
        Colonne3.HeaderText = "Gras"
        Colonne3.NullText = ""
        Colonne3.Width = TBGras.Width + 1
        Colonne3.ReadOnly = True
        MonStyle.GridColumnStyles.Add(Colonne3)
        Dim Colonne4 As New DataGridTextBoxColumn
        Colonne4.MappingName = "Proteine"
        Colonne4.HeaderText = "Proteiner"
        Colonne4.NullText = ""
        Colonne4.Width = TBProteine.Width + 1
        MonStyle.GridColumnStyles.Add(Colonne4)
        Dim Colonne5 As New DataGridTextBoxColumn
        Colonne5.MappingName = "Lactose"
        Colonne5.HeaderText = "Lactose"
        Colonne5.NullText = ""
        Colonne5.Width = TBLactose.Width + 1
        MonStyle.GridColumnStyles.Add(Colonne5)
        Dim Colonne6 As New DataGridTextBoxColumn
        Colonne6.MappingName = "CCS"
        Colonne6.HeaderText = "CCS"
        Colonne6.NullText = ""
        Colonne6.Width = TBCCS.Width + 1
        MonStyle.GridColumnStyles.Add(Colonne6)
        Dim Colonne7 As New DataGridTextBoxColumn
        Colonne7.MappingName = "BactCru"
        Colonne7.HeaderText = "BactCru"
        Colonne7.NullText = ""
        Colonne7.Width = TBBactCru.Width + 1
        MonStyle.GridColumnStyles.Add(Colonne7)
        Dim Colonne8 As New DataGridTextBoxColumn
        Colonne8.MappingName = "BactPast"
        Colonne8.HeaderText = "BactPast"
        Colonne8.NullText = ""
        Colonne8.Width = TBBactPast.Width
        MonStyle.GridColumnStyles.Add(Colonne8)
        Dim Colonne9 As New DataGridTextBoxColumn
        Colonne9.MappingName = "EMCA"
        Colonne9.HeaderText = "EMCA"
        Colonne9.NullText = ""
        Colonne9.Width = TBEMCA.Width
        MonStyle.GridColumnStyles.Add(Colonne9)
        ' Adding the style applies it to the bound "Reservoir" table at once.
        DGReservoir.TableStyles.Add(MonStyle)

    End Sub
#End Region

#Region "Fermer"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTAnnuler.Click
        Close()
    End Sub
#End Region

#Region "Donnees_Valides"
    ''' <summary>
    ''' Returns True unless a filled box is out of range. An empty box is skipped, so an all-empty
    ''' form passes. Checks run in screen order and stop at the first failure, with one message.
    ''' Example: Gras "12" fails the 0.1–10 test, so the later fields are not checked. EMCA has no
    ''' check here.
    ''' </summary>
    Function Donnees_Valides()
        Donnees_Valides = True
        Try
            ' Volume must be strictly positive: "0" fails, "0.5" passes.
            If TBLait.Text <> "" AndAlso CDbl(TBLait.Text) <= 0 Then
                Donnees_Valides = False
                MsgBox("La donnée de lait doit être suppérieur à zéro", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Donnée non valide")
                Exit Function
            End If
            ' The bounds are inclusive: 0.1 and 10 pass, while 0.05 and 10.5 fail.
            If TBGras.Text <> "" AndAlso (CDbl(TBGras.Text) < 0.1 Or CDbl(TBGras.Text) > 10) Then
                Donnees_Valides = False
                MsgBox("La donnée de gras doit être située entre 0,10% et 10%", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Donnée non valide")
                Exit Function
            End If
            If TBProteine.Text <> "" AndAlso (CDbl(TBProteine.Text) < 0.1 Or CDbl(TBProteine.Text) > 10) Then
                Donnees_Valides = False
                MsgBox("La donnée de protéine doit être située entre 0,10% et 10%", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Donnée non valide")
                Exit Function
            End If
            If TBLactose.Text <> "" AndAlso (CDbl(TBLactose.Text) < 1 Or CDbl(TBLactose.Text) > 10) Then
                Donnees_Valides = False
                MsgBox("La donnée de lactose doit être située entre 1  et 10", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Donnée non valide")
                Exit Function
            End If
            ' CCS has a wider range, 1 to 1000 inclusive, than the other counts.
            If TBCCS.Text <> "" AndAlso (CDbl(TBCCS.Text) < 1 Or CDbl(TBCCS.Text) > 1000) Then
                Donnees_Valides = False
                MsgBox("La donnée de CCS doit être située entre 1 et 1000", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Donnée non valide")
                Exit Function
            End If
            If TBBactCru.Text <> "" AndAlso (CDbl(TBBactCru.Text) < 1 Or CDbl(TBBactCru.Text) > 10) Then
                Donnees_Valides = False
                MsgBox("La donnée de bactéreis cru doit être située entre 1 et 10", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Donnée non valide")
                Exit Function
            End If
            If TBBactPast.Text <> "" AndAlso (CDbl(TBBactPast.Text) < 1 Or CDbl(TBBactPast.Text) > 10) Then
                Donnees_Valides = False
                MsgBox("La donnée de bactéreis pasterisé doit être située entre 1 et 10", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Donnée non valide")
                Exit Function
            End If

        Catch SysEx As SystemException
            ' CDbl throws when the text cannot be parsed as a number in the current culture (for
            ' example "3-2"). The exception message is shown and the data counts as invalid.
            Donnees_Valides = False
            MsgBox(SysEx.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Donnée non valide")
        End Try
    End Function
#End Region

#Region "DGGroupe_CurrentCellChanged "
    ''' <summary>
    ''' Copies the selected grid row into the entry boxes so it can be edited. TBDate_LostFocus also
    ''' calls it directly after it moves the current row.
    ''' </summary>
    Private Sub DGReservoir_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGReservoir.CurrentCellChanged
        Dim LaLigneEstChangee As Integer

        ' The first change after a load only highlights the latest row. The boxes keep the
        ' first-of-month date set by Load.
        If Flag_FristRun Then
            Flag_FristRun = False
            'Ceci est lancé une fois au chargement de la page
            'pour ne pas activer le click de la ligne. 
            DGReservoir.Enabled = False
            DGReservoir.Select(DGReservoir.CurrentRowIndex)
            DGReservoir.Enabled = True
            Exit Sub
        End If

        LaLigneEstChangee = DGReservoir.CurrentRowIndex
        ' CurrentRowIndex is -1 when there is no current row, for example in an empty table.
        If LaLigneEstChangee = -1 Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        DGReservoir.Enabled = False
        DGReservoir.Select(DGReservoir.CurrentRowIndex)
        DGReservoir.Enabled = True
        ' The column indexes follow the SELECT order: 0 Date, 1 Lait, 2 Gras, 3 Proteine, 4
        ' Lactose, 5 CCS, 6 BactCru, 7 BactPast, 8 EMCA. A column added to the query must be added
        ' here at the same index.
        TBDate.Text = DGReservoir.Item(DGReservoir.CurrentRowIndex, 0)
        TBLait.Text = DGReservoir.Item(DGReservoir.CurrentRowIndex, 1)
        TBGras.Text = DGReservoir.Item(DGReservoir.CurrentRowIndex, 2)
        TBProteine.Text = DGReservoir.Item(DGReservoir.CurrentRowIndex, 3)
        TBLactose.Text = DGReservoir.Item(DGReservoir.CurrentRowIndex, 4)
        TBCCS.Text = DGReservoir.Item(DGReservoir.CurrentRowIndex, 5)
        TBBactCru.Text = DGReservoir.Item(DGReservoir.CurrentRowIndex, 6)
        TBBactPast.Text = DGReservoir.Item(DGReservoir.CurrentRowIndex, 7)
        TBEMCA.Text = DGReservoir.Item(DGReservoir.CurrentRowIndex, 8)

        Me.Cursor = Cursors.Default
    End Sub
#End Region

    ''' <summary>
    ''' In KeyValue, 46 is Delete, 13 is Enter and 27 is Escape. Delete is swallowed, Enter moves on
    ''' to the volume box, and Escape jumps to the close button.
    ''' </summary>
    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
        If e.KeyValue = 46 Then e.Handled = True
        If e.KeyValue = 13 Then TBLait.Focus()
        If e.KeyValue = 27 Then BTAnnuler.Focus()
    End Sub

    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
        Dim BecK As String

        ' Backspace (ASCII 8) is swallowed, so the date cannot be shortened from the keyboard.
        If Asc(e.KeyChar) = 8 Then
            e.Handled = True
            Exit Sub
        Else
            BecK = TBDate.Text
        End If
        BecK.ToCharArray()
        Select Case e.KeyChar
            Case "0"c To "9"c, CChar(CStr(27))
                ' SetFromatDate receives the box, the caret position, the key and the current
                ' text. Its return value becomes the new caret position.
                TBDate.SelectionStart = SetFromatDate(TBDate, CShort(TBDate.SelectionStart), e.KeyChar, TBDate.Text)
            Case Else
                e.Handled = True
        End Select
        ' Every key ends up handled, so the text box never inserts a character itself. Any change
        ' to the date text comes only from SetFromatDate.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Filters keystrokes for all measure boxes. Digits always pass. Gras, Proteine, Lactose and
    ''' BactPast also accept both "." and ",". EMCA also accepts "-". Any other printable key is
    ''' dropped.
    ''' </summary>
    Private Sub TBLait_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBLait.KeyPress, TBGras.KeyPress, TBProteine.KeyPress, TBLactose.KeyPress, TBCCS.KeyPress, TBBactCru.KeyPress, TBBactPast.KeyPress, TBEMCA.KeyPress
        Dim Separateur As Char = vbNullChar
        ' This local hides the class field of the same name inside this handler.
        Dim MauvaisSeparateur As Char = vbNullChar
        If sender Is TBGras Or sender Is TBProteine Or sender Is TBLactose Or sender Is TBBactPast Then
            Separateur = "."
            MauvaisSeparateur = ","
        End If
        If sender Is TBEMCA Then
            Separateur = "-"
        End If

        ' Backspace is let through before the filter.
        If Asc(e.KeyChar) = 8 Then Exit Sub
        Select Case e.KeyChar
            Case "0"c To "9"c
            ' For boxes without a separator, both of these locals stay vbNullChar, so these two
            ' cases match no typed character.
            Case MauvaisSeparateur
            Case Separateur
            Case CChar(CStr(8))
            Case CChar(CStr(40))
            Case CChar(CStr(46))
            Case CChar(CStr(38))
            Case CChar(CStr(37))
            Case CChar(CStr(39))
            Case CChar(CStr(27))
            Case Else
                e.Handled = True
        End Select
    End Sub

#Region "TBDate_LostFocus"
    ''' <summary>
    ''' On leaving the date box, the day is forced to 01. The month is then looked up in the grid. A
    ''' match loads that record into the boxes; no match empties them so a new month can be entered.
    ''' </summary>
    Private Sub TBDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBDate.LostFocus
        Dim Str As String
        Dim I As Integer
        Str = TBDate.Text
        If Not Str.StartsWith("01") Then
            ' Mid from position 3 keeps everything after the two day digits: "15-03-2024" becomes
            ' "01-03-2024".
            Str = "01" & Mid(TBDate.Text, 3)
            TBDate.Text = Str
        End If
        Dim dt As DataTable = DGReservoir.DataSource
        For I = 0 To dt.Rows.Count - 1
            ' This is a text comparison with the query's dd-MM-yyyy column, so a date in another
            ' form finds no match and is treated as new.
            If TBDate.Text = dt.Rows(I).Item(0) Then
                ' The old row is unselected first so that its highlight does not stay next to the
                ' new one.
                DGReservoir.UnSelect(DGReservoir.CurrentRowIndex)
                DGReservoir.CurrentRowIndex = I
                Call DGReservoir_CurrentCellChanged(sender, e)
                Exit Sub
            End If
        Next
        ' No stored month matches, so the boxes are emptied for a new entry.
        TBLait.Text = ""
        TBGras.Text = ""
        TBProteine.Text = ""
        TBLactose.Text = ""
        TBCCS.Text = ""
        TBBactCru.Text = ""
        TBBactPast.Text = ""
        TBEMCA.Text = ""
    End Sub
#End Region

#Region "BTEnregistrer"
    ''' <summary>
    ''' Saves one month. After validation, the day is forced to 01. If every measure box is empty,
    ''' that month is deleted. Otherwise the month is looked up in the grid to choose between UPDATE
    ''' and INSERT. Each path reloads the form on success.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTEnregistrer.Click
        If Not Donnees_Valides() Then Exit Sub

        Dim CmdWrite As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim SQLString As String
        Dim LaDateADD As String
        Dim I As Integer
        Dim Str As String

        'MODIFICATION POUR EVITER QUE LA FORM SOIT ENREGISTREE SANS AFFICHER LA BONNE DATE
        Str = TBDate.Text
        ' This repeats the LostFocus normalisation, because the button can be clicked while the
        ' date box still has focus.
        If Not Str.StartsWith("01") Then
            Str = "01" & Mid(TBDate.Text, 3)
            TBDate.Text = Str
        End If
        'END MODIFICATION

        'EFFACER UN ENREGISTREMENT
        If TBLait.Text & TBLactose.Text & TBBactCru.Text & TBGras.Text & TBLait.Text & TBProteine.Text & TBCCS.Text & TBBactPast.Text & TBEMCA.Text = "" Then
            ' An all-empty record means "remove this month", which is the same effect as the
            ' Supprimer button but without confirmation.
            Dim LaDateToDelete As String
            Try
                ' DateToJulien turns the text into the stored DateR value. A date it cannot
                ' convert ends the save here with the caret at the start of the date box.
                LaDateToDelete = ClassDSADate.DateToJulien(TBDate.Text)
            Catch
                Me.Cursor = Cursors.Default
                MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Date erronée")
                TBDate.Focus()
                TBDate.SelectionStart = 0
                TBDate.SelectionLength = 0
                Exit Sub
            End Try
            ' The converted date is concatenated into the SQL, not passed as a parameter.
            SQLString = "DELETE * FROM Reservoir WHERE (DateR=" & LaDateToDelete & ") "
            cnn1.Open()
            CmdWrite.Connection = cnn1
            CmdWrite.CommandText = SQLString
            Try
                CmdWrite.ExecuteNonQuery()
                ' On success the form reloads, and the deleted month leaves the grid.
                Call FormReservoir_Load(sender, e)
            Catch Debug As System.Data.OleDb.OleDbException
                MsgBox(Debug.Message & Chr(13) & Debug.Source, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Erreur")
                ClasseDSA.Outils.ErrorLOG(Debug.Message & Debug.Source & " SQL:" & SQLString)
            Finally
                cnn1.Close()
            End Try
            Exit Sub
        End If
        'MODIFICATION 
        Dim SaveModOuAjout As String
        Dim table As DataTable = DGReservoir.DataSource
        SaveModOuAjout = "Ajout"
        ' The search uses the same text comparison as TBDate_LostFocus. A match means the month is
        ' already stored, so it is updated in place.
        For I = 0 To table.Rows.Count - 1
            If TBDate.Text = table.Rows(I).Item(0) Then
                ' la date a été trovée dans le DS , c'est donc une modification
                SaveModOuAjout = "Modif"
                Exit For
            End If
        Next

        'EN CAS DE MODIFICATION
        If SaveModOuAjout = "Modif" Then
            Dim LaDateToDelete As String
            Dim LesEMCA, LaBactPast, LaBactCru, LeCCS, LaLactose, LaProteine, LeGras, LeLait As String
            LaDateToDelete = ClassDSADate.DateToJulien(TBDate.Text)
            ' Each filled box adds one positional "?" parameter, and each empty box writes the
            ' literal NULL. The calls must stay in the same order as the columns in the SET list,
            ' because OleDb binds parameters by position.
            If TBLait.Text = "" Then LeLait = "NULL" Else LeLait = AjouteParametre(CmdWrite, TBLait.Text)
            If TBGras.Text = "" Then LeGras = "NULL" Else LeGras = AjouteParametre(CmdWrite, TBGras.Text)
            If TBProteine.Text = "" Then LaProteine = "NULL" Else LaProteine = AjouteParametre(CmdWrite, TBProteine.Text)
            If TBLactose.Text = "" Then LaLactose = "NULL" Else LaLactose = AjouteParametre(CmdWrite, TBLactose.Text)
            If TBCCS.Text = "" Then LeCCS = "NULL" Else LeCCS = AjouteParametre(CmdWrite, TBCCS.Text)
            If TBBactCru.Text = "" Then LaBactCru = "NULL" Else LaBactCru = AjouteParametre(CmdWrite, TBBactCru.Text)
            If TBBactPast.Text = "" Then LaBactPast = "NULL" Else LaBactPast = AjouteParametre(CmdWrite, TBBactPast.Text)
            If TBEMCA.Text = "" Then LesEMCA = "NULL" Else LesEMCA = AjouteParametre(CmdWrite, TBEMCA.Text)
            ' Only the measures change. DateR identifies the row and is not rewritten.
            SQLString = "UPDATE Reservoir "
            SQLString = SQLString & "Set Lait=" & LeLait & " , " & _
                        "Gras=" & LeGras & " , " & _
                        "Proteine=" & LaProteine & " , " & _
                        "Lactose=" & LaLactose & " , " & _
                        "CCS=" & LeCCS & " , " & _
                        "BactCru=" & LaBactCru & " , " & _
                        "BactPast=" & LaBactPast & " , " & _
                        "EMCA=" & LesEMCA & " " & _
                                     "Where DateR=" & LaDateToDelete & ""
            ' The parameters were attached to CmdWrite before the text is set. Only their order
            ' matters.
            cnn1.Open()
            CmdWrite.Connection = cnn1
            CmdWrite.CommandText = SQLString
            Try
                CmdWrite.ExecuteNonQuery()
                ' On recharge depuis la BD dans le form
                Call FormReservoir_Load(sender, e)
            Catch Debug As System.Data.OleDb.OleDbException
                MsgBox(Debug.Message & Chr(13) & Debug.Source, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Erreur")
                ClasseDSA.Outils.ErrorLOG(Debug.Message & Debug.Source & " SQL:" & SQLString)
            Finally
                cnn1.Close()
            End Try
        End If
        'EN CAS D'AJOUT
        If SaveModOuAjout = "Ajout" Then
            Dim LesEMCA, LaBactPast, LaBactCru, LeCCS, LaLactose, LaProteine, LeGras, LeLait As String
            ' Unlike the delete path, the conversion here is not inside a Try block.
            LaDateADD = ClassDSADate.DateToJulien(TBDate.Text)
            If TBLait.Text = "" Then LeLait = "NULL" Else LeLait = AjouteParametre(CmdWrite, TBLait.Text)
            If TBGras.Text = "" Then LeGras = "NULL" Else LeGras = AjouteParametre(CmdWrite, TBGras.Text)
            If TBProteine.Text = "" Then LaProteine = "NULL" Else LaProteine = AjouteParametre(CmdWrite, TBProteine.Text)
            If TBLactose.Text = "" Then LaLactose = "NULL" Else LaLactose = AjouteParametre(CmdWrite, TBLactose.Text)
            If TBCCS.Text = "" Then LeCCS = "NULL" Else LeCCS = AjouteParametre(CmdWrite, TBCCS.Text)
            If TBBactCru.Text = "" Then LaBactCru = "NULL" Else LaBactCru = AjouteParametre(CmdWrite, TBBactCru.Text)
            If TBBactPast.Text = "" Then LaBactPast = "NULL" Else LaBactPast = AjouteParametre(CmdWrite, TBBactPast.Text)
            If TBEMCA.Text = "" Then LesEMCA = "NULL" Else LesEMCA = AjouteParametre(CmdWrite, TBEMCA.Text)
            SQLString = "INSERT INTO Reservoir (DateR,Lait,Gras,Proteine,Lactose,CCS,BactCru,BactPast,Emca) "
            ' DateR is a concatenated literal, not a "?", so the parameters line up with Lait
            ' through Emca in this order.
            SQLString = SQLString & "Values (" & LaDateADD & "," & LeLait & "," & LeGras & "," & LaProteine & "," & LaLactose & "," & "" & LeCCS & "," & LaBactCru & "," & LaBactPast & "," & LesEMCA & ")"
            cnn1.Open()
            CmdWrite.Connection = cnn1
            CmdWrite.CommandText = SQLString
            Try
                CmdWrite.ExecuteNonQuery()
                ' On recharge depuis la BD dans le form
                Call FormReservoir_Load(sender, e)
            Catch Debug As System.Data.OleDb.OleDbException
                MsgBox(Debug.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Erreur")
                ClasseDSA.Outils.ErrorLOG(Debug.Message & Debug.Source & " SQL:" & SQLString)
            Finally
                cnn1.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Appends the value as the next positional parameter and returns the "?" placeholder. OleDb
    ''' ignores the name, so the order of calls decides which placeholder gets which value. The
    ''' value is passed as text.
    ''' </summary>
    Private Function AjouteParametre(ByVal Cmd As OleDb.OleDbCommand, ByVal Valeur As String) As String
        Cmd.Parameters.AddWithValue("?", Valeur)
        Return "?"
    End Function
#End Region

#Region "Effacer"
    ''' <summary>
    ''' Deletes the month shown in TBDate after a Yes/No confirmation. Any answer other than Yes
    ''' leaves the data untouched.
    ''' </summary>
    Private Sub BTSupprimer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTSupprimer.Click
        Dim RepDeLutilisateur As Integer
        RepDeLutilisateur = MsgBox("Voulez-vous vraiment effacer cet enregistrement?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmation")
        If RepDeLutilisateur <> MsgBoxResult.Yes Then Exit Sub
        Dim CmdWrite As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim SQLString As String
        Dim LaDateADD As String

        Try
            ' A date that cannot be converted stops the delete before the connection is opened.
            LaDateADD = ClassDSADate.DateToJulien(TBDate.Text)
        Catch
            Me.Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Date erronée")
            TBDate.Focus()
            TBDate.SelectionStart = 0
            TBDate.SelectionLength = 0
            Exit Sub
        End Try

        cnn1.Open()
        CmdWrite.Connection = cnn1
        SQLString = "DELETE * FROM Reservoir WHERE (DateR=" & LaDateADD & ") "
        CmdWrite.CommandText = SQLString
        Try
            CmdWrite.ExecuteNonQuery()
            ' The boxes are cleared before the reload, so no deleted values are left on screen.
            TBLait.Text = ""
            TBGras.Text = ""
            TBProteine.Text = ""
            TBLactose.Text = ""
            TBCCS.Text = ""
            TBBactCru.Text = ""
            TBBactPast.Text = ""
            TBEMCA.Text = ""
            Call FormReservoir_Load(sender, e)
        Catch Debug As System.Data.OleDb.OleDbException
            MsgBox(Debug.Message & Chr(13) & Debug.Source, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Erreur")
            ClasseDSA.Outils.ErrorLOG(Debug.Message & Debug.Source & " SQL:" & SQLString)
        Finally
            cnn1.Close()
        End Try
    End Sub
#End Region

#Region "TBLait_KeyDown"
    ''' <summary>
    ''' Enter moves focus along the entry order Lait → Gras → Proteine → Lactose → CCS → BactCru →
    ''' BactPast → EMCA → Enregistrer. From other controls Enter does nothing.
    ''' </summary>
    Private Sub TBLait_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBLait.KeyDown, TBGras.KeyDown, TBProteine.KeyDown, TBLactose.KeyDown, TBCCS.KeyDown, TBBactCru.KeyDown, TBBactPast.KeyDown, DGReservoir.KeyDown, BTEnregistrer.KeyDown, TBEMCA.KeyDown, BTSupprimer.KeyDown, BTAnnuler.KeyDown
        If e.KeyValue = 13 Then
            If sender Is TBLait Then TBGras.Focus()
            If sender Is TBGras Then TBProteine.Focus()
            If sender Is TBProteine Then TBLactose.Focus()
            If sender Is TBLactose Then TBCCS.Focus()
            If sender Is TBCCS Then TBBactCru.Focus()
            If sender Is TBBactCru Then TBBactPast.Focus()
            If sender Is TBBactPast Then TBEMCA.Focus()
            If sender Is TBEMCA Then BTEnregistrer.Focus()
        End If
        ' The first Escape moves focus to the close button. A second Escape on that button closes
        ' the form.
        If e.KeyValue = 27 Then
            If sender Is BTAnnuler Then Me.Close()
            BTAnnuler.Focus()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' These four boxes are the ones whose KeyPress accepts both "." and ",".
    ''' </summary>
    Private Sub TBGras_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBGras.Validated, TBProteine.Validated, TBLactose.Validated, TBBactPast.Validated
        ' Rewrites the wrong separator for the culture: on a comma culture "3.8" becomes "3,8", so
        ' CDbl in Donnees_Valides reads 3.8 and not an error.
        sender.Text = Replace(sender.Text, MauvaisSeparateur, DecimalSeparateur)
    End Sub
End Class
