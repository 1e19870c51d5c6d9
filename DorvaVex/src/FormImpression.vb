Option Strict Off
Option Explicit On 
Imports System.Data.odbc
Imports System.Data.oledb
Partial Public Class FormImpression

    Dim dap1 As New OleDbDataAdapter()
    Dim das1 As New DataSet
    Dim printFont As System.Drawing.Font
    Dim printcal As System.Drawing.Font
    ''' <summary>
    ''' Page number printed in the footer of the next page. It is reset to 1 before each print job,
    ''' and pd_PrintPage increments it after drawing each footer.
    ''' </summary>
    Public NoDePage As Integer = 1
    ''' <summary>
    ''' Index of the last data row (row count minus one), set by the Init_Pour_ methods and used to
    ''' compute MAXPAGE.
    ''' </summary>
    Public MAXLIGNE As Integer = 0
    ''' <summary>
    ''' Rows per page: 59 in portrait and 45 in landscape (see RBPaysage_Click). Page counting and
    ''' drawing both use it, so change it only before re-running an Init_Pour_ method.
    ''' </summary>
    Public LigneParPage As Integer = 59
    Public MAXPAGE As Integer
    Dim myTable As DataTable
    Public NomDAS As String
    ''' <summary>
    ''' Next row of DataTableIMPORT to print. It carries over between PrintPage calls, so each page
    ''' continues where the previous one stopped.
    ''' </summary>
    Public IndRowIMP As Integer
    ''' <summary>
    ''' Per-column layout filled by the caller and indexed from 1. Entry 1 holds the header text,
    ''' entry 2 must exceed 15 for the column to be drawn, and entry 3 is the horizontal offset from
    ''' the left edge.
    ''' </summary>
    Public Param_Rapp(100, 3) As String
    Public Titre_Rapp As String = ""
    ''' <summary>
    ''' Number of columns drawn, counted from grid column 1; column 0 is never drawn.
    ''' </summary>
    Public NBCol_Rapp As Short = 0
    Public dasIMPORT As New DataSet
    Public DataTableIMPORT As DataTable
    ''' <summary>
    ''' Set by the caller before the form loads. "Recherche", "Inven" or "GrilleRegie" selects the
    ''' title and column count; "GrilleRegie" also adds a box beside each row.
    ''' </summary>
    Public Qui_appel As String
    Public NomDeInventaire As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub FormImpression_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failure while preparing the report, such as DataTableIMPORT not being set, closes
        ' the window.
        Try
            Me.BackColor = cool
            'Positionnement du helpeur 
            Dim HelpeurFile As New HelpProvider
            HelpeurFile.HelpNamespace = NomFichierAide
            HelpeurFile.SetHelpKeyword(Me, "DSA Laitier Producteur")
            HelpeurFile.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpeurFile.SetHelpString(Me, "DSA Laitier Producteur")

            ' Each init ends by selecting page 1, which draws the first preview page. An unknown
            ' Qui_appel leaves the canvas undrawn.
            If Qui_appel = "Recherche" Then
                Init_Pour_Ecran_Recherche()
            End If
            If Qui_appel = "Inven" Then
                Init_Pour_Ecran_Inven()
            End If
            If Qui_appel = "GrilleRegie" Then
                Init_Pour_Grille_Regie()
            End If
        Catch
            Me.Close()
        End Try
    End Sub
    Public Sub Init_Pour_Ecran_Recherche()
        Titre_Rapp = "Résultats de la recherche conditionelle"
        ' Two table columns are left out of the count: with 6 columns, grid columns 1 to 4 are
        ' printed.
        NBCol_Rapp = DataTableIMPORT.Columns.Count - 2
        MAXLIGNE = DataTableIMPORT.Rows.Count - 1
        CBPages.Items.Clear()

        ' Page count from the last row index. 120 rows give 119 / 59 = 2.01, truncated to 2, plus
        ' 1 = 3 pages (rows 0-58, 59-117, 118-119). An empty table gives -1 / 59, which truncates
        ' to 0, so it still gets one page.
        MAXPAGE = CInt(Decimal.Truncate((MAXLIGNE / LigneParPage)) + 1)

        For i As Integer = 1 To MAXPAGE
            CBPages.Items.Add(i.ToString)
        Next

        ' Keeps at least one entry so that SelectedIndex = 0 below is valid.
        If CBPages.Items.Count = 0 Then
            CBPages.Items.Add("1")
        End If

        Label2.Text = "de " + MAXPAGE.ToString
        ' Items.Clear reset the selection, so this assignment raises SelectedIndexChanged and
        ' redraws the preview.
        CBPages.SelectedIndex = 0
    End Sub
    Public Sub Init_Pour_Ecran_Inven()
        Titre_Rapp = "Résultats de l'inventaire: " + NomDeInventaire
        ' Only one column is left out here, so the inventory prints one more column than the other
        ' two layouts.
        NBCol_Rapp = DataTableIMPORT.Columns.Count - 1
        MAXLIGNE = DataTableIMPORT.Rows.Count - 1
        CBPages.Items.Clear()

        MAXPAGE = CInt(Decimal.Truncate((MAXLIGNE / LigneParPage)) + 1)

        For i As Integer = 1 To MAXPAGE
            CBPages.Items.Add(i.ToString)
        Next

        If CBPages.Items.Count = 0 Then
            CBPages.Items.Add("1")
        End If

        Label2.Text = "de " + MAXPAGE.ToString
        CBPages.SelectedIndex = 0
    End Sub
    Public Sub Init_Pour_Grille_Regie()
        Titre_Rapp = "Liste de la grille de Régie"
        NBCol_Rapp = DataTableIMPORT.Columns.Count - 2
        MAXLIGNE = DataTableIMPORT.Rows.Count - 1
        CBPages.Items.Clear()

        MAXPAGE = CInt(Decimal.Truncate((MAXLIGNE / LigneParPage)) + 1)

        For i As Integer = 1 To MAXPAGE
            CBPages.Items.Add(i.ToString)
        Next

        If CBPages.Items.Count = 0 Then
            CBPages.Items.Add("1")
        End If

        Label2.Text = "de " + MAXPAGE.ToString
        CBPages.SelectedIndex = 0


    End Sub
    ''' <summary>
    ''' Print handler for one page. It draws the frame, header and footer, then up to LigneParPage
    ''' rows starting at IndRowIMP, and reports whether another page follows. printFont must already
    ''' be set, which Button1_Click does.
    ''' </summary>
    Public Sub pd_PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim g As Graphics = ev.Graphics
        Dim yPos, lpos As Single
        Dim txt As String
        Dim pFont As Font
        Dim XPos As Single
        Dim iChars As Integer
        Dim x, y, wm, hm As Integer
        Dim positionsColonnes() As Integer
        Dim Laligne() As String
        ' The frame's top-left corner sits 50 units above and to the left of the printer margins.
        ' x and y are its width and height, swapped for landscape.
        wm = ev.MarginBounds.X - 50
        hm = ev.MarginBounds.Y - 50

        x = 720
        y = 950
        If RBPaysage.Checked Then
            x = 950
            y = 720
        Else
            x = 720
            y = 950
        End If

        g.DrawRectangle(Pens.Black, New Rectangle(wm, hm, x, y))
        pFont = New Font("Arial", 10, FontStyle.Regular)

        g.DrawString(Titre_Rapp, pFont, Brushes.Black, wm, 15)
        ' Footer below the frame: herd name on the left, then the date and page number, all placed
        ' from the frame size.
        g.DrawString(cTrou.NomTroupeau, pFont, Brushes.Black, wm, y + 50)
        g.DrawString(Format(Today, "dd-MM-yyyy"), pFont, Brushes.Black, x - 270, y + 50)
        g.DrawString("Page no: " + NoDePage.ToString(), pFont, Brushes.Black, x - 50, y + 50)

        NoDePage += 1
        lpos = 0
        iChars = 0
        XPos = ev.MarginBounds.Left - 50
        yPos = ev.MarginBounds.Top - 50
        ' positionsColonnes holds running positions: each entry is the previous one plus that column's
        ' Param_Rapp(i, 2) value.
        ReDim positionsColonnes(NBCol_Rapp), Laligne(NBCol_Rapp)
        positionsColonnes(1) = CInt(XPos + CInt(Param_Rapp(1, 2)))
        For i As Integer = 2 To NBCol_Rapp
            positionsColonnes(i) = positionsColonnes(i - 1) + CInt(Param_Rapp(i, 2))
        Next
        For i As Integer = 1 To NBCol_Rapp
            ' On paper, headers go at Param_Rapp(i, 3) scaled by 1.15; the preview uses the offset
            ' unscaled.
            If CInt(Param_Rapp(i, 2)) > 15 Then
                g.DrawString(Param_Rapp(i, 1), pFont, Brushes.Black, ((CInt(Param_Rapp(i, 3)) * 1.15) + XPos), 30)
            End If
        Next

        Txt = Nothing
        Dim tempo As Integer = 0
        ' Txt gathers each row's text and is cleared only when the rows run out. After the loop it
        ' tells whether the page filled up (more pages) or the data ended (last page).
        Do While iChars < LigneParPage
            tempo = tempo + 1
            If IndRowIMP = DataTableIMPORT.Rows.Count Then
                Txt = Nothing
                Exit Do
            End If
            'récupération d'une ligne dans l'ordre choisi
            For i As Integer = 1 To NBCol_Rapp
                Txt = Txt & DGImport(IndRowIMP, i) & " "
            Next
            For i As Integer = 1 To NBCol_Rapp
                Laligne(i) = ""
            Next
            For i As Integer = 1 To NBCol_Rapp
                ' DBNull cells stay as empty strings; other values become text through Option
                ' Strict Off conversion.
                If DGImport(IndRowIMP, i).GetType.ToString <> "System.DBNull" Then Laligne(i) = DGImport(IndRowIMP, i)
            Next
            IndRowIMP += 1
            If Txt Is Nothing Then Exit Do

            ' lpos = points de départ de la ligne 
            lpos = yPos + (iChars * printFont.GetHeight(ev.Graphics))

            'dessin de la page
            Dim z As Integer
            For z = 1 To NBCol_Rapp
                If CInt(Param_Rapp(z, 2)) > 15 Then
                    g.DrawString(Laligne(z), printFont, Brushes.Black, ((CInt(Param_Rapp(z, 3)) * 1.15) + XPos), lpos, New StringFormat)
                    ' In the management grid, a 12 by 12 box is drawn left of column 1's offset on
                    ' rows where column 2 is drawn.
                    If z = 2 And Qui_appel = "GrilleRegie" Then
                        g.DrawRectangle(Pens.Black, New Rectangle((CInt(Param_Rapp(1, 3)) + XPos - 15), (lpos + 2), 12, 12))
                    End If
                End If
            Next

            iChars = iChars + 1

        Loop
        If Not Txt Is Nothing AndAlso IndRowIMP < DataTableIMPORT.Rows.Count Then
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If

    End Sub
    ''' <summary>
    ''' Draws the page selected in CBPages onto the PictureBox image, with the same layout as
    ''' printing but in fixed pixel positions, 15 pixels per row. The sen and nomdas arguments are
    ''' not read.
    ''' </summary>
    Public Sub DessinCanvas(ByVal canva As System.Windows.Forms.PictureBox, ByVal titre As String, ByVal sen As String, ByVal NBCol_Rapp As Short, ByVal nomdas As String)
        Me.Cursor = Cursors.WaitCursor

        printFont = New System.Drawing.Font("Arial", 10)
        Dim g As Graphics = Graphics.FromImage(canva.Image)
        ' Paints the whole image white so the previous page or orientation leaves nothing behind.
        g.FillRectangle(Brushes.Black, New Rectangle(0, 0, Canvas.Image.Width, Canvas.Image.Height))
        g.FillRectangle(Brushes.White, New Rectangle(0, 0, Canvas.Image.Width, Canvas.Image.Height))
        Dim yPos, lpos As Single
        Dim pFont As Font
        Dim XPos As Single
        Dim iChars As Integer
        Dim x, y, wm, hm As Integer
        Dim positionsColonnes() As Integer
        Dim Laligne() As String
        'Calcul du point de départ

        wm = 50
        hm = 50
        x = 630
        y = 900
        If RBPaysage.Checked Then
            x = 825
            y = 680
        Else
            x = 630
            y = 890
        End If
        'Vraie rectangle
        g.DrawRectangle(Pens.Black, New Rectangle(wm, hm, x, y))
        pFont = New Font("Arial", 10, FontStyle.Regular)

        g.DrawString(titre, pFont, Brushes.Black, wm, 15)
        g.DrawString(cTrou.NomTroupeau, pFont, Brushes.Black, wm, y + 50)
        g.DrawString(Format(Today, "dd-MM-yyyy"), pFont, Brushes.Black, x - 270, y + 50)
        ' The page number comes from the combo text rather than NoDePage, so previewing never
        ' changes the print counter.
        g.DrawString("Page no: " + CBPages.Text, pFont, Brushes.Black, x - 30, y + 50)

        lpos = 0
        iChars = 0
        XPos = 50
        yPos = 50

        ReDim positionsColonnes(NBCol_Rapp + 1), Laligne(NBCol_Rapp + 1)
        positionsColonnes(1) = CInt(XPos + CInt(Param_Rapp(1, 2)))
        For i As Integer = 2 To NBCol_Rapp
            positionsColonnes(i) = positionsColonnes(i - 1) + CInt(Param_Rapp(i, 3))
        Next
        For i As Integer = 1 To NBCol_Rapp
            If CInt(Param_Rapp(i, 2)) > 15 Then
                g.DrawString(Param_Rapp(i, 1), pFont, Brushes.Black, CInt(Param_Rapp(i, 3)) + XPos, 30)
            End If
        Next
        'calcul des premiers Records à imprimer 
        Dim min As Integer = (CType(CBPages.Text, Integer) - 1) * LigneParPage
        Dim max As Integer = min + (LigneParPage - 1)
        If max >= MAXLIGNE Then max = MAXLIGNE
        If max >= DataTableIMPORT.Rows.Count - 1 Then max = DataTableIMPORT.Rows.Count - 1
        Dim tempo As Integer
        Dim Txt As String = Nothing
        tempo = min
        Do While iChars < LigneParPage
            'récupération d'une ligne dans l'ordre choisi
            If tempo > DataTableIMPORT.Rows.Count - 1 Then Txt = Nothing : Exit Do
            For i As Integer = 1 To NBCol_Rapp
                Txt = Txt & DGImport(tempo, i) & " "
            Next
            ' Column 0 is read as well, but only columns 1 to NBCol_Rapp are drawn.
            For i As Integer = 0 To NBCol_Rapp
                Laligne(i) = ""
            Next
            For i As Integer = 0 To NBCol_Rapp
                If DGImport(tempo, i).GetType.ToString <> "System.DBNull" Then Laligne(i) = DGImport(tempo, i)
            Next

            tempo += 1
            If Txt Is Nothing Then Exit Do
            lpos = yPos + (iChars * 15)
            'dessin de la page
            Dim zz As Integer
            For zz = 1 To NBCol_Rapp
                If CInt(Param_Rapp(zz, 2)) > 15 Then
                    g.DrawString(Laligne(zz), printFont, Brushes.Black, CInt(Param_Rapp(zz, 3)) + XPos, lpos, New StringFormat)
                End If
                ' In the management grid the box is drawn on every preview row, at column 1's
                ' offset.
                If zz = 1 And Qui_appel = "GrilleRegie" Then g.DrawRectangle(Pens.Black, New Rectangle((CInt(Param_Rapp(1, 3)) + XPos - 15), (lpos + 2), 12, 12))
            Next
            iChars += 1
        Loop
        g.Dispose()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Resets the page counter and row cursor so each print job starts at page 1 and the first
        ' row; pd_PrintPage advances both.
        NoDePage = 1
        IndRowIMP = 0
        Try
            printFont = New System.Drawing.Font("Arial", 10)
            Dim pd As New System.Drawing.Printing.PrintDocument
            If RBPaysage.Checked = True Then
                ' Orientation follows the radio buttons, though the print dialog can still change
                ' this document's settings.
                pd.DefaultPageSettings.Landscape = True
            Else
                pd.DefaultPageSettings.Landscape = False
            End If
            pd.DocumentName = "DSALP-" + Titre_Rapp
            lePrintDialog.Document = pd
            Dim response As DialogResult = lePrintDialog.ShowDialog()
            If response = DialogResult.OK Then
                ' The handler is attached only after the user confirms, and to a new document each
                ' time, so it runs once per page of this job.
                AddHandler pd.PrintPage, AddressOf Me.pd_PrintPage
                pd.Print()
            End If
        Catch myException As Exception
            MessageBox.Show(myException.Message)
        End Try
    End Sub
    Public Sub CBPages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBPages.SelectedIndexChanged
        ' Me.Refresh makes the PictureBox show the redrawn image.
        DessinCanvas(Canvas, Titre_Rapp, "cbpage", NBCol_Rapp, NomDAS)
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' The designer hides this button. When clicked, it sizes the canvas for the current
    ''' orientation and redraws.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If RBPaysage.Checked Then
            Canvas.Width = 1000
            Canvas.Height = 738
        Else
            Canvas.Width = 738
            Canvas.Height = 1000
        End If
        DessinCanvas(Canvas, Titre_Rapp, "cbpage", NBCol_Rapp, NomDAS)
    End Sub
    Private Sub RBPaysage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBPaysage.Click, RBportrait.Click
        ' Handles both radio buttons. It resizes the canvas, sets rows per page, then reruns the
        ' matching init so the page count and combo entries follow the new LigneParPage.
        If RBPaysage.Checked Then
            Canvas.Width = 920
            Canvas.Height = 780
            LigneParPage = 45
        Else
            Canvas.Width = 738
            Canvas.Height = 980
            LigneParPage = 59
        End If

        If Qui_appel = "Recherche" Then
            Init_Pour_Ecran_Recherche()
        End If
        If Qui_appel = "Inven" Then
            Init_Pour_Ecran_Inven()
        End If
        If Qui_appel = "GrilleRegie" Then
            Init_Pour_Grille_Regie()
        End If
        ' Draws the current page again, which also covers an unknown Qui_appel where no init ran.
        DessinCanvas(Canvas, Titre_Rapp, "cbpage", NBCol_Rapp, NomDAS)

    End Sub
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.Close()
    End Sub
    Private Sub CBPages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBPages.KeyDown, Canvas.KeyDown, Button1.KeyDown, Button2.KeyDown, RBportrait.KeyDown, RBPaysage.KeyDown
        ' KeyValue 27 is the Escape key; pressing it in any listed control closes the window.
        If e.KeyValue = CType(CStr(27), Double) Then
            Me.Close()
        End If
    End Sub
End Class
