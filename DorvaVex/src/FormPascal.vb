Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.Drawing.Printing

''' <summary>
''' Windows Forms screen whose parts work as one pipeline. Monter_Table reads the herd database once
''' and packs each cow's calvings into one string per row of tableR. ButtonAffiche_Click paints the
''' page chosen in CBPages onto Canvas.Image from those strings. pd_PrintPage repeats the same
''' drawing for printer pages, walking rows with IndPrint. The mouse handlers turn a y position into
''' a row on the page and ask for a redraw so that row is highlighted. The combo boxes, track bars
''' and check box all end in a call to ButtonAffiche_Click.
''' </summary>
Public Class FormPascal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its select command is built and set in Monter_Table, which fills table "LesVelages" of das1
    ''' with it; the command builder there is attached to this adapter.
    ''' </summary>
    Public dap1 As New OleDb.OleDbDataAdapter
    Public das1 As New DataSet
    ''' <summary>
    ''' Created when the form is constructed, from ClassDSAConnextion and LeTroup; it is used here
    ''' only as the connection of the select command in Monter_Table.
    ''' </summary>
    Public cnn1 As System.Data.OleDb.OleDbConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)
    ''' <summary>
    ''' One string per animal, with index 0 left unused. Monter_Table builds the layout "ANID(ranid)
    ''' DNAIS&lt;birth day&gt;DNAIS&lt;birth text&gt;DNAISTP:&lt;TarPrevu day&gt;TP:&lt;TarPrevu
    ''' text&gt;TP:_&lt;count&gt;_&lt;ID&gt;_@&lt;lact&gt;|/&lt;calving day&gt;/&lt;end day or
    ''' ???&gt;/" and adds one more "@&lt;lact&gt;|/…/…/" group per further calving. Every draw and
    ''' mouse routine takes its fields back out of this string with extraire.
    ''' </summary>
    Public tableR() As String
    Public tableTAR() As String
    ''' <summary>
    ''' Set True the first time Monter_Table runs, so later redraws reuse tableR and do not query
    ''' again for the life of the form.
    ''' </summary>
    Public flagTableMontee As Boolean = False
    ''' <summary>
    ''' One below the last tableR row that paging, drawing and printing show (their rows run to F + 1,
    ''' with F capped at MAXLIGNE); Monter_Table sets it to the array's upper bound minus 1.
    ''' </summary>
    Public MAXLIGNE As Integer = 0
    ''' <summary>
    ''' Rows per page. The value 25 is tied to the 25 y bands in Canvas_MouseMove, to the 35-pixel
    ''' row pitch (15 + 20) in the drawing code, and to the MAXPAGE calculation.
    ''' </summary>
    Public LigneParPage As Integer = 25
    Public MAXPAGE As Integer
    ''' <summary>
    ''' RetourID receives MemID on a click; both hold the ID text (field 3 on "_") of the row under
    ''' the mouse, and "-2" means no row yet.
    ''' </summary>
    Public RetourID As String = "-2"
    Private MemID As String = "-2"
    ''' <summary>
    ''' Row cursor for printing. BTImprimer_Click resets it to 0 and it keeps growing across
    ''' PrintPage calls, so each printed page continues where the previous one stopped.
    ''' </summary>
    Public IndPrint As Integer
    Public NoDePage As Integer = 1
    ''' <summary>
    ''' MemY is the top y of the row under the mouse, worked out in MouseMove. Y is that value
    ''' frozen by a click, and ButtonAffiche_Click paints the green band there when Y &gt; 0.
    ''' </summary>
    Dim Y As Integer = 0
    Dim MemY As Integer = 0
    ''' <summary>
    ''' When a row's ranid (the "ANID(...)" field) equals this value, the drawing code gives that
    ''' row a green band and a red ID. MouseMove and MouseDown clear it so the click-driven band
    ''' takes over.
    ''' </summary>
    Public IDDebut As String
    ''' <summary>
    ''' Entries 1 to 7 hold the DateToJulien day number of January 1 of each of the seven years
    ''' offered by TrackBar2, filled in FormPascal_Load; entries 0 and 8 are never set here.
    ''' </summary>
    Dim arr(8) As Integer
    ''' <summary>
    ''' Page that was showing when Y was frozen; the band at Y is drawn only while TrackBar3 still
    ''' shows this page.
    ''' </summary>
    Dim MemPage As Integer = 1

    ''' <summary>
    ''' Selecting items in the combo boxes raises SelectedIndexChanged, which runs the shared redraw
    ''' handler already here, before Load has filled arr. That handler catches any exception, so a
    ''' failed early draw is silently dropped.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        CBNbannee.SelectedIndex = 4
        CBanneeD.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' Builds the seven-year window ending this year and fills arr. It then sets CBanneeD back to
    ''' index 2: clearing the items drops the selection, so this line reselects it and triggers the
    ''' first redraw, now with arr filled.
    ''' </summary>
    Private Sub FormPascal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool

        Dim myHelpProvider As System.Windows.Forms.HelpProvider

        myHelpProvider = New System.Windows.Forms.HelpProvider()
        ' F1 opens the help file named by NomFichierAide at the keyword index entry
        ' "PERIODES_LACTATION".
        myHelpProvider.HelpNamespace = NomFichierAide
        myHelpProvider.SetHelpKeyword(Me, "PERIODES_LACTATION")
        myHelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        myHelpProvider.SetHelpString(Me, "PERIODES_LACTATION")

        ' The window is the current year and the six before it: seven values, matching the seven
        ' CBanneeD items, Label5 to Label11 and arr(1) to arr(7).
        TrackBar2.Maximum = Date.Now.Year
        TrackBar2.Minimum = TrackBar2.Maximum - 6
        CBanneeD.Items.Clear()
        Dim integr As Integer
        For integr = TrackBar2.Minimum To TrackBar2.Maximum
            CBanneeD.Items.Add(integr)
        Next

        ' These labels sit under TrackBar2's tick marks, so they must follow Minimum; the
        ' designer's fixed years are overwritten here.
        Label5.Text = TrackBar2.Minimum
        Label6.Text = TrackBar2.Minimum + 1
        Label7.Text = TrackBar2.Minimum + 2
        Label8.Text = TrackBar2.Minimum + 3
        Label9.Text = TrackBar2.Minimum + 4
        Label10.Text = TrackBar2.Minimum + 5
        Label11.Text = TrackBar2.Minimum + 6
        ' For example, with Minimum 2018 and integr 2, arr(3) gets the day number of "01-01-2020".
        ' The "dd-MM-yyyy" order matches the strings passed to DateToJulien everywhere else in
        ' this class.
        For integr = 0 To 6
            arr(integr + 1) = ClassDSADate.DateToJulien("01-01-" & TrackBar2.Minimum + integr)
        Next
        ' Both controls point at the third year, so the default view and the Case Else fallback in
        ' the drawing code, which uses arr(3), agree.
        TrackBar2.Value = TrackBar2.Minimum + 2
        CBanneeD.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' Loads the calvings of animals with status 'L' and lact &gt; 0, sorted by animal then by
    ''' calving, and folds consecutive rows that share a ranid into one tableR string per animal. It
    ''' then sets MAXLIGNE, MAXPAGE and the CBPages items.
    ''' </summary>
    Private Sub Monter_Table()
        Dim noanim As String
        Dim NoAnim1 As String
        Dim champ As String
        Dim indd As Integer
        Dim j As Integer
        Dim categ As Decimal
        Dim Terndreprt As String
        Dim Tdenais As String
        Dim noit As String
        Dim champ1 As String
        ' The flag is raised before any work is done. Setting CBPages.SelectedIndex at the end
        ' fires the redraw handler, which calls back into this method; it must return at once
        ' instead of running the query again.
        If flagTableMontee = False Then
            flagTableMontee = True
            Dim part1 As String = "SELECT [ranid], "
            ' The value written to Selecteurs.Selection decides which identifier becomes ID: 1
            ' numero, 2 NOM, 3 controle, 4 the last four characters of ATQ (or all of ATQ when it
            ' is shorter than four).
            part1 += "      Switch(DLookup('Selection','Selecteurs','')=1,a.numero,DLookup('Selection','Selecteurs','')=2,a.NOM,DLookup('Selection','Selecteurs','')=3,a.controle,DLookup('Selection','Selecteurs','')=4,IIf(len(a.ATQ)<4,a.ATQ,MID(a.ATQ,len(a.ATQ)-(4-1)))) AS ID, "
            part1 += "      v1.datev AS dateVela, "
            part1 += "      (SELECT max(ee.datee) "
            part1 += "       FROM evenement as ee "
            ' dateTar is the latest 'TAR' event after this calving and before the calving whose
            ' lact is one higher. With no later calving there is no upper bound to compare
            ' against, so it comes back empty and the fallback in the loop supplies the end day.
            part1 += "       WHERE (a.anid=ee.ranid) and (ee.eve='TAR') and  ((ee.datee>v1.datev) and (ee.datee< (SELECT max(v2.datev) FROM velage as v2 WHERE (ee.ranid=v2.ranid) and (v1.lact+1=v2.lact) ) ) )) AS dateTar, "
            part1 += "      v1.lact AS LACTa, "
            ' numero is left-padded with zeros to 20 characters so that a text sort keeps numeric
            ' order: "0…09" sorts before "0…10".
            part1 += "      Left('0000000000000000000',20-len(a.numero)) & a.numero AS TriNuméro, "
            ' Filled only when no dateTar exists: the largest regie.datesailf plus 221, or '' when
            ' that maximum is 0. The TP column is the same value shown as dd-MM-yyyy.
            part1 += "      iif([dateTAR]is null, (select iif(max(datesailf)=0,'',max(datesailf)+221) from regie where regie.ranid=a.anid) ,'' ) AS DateTarPrevu, "
            part1 += "      iif([DateTarPrevu]<>'',Format(CDate([DateTarPrevu]-21548),'dd-MM-yyyy'),'') AS TP, "
            part1 += "      a.nais as [DNAIS], "
            part1 += "      Format(CDate(nais-21548),'dd-MM-yyyy') AS [fdnais] "
            part1 += "FROM velage AS v1, animal AS a "
            part1 += "WHERE (ranid=a.anid) And (a.statut='L') And (a.lact>0) "
            ' Column 6 is TriNuméro and column 3 is dateVela. Keeping each animal's rows together
            ' and in calving order is what the change-of-ranid grouping below relies on.
            part1 += "ORDER BY 6, 3; "
            Dim part1est As New OleDb.OleDbCommand(part1, cnn1)
            dap1.SelectCommand = part1est

            Dim rechcmdB1 As New OleDb.OleDbCommandBuilder
            rechcmdB1 = New OleDb.OleDbCommandBuilder(dap1)

            ' The dataset is public and kept between calls, so any earlier content is cleared
            ' before Fill; otherwise rows would be added twice.
            If Not das1.Tables!LesVelages Is Nothing Then das1.Tables!LesVelages.Clear()
            dap1.Fill(das1, "LesVelages")

            noanim = ""
            Dim IntervPotential As Integer = 0
            Dim intervPersonnel As Integer = 0

            ' Today's day number, in the same DateToJulien units as dateVela, so the two can be
            ' compared directly.
            Dim TodayJulien As Integer = CInt(ClassDSADate.DateToJulien(Format$(System.DateTime.Today, "dd-MM-yyyy")))

            ' Each row either extends the current animal's string, when its ranid equals noanim,
            ' or closes the previous animal and opens a new tableR entry.
            For indd = 0 To das1.Tables.Item("LesVelages").Rows().Count() - 1
                NoAnim1 = das1.Tables.Item("LesVelages").Rows(indd)("ranid").ToString()

                champ1 = das1.Tables.Item("LesVelages").Rows(indd)("dateVela").ToString()

                ' ListBox1 is hidden; it collects one line of ID and planned drying-off per row,
                ' which ListBox1_DoubleClick can copy to the clipboard.
                ListBox1.Items.Add(das1.Tables.Item("LesVelages").Rows(indd)("ID").ToString() & vbTab & "TP:" & das1.Tables.Item("LesVelages").Rows(indd)("DateTarPrevu").ToString() & vbTab & das1.Tables.Item("LesVelages").Rows(indd)("TP").ToString())
                ' A further calving of the same cow: the count grows and another
                ' "@lact|/calving/end/" group is appended.
                If noanim = NoAnim1 Then
                    IntervPotential += 1
                    champ = das1.Tables.Item("LesVelages").Rows(indd)("dateTar").ToString()
                    ' A lactation with no drying-off event is treated as still running when
                    ' dateVela + 500 is after today, and then ends at today + 1; otherwise its end
                    ' is the marker "???". Example: calving on day 40000 with today 40120 gives
                    ' end 40121.
                    If champ = "" Then
                        If (CInt(champ1) + 500) > TodayJulien Then
                            champ = ClassDSADate.DateToJulien(Format$(System.DateTime.Today, "dd-MM-yyyy"))
                            champ = CInt(champ) + 1
                        Else
                            champ = "???"
                        End If
                    End If
                    tableR(j) += "@" + das1.Tables.Item("LesVelages").Rows(indd)("LACTa").ToString() + "|/" & das1.Tables.Item("LesVelages").Rows(indd)("dateVela") & "/" & champ & "/"
                End If
                ' A new ranid. The string just finished, tableR(j), gets its header before j moves
                ' on, built from the Tdenais, Terndreprt and noit values of that cow's last row,
                ' which were saved at the bottom of the previous pass.
                If noanim <> NoAnim1 Then
                    ' For j = 0 there is no previous cow yet. The header ends with "_count_",
                    ' which puts the count in field 2 and the ID in field 3 when the string is
                    ' split on "_".
                    If j > 0 Then tableR(j) = "ANID(" + noit + ") DNAIS" + Tdenais + Terndreprt + "_" + IntervPotential.ToString() + "_" + tableR(j)
                    ' The count starts at 1 because this row is already the cow's first calving.
                    IntervPotential = 1
                    intervPersonnel = 0
                    noanim = NoAnim1
                    j = j + 1
                    ' Preserve keeps the strings built so far; index 0 is never written.
                    ReDim Preserve tableR(j)
                    champ = das1.Tables.Item("LesVelages").Rows(indd)("dateTar").ToString()
                    If champ = "" Then
                        If (CInt(champ1) + 500) > TodayJulien Then
                            champ = ClassDSADate.DateToJulien(Format$(System.DateTime.Today, "dd-MM-yyyy"))
                            champ = CInt(champ) + 1
                        Else
                            champ = "???"
                        End If
                    End If
                    tableR(j) = das1.Tables.Item("LesVelages").Rows(indd)("ID").ToString + "_@" + das1.Tables.Item("LesVelages").Rows(indd)("LACTa").ToString() + "|/" & das1.Tables.Item("LesVelages").Rows(indd)("dateVela") & "/" & champ & "/"
                End If
                Terndreprt = "TP:" + das1.Tables.Item("LesVelages").Rows(indd)("DateTarPrevu").ToString() + "TP:" + das1.Tables.Item("LesVelages").Rows(indd)("TP").ToString() + "TP:"
                Tdenais = das1.Tables.Item("LesVelages").Rows(indd)("DNAIS").ToString() + "DNAIS" + das1.Tables.Item("LesVelages").Rows(indd)("fdnais").ToString() + "DNAIS"
                noit = NoAnim1
            Next indd
            ' The last cow's string gets its header here, as no later ranid closes it.
            If j > 0 Then tableR(j) = "ANID(" + noit + ") DNAIS" + Tdenais + Terndreprt + "_" + IntervPotential.ToString() + "_" + tableR(j)
            If tableR Is Nothing Then ReDim tableR(0)
            ' The debug list gets rows 1 to upper bound − 2.
            For indd = 1 To (tableR.GetUpperBound(0) - 2)
                ListBox1.Items.Add(tableR(indd) + " ")
            Next indd
            ' Example: with 62 animals j ends at 62, so MAXLIGNE is 61.
            MAXLIGNE = tableR.GetUpperBound(0) - 1
            ' Example: MAXLIGNE 60 gives 60 / 25 = 2.4, which truncates to 2, and adding one gives
            ' 3 pages.
            categ = CDec(MAXLIGNE / LigneParPage)
            MAXPAGE = Decimal.Truncate(categ) + Decimal.One
            CBPages.Items.Clear()
            For indd = 1 To MAXPAGE
                CBPages.Items.Add(indd.ToString())
            Next

            ' Guarantees one item, so that CBPages.Text can always be read as a page number.
            If CBPages.Items.Count = 0 Then CBPages.Items.Add("1")

            Label2.Text = "de " + MAXPAGE.ToString()
            ' Selecting the first page runs the redraw handler; this works only because
            ' flagTableMontee is already True.
            CBPages.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Repaints the whole chart for the page in CBPages. It draws the title, the year and month
    ''' axis scaled to the chosen number of years, then for each row a header line and one gray bar
    ''' per calving from calving day to drying-off. Optional markers show the planned drying-off and
    ''' the birth date.
    ''' </summary>
    Private Sub ButtonAffiche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAffiche.Click

        Dim Peny As New System.Drawing.Pen(System.Drawing.Color.Black, 1)
        Dim Peng As New System.Drawing.Pen(System.Drawing.Color.LightGray, 2)
        Dim fvc As Integer
        Dim noanim As String
        Dim fdnais As String
        Dim Terndreprt As String
        Dim Lactation As String
        Dim pensang As New System.Drawing.Pen(System.Drawing.Color.Gray, 2)
        Dim DebutCadre As Integer
        Dim dd As Integer
        Dim F As Integer
        Dim nbjrs As Integer
        Dim full As Integer
        Dim li As Integer
        Dim ligne As Integer
        Dim chp1 As Integer
        Dim chp2 As Integer
        Dim chps As Integer
        Dim jrs As Integer
        Dim debJ As Integer
        Dim DebA As Integer
        Dim pas As String
        Dim arg1 As Double
        Dim memfecart As Integer
        Dim fin, M1, debut, FinCadre As Integer
        Dim NumArb As String
        Dim pencoul As New System.Drawing.Pen(System.Drawing.Color.Red, 2)

        Dim font11 As Object = New System.Drawing.Font("Arial", 11, System.Drawing.FontStyle.Bold)
        Dim font10 As Object = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
        Dim font8 As Object = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Regular)
        Dim font16 As Object = New System.Drawing.Font("Arial", 16, System.Drawing.FontStyle.Regular)
        Dim fontcb As New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
        ' Drawing goes into the PictureBox image itself, so callers must refresh Canvas afterwards
        ' for the change to appear.
        Dim g As Graphics = Graphics.FromImage(Canvas.Image)
        ' The whole image is painted over in white, so nothing from the previous page is left.
        g.FillRectangle(System.Drawing.Brushes.Black, New Rectangle(0, 0, Canvas.Image.Width, Canvas.Image.Height))
        g.FillRectangle(System.Drawing.Brushes.White, New Rectangle(0, 0, Canvas.Image.Width, Canvas.Image.Height))
        ' The first call builds tableR; later calls return at once.
        Monter_Table()
        ' The page track bar is kept on the page being shown.
        TrackBar3.Maximum = MAXPAGE
        TrackBar3.Value = CInt(CBPages.Text)
        ' The band is painted before the rows so that their lines, text and bars are drawn over it
        ' and stay visible.
        If Y > 0 And MemPage = TrackBar3.Value Then
            g.FillRectangle(System.Drawing.Brushes.LightGreen, New RectangleF(8, Y + 1, 729, 34))
        End If
        Label2.Text = "de " + MAXPAGE.ToString()
        ' The page track bar follows the number of pages from Monter_Table.
        TrackBar3.Maximum = MAXPAGE
        jrs = CInt(ClassDSADate.DateToJulien(Format$(System.DateTime.Today, "dd-MM-yyyy")))

        ' DebA is still 0 at this point, so the title starts at x = 2; the next lines set DebA to
        ' 5 for everything after.
        g.DrawString("Diagramme des périodes de lactation", font11, System.Drawing.Brushes.Black, DebA + 2, 30, New System.Drawing.StringFormat)
        g.DrawString("Page : " + CBPages.Text.ToString(), fontcb, System.Drawing.Brushes.Black, 670, 30)

        DebA = 5
        ' y of the first row's top line; row k starts at 120 + 35·(k−1), the same bands
        ' Canvas_MouseMove tests.
        DebutCadre = 120

        ' pas holds the month names only while the axis is drawn; each row later reuses pas for
        ' its planned drying-off.
        pas = "jan,fev,mar,avr,mai,jun,jul,aou,sep,oct,nov,dec"
        Dim forform As String = "dd/MMM"
        ' Each choice sets pixels per day (arg1), days per tick (debJ) and the span in days (fvc).
        ' The axis always ends up about 732 px wide: 1 year gives 365 days × 2 px, and 5 years
        ' gives 1825 / 5 = 365 ticks × 2 px.
        Select Case CBNbannee.SelectedIndex
            Case 0
                debJ = 1
                arg1 = 2
                fvc = 365
                g.DrawString(CBanneeD.Text, font8, System.Drawing.Brushes.Black, DebA + 2, 78, New System.Drawing.StringFormat)
            Case 1
                debJ = 2
                arg1 = 1
                g.DrawString(CBanneeD.Text, font8, System.Drawing.Brushes.Black, DebA + 2, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 1), font8, System.Drawing.Brushes.Black, DebA + 365, 78, New System.Drawing.StringFormat)
                fvc = 730
            Case 2
                debJ = 3
                ' 3 years: 1095 days × 0.67 ≈ 734 px, with a tick every third day.
                arg1 = 0.67
                fvc = 1095
                g.DrawString(CBanneeD.Text, font8, System.Drawing.Brushes.Black, DebA + 2, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 1), font8, System.Drawing.Brushes.Black, DebA + 245, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 2), font8, System.Drawing.Brushes.Black, DebA + 490, 78, New System.Drawing.StringFormat)
            Case 3
                debJ = 4
                fvc = 1460
                arg1 = 0.5
                pas = "J,F,M,A,M,J,J,A,S,O,N,D"
                forform = "dd/MM"
                g.DrawString(CBanneeD.Text, font8, System.Drawing.Brushes.Black, DebA + 2, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 1), font8, System.Drawing.Brushes.Black, DebA + 185, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 2), font8, System.Drawing.Brushes.Black, DebA + 365, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 3), font8, System.Drawing.Brushes.Black, DebA + 550, 78, New System.Drawing.StringFormat)

            Case 4
                debJ = 5
                fvc = 1825
                arg1 = 0.4
                pas = "J,F,M,A,M,J,J,A,S,O,N,D"
                forform = "dd/MM"
                g.DrawString(CBanneeD.Text, font8, System.Drawing.Brushes.Black, DebA + 2, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 1), font8, System.Drawing.Brushes.Black, DebA + 150, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 2), font8, System.Drawing.Brushes.Black, DebA + 295, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 3), font8, System.Drawing.Brushes.Black, DebA + 440, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 4), font8, System.Drawing.Brushes.Black, DebA + 590, 78, New System.Drawing.StringFormat)
        End Select

        ' memfecart is the day number where the chart's left edge starts: January 1 of the year in
        ' CBanneeD. Any index outside 0 to 6 falls back to the third year.
        Select Case CBanneeD.SelectedIndex
            Case 0
                memfecart = arr(1)
            Case 1
                memfecart = arr(2)
            Case 2
                memfecart = arr(3)
            Case 3
                memfecart = arr(4)
            Case 4
                memfecart = arr(5)
            Case 5
                memfecart = arr(6)
            Case 6
                memfecart = arr(7)
            Case Else
                memfecart = arr(3)
        End Select

        fin = memfecart + fvc
        Dim l As Integer
        ' chp1 counts ticks, so x = DebA + chp1 × 2 rises by 2 px for every debJ days, whatever
        ' the span.
        For l = 0 To fvc
            ' chp1 is incremented before it is drawn, so the first tick is at x = 7, not at DebA.
            If l Mod debJ = 0 Then
                chp1 += 1
                g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 92)
            End If
            ' A tall line from y = 90 to y = 995 marks the start of each year of the span.
            If l Mod 365 = 0 Then
                g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 995)
            End If
            ' The values are day offsets of month starts from the start of the span. Each case
            ' draws a short separator and the matching entry of pas: full month names when viewing
            ' 1 to 3 years, single letters for 4 or 5.
            Select Case l
                Case 0, 365, 730, 1096, 1460
                    g.DrawString(extraire(pas, ",", 1), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 31, 395, 761, 1126, 1491
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 2), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 59, 424, 789, 1154, 1515
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 3), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)

                Case 90, 455, 820, 1185, 1550
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 4), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 120, 485, 850, 1215, 1580
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 5), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 151, 516, 881, 1246, 1611
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 6), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 181, 546, 911, 1276, 1641
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 7), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 212, 577, 942, 1307, 1672
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 8), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 243, 606, 973, 1338, 1703
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 9), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 273, 638, 1003, 1368, 1733
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 10), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 304, 669, 1034, 1399, 1764
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 11), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 335, 700, 1065, 1430, 1795
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 12), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
            End Select
        Next
        chp1 = 0
        chps = 3
        ' Page rows run from dd + 1 to F + 1, with F capped at MAXLIGNE. Example: page 2 gives dd
        ' = 25 and F = 49, so tableR rows 26 to 50.
        dd = (CInt(CBPages.Text) - 1) * LigneParPage
        F = dd + (LigneParPage - 1)
        If F >= MAXLIGNE Then F = MAXLIGNE
        ligne = dd
        li = 0
        Do While ligne <= F
            li = ligne + 1
            ligne += 1
            chp1 = 0
            g.DrawLine(Peny, DebA + 3, DebutCadre, DebA + 738, DebutCadre)
            If extraire(extraire(tableR(li), "ANID(", 2), ")", 1) = IDDebut Then
                g.FillRectangle(System.Drawing.Brushes.LightGreen, New RectangleF(8, DebutCadre + 1, 729, 35))
                g.DrawString(extraire(tableR(li), "_", 3), font11, System.Drawing.Brushes.Red, DebA + 10, DebutCadre, New System.Drawing.StringFormat)
            Else
                g.DrawString(extraire(tableR(li), "_", 3), font11, System.Drawing.Brushes.Black, DebA + 10, DebutCadre, New System.Drawing.StringFormat)
            End If
            ' The bars sit 15 px below the row's top line; adding 20 more after the row gives the
            ' 35-px pitch.
            DebutCadre += 15
            ' noanim takes the birth day number and pas the planned drying-off day; both are
            ' turned into x positions in the loop below, as long as they are not empty.
            noanim = extraire(tableR(li), "DNAIS", 2)
            fdnais = extraire(tableR(li), "DNAIS", 3)
            pas = extraire(tableR(li), "TP:", 2)
            Terndreprt = extraire(tableR(li), "TP:", 3)
            If CBInfo.Checked AndAlso pas <> "" Then
                g.DrawString("tp", font8, System.Drawing.Brushes.Blue, DebA - 5, DebutCadre - 13, New System.Drawing.StringFormat)
            End If

            ' Field 2 on "_" is the number of calvings. Their groups are fields 2 to chps + 1 when
            ' the string is split on "@", since field 1 is the header.
            chps = extraire(tableR(li), "_", 2)
            For fvc = 2 To (chps + 1)
                ' Inside a group, split on "/": field 2 is the calving day and field 3 is the end
                ' day or "???".
                chp1 = extraire(extraire(tableR(li), "@", fvc), "/", 2)
                NumArb = extraire(extraire(tableR(li), "@", fvc), "/", 3)
                ' Without a known end, the bar is given a length of 150 days so it can still be
                ' drawn, and it is labelled "Tar?".
                If NumArb = "???" Then
                    chp2 = chp1 + 150
                Else
                    chp2 = extraire(extraire(tableR(li), "@", fvc), "/", 3)
                End If
                M1 = chp1
                ' A lactation that started before the window but ends inside it is cut at the left
                ' edge.
                If chp1 < memfecart And chp2 > memfecart Then M1 = memfecart

                nbjrs = M1 - memfecart
                ' Example with 3 years, arg1 0.67: calving at memfecart + 100 and end at memfecart
                ' + 400 give debut = 5 + 67 = 72, full = round(300 × 0.67) = 201 and FinCadre = 72
                ' + 201 − 30 = 243.
                debut = DebA + Math.Round(nbjrs * arg1)
                full = Math.Round((chp2 - chp1) * arg1)
                ' When clipped, the width counts only from the left edge to the end.
                If chp1 < memfecart Then full = Math.Round((chp2 - memfecart) * arg1)
                FinCadre = debut + full - 30
                ' Bars that would pass x = 737 are cut there, and FinCadre moves to 755.
                If debut + full > 732 + DebA Then
                    full = 732 + DebA - debut
                    FinCadre = 750 + DebA
                End If
                ' The planned drying-off day is converted to an x position with the same formula
                ' as debut, so the marker lines up with the bars.
                If pas <> "" Then
                    M1 = extraire(tableR(li), "TP:", 2)
                    nbjrs = M1 - memfecart
                    pas = DebA + Math.Round(nbjrs * arg1)
                End If
                If noanim <> "" Then
                    M1 = extraire(tableR(li), "DNAIS", 2)
                    nbjrs = M1 - memfecart
                    noanim = DebA + Math.Round(nbjrs * arg1)
                End If
                ' A bar that ends on or before the left edge is not drawn at all, but the markers
                ' below are still drawn.
                If chp2 > memfecart Then
                    g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(debut, DebutCadre, full, 13))
                    Lactation = extraire(extraire(tableR(li), "@", fvc), "|", 1)
                    ' The date labels need room: they are drawn when the bar starts inside the
                    ' window or is wider than 130 px. Only the first five characters of the date
                    ' (day and month) are shown.
                    If chp1 > memfecart Or full > 130 Then
                        'lesDates
                        'est suffisamment grande pour afficher les dates
                        g.DrawString(Mid(ClassDSADate.JulienToDate(chp1), 1, 5), font8, System.Drawing.Brushes.Black, debut, DebutCadre - 12, New System.Drawing.StringFormat)
                        'on affiche la DateF
                        If chp2 > ClassDSADate.DateToJulien(Format$(System.DateTime.Today, "dd-MM-yyyy")) Then
                            ' For a lactation still running, these 13 one-pixel strips, 1 to 7 to
                            ' 1 px wide, draw an arrowhead at the bar's right end (FinCadre + 30)
                            ' instead of an end date.
                            g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(FinCadre + 30, DebutCadre + 0, 1, 1))
                            g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(FinCadre + 30, DebutCadre + 1, 2, 1))
                            g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(FinCadre + 30, DebutCadre + 2, 3, 1))
                            g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(FinCadre + 30, DebutCadre + 3, 4, 1))
                            g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(FinCadre + 30, DebutCadre + 4, 5, 1))
                            g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(FinCadre + 30, DebutCadre + 5, 6, 1))
                            g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(FinCadre + 30, DebutCadre + 6, 7, 1))
                            g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(FinCadre + 30, DebutCadre + 7, 6, 1))
                            g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(FinCadre + 30, DebutCadre + 8, 5, 1))
                            g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(FinCadre + 30, DebutCadre + 9, 4, 1))
                            g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(FinCadre + 30, DebutCadre + 10, 3, 1))
                            g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(FinCadre + 30, DebutCadre + 11, 2, 1))
                            g.FillRectangle(System.Drawing.Brushes.LightGray, New Rectangle(FinCadre + 30, DebutCadre + 12, 1, 1))
                        Else
                            If NumArb = "???" Then
                                g.DrawString("???", font16, System.Drawing.Brushes.Red, FinCadre + 10, DebutCadre - 12, New System.Drawing.StringFormat)
                            Else
                                g.DrawString(Mid(ClassDSADate.JulienToDate(chp2), 1, 5), font8, System.Drawing.Brushes.Black, FinCadre, DebutCadre - 12, New System.Drawing.StringFormat)
                            End If
                        End If
                        If NumArb = "???" Then
                            g.DrawString("Lact:" + Lactation + "  Tar?  ", font8, System.Drawing.Brushes.Black, debut, DebutCadre, New System.Drawing.StringFormat)
                        Else
                            If chp2 > ClassDSADate.DateToJulien(Format$(System.DateTime.Today, "dd-MM-yyyy")) Then
                                ' The open end was set to today + 1 in Monter_Table, so one is
                                ' taken off. Example: calving on day 40000 and end 40121 shows 120
                                ' jrs.
                                g.DrawString("Lact:" + Lactation + "    " + ((chp2 - 1) - chp1).ToString & " jrs   ", font8, System.Drawing.Brushes.Black, debut, DebutCadre, New System.Drawing.StringFormat)
                            Else
                                g.DrawString("Lact:" + Lactation + "    " + (chp2 - chp1).ToString & " jrs   ", font8, System.Drawing.Brushes.Black, debut, DebutCadre, New System.Drawing.StringFormat)
                            End If
                        End If
                    End If
                End If

                ' With CBInfo checked, the planned drying-off is drawn as a 1-px blue line with
                ' "tp" and its date, and the birth as a 2-px black line with "Naissance" to its
                ' left and the date to its right.
                If CBInfo.Checked Then
                    If pas <> "" Then
                        g.DrawString("tp", font8, System.Drawing.Brushes.Blue, CDbl(pas) - 12, DebutCadre - 13, New System.Drawing.StringFormat)
                        g.DrawString(Terndreprt, font8, System.Drawing.Brushes.Blue, CSng(pas), DebutCadre - 12, New System.Drawing.StringFormat)
                        g.FillRectangle(System.Drawing.Brushes.Blue, New Rectangle(CInt(pas), DebutCadre - 8, 1, 24))
                    End If
                    If noanim <> "" Then
                        g.DrawString("Naissance", font8, System.Drawing.Brushes.Black, CDbl(noanim) - 55, DebutCadre + 2, New System.Drawing.StringFormat)
                        g.DrawString(fdnais, font8, System.Drawing.Brushes.Black, CDbl(noanim) + 5, DebutCadre + 2, New System.Drawing.StringFormat)
                        g.FillRectangle(System.Drawing.Brushes.Black, New Rectangle(CInt(noanim), DebutCadre - 8, 2, 24))
                    End If
                End If
            Next fvc
            ' Next row top = previous top + 35.
            DebutCadre += 20
        Loop
        ' Closes the last row and draws the bottom of the frame at y = 995.
        g.DrawLine(Peny, DebA + 3, DebutCadre, DebA + 738, DebutCadre)
        g.DrawLine(Peny, DebA + 3, 995, DebA + 738, 995)
        g.Dispose()
        Peny.Dispose()
        Peng.Dispose()
        pensang.Dispose()
        pencoul.Dispose()
        CType(font11, Font).Dispose()
        CType(font10, Font).Dispose()
        CType(font8, Font).Dispose()
        CType(font16, Font).Dispose()
        fontcb.Dispose()
    End Sub

    ''' <summary>
    ''' A click freezes the row that MouseMove last found: its y, its ID and the current page. It
    ''' clears IDDebut so only that band is highlighted, then redraws and shows the new image at
    ''' once.
    ''' </summary>
    Private Sub Canvas_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Canvas.MouseDown
        Y = MemY
        RetourID = MemID
        MemPage = TrackBar3.Value
        IDDebut = ""
        ButtonAffiche_Click(Nothing, Nothing)
        Canvas.Refresh()
    End Sub

    ''' <summary>
    ''' Finds which of the 25 rows on the page the pointer is over and records its top y in MemY and
    ''' its ID in MemID, which a click then uses.
    ''' </summary>
    Private Sub Canvas_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Canvas.MouseMove

        Dim choix As Integer = -1
        Dim DebutCadre, Inter As Integer
        ' Rows are 35 px tall from y = 120, the same layout ButtonAffiche_Click draws.
        If e.X > 6 And e.X < 996 Then
            Inter = 35
            DebutCadre = 120
            Dim pagedeb, pagefin, linaff As Integer
            pagedeb = (CInt(CBPages.Text) - 1) * LigneParPage
            pagefin = pagedeb + (LigneParPage - 1)
            If pagefin >= MAXLIGNE Then pagefin = MAXLIGNE
            linaff = pagedeb
            ' Example: e.Y = 200 falls in 191 to 225, so choix = 3 and MemY = 190. A y of exactly
            ' 155 counts as row 1, because Select Case takes the first case that matches.
            Select Case e.Y
                Case DebutCadre To DebutCadre + Inter
                    choix = 1
                    MemY = DebutCadre
                Case DebutCadre + Inter To DebutCadre + (2 * Inter)
                    choix = 2
                    MemY = DebutCadre + Inter
                Case DebutCadre + (2 * Inter) + 1 To DebutCadre + (3 * Inter)
                    choix = 3
                    MemY = DebutCadre + (2 * Inter)
                Case DebutCadre + (3 * Inter) + 1 To DebutCadre + (4 * Inter)
                    choix = 4
                    MemY = DebutCadre + (3 * Inter)
                Case DebutCadre + (4 * Inter) + 1 To DebutCadre + (5 * Inter)
                    choix = 5
                    MemY = DebutCadre + (4 * Inter)
                Case DebutCadre + (5 * Inter) + 1 To DebutCadre + (6 * Inter)
                    choix = 6
                    MemY = DebutCadre + (5 * Inter)
                Case DebutCadre + (6 * Inter) + 1 To DebutCadre + (7 * Inter)
                    choix = 7
                    MemY = DebutCadre + (6 * Inter)
                Case DebutCadre + (7 * Inter) + 1 To DebutCadre + (8 * Inter)
                    choix = 8
                    MemY = DebutCadre + (7 * Inter)
                Case DebutCadre + (8 * Inter) + 1 To DebutCadre + (9 * Inter)
                    choix = 9
                    MemY = DebutCadre + (8 * Inter)
                Case DebutCadre + (9 * Inter) + 1 To DebutCadre + (10 * Inter)
                    choix = 10
                    MemY = DebutCadre + (9 * Inter)
                Case DebutCadre + (10 * Inter) + 1 To DebutCadre + (11 * Inter)
                    choix = 11
                    MemY = DebutCadre + (10 * Inter)
                Case DebutCadre + (11 * Inter) + 1 To DebutCadre + (12 * Inter)
                    choix = 12
                    MemY = DebutCadre + (11 * Inter)
                Case DebutCadre + (12 * Inter) + 1 To DebutCadre + (13 * Inter)
                    choix = 13
                    MemY = DebutCadre + (12 * Inter)
                Case DebutCadre + (13 * Inter) + 1 To DebutCadre + (14 * Inter)
                    choix = 14
                    MemY = DebutCadre + (13 * Inter)
                Case DebutCadre + (14 * Inter) + 1 To DebutCadre + (15 * Inter)
                    choix = 15
                    MemY = DebutCadre + (14 * Inter)
                Case DebutCadre + (15 * Inter) + 1 To DebutCadre + (16 * Inter)
                    choix = 16
                    MemY = DebutCadre + (15 * Inter)
                Case DebutCadre + (16 * Inter) + 1 To DebutCadre + (17 * Inter)
                    choix = 17
                    MemY = DebutCadre + (16 * Inter)
                Case DebutCadre + (17 * Inter) + 1 To DebutCadre + (18 * Inter)
                    choix = 18
                    MemY = DebutCadre + (17 * Inter)
                Case DebutCadre + (18 * Inter) + 1 To DebutCadre + (19 * Inter)
                    choix = 19
                    MemY = DebutCadre + (18 * Inter)
                Case DebutCadre + (19 * Inter) + 1 To DebutCadre + (20 * Inter)
                    choix = 20
                    MemY = DebutCadre + (19 * Inter)
                Case DebutCadre + (20 * Inter) + 1 To DebutCadre + (21 * Inter)
                    choix = 21
                    MemY = DebutCadre + (20 * Inter)
                Case DebutCadre + (21 * Inter) + 1 To DebutCadre + (22 * Inter)
                    choix = 22
                    MemY = DebutCadre + (21 * Inter)
                Case DebutCadre + (22 * Inter) + 1 To DebutCadre + (23 * Inter)
                    choix = 23
                    MemY = DebutCadre + (22 * Inter)
                Case DebutCadre + (23 * Inter) + 1 To DebutCadre + (24 * Inter)
                    choix = 24
                    MemY = DebutCadre + (23 * Inter)
                Case DebutCadre + (24 * Inter) + 1 To DebutCadre + (25 * Inter)
                    choix = 25
                    MemY = DebutCadre + (24 * Inter)
            End Select
            ' The row must exist on this page. The last page can have fewer than 25 rows, and the
            ' bound is the same ligne ≤ F test the drawing loop uses.
            If choix > -1 And (linaff + (choix - 1)) <= pagefin Then
                ' Row linaff + choix is the same tableR index that the drawing loop used for that
                ' position.
                Dim entree As String = extraire(extraire(tableR(linaff + choix), "ANID(", 2), ")", 1)
                ' Passing over the row highlighted through IDDebut moves that highlight to the
                ' Y-based band: the next redraw no longer matches IDDebut and paints the band at
                ' this row instead.
                If entree = IDDebut Then
                    Canvas.Refresh()
                    MemID = extraire(tableR(linaff + choix), "_", 3)

                    Y = MemY
                    RetourID = MemID

                    MemPage = TrackBar3.Value
                    IDDebut = ""
                End If

                MemID = extraire(tableR(linaff + choix), "_", 3)
            Else
                ' Off the rows, the status label is cleared and the cursor goes back to the
                ' default.
                Label17.Text = ""
                Canvas.Cursor = Cursors.Default
            End If
        Else
            Label17.Text = ""
            Canvas.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Printing starts again from the first row and page number 1 every time; the counters must be
    ''' reset before Print, because pd_PrintPage only ever increases them.
    ''' </summary>
    Private Sub BTImprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTImprimer.Click
        IndPrint = 0
        NoDePage = 1
        Try
            Dim pd As New System.Drawing.Printing.PrintDocument
            lePrintDialog.Document = pd
            If lePrintDialog.ShowDialog() = DialogResult.OK Then
                pd.DocumentName = "DSALP-Diagramme des périodes de lactation"
                ' The handler is attached to a new PrintDocument each time, so it runs once per
                ' printed page of this job only.
                AddHandler pd.PrintPage, AddressOf pd_PrintPage
                pd.Print()
            End If
        Catch ue As Exception
            MessageBox.Show(ue.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Draws one printed page with the same layout as ButtonAffiche_Click. The rows come from the
    ''' running IndPrint instead of the selected page, and HasMorePages asks for another page until
    ''' IndPrint reaches MAXLIGNE.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim Peny As New System.Drawing.Pen(System.Drawing.Color.Black, 1)
        Dim Peng As New System.Drawing.Pen(System.Drawing.Color.LightGray, 2)
        Dim fvc As Integer
        Dim noanim As String
        Dim fdnais As String
        Dim Terndreprt As String
        Dim Lactation As String
        Dim pensang As New System.Drawing.Pen(System.Drawing.Color.Gray, 2)
        Dim DebutCadre As Integer
        Dim dd As Integer
        Dim F As Integer
        Dim nbjrs As Integer
        Dim full As Integer
        Dim li As Integer
        Dim ligne As Integer
        Dim chp1 As Integer
        Dim chp2 As Integer
        Dim chps As Integer
        Dim jrs As Integer
        Dim debJ As Integer
        Dim DebA As Integer
        Dim pas As String
        Dim arg1 As Double
        Dim memfecart As Integer
        Dim fin, M1, debut, FinCadre As Integer
        Dim NumArb As String

        Dim font11 As Object = New System.Drawing.Font("Arial", 11, System.Drawing.FontStyle.Bold)
        Dim font10 As Object = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
        Dim font8 As Object = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Regular)
        Dim font16 As Object = New System.Drawing.Font("Arial", 16, System.Drawing.FontStyle.Regular)
        Dim fontcb As New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
        ' The printer's Graphics is used, so the page is never shown on Canvas.
        Dim g As Graphics = ev.Graphics

        Dim NumArbr As String = Nothing
        ' The area cleared matches the size of the screen image, which keeps printed coordinates
        ' the same as on screen.
        g.FillRectangle(System.Drawing.Brushes.Black, New Rectangle(0, 0, Canvas.Image.Width, Canvas.Image.Height))
        g.FillRectangle(System.Drawing.Brushes.White, New Rectangle(0, 0, Canvas.Image.Width, Canvas.Image.Height))
        Monter_Table()
        Label2.Text = "de " + MAXPAGE.ToString()
        TrackBar3.Maximum = MAXPAGE
        jrs = CInt(ClassDSADate.DateToJulien(Format$(System.DateTime.Today, "dd-MM-yyyy")))

        g.DrawString("Diagramme des périodes de lactation", font11, System.Drawing.Brushes.Black, DebA + 2, 30, New System.Drawing.StringFormat)
        ' The page number is printed and then advanced, so the next PrintPage call shows the next
        ' number.
        g.DrawString("Page : " + NoDePage.ToString(), fontcb, System.Drawing.Brushes.Black, 670, 30)
        NoDePage += 1
        DebA = 5
        DebutCadre = 120

        pas = "jan,fev,mar,avr,mai,jun,jul,aou,sep,oct,nov,dec"
        Dim forform As String = "dd/MMM"
        Select Case CBNbannee.SelectedIndex
            Case 0
                debJ = 1
                arg1 = 2
                fvc = 365
                g.DrawString(CBanneeD.Text, font8, System.Drawing.Brushes.Black, DebA + 2, 78, New System.Drawing.StringFormat)
            Case 1
                debJ = 2
                arg1 = 1

                g.DrawString(CBanneeD.Text, font8, System.Drawing.Brushes.Black, DebA + 2, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 1), font8, System.Drawing.Brushes.Black, DebA + 365, 78, New System.Drawing.StringFormat)
                fvc = 730
            Case 2
                debJ = 3
                arg1 = 0.67

                fvc = 1095
                g.DrawString(CBanneeD.Text, font8, System.Drawing.Brushes.Black, DebA + 2, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 1), font8, System.Drawing.Brushes.Black, DebA + 245, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 2), font8, System.Drawing.Brushes.Black, DebA + 490, 78, New System.Drawing.StringFormat)
            Case 3
                debJ = 4
                fvc = 1460
                arg1 = 0.5
                pas = "J,F,M,A,M,J,J,A,S,O,N,D"
                forform = "dd/MM"
                g.DrawString(CBanneeD.Text, font8, System.Drawing.Brushes.Black, DebA + 2, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 1), font8, System.Drawing.Brushes.Black, DebA + 185, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 2), font8, System.Drawing.Brushes.Black, DebA + 365, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 3), font8, System.Drawing.Brushes.Black, DebA + 550, 78, New System.Drawing.StringFormat)

            Case 4
                debJ = 5
                fvc = 1825
                arg1 = 0.4
                pas = "J,F,M,A,M,J,J,A,S,O,N,D"
                forform = "dd/MM"
                g.DrawString(CBanneeD.Text, font8, System.Drawing.Brushes.Black, DebA + 2, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 1), font8, System.Drawing.Brushes.Black, DebA + 150, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 2), font8, System.Drawing.Brushes.Black, DebA + 295, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 3), font8, System.Drawing.Brushes.Black, DebA + 440, 78, New System.Drawing.StringFormat)
                g.DrawString(CStr(CInt(CBanneeD.Text) + 4), font8, System.Drawing.Brushes.Black, DebA + 590, 78, New System.Drawing.StringFormat)
        End Select

        Select Case CBanneeD.SelectedIndex
            Case 0
                memfecart = arr(1)
            Case 1
                memfecart = arr(2)
            Case 2
                memfecart = arr(3)
            Case 3
                memfecart = arr(4)
            Case 4
                memfecart = arr(5)
            Case 5
                memfecart = arr(6)
            Case 6
                memfecart = arr(7)
            Case Else
                memfecart = arr(3)
        End Select

        fin = memfecart + fvc

        Dim l As Integer
        For l = 0 To fvc
            If l Mod debJ = 0 Then
                chp1 += 1
                g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 92)
            End If
            If l Mod 365 = 0 Then
                g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 995)
            End If
            Select Case l
                Case 0, 365, 730, 1096, 1460
                    g.DrawString(extraire(pas, ",", 1), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 31, 395, 761, 1126, 1491
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 2), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 59, 424, 789, 1154, 1515
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 3), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)

                Case 90, 455, 820, 1185, 1550
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 4), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 120, 485, 850, 1215, 1580
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 5), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 151, 516, 881, 1246, 1611
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 6), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 181, 546, 911, 1276, 1641
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 7), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 212, 577, 942, 1307, 1672
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 8), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 243, 606, 973, 1338, 1703
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 9), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 273, 638, 1003, 1368, 1733
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 10), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 304, 669, 1034, 1399, 1764
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 11), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
                Case 335, 700, 1065, 1430, 1795
                    g.DrawLine(Peny, DebA + (chp1 * 2), 90, DebA + (chp1 * 2), 105)
                    g.DrawString(extraire(pas, ",", 12), font8, System.Drawing.Brushes.Black, DebA + 1 + (chp1 * 2), 92, New System.Drawing.StringFormat)
            End Select
        Next
        chp1 = 0
        chps = 3
        ' Each printed page takes LigneParPage rows, starting after IndPrint. From page 1 this
        ' prints rows 1–25, then 26–50, and so on.
        dd = IndPrint
        F = dd + (LigneParPage - 1)
        If F >= MAXLIGNE Then F = MAXLIGNE
        ligne = dd
        li = 0
        Do While ligne <= F
            ' IndPrint both picks the row and carries on to the next printed page.
            IndPrint += 1
            li = IndPrint
            ligne += 1
            chp1 = 0
            g.DrawLine(Peny, DebA + 3, DebutCadre, DebA + 738, DebutCadre)
            If extraire(extraire(tableR(li), "ANID(", 2), ")", 1) = IDDebut Then
                g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGreen), New RectangleF(8, DebutCadre + 1, 729, 35))
                g.DrawString(extraire(tableR(li), "_", 3), font11, System.Drawing.Brushes.Red, DebA + 10, DebutCadre, New System.Drawing.StringFormat)
            Else
                g.DrawString(extraire(tableR(li), "_", 3), font11, System.Drawing.Brushes.Black, DebA + 10, DebutCadre, New System.Drawing.StringFormat)
            End If
            DebutCadre += 15
            noanim = extraire(tableR(li), "DNAIS", 2)
            fdnais = extraire(tableR(li), "DNAIS", 3)
            pas = extraire(tableR(li), "TP:", 2)
            Terndreprt = extraire(tableR(li), "TP:", 3)
            If CBInfo.Checked AndAlso pas <> "" Then
                g.DrawString("tp", font8, System.Drawing.Brushes.Blue, DebA - 5, DebutCadre - 13, New System.Drawing.StringFormat)
            End If

            chps = extraire(tableR(li), "_", 2)
            For fvc = 2 To (chps + 1)
                chp1 = extraire(extraire(tableR(li), "@", fvc), "/", 2)
                NumArb = extraire(extraire(tableR(li), "@", fvc), "/", 3)
                If NumArb = "???" Then
                    chp2 = chp1 + 150
                Else
                    chp2 = extraire(extraire(tableR(li), "@", fvc), "/", 3)
                End If
                M1 = chp1
                If chp1 < memfecart And chp2 > memfecart Then M1 = memfecart

                nbjrs = M1 - memfecart
                debut = DebA + Math.Round(nbjrs * arg1)
                full = Math.Round((chp2 - chp1) * arg1)
                If chp1 < memfecart Then full = Math.Round((chp2 - memfecart) * arg1)
                FinCadre = debut + full - 30
                If debut + full > 732 + DebA Then
                    full = 732 + DebA - debut
                    FinCadre = 750 + DebA
                End If
                If pas <> "" Then
                    M1 = extraire(tableR(li), "TP:", 2)
                    nbjrs = M1 - memfecart
                    pas = DebA + Math.Round(nbjrs * arg1)
                End If
                If noanim <> "" Then
                    M1 = extraire(tableR(li), "DNAIS", 2)
                    nbjrs = M1 - memfecart
                    noanim = DebA + Math.Round(nbjrs * arg1)
                End If
                If chp2 > memfecart Then
                    g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGray), New Rectangle(debut, DebutCadre, full, 13))
                    Lactation = extraire(extraire(tableR(li), "@", fvc), "|", 1)
                    If chp1 > memfecart Or full > 130 Then
                        'lesDates
                        'est suffisamment grande pour afficher les dates
                        g.DrawString(Mid(ClassDSADate.JulienToDate(chp1), 1, 5), font8, System.Drawing.Brushes.Black, debut, DebutCadre - 12, New System.Drawing.StringFormat)
                        'on affiche la DateF
                        If chp2 > ClassDSADate.DateToJulien(Format$(System.DateTime.Today, "dd-MM-yyyy")) Then
                            g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGray), New Rectangle(FinCadre + 30, DebutCadre + 0, 1, 1))
                            g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGray), New Rectangle(FinCadre + 30, DebutCadre + 1, 2, 1))
                            g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGray), New Rectangle(FinCadre + 30, DebutCadre + 2, 3, 1))
                            g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGray), New Rectangle(FinCadre + 30, DebutCadre + 3, 4, 1))
                            g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGray), New Rectangle(FinCadre + 30, DebutCadre + 4, 5, 1))
                            g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGray), New Rectangle(FinCadre + 30, DebutCadre + 5, 6, 1))
                            g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGray), New Rectangle(FinCadre + 30, DebutCadre + 6, 7, 1))
                            g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGray), New Rectangle(FinCadre + 30, DebutCadre + 7, 6, 1))
                            g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGray), New Rectangle(FinCadre + 30, DebutCadre + 8, 5, 1))
                            g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGray), New Rectangle(FinCadre + 30, DebutCadre + 9, 4, 1))
                            g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGray), New Rectangle(FinCadre + 30, DebutCadre + 10, 3, 1))
                            g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGray), New Rectangle(FinCadre + 30, DebutCadre + 11, 2, 1))
                            g.FillRectangle(New SolidBrush(System.Drawing.Color.LightGray), New Rectangle(FinCadre + 30, DebutCadre + 12, 1, 1))
                        Else
                            If NumArb = "???" Then
                                g.DrawString("???", font16, System.Drawing.Brushes.Red, FinCadre + 10, DebutCadre - 12, New System.Drawing.StringFormat)
                            Else
                                g.DrawString(Mid(ClassDSADate.JulienToDate(chp2), 1, 5), font8, System.Drawing.Brushes.Black, FinCadre, DebutCadre - 12, New System.Drawing.StringFormat)
                            End If
                        End If
                        If NumArb = "???" Then
                            g.DrawString("Lact:" + Lactation + "  Tar?  ", font8, System.Drawing.Brushes.Black, debut, DebutCadre, New System.Drawing.StringFormat)
                        Else
                            If chp2 > ClassDSADate.DateToJulien(Format$(System.DateTime.Today, "dd-MM-yyyy")) Then
                                g.DrawString("Lact:" + Lactation + "    " + ((chp2 - 1) - chp1).ToString & " jrs   ", font8, System.Drawing.Brushes.Black, debut, DebutCadre, New System.Drawing.StringFormat)
                            Else
                                g.DrawString("Lact:" + Lactation + "    " + (chp2 - chp1).ToString & " jrs   ", font8, System.Drawing.Brushes.Black, debut, DebutCadre, New System.Drawing.StringFormat)
                            End If
                        End If
                    End If
                End If

                If CBInfo.Checked Then

                    If pas <> "" Then
                        g.DrawString("tp", font8, System.Drawing.Brushes.Blue, CDbl(pas) - 12, DebutCadre - 13, New System.Drawing.StringFormat)
                        g.DrawString(Terndreprt, font8, System.Drawing.Brushes.Blue, CSng(pas), DebutCadre - 12, New System.Drawing.StringFormat)
                        g.FillRectangle(New SolidBrush(System.Drawing.Color.Blue), New Rectangle(CInt(pas), DebutCadre - 8, 1, 24))
                    End If
                    If noanim <> "" Then
                        g.DrawString("Naissance", font8, System.Drawing.Brushes.Black, CDbl(noanim) - 55, DebutCadre + 2, New System.Drawing.StringFormat)
                        g.DrawString(fdnais, font8, System.Drawing.Brushes.Black, CDbl(noanim) + 5, DebutCadre + 2, New System.Drawing.StringFormat)
                        g.FillRectangle(New SolidBrush(System.Drawing.Color.Black), New Rectangle(CInt(noanim), DebutCadre - 8, 2, 24))
                    End If
                End If
            Next fvc
            DebutCadre += 20
            ' Stops once the cursor goes past MAXLIGNE, even partway through a page.
            If IndPrint > MAXLIGNE Then Exit Do
        Loop
        g.DrawLine(Peny, DebA + 3, DebutCadre, DebA + 738, DebutCadre)
        g.DrawLine(Peny, DebA + 3, 995, DebA + 738, 995)
        ' Another page is asked for while rows remain; the next call starts at IndPrint + 1.
        If IndPrint <= MAXLIGNE Then
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' One handler serves span, page, start year and the info check box. Any exception while
    ''' redrawing is swallowed, so the canvas keeps its last picture.
    ''' </summary>
    Private Sub CBNbannee_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBNbannee.SelectedIndexChanged, CBPages.SelectedIndexChanged, CBInfo.CheckedChanged, CBanneeD.SelectedIndexChanged
        Try
            ButtonAffiche_Click(sender, e)
            Me.Refresh()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Setting Text to a listed value selects that item, which raises SelectedIndexChanged and
    ''' redraws the chart.
    ''' </summary>
    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        CBNbannee.Text = TrackBar1.Value.ToString()
    End Sub

    ''' <summary>
    ''' Start year follows TrackBar2; its range is the seven years set in Load, which are also
    ''' CBanneeD's items.
    ''' </summary>
    Private Sub TrackBar2_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar2.Scroll
        CBanneeD.Text = TrackBar2.Value.ToString()
    End Sub

    ''' <summary>
    ''' Page follows TrackBar3, whose Maximum each redraw sets to MAXPAGE; selecting the page in
    ''' CBPages triggers the redraw.
    ''' </summary>
    Private Sub TrackBar3_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar3.Scroll
        CBPages.Text = TrackBar3.Value.ToString()
        Label1.Text = "Page " + CBPages.Text
    End Sub

    ''' <summary>
    ''' Escape closes the form from the canvas, either button, the three track bars or the form
    ''' itself.
    ''' </summary>
    Private Sub FormPascal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Canvas.KeyDown, BTImprimer.KeyDown, ButtonAffiche.KeyDown, MyBase.KeyDown, TrackBar1.KeyDown, TrackBar2.KeyDown, TrackBar3.KeyDown
        If e.KeyValue = CStr(Keys.Escape) Then Me.Close()
    End Sub

    ''' <summary>
    ''' Copies every debug line in the hidden ListBox1 to the clipboard as text, one line per item.
    ''' </summary>
    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        Dim i As Integer
        Dim sb As New System.Text.StringBuilder()

        For i = 0 To ListBox1.Items.Count - 1
            sb.Append(ListBox1.Items(i))
            sb.Append(vbCrLf)
        Next
        Clipboard.SetDataObject(sb.ToString())
    End Sub
End Class
