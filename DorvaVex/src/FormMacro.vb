Option Strict Off
Option Explicit On 
Partial Public Class FormMacro
    Inherits System.Windows.Forms.Form
#Region "Déclaration des Variables"

    ''' <summary>
    ''' Loads thirty macros from a tab-separated text file into an in-memory table shown in the
    ''' grid, lets the user edit each macro's text and description, and writes all thirty lines back
    ''' on OK. Load must build the table, style the grid and add the thirty rows in a fixed order
    ''' before the file is read, because the file holds no keys: line n fills row n. Selecting a row
    ''' copies its macro into the test box, checks it with ValidFormatMacro, and shows the export
    ''' button only for valid macros containing RVET. When FalgInteraction is set, OK or a
    ''' double-click hands the chosen macro text back through InteractionRetour.
    ''' </summary>
    Private myTable As DataTable
    ''' <summary>
    ''' When True, OK and double-click copy the current row's macro text into InteractionRetour for
    ''' the caller to read after the form closes.
    ''' </summary>
    Public FalgInteraction As Boolean = False
    Public InteractionRetour As String
    ''' <summary>
    ''' Side panel showing the breakdown of the selected macro; created in Load, so it is Nothing
    ''' until then.
    ''' </summary>
    Private infocode As ClassInfoCodes

#End Region
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#Region "FONCTIONS ET SUBS"
    Private Sub FormMacro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool
        DGMacro.CaptionBackColor = cool
        DGMacro.HeaderBackColor = cool
        Dim aide As New HelpProvider
        aide.HelpNamespace = NomFichierAide
        aide.SetHelpKeyword(Me, "Macro")
        aide.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        aide.SetHelpString(Me, "Macro")
        ' The panel takes Button1's width and the grid's height and sits beside the grid at its
        ' top edge, so it fills the area above the export button. It is made before the grid is
        ' filled, since filling it already moves the current cell, whose handler writes here.
        infocode = New ClassInfoCodes(Button1.Width, DGMacro.Height, Me.BackColor, "Découpage de la macro")
        infocode.Parent = Me
        infocode.BringToFront()
        infocode.Top = DGMacro.Top
        infocode.Left = Button1.Left

        ' The table must exist before StyleDeLaGrid and AjouterUneRow run, since both work on it
        ' or on its name.
        myTable = FaireTableVirtuelle()
        StyleDeLaGrid()
        ' The order of these calls fixes each key's row index, which TextBox1_KeyDown hard-codes:
        ' digits 0 to 9 are rows 0 to 9, A is row 10, and Y is row 29.
        AjouterUneRow("0", "")
        AjouterUneRow("1", "")
        AjouterUneRow("2", "")
        AjouterUneRow("3", "")
        AjouterUneRow("4", "")
        AjouterUneRow("5", "")
        AjouterUneRow("6", "")
        AjouterUneRow("7", "")
        AjouterUneRow("8", "")
        AjouterUneRow("9", "")
        AjouterUneRow("A", "")
        AjouterUneRow("B", "")
        AjouterUneRow("D", "")
        AjouterUneRow("E", "")
        AjouterUneRow("F", "")
        AjouterUneRow("G", "")
        AjouterUneRow("I", "")
        AjouterUneRow("J", "")
        AjouterUneRow("K", "")
        AjouterUneRow("L", "")
        AjouterUneRow("N", "")
        AjouterUneRow("O", "")
        AjouterUneRow("P", "")
        AjouterUneRow("Q", "")
        AjouterUneRow("R", "")
        AjouterUneRow("S", "")
        AjouterUneRow("T", "")
        AjouterUneRow("U", "")
        AjouterUneRow("W", "")
        AjouterUneRow("Y", "")
        ' The grid is bound through a DataView; turning off add and delete keeps exactly thirty
        ' rows, which the file loop and the save loop both assume.
        Dim currmg As CurrencyManager = CType(Me.BindingContext(DGMacro.DataSource, DGMacro.DataMember), CurrencyManager)
        Dim tv As DataView = CType(currmg.List, DataView)
        tv.AllowNew = False
        tv.AllowDelete = False
        LoaderLesMacros()
    End Sub

    Private Function FaireTableVirtuelle() As DataTable
        Dim Tab As New DataTable("Macros")

        Dim col1 As New DataColumn()
        col1.DataType = System.Type.GetType("System.String")
        col1.ColumnName = "Raccourcis"
        ' An empty-string default lets the cells be concatenated and compared without DBNull
        ' checks.
        col1.DefaultValue = ""
        Tab.Columns.Add(col1)

        Dim col2 As New DataColumn()
        col2.DataType = System.Type.GetType("System.String")
        col2.ColumnName = "Texte"
        col2.DefaultValue = ""
        Tab.Columns.Add(col2)

        Dim col3 As New DataColumn
        col3.DataType = System.Type.GetType("System.String")
        col3.ColumnName = "Desc"
        col3.DefaultValue = ""
        Tab.Columns.Add(col3)

        Dim PrimKey(1) As DataColumn

        Return Tab
    End Function

    ''' <summary>
    ''' Each row's description starts as a copy of the text. The DataSource is assigned again on
    ''' every call, which is harmless once the table is bound.
    ''' </summary>
    Public Sub AjouterUneRow(ByVal Racc As String, ByVal tex As String)
        Dim r1 As DataRow
        r1 = myTable.NewRow
        r1("Raccourcis") = Racc
        r1("Texte") = tex
        r1("Desc") = tex
        myTable.Rows.Add(r1)
        DGMacro.DataSource = myTable
    End Sub

    Private Sub StyleDeLaGrid()

        Dim TS As New DataGridTableStyle
        ' This must equal the DataTable name "Macros", or the DataGrid ignores the style and shows
        ' default columns.
        TS.MappingName = "Macros"
        TS.RowHeadersVisible = True
        TS.ColumnHeadersVisible = False
        TS.RowHeaderWidth = 5
        TS.AllowSorting = False
        TS.ReadOnly = False


        'column 1
        Dim cs1 As New DataGridTextBoxColumn

        cs1.MappingName = "Raccourcis"
        cs1.HeaderText = "CTRL"
        cs1.Width = 40
        ' The shortcut key column is read-only so that the row-to-key mapping cannot be edited.
        cs1.ReadOnly = True
        cs1.NullText = ""
        TS.GridColumnStyles.Add(cs1)

        'column2
        Dim cs2 As New DataGridTextBoxColumn
        cs2.MappingName = "Texte"
        cs2.HeaderText = "Texte des macros"
        cs2.Width = 220
        cs2.ReadOnly = False
        TS.GridColumnStyles.Add(cs2)

        'column3
        Dim cs3 As New DataGridTextBoxColumn
        cs3.MappingName = "Desc"
        cs3.HeaderText = "Description des macros"
        cs3.Width = 200
        cs3.ReadOnly = False
        TS.GridColumnStyles.Add(cs3)

        DGMacro.TableStyles.Add(TS)
    End Sub

    ''' <summary>
    ''' Fills the Texte and Desc columns (grid columns 1 and 2) from the file, one line per row,
    ''' taking the part before the first tab as the text and the part after it as the description.
    ''' </summary>
    Private Sub LoaderLesMacros()

        Dim NumLigne As Integer
        ' A missing file is first created with thirty empty lines, so the read below always finds
        ' a file.
        If Not IO.File.Exists("C:\DorvaVex\Macro.txt") Then
            Dim _txtFile As System.IO.StreamWriter = IO.File.AppendText("C:\DorvaVex\Macro.txt")
            Dim ind As Integer = 0
            Do While ind < 30
                _txtFile.WriteLine("")
                ind = ind + 1
            Loop
            _txtFile.Close()

        End If
        Try
            Dim _txtFile As IO.StreamReader
            _txtFile = New IO.StreamReader("C:\DorvaVex\Macro.txt")
            Dim ligne, rac, text As String

            ' The first line is read outside the loop and goes to row 0. The loop then reads lines
            ' for rows 1 to 29.
            ligne = _txtFile.ReadLine

            rac = Extraire(ligne, vbTab, 1)
            text = Extraire(ligne, vbTab, 2)
            DGMacro.Item(0, 1) = rac & ""
            DGMacro.Item(0, 2) = text & ""
            NumLigne = 0
            Do While Not ligne Is Nothing
                NumLigne = NumLigne + 1
                ' The counter check stops at row 29 even when the file has more lines, because the
                ' grid has no row 30.
                If NumLigne > 29 Then

                    Exit Do
                End If
                ligne = _txtFile.ReadLine
                rac = Extraire(ligne, vbTab, 1)
                text = Extraire(ligne, vbTab, 2)
                DGMacro.Item(NumLigne, 1) = rac & ""
                DGMacro.Item(NumLigne, 2) = text & ""
            Loop
            _txtFile.Close()
            DGMacro.CurrentRowIndex = 0
            DGMacro.Item(0, 0) = DGMacro(0, 0)
            BTOK.Focus()
        Catch ex As Exception
            MsgBox(ex.Message & ex.Source, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Ctrl plus a digit or one of the listed letters replaces the test box content with a
    ''' backslash followed by that row's macro text. For example, Ctrl+E (key code 69) writes "\"
    ''' and the text of row 13.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.Control = True Then
            If e.KeyCode > 47 And e.KeyCode < 58 Then
                TextBox1.Text = ""
                TextBox1.Text += "\" & DGMacro(e.KeyCode - 48, 1)
            End If
            ' Letters A to Y always clear the box, even those with no row (C, H, M, V, X), which
            ' then leave it empty.
            If e.KeyCode > 64 And e.KeyCode < 90 Then
                TextBox1.Text = ""
            End If
            Select Case e.KeyCode
                Case 65
                    TextBox1.Text += "\" & DGMacro(10, 1)
                Case 66
                    TextBox1.Text += "\" & DGMacro(11, 1)
                Case 68
                    TextBox1.Text += "\" & DGMacro(12, 1)
                Case 69
                    TextBox1.Text += "\" & DGMacro(13, 1)
                Case 70
                    TextBox1.Text += "\" & DGMacro(14, 1)
                Case 71
                    TextBox1.Text += "\" & DGMacro(15, 1)
                Case 73
                    TextBox1.Text += "\" & DGMacro(16, 1)
                Case 74
                    TextBox1.Text += "\" & DGMacro(17, 1)
                Case 75
                    TextBox1.Text += "\" & DGMacro(18, 1)
                Case 76
                    TextBox1.Text += "\" & DGMacro(19, 1)
                Case 78
                    TextBox1.Text += "\" & DGMacro(20, 1)
                Case 79
                    TextBox1.Text += "\" & DGMacro(21, 1)
                Case 80
                    TextBox1.Text += "\" & DGMacro(22, 1)
                Case 81
                    TextBox1.Text += "\" & DGMacro(23, 1)
                Case 82
                    TextBox1.Text += "\" & DGMacro(24, 1)
                Case 83
                    TextBox1.Text += "\" & DGMacro(25, 1)
                Case 84
                    TextBox1.Text += "\" & DGMacro(26, 1)
                Case 85
                    TextBox1.Text += "\" & DGMacro(27, 1)
                Case 87
                    TextBox1.Text += "\" & DGMacro(28, 1)
                Case 89
                    TextBox1.Text += "\" & DGMacro(29, 1)
            End Select
            ' Moves the caret to the end of the inserted text so that typing continues after it.
            TextBox1.SelectionStart = Len(TextBox1.Text)
            TextBox1.SelectionLength = 0
        End If
    End Sub

    ''' <summary>
    ''' Saves all thirty rows back to the file in grid order, then closes the form.
    ''' </summary>
    Private Sub BTOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTOK.Click
        ' Commits the cell still being edited, so the value being typed is part of what gets saved;
        ' the grid is given the column of the current cell, which Mono's grid needs.
        DGMacro.EndEdit(DGMacro.TableStyles("Macros").GridColumnStyles(DGMacro.CurrentCell.ColumnNumber), DGMacro.CurrentRowIndex, False)
        Try

            ' The file is deleted and then appended to, so it is rewritten from scratch with
            ' exactly thirty "text TAB description" lines.
            Dim Backup As New System.IO.FileInfo("C:\DorvaVex\Macro.txt")
            Backup.Delete()
            Dim _txtFile As System.IO.StreamWriter = IO.File.AppendText("C:\DorvaVex\Macro.txt")
            Dim ind As Integer = 0
            Do While ind < 30
                _txtFile.WriteLine(DGMacro(ind, 1) & vbTab & DGMacro(ind, 2) & "")
                ind = ind + 1
            Loop
            _txtFile.Close()
            LoaderLesMacrosVituel()
        Catch ex As Exception
            MsgBox(ex.Message & ex.Source, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
        End Try
        If FalgInteraction Then
            Me.InteractionRetour = DGMacro(DGMacro.CurrentRowIndex, 1)
        End If
        Me.Close()
    End Sub

    Private Sub Btanuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btanuler.Click
        Me.Close()
    End Sub

    Private Sub DGMacro_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGMacro.DoubleClick
        If Not DGMacro.CurrentRowIndex = -1 Then
            Cursor = Cursors.WaitCursor
            DGMacro.Enabled = False
            DGMacro.Select(DGMacro.CurrentRowIndex)
            DGMacro.Enabled = True
            If FalgInteraction Then
                Me.InteractionRetour = DGMacro(DGMacro.CurrentRowIndex, 1)
                Me.Close()
            End If
            Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Keyboard navigation: Esc commits any grid edit and moves the focus to Cancel. Enter moves
    ''' from the grid to the test box and from the test box to OK.
    ''' </summary>
    Private Sub Deplacement(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown, DGMacro.KeyDown, BTOK.KeyDown
        If e.KeyValue = 27 Then
            If sender Is DGMacro Then
                DGMacro.EndEdit(DGMacro.TableStyles("Macros").GridColumnStyles(DGMacro.CurrentCell.ColumnNumber), DGMacro.CurrentRowIndex, False)
            End If
            Btanuler.Focus()
        End If
        If e.KeyValue = 13 Then
            If sender Is DGMacro Then
                TextBox1.Focus()
            End If
            If sender Is TextBox1 Then
                BTOK.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Esc on the Cancel button closes the form, so pressing Esc twice from the grid leaves without
    ''' saving.
    ''' </summary>
    Private Sub Btanuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Btanuler.KeyDown
        If e.KeyValue = 27 Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Splits the macro into codes separated by "\" (a main or secondary code) or "|" (a code
    ''' followed by a detail). On failure it writes the reason into TextBox1 and returns False
    ''' through Exit Function.
    ''' </summary>
    Private Function ValidFormatMacro(ByVal macro As String) As Boolean
        'La méthode retourne True si le formatage est valide, sinon False. Les motifs d'incompatibilité sont affichés dans le txtbox
        Dim st, codec, detailc, role As String
        Dim flg As Boolean = False
        If Len(macro) = 0 Then

        Else
            ' A trailing "\" is added so that the last code is also ended by a separator and gets
            ' checked.
            If Not Mid(macro, Len(macro), 1) = "\" Then
                macro += "\"
            End If
            ' The loop runs one step past the end. There Mid returns "", which only adds nothing
            ' to codec.
            For i As Integer = 0 To Len(macro)
                st = Mid(macro, i + 1, 1)
                If st = "|" Or st = "\" Then
                    ' Role comes from the separator that opened the current segment, or "codeS" if
                    ' the segment is closed by "|". Example "AB|x": at "|" the code AB is looked
                    ' up as codeS, and x, closed by "\" after a "|", is a Detail and is not
                    ' checked.
                    If detailc = "\" Then
                        role = "codeP ou S"
                    End If
                    If detailc = "|" Then
                        role = "Detail"
                    End If
                    If detailc = "|" And st = "|" Then  'renvoie  False si deux "|" se suivent
                        TextBox1.Text = " ---|" & codec & "|---est une syntaxte non valide "
                        Exit Function
                    End If
                    If st = "|" Then
                        role = "codeS"
                    End If
                    ' A code is rejected only when both lookups return an empty string.
                    If role = "codeS" Or role = "codeP ou S" Then   'Renvoie False si le code n'est pas référencé
                        If mmcode(codec) = "" And dict(codec) = "" Then
                            TextBox1.Text = " ---" & codec & "--- n'est pas un code valide"
                            Exit Function
                        End If
                    End If
                    ' A code that mmcode marks "1" may not be followed by "|", because such codes
                    ' take no detail.
                    If st = "|" And (role = "codeS" Or role = "codeP ou S") Then
                        If mmcode(codec) = "1" Then 'les codes principaux ne peuvent être saisies avec un détail
                            TextBox1.Text = " ---" & codec & "--- est un code principal qui doit être inscrit sans détail"
                            Exit Function
                        End If
                    End If
                    ' The separator just seen becomes the opener of the next segment.
                    codec = "" : detailc = st
                Else
                    codec = codec + Mid(macro, i + 1, 1)
                End If
            Next
            flg = True
        End If
        Return flg
    End Function

#End Region

    Private Sub DGMacro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGMacro.Click

    End Sub

    ''' <summary>
    ''' Opens the protocol editor prefilled with the test box macro and the row's description. If
    ''' the dialog returns "OK", it adds a protocol record, reloads the shared protocol grid and
    ''' shows the protocol list.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frmPrp As New Form_Protocol
        Dim frm2 As New Form_ProtocolCreer
        frm2.typeAppel = "MODIF"
        frm2.ProtoaLoader = TextBox1.Text
        frm2.TB_titre.Text = "Inscrivez le nom du protocole"
        frm2.tb_desc.Text = DGMacro(DGMacro.CurrentRowIndex, 2)
        frm2.indProto = "-1"

        frm2.ShowDialog()

        If frm2.signal = "OK" Then
            Dim code1, code3, code4 As String
            Dim code2 As String
            ' The values are passed as parameters, so O'Neil is stored as typed.
            code1 = frm2.TB_titre.Text & ""
            code2 = frm2.tb_desc.Text & ""
            code3 = frm2.LigneProtocol & ""
            code4 = "x"
            ClassProtocole.ajouterUnEnregistrement(code1, code2, code3, code4)
            ' The shared grid is created on first use so that ChargerLaTable can reload it.
            If DGProtocole Is Nothing Then
                DGProtocole = New ClassGrilleProtocol("Liste des protocoles", 0, 0, 0, 0)
            End If
            DGProtocole.ChargerLaTable()
            frmPrp.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' On every cell move the export button is hidden first, and it comes back only if the new
    ''' row's macro passes the checks below.
    ''' </summary>
    Private Sub DGMacro_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGMacro.CurrentCellChanged
        Button1.Visible = False
        If Not DGMacro.CurrentRowIndex = -1 Then
            Cursor = Cursors.WaitCursor
            DGMacro.Enabled = False
            DGMacro.Select(DGMacro.CurrentRowIndex)
            DGMacro.Enabled = True

            Dim texte As String = DGMacro(DGMacro.CurrentRowIndex, 1)
            ' A leading backslash is dropped before the breakdown and the check, so
            ' ValidFormatMacro does not read it as an empty first code.
            If texte.StartsWith("\") Then
                texte = Mid(texte, 2, Len(texte))
            End If

            infocode.AffichierInfoCode(texte)
            TextBox1.Text = texte
            If Me.ValidFormatMacro(TextBox1.Text) Then
                ' The RVET test ignores case, because the text is upper-cased before the search.
                If InStr(texte.ToUpper, "RVET") > 0 Then
                    Button1.Visible = True
                End If
            End If

            Cursor = Cursors.Default
        End If
    End Sub
End Class
