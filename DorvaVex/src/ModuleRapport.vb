Imports System.Data.OleDb


Partial Module ModuleRapport
    ''' <summary>
    ''' The adapter and data set are shared by every routine here: Batir_Table fills a named table
    ''' in das1, and pd_PrintPage and DessinCanvas read that same table back by name.
    ''' </summary>
    Public dap1 As New OleDbDataAdapter
    Public das1 As New DataSet


    Public printFont As System.Drawing.Font
    Public printcal As System.Drawing.Font
    ''' <summary>
    ''' Page number printed in the footer; pd_PrintPage adds one after each page and nothing in this
    ''' module sets it back to 1.
    ''' </summary>
    Public NoDePage As Int32 = 1
    ''' <summary>
    ''' Index of the last row (row count minus one), so an empty table leaves it at -1.
    ''' </summary>
    Public MAXLIGNE As Int32 = 0
    ''' <summary>
    ''' Batir_Table sets this to 59 for "patlq" before counting pages, and both drawing routines set
    ''' it to 59 for "patlq".
    ''' </summary>
    Public LigneParPage As Int32 = 59
    Public MAXPAGE As Integer
    Public myTable As DataTable

    ''' <summary>
    ''' For column i, Param_Rapp(i, 1) is the heading text and Param_Rapp(i, 2) is a pixel offset
    ''' read with CInt; only indices 1 to NBCol_Rapp are read.
    ''' </summary>
    Public Param_Rapp(20, 2) As String
    Public Titre_Rapp As String = ""
    Public NBCol_Rapp As Int16 = 0
    Public FirstRUN As Int32 = 1
    Public cnn1PUB As OleDbConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)
    Public QuelMois As Byte = 1

    Public NomDAS As String
    ''' <summary>
    ''' Row index of the next row to print; pd_PrintPage carries it from page to page and leaves it
    ''' one past the last row printed.
    ''' </summary>
    Public IndRowIMP As Integer
    Public TableResul() As String
    Public TableResulVACHE() As String
    Public TableResulTAURE() As String

    ''' <summary>
    ''' Julian day numbers kept as text; they go through CInt and ClassDSADate.JulienToDate and are
    ''' only drawn for the "patlq" report.
    ''' </summary>
    Public DateDebutRAPP, DateFinRAPP As String

#Region "Batir_Table"

    ''' <summary>
    ''' Runs Tsql into the das1 table named NomDas, sets MAXLIGNE and MAXPAGE, and lists the page
    ''' numbers 1 to MAXPAGE in cbpages for DessinCanvas to read back.
    ''' </summary>
    Public Sub Batir_Table(ByVal cbpages As System.Windows.Forms.ComboBox, ByVal Tsql As String, ByVal NomDas As String)
        '---------BATIR TABLE SUR LE NOMBRE DE LIGNES------------'

        Dim cn As OleDbConnection
        cn = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)

        Dim dbCommand As OleDbCommand

        Dim strCn As String
        strCn = Tsql
        dbCommand = New OleDbCommand(strCn, cn)

        dap1.SelectCommand = dbCommand
        Dim TempCom As New OleDbCommandBuilder

        TempCom = New OleDbCommandBuilder(dap1)

        ' Fill adds rows to an existing table, so old rows are cleared first to keep one report
        ' from stacking onto the last.
        If das1.Tables(NomDas) IsNot Nothing Then das1.Tables(NomDas).Clear()

        dap1.Fill(das1, NomDas)

        Dim myTableTemp As DataTable
        myTableTemp = das1.Tables(NomDas)


        MAXLIGNE = myTableTemp.Rows.Count() - 1

        If NomDas = "patlq" Then LigneParPage = 59

        cbpages.Items.Clear()

        ' Example with 120 rows and 59 per page: MAXLIGNE is 119, 119 / 59 is about 2.02,
        ' truncated to 2, plus 1 gives 3 pages. With no rows, -1 / 59 truncates toward zero to 0,
        ' so MAXPAGE is still 1.
        Dim decmax As Decimal = MAXLIGNE / LigneParPage
        MAXPAGE = Decimal.Truncate(decmax) + 1

        Dim ii As Integer
        For ii = 1 To MAXPAGE
            cbpages.Items.Add(ii.ToString)
        Next
        If cbpages.Items.Count = 0 Then cbpages.Items.Add("1")
        cbpages.SelectedIndex = 0

    End Sub
#End Region
#Region "pd_PrintPage"

    ''' <summary>
    ''' PrintPage handler that draws the frame, title, headings and footer, then up to LigneParPage
    ''' rows starting at IndRowIMP, and tells the print job whether to call it again.
    ''' </summary>
    Sub pd_PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)


        Dim G As Graphics = ev.Graphics


        Dim i, j As Int32
        Dim X As Int32 = ev.MarginBounds.X - 50
        Dim Y As Int32 = ev.MarginBounds.Y - 50
        Dim w As Int32 = ev.MarginBounds.Width + 50
        Dim h As Int32 = ev.MarginBounds.Height + 50
        ' The frame size is fixed here, whatever the margins gave above.
        w = 720
        h = 950

        G.DrawRectangle(Pens.Black, New Rectangle(X, Y, w, h))
        Dim nomFont As New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        G.DrawString(Titre_Rapp, nomFont, Brushes.Black, X, 15)
        G.DrawString(cTrou.NomTroupeau, nomFont, Brushes.Black, X, 1000)

        G.DrawString("Page no: " & NoDePage.ToString, nomFont, Brushes.Black, 670, 1000)
        If NomDAS = "patlq" Then
            LigneParPage = 59
            G.DrawString("Du " & ClassDSADate.JulienToDate(CInt(DateDebutRAPP)) & " au " & ClassDSADate.JulienToDate(CInt(DateFinRAPP)), nomFont, Brushes.Black, 250, 1000)

        Else
            G.DrawString(Format(DateTime.Today, "dd-MM-yyyy"), nomFont, Brushes.Black, 330, 1000)
        End If

        ' Incremented after the footer is drawn, so the next call prints the following number.
        NoDePage = NoDePage + 1

        Dim position_y As Single = 0
        Dim lineCount As Integer = 0
        Dim nu As String
        Dim x1 As Single = ev.MarginBounds.Left - 50 ' TOUT LE ENTOUR DE LA PAGE OPTIONAL FLOWS 418, 270
        Dim y1 As Single = ev.MarginBounds.Top - 50

        Dim Posi_Cols(NBCol_Rapp) As Integer
        Dim valCol(NBCol_Rapp) As String
        ' Column positions add up: with x1 = 50 and offsets 40 and 80, column 1 starts at 90 and
        ' column 2 at 170.
        Posi_Cols(1) = x1 + CInt(Param_Rapp(1, 2))


        For i = 2 To NBCol_Rapp
            Posi_Cols(i) = Posi_Cols(i - 1) + CInt(Param_Rapp(i, 2))
        Next

        For i = 1 To NBCol_Rapp
            G.DrawString((Param_Rapp(i, 1)), nomFont, Brushes.Black, Posi_Cols(i), 30)

        Next

        Dim page As DataTable
        page = das1.Tables(NomDAS)
        Dim Comp As Int32 = 0
        nu = "1"


        Dim strline As String = Nothing
        Dim compt As Integer = 0

        While compt < LigneParPage
            Comp = Comp + 1

            ' Reaching the end of the table clears strline, which later makes HasMorePages False.
            If IndRowIMP = page.Rows.Count Then
                strline = Nothing
                Exit While
            End If

            For i = 1 To NBCol_Rapp
                ' strline is never reset between rows; it only serves as a marker that at least
                ' one row was read on this page.
                strline += page.Rows(IndRowIMP).Item(i - 1) & "  "
            Next
            For i = 1 To NBCol_Rapp
                valCol(i) = ""
            Next

            For i = 1 To NBCol_Rapp
                ' DBNull cells keep the empty string set just above instead of being assigned.
                If page.Rows(IndRowIMP).Item(i - 1).GetType().ToString <> "System.DBNull" Then
                    valCol(i) = page.Rows(IndRowIMP).Item(i - 1)

                End If
            Next

            IndRowIMP = IndRowIMP + 1
            If strline Is Nothing Then Exit While

            ' Each line is one font height below the last, starting from the top margin minus 50.
            position_y = y1 + (compt * printFont.GetHeight(ev.Graphics))


            For i = 1 To NBCol_Rapp
                ' In "patlq", cells that begin with an underscore or a macron are extended with
                ' more of the same character, drawing a rule under or over the row.
                If NomDAS = "patlq" Then   ' ajouter ligne en bas des mots
                    If valCol(i).StartsWith("_") Then
                        valCol(i) += "_________"
                    End If


                    If valCol(i).StartsWith("¯") Then
                        valCol(i) += "¯¯¯¯¯¯¯¯¯"
                    End If
                End If
                G.DrawString(valCol(i), printFont, Brushes.Black, Posi_Cols(i), position_y, New StringFormat())
            Next

            compt = compt + 1

        End While

        ' The page ends either because it is full or because the rows ran out; only the first case
        ' asks for another page, and only while rows remain.
        If Not strline Is Nothing AndAlso IndRowIMP < page.Rows.Count Then
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If


    End Sub

#End Region


    ''' <summary>
    ''' Draws the page chosen in cbpages onto the CanvasRapp image, with the headings also drawn on
    ''' CanvasRapp_titre; the NBCol_Rapp parameter hides the module field of the same name.
    ''' </summary>
    Public Sub DessinCanvas(ByVal CanvasRapp As System.Windows.Forms.PictureBox, ByVal CanvasRapp_titre As System.Windows.Forms.PictureBox, ByVal cbpages As System.Windows.Forms.ComboBox, ByVal titre As String, ByVal sen As String, ByVal NBCol_Rapp As Int16, ByVal nomdas As String)

        printFont = New System.Drawing.Font("Arial", 10)
        Dim G As Graphics = Graphics.FromImage(CanvasRapp.Image)   ' positionnement du dessin
        Dim G_Titre As Graphics = Graphics.FromImage(CanvasRapp_titre.Image)   ' positionnement du dessin
        ' The black fill is painted over at once by the white one, so the image ends up white.
        G.FillRectangle(Brushes.Black, New Rectangle(0, 0, CanvasRapp.Image.Width, CanvasRapp.Image.Height))
        G.FillRectangle(Brushes.White, New Rectangle(0, 0, CanvasRapp.Image.Width, CanvasRapp.Image.Height))


        Dim i, j, Xcol, Ycol, w, h As Int32
        Xcol = 50
        Ycol = 50
        w = 630
        h = 900
        G.DrawRectangle(Pens.Black, New Rectangle(Xcol, Ycol, w, h))
        Dim nomfont As New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        G.DrawString(titre, nomfont, Brushes.Black, Xcol, 15)
        G.DrawString(cTrou.NomTroupeau, nomfont, Brushes.Black, Xcol, 950)

        ' On screen the page number comes from the combo box text, not from NoDePage.
        G.DrawString("Page no: " & cbpages.Text, nomfont, Brushes.Black, 600, 950)


        If nomdas = "patlq" Then
            LigneParPage = 59
            G.DrawString("Du " & ClassDSADate.JulienToDate(CInt(DateDebutRAPP)) & " au " & ClassDSADate.JulienToDate(CInt(DateFinRAPP)), nomfont, Brushes.Black, 250, 950)

        Else
            G.DrawString(Format(DateTime.Today, "dd-MM-yyyy"), nomfont, Brushes.Black, 330, 950)
        End If
        Dim Max_Ligne As Integer
        Dim StartLigne As Integer
        Dim NMaxCol As Int32
        Dim myline As String
        Dim position_y As Single = 0
        Dim lineCount As Integer = 0

        Dim x As Single = 50  ' TOUT LE ENTOUR DE LA PAGE OPTIONAL FLOWS 418, 270
        Dim y As Single = 50
        Dim strline As String = Nothing


        Dim Posi_Cols(NBCol_Rapp) As Integer
        Dim valCol(NBCol_Rapp) As String
        Posi_Cols(1) = x + CInt(Param_Rapp(1, 2))


        For i = 2 To NBCol_Rapp
            Posi_Cols(i) = Posi_Cols(i - 1) + CInt(Param_Rapp(i, 2))
        Next

        For i = 1 To NBCol_Rapp
            G.DrawString((Param_Rapp(i, 1)), nomfont, Brushes.Black, Posi_Cols(i), 30)

            G_Titre.DrawString((Param_Rapp(i, 1)), nomfont, Brushes.Black, Posi_Cols(i), 0)
        Next

        'AFFICHAGE PAR PAGE------------------
        Dim page As DataTable
        page = das1.Tables(nomdas)
        ' Page 2 with 59 lines gives rows 59 to 117; NMaxCol is then capped at MAXLIGNE, so with
        ' 120 rows page 3 covers only rows 118 and 119.
        StartLigne = (CInt(cbpages.Text) - 1) * LigneParPage
        NMaxCol = StartLigne + LigneParPage - 1
        If NMaxCol >= MAXLIGNE Then NMaxCol = MAXLIGNE

        Dim nu As String
        j = StartLigne
        nu = "1"
        While j <= NMaxCol

            ' Stops if the table has fewer rows than MAXLIGNE expects.
            If j > page.Rows.Count - 1 Then
                strline = Nothing
                Exit While
            End If

            For i = 1 To NBCol_Rapp
                strline += page.Rows(j).Item(i - 1) & "  "
            Next
            For i = 1 To NBCol_Rapp
                valCol(i) = ""
            Next

            For i = 1 To NBCol_Rapp

                If page.Rows(j).Item(i - 1).GetType().ToString <> "System.DBNull" Then
                    valCol(i) = page.Rows(j).Item(i - 1)
                End If
            Next
            j = j + 1

            If strline Is Nothing Then Exit While
            ' The screen uses a fixed 15-pixel line step, where printing uses the font height.
            position_y = y + (lineCount * 15)

            For i = 1 To NBCol_Rapp
                G.DrawString(valCol(i), printFont, Brushes.Black, Posi_Cols(i), position_y, New StringFormat())

            Next


            lineCount = lineCount + 1

        End While

        nomfont.Dispose()
        G_Titre.Dispose()
        G.Dispose()


    End Sub


End Module
