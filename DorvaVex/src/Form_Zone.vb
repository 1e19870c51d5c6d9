Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb
Imports ClasseDSA.ClassDSAGlobal
Imports ClasseDSA.ClassDSADate
Imports ClasseDSA.ClassDSAConnextion
Imports ClasseDSA.ClassDSACrypt
Public Class Form_Zone
    ''' <summary>
    ''' Set by the caller before the form is shown: vaani is the animal id used by both queries,
    ''' ligne is the text first shown in infocode, and dateDebut and dateFin hold the window's first
    ''' and last day as day-number strings, 45 apart.
    ''' </summary>
    Public ligne, vaani, dateDebut, dateFin As String
    Dim nbligne As Integer = 0
    ''' <summary>
    ''' tableDate and tableEve are parallel lists filled by GestionRX: the entry at index n of
    ''' tableEve is the code drawn for the day at index n of tableDate.
    ''' </summary>
    Dim tableDate As TStringList
    Dim tableEve As TStringList
    Dim TableListe As TStringList
    ''' <summary>
    ''' Point size: DessineUnpoint makes each point button gPoint + 5 pixels square, so 12 by 12
    ''' here.
    ''' </summary>
    Dim gPoint As Integer = 7

    Public flagRX As Boolean
    ''' <summary>
    ''' Panel showing the text of the clicked point; created in Load, hidden by any click on the
    ''' picture.
    ''' </summary>
    Private infocode As ClassInfoCodes
    ''' <summary>
    ''' "proto" moves infocode to x = 400 and makes the bottom labels show day offsets 0 to 45
    ''' instead of the day of the month.
    ''' </summary>
    Public appel As String
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' TextBox2 must already hold the start date in a form DateToJulien accepts; the scroll bar,
    ''' the first query and the info panel are set up only after that date is converted.
    ''' </summary>
    Private Sub Form_Zone_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool
        Dim hlp As New HelpProvider
        hlp.HelpNamespace = NomFichierAide

        hlp.SetHelpKeyword(Me, "VUE_DE_LA_ZONE")
        hlp.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        hlp.SetHelpString(Me, "VUE_DE_LA_ZONE")

        Dim dateActu As Integer
        dateDebut = ClassDSADate.DateToJulien(TextBox2.Text)
        dateFin = (CInt(dateDebut) + 45).ToString
        dateActu = CInt(ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy")))
        ' With no animal id, no range is set and nothing is queried, leaving the caller to fill
        ' the view (for example through ApercuPROTOCOL).
        If vaani <> "" Then

            Dim LigneNaissance As String
            ' The animal's birth day becomes the earliest day the user can scroll back to.
            LigneNaissance = FetchUneLigne("Select nais From animal Where (anid= " & CInt(vaani).ToString & ") ")
            ' Only the first Chr(0)-separated field of the fetched row, the nais value, is kept.
            LigneNaissance = Extraire(LigneNaissance, Chr(0), 1)
            Me.HScrollBar1.Minimum = CInt(LigneNaissance)
            ' The maximum is the later of the window end and today, so the user can always scroll
            ' up to today.
            If CDbl(dateFin) > dateActu Then
                Me.HScrollBar1.Maximum = CInt(dateFin)
            Else
                Me.HScrollBar1.Maximum = dateActu
            End If
            ' Value must lie between Minimum and Maximum, so the start date must not precede the
            ' birth date; the upper bound always holds because Maximum is at least dateFin.
            Me.HScrollBar1.Value = CInt(dateDebut)
            TextBox1.Text = ligne
            infoAnimal(dateDebut)
        End If

        ' Created after the first drawing; only DC and the picture click handlers use it, and they
        ' run only after Load.
        infocode = New ClassInfoCodes(232, 224, Me.BackColor, "")
        infocode.Parent = Me
        infocode.BringToFront()

        infocode.AffichierInfoCode(ligne)
        infocode.Top = 299
        infocode.Left = 4

        If appel = "proto" Then infocode.Left = 400

    End Sub
    ''' <summary>
    ''' Previews a protocol starting today: navigation controls are hidden and a single RX record
    ''' wraps the protocol line so AfficheGraphique draws it through GestionRX.
    ''' </summary>
    Sub ApercuPROTOCOL(ByVal ligne As String)
        Button1.Visible = False
        Button2.Visible = False
        Button3.Visible = False
        Button4.Visible = False
        Button5.Visible = False
        Button6.Visible = False
        Button7.Visible = False
        Button8.Visible = False
        HScrollBar1.Visible = False
        Label1.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        Label4.Visible = False

        TableListe = New TStringList
        Me.Text = "Aperçu du protocole"
        Dim i As Integer

        dateDebut = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))
        dateFin = (CInt(dateDebut) + 45).ToString
        ' The "RX\" prefix is what sends this record down AfficheGraphique's protocol branch;
        ' ligne then supplies the "\"-separated protocol segments.
        TableListe.Ajouter(dateDebut & "@@RX" & "\" & ligne)
        ' TextBox1 ends with the second "@@" field of the last record.
        For i = 0 To TableListe.ItemsCount - 1
            TextBox1.Text = Extraire(TableListe.Item(i), "@@", 2)
        Next
        AfficheGraphique(Nothing, 2)


    End Sub
    ''' <summary>
    ''' Same preview as the other overload, but the window starts on dateEntre, which must be a date
    ''' string DateToJulien accepts.
    ''' </summary>
    Sub ApercuPROTOCOL(ByVal ligne As String, ByVal dateEntre As String)
        Button1.Visible = False
        Button2.Visible = False
        Button3.Visible = False
        Button4.Visible = False
        Button5.Visible = False
        Button6.Visible = False
        Button7.Visible = False
        Button8.Visible = False
        HScrollBar1.Visible = False
        Label1.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        Label4.Visible = False

        TableListe = New TStringList
        Me.Text = "Aperçu du protocole"
        Dim i As Integer

        dateDebut = ClassDSADate.DateToJulien(dateEntre)
        dateFin = (CInt(dateDebut) + 45).ToString
        TableListe.Ajouter(dateDebut & "@@RX" & "\" & ligne)
        For i = 0 To TableListe.ItemsCount - 1
            TextBox1.Text = Extraire(TableListe.Item(i), "@@", 2)
        Next
        AfficheGraphique(Nothing, 2)
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object)
    End Sub
   
    Private Sub infoAnimal(ByVal datedebut As String)
        Dim sql As String
        Dim cb1 As OleDbCommandBuilder
        Dim cmd As OleDbCommand
        Dim connec As OleDbConnection
        Dim ds1 As DataSet
        Dim i As Integer
        ' The window end is recomputed here, so callers only need to set the start day.
        dateFin = (CInt(datedebut) + 45).ToString
        ' Stored RX codes come back as ZRX from the query and are restored to RX in the loop
        ' below, so every later test sees the stored code.
        sql = "SELECT iif(eve='RX','ZRX',eve) as eve ,datee,info,Format(CDate(datee-21548),'dd-MM-yyyy') as [dateText] "
        sql = sql & "FROM evenement "
        ' OleDb parameters are bound by position, so they must be added in the order ranid, start,
        ' end; BETWEEN is inclusive, giving 46 days.
        sql = sql & " WHERE (ranid= ?)  and (datee between ? and ?) order by datee,1  desc "

        connec = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)
        ds1 = New DataSet
        cmd = New OleDbCommand(sql, connec)
        cmd.Parameters.Add("@ranid", OleDbType.Integer).Value = CInt(vaani)
        cmd.Parameters.Add("@debut", OleDbType.Integer).Value = CInt(datedebut)
        cmd.Parameters.Add("@fin", OleDbType.Integer).Value = CInt(dateFin)
        dap1.SelectCommand = cmd
        cb1 = New OleDbCommandBuilder
        cb1 = New OleDbCommandBuilder(dap1)

        If Not ds1.Tables("LEsinfo") Is Nothing Then ds1.Tables("LEsinfo").Clear()
        dap1.Fill(ds1, "LEsinfo")
        ' A new list each call, so records from the previous window never carry over.
        TableListe = New TStringList
        For i = 0 To ds1.Tables("LEsinfo").Rows.Count - 1
            If ds1.Tables("LEsinfo").Rows(i).Item("eve") = "ZRX" Then
                ds1.Tables("LEsinfo").Rows(i).Item("eve") = "RX"
            End If
            ' Example: datee 1000, eve VACC, info "abc" gives "1000@@VACC\abc".
            TableListe.Ajouter(ds1.Tables("LEsinfo").Rows(i).Item("datee").ToString & "@@" & ds1.Tables("LEsinfo").Rows(i).Item("eve").ToString & "\" & ds1.Tables("LEsinfo").Rows(i).Item("info").ToString)

        Next
        Dim j As Integer
        For j = 0 To TableListe.ItemsCount - 1
            TextBox1.Text = Extraire(TableListe.Item(j), "@@", 2)
        Next


        ' The window start drawn is dateDebut, not the datedebut argument, so callers set
        ' dateDebut first.
        AfficheGraphique(Nothing, 2)

    End Sub
    ''' <summary>
    ''' Appends a day and its code together, keeping tableDate and tableEve aligned.
    ''' </summary>
    Private Sub AddRX(ByVal rxd As String, ByVal rxEVE As String, ByRef tableDate As TStringList, ByRef tableEve As TStringList)
        tableDate.Ajouter(rxd)
        tableEve.Ajouter(rxEVE)
    End Sub
    ''' <summary>
    ''' Expands one RX line into days and codes. Example: ligne "RX\RVET|IA;0+21", deb "1000":
    ''' segment 1 ("RX") has no code and is skipped; segment 2 gives code IA, delays 0 and 21, so
    ''' tableDate = 1000, 1000, 1021 and tableEve = "", IA, IA.
    ''' </summary>
    Private Sub GestionRX(ByVal ligne As String, ByVal deb As String)
        Dim tableEveDate As String
        Dim EveRX As String
        Dim eveCourant As String
        Dim dereniereEve As String
        Dim txt As String
        Dim codeEve As String
        Dim delais As String
        Dim k As Integer

        tableDate = New TStringList
        tableEve = New TStringList
        ' Index 0 is always the start day itself, with an empty code unless a later segment
        ' replaces it.
        tableDate.Ajouter(deb)
        tableEve.Ajouter("")

        ' Every delay is counted from deb, since dereniereEve keeps this first value.
        dereniereEve = deb
        Dim i As Integer
        ' At most 11 "\"-separated segments are read; the first empty one ends the scan.
        For i = 0 To 10
            tableEveDate = Extraire(ligne, "\", i + 1)
            If tableEveDate = "" Then Exit For
            ' A segment reads "EVE|code;delays", where delays are "+"-separated day counts.
            EveRX = Extraire(tableEveDate, "|", 1)
            eveCourant = EveRX
            codeEve = Extraire(tableEveDate, "|", 2)
            delais = Extraire(codeEve, ";", 2)
            txt = Extraire(delais, "+", 1)
            codeEve = Extraire(codeEve, ";", 1)
            ' Only RVET segments, in any letter case, with a non-empty code add entries.
            If Not codeEve = "" And eveCourant.ToUpper = "RVET" Then
                ' Delays containing "721" take the else branch together with non-numeric ones.
                If IsNumeric(txt) And InStr(txt, "721") = 0 Then
                    txt = CStr(CInt(dereniereEve) + CDbl(txt))
                    tableDate.Ajouter(txt)
                    tableEve.Ajouter(codeEve)
                    k = 2
                    ' The second delay is also cut at ";" and "\"; later ones are taken from
                    ' delais as they are.
                    txt = Extraire(Extraire(Extraire(delais, "+", k), ";", 1), "\", 1)
                    ' The first delay part that is not numeric, including an empty one past the
                    ' end, stops the loop.
                    While IsNumeric(txt)
                        txt = CStr(CInt(dereniereEve) + CDbl(txt))
                        tableDate.Ajouter(txt)
                        tableEve.Ajouter(codeEve)
                        k = k + 1
                        txt = Extraire(delais, "+", k)
                    End While
                Else
                    ' Without a usable delay the code is placed on the start day; when it comes
                    ' from the second segment, it also labels index 0.
                    tableDate.Ajouter(deb)
                    tableEve.Ajouter(codeEve)
                    If i = 1 Then tableEve.Modif(0, codeEve)
                End If
            End If
        Next
        nbligne = 0
        tableEve.Ajouter("1")
        tableEve.Ajouter("2")
        tableEve.Ajouter("3")
        tableEve.Ajouter("4")
        tableEve.Ajouter("5")
        tableEve.Ajouter("6")
        tableEve.Ajouter("7")
    End Sub
    '-------------
    '--------------
    Sub AfficheGraphique(ByVal sender As Object, ByVal TrackBarValue As Integer)
        '**********************
        '***** Creating a new instance for the graphics class

        Do While Me.PictureBox1.Controls.Count > 0
            Dim oldCtl As Control = Me.PictureBox1.Controls(0)
            Dim oldFont As Font = oldCtl.Font
            oldCtl.Dispose()
            If oldFont IsNot Me.PictureBox1.Font Then oldFont.Dispose()
        Loop
        Me.PictureBox1.Controls.Clear()
        ' Repaints the whole view: point buttons from the previous draw are removed first, then
        ' the grid, the headers and one row per TableListe record are drawn onto
        ' PictureBox1.Image, which must not be Nothing, and dateDebut must be numeric.
        Dim largeur As Integer = Me.Width
        Dim Haut As Integer = Me.Height
        Dim gr As Graphics = Graphics.FromImage(Me.PictureBox1.Image)
        Using fondBrush As New Drawing.SolidBrush(cool)
            gr.FillRectangle(fondBrush, New Rectangle(0, 0, Me.Width, Me.Height))
        End Using

        '************* Variables to hold the trackbar value, and width and height of a month 
        Dim adde, belle, NewDate As Integer
        Dim height As Integer = 490
        Dim periode As Double = 0.67
        Dim intervalX, TrackBarVal As Integer
        Dim line1, polePen, pen3, pen4 As Pen
        Dim pen, pen1, pen2 As Pen

        intervalX = 2
        TrackBarVal = 5
        Dim pasY As Integer = 2
        Dim topGraph As Integer = 10
        Dim pasY2 As Integer = 5
        Dim largeurGraphique As Integer = 720
        Dim pasXperiode As Integer = 5
        Dim pas As Integer = 45
        Dim i As Integer
        Dim eve As String
        pen1 = New Pen(Color.Black, 1)
        pen = New Pen(Color.Black, 2)
        pen2 = New Pen(Color.Black, 2)
        line1 = New Pen(Color.LightGray, 2)
        polePen = New Pen(Color.SteelBlue, 1)
        pen3 = New Pen(Color.Red, 2)


        Dim f As Font = New Font("courrier new", 11, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim f1 As Font = New Font("courrier new", 11, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim f2 As Font = New Font("courrier new", 8, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim f5 As Font = New Font("courrier new", 16, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim f6 As Font = New Font("courrier new", 10, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim MoisList, mois2 As String


        MoisList = "Janvier,Février,Mars,Avril,Mai,Juin,Juillet,Août,Septembre,Octobre,Novembre,Decembre"
        Dim formatDate As String = "dd/MMM"
        Dim jul, julfin, mois, jul1 As Integer

        ' The window covers jul to jul + 45 inclusive, one 15-pixel column per day starting at x =
        ' 10.
        jul = CInt(dateDebut)
        julfin = jul + pas
        jul1 = 0
        intervalX = 15

        For mois = 0 To pas
            NewDate = jul + mois
            mois2 = ClassDSADate.JulienToDate(NewDate)
            ' Today's column is filled white; example: mois 3 gives a band from x = 56, 15 pixels
            ' wide.
            If mois2 = Format(Date.Today, "dd-MM-yyyy") Then gr.FillRectangle(Drawing.Brushes.White, New Rectangle(topGraph + (mois * intervalX) + 1, pasY2 + 15, 15, Me.Height))
            ' The code reads JulienToDate output as dd-MM-yyyy: characters 1–2 are the day, 4–5
            ' the month and 7–10 the year.
            mois2 = Mid(mois2, 1, 2)
            ' On the first of a month the month name and year are written above the column and a
            ' 2-pixel line marks the boundary.
            If mois2 = "01" Then
                gr.DrawString((Extraire(MoisList, ",", CInt(Mid(ClassDSADate.JulienToDate(NewDate), 4, 2))) & " " & Mid(ClassDSADate.JulienToDate(NewDate), 7, 4)), f1, Drawing.Brushes.Black, topGraph + (mois * intervalX), pasY2 + 2)
                gr.DrawLine(pen, topGraph + (mois * intervalX), pasY2 + 15, topGraph + (mois * intervalX), Me.Height)
                If Mid(ClassDSADate.JulienToDate(NewDate), 4, 2) = "01" Then gr.DrawLine(pen2, topGraph + (mois * intervalX), pasY2 + 15, topGraph + (mois * intervalX), Me.Height)
            End If
            ' The first column always gets a month label, even when it is not the first of a
            ' month.
            If mois = 0 Then gr.DrawString((Extraire(MoisList, ",", CInt(Mid(ClassDSADate.JulienToDate(NewDate), 4, 2))) & " " & Mid(ClassDSADate.JulienToDate(NewDate), 7, 4)), f1, Drawing.Brushes.Black, topGraph + (mois * intervalX), pasY2 + 2)
            gr.DrawLine(pen1, topGraph + (mois * intervalX), pasY2 + 15, topGraph + (mois * intervalX), Me.Height)
            gr.DrawString(mois2, f2, Drawing.Brushes.Black, topGraph + (mois * intervalX) + 5, pasY2 + 16)
            If appel = "proto" Then
                gr.DrawString(mois.ToString, f2, Drawing.Brushes.Black, topGraph + (mois * intervalX) + 5, PictureBox1.Height - 10)
            Else
                gr.DrawString(mois2, f2, Drawing.Brushes.Black, topGraph + (mois * intervalX) + 5, PictureBox1.Height - 10)
            End If
        Next
        ' Closes the grid on the right edge of the last column, at x = 10 + 46 × 15 = 700.
        gr.DrawLine(pen1, topGraph + ((pas + 1) * intervalX), pasY2 + 15, topGraph + ((pas + 1) * intervalX), Me.Height)

        '-------------Points
        Dim position, lx As Integer
        Dim queue, Eve2, there, ranid As String
        Dim info, EVEaffichee As String
        Dim iconDirectory As String
        Dim inc, incday, haut1 As Integer
        Dim EveEnEvidanceDisont As Integer
        incday = 0
        EveEnEvidanceDisont = 1

        lx = 25
        gr.DrawLine(New Pen(Color.Black), 10, pasY2 + 30 + 0, largeurGraphique - 17, pasY2 + 30 + 0)

        '----------------------------------------------
        For i = 0 To TableListe.ItemsCount - 1
            ' Each record gets its own row, even when its day is outside the window.
            Dim pen2Col As System.Drawing.Color = Color.Red

            Eve2 = Extraire(TableListe.Item(i), "@@", 2)
            eve = Extraire(Eve2, "\", 1)
            info = Extraire(TableListe.Item(i), "@@", 1)
            If CInt(info) <= CInt(julfin) And CInt(info) >= CInt(jul) Then
                ' Example: a record on day jul + 3 sits at x = 3 × 15 + 12 = 57, two pixels inside
                ' that day's column (which starts at 55).
                position = (CInt(info) - CInt(jul)) * 15 + 12
                haut1 = pasY2 + 41
                Dim sizeEve As Integer = (Math.Round(gPoint / 2) + 2)
                Dim newPt As Font = New Font("Arial", 12, FontStyle.Regular, GraphicsUnit.Pixel)
                Dim newPt1 As Font = New Font("courrier new", 8, FontStyle.Regular, GraphicsUnit.Pixel, 0, True)
                ' RX records are expanded through GestionRX into one point per scheduled day, each
                ' with a vertical code label.
                If Eve2.StartsWith("RX\") Then
                    Dim f3 As Font = New System.Drawing.Font("Arial", 14, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim f4 As Font = New System.Drawing.Font("Arial", 14, FontStyle.Regular Or FontStyle.Underline, GraphicsUnit.Pixel)
                    ' The RX block is pushed down an extra row here and 120 pixels after it,
                    ' leaving room for the vertical labels.
                    pasY2 = pasY2 + 15
                    GestionRX(Eve2, info)
                    For inc = 0 To tableDate.ItemsCount - 1
                        Dim sInfoRx As String
                        Dim sCodeIA As String
                        Dim iPosCOM As Integer
                        Dim sNumIA As String
                        pen2Col = Color.Red
                        Eve2 = eve
                        info = tableDate.Item(inc)
                        sInfoRx = Extraire(TableListe.Item(i), "@@", 2)
                        sCodeIA = "RX ...   "
                        iPosCOM = InStr(sInfoRx, "COM|", CompareMethod.Text)  'Récupère l'information sur le code IA dans le commentaire
                        ' The text after "COM|" (at most 20 characters, cut at the next "\")
                        ' replaces the default label.
                        If iPosCOM > 0 Then
                            sCodeIA = Extraire(Mid(sInfoRx, iPosCOM + 4, 20), "\", 1)
                        End If
                        ' Each scheduled day is tested against the window on its own, so a
                        ' protocol can run partly off screen.
                        If CInt(info) <= CInt(julfin) And CInt(info) >= CInt(jul) Then
                            position = (CInt(info) - CInt(jul)) * 15 + 12
                            haut1 = pasY2 + 41
                            ' Every point of the block carries the full RX record as its tooltip
                            ' and click text.
                            DessineUnpoint(gr, position, haut1, "", pen2Col, Eve2, "", sInfoRx, "")
                            pen2Col = Color.Black
                            ' With the axes turned 90 degrees, drawing at (haut1 + 12, -position -
                            ' 14) lands at screen x = position + 14, y = haut1 + 12, with text
                            ' reading downward; RotateTransform(270) completes the full turn and
                            ' restores the transform.
                            gr.RotateTransform(90)
                            Dim hauteurCol As Integer = haut1 + 12
                            Dim largeurCol As Integer = -position - 14
                            gr.DrawString(tableEve.Item(inc), f3, Drawing.Brushes.Black, hauteurCol, largeurCol, New StringFormat)
                            gr.RotateTransform(270)
                            '---------- affichage nom taureau au 1ère IA
                            If inc = 0 Then
                                ' Clears a box about 8 pixels per character so the label stays
                                ' readable over grid lines.
                                gr.FillRectangle(New Drawing.SolidBrush(cool), New Rectangle(position - 1, haut1 - 14, Len(sCodeIA) * 8, 12))
                                gr.DrawString(sCodeIA, f4, Drawing.Brushes.Black, position, haut1 - 16, New StringFormat)
                            End If
                        End If
                    Next
                    pasY2 = pasY2 + 120
                    f3.Dispose()
                    f4.Dispose()
                Else
                    ' White is the colour for any code not listed below.
                    pen2Col = Color.White
                    queue = eve
                    Select Case queue
                        Case "VELA"
                            pen2Col = Color.Yellow
                        Case "AVOR"
                            pen2Col = Color.Yellow
                        Case "TAR"
                            pen2Col = Color.Purple
                        Case "NAIS"
                            pen2Col = Color.LimeGreen
                       
                        Case "ELIM"
                            pen2Col = Color.Red
                            EveEnEvidanceDisont = 0
                        ' Matched after the fixed codes above, so EveEnEvidance gets magenta only
                        ' when it equals none of VELA through ELIM.
                        Case EveEnEvidance
                            pen2Col = Color.Magenta
                        Case "SAILF"
                            pen2Col = Color.Blue
                        Case "SAIL"
                            pen2Col = Color.Blue
                        Case "GST"
                            pen2Col = Color.Blue
                        Case "NGST"
                            pen2Col = Color.Black
                        Case "VACC"
                            pen2Col = Color.Gray
                        Case "EXC"
                            pen2Col = Color.LightSeaGreen
                        Case "RX"
                            pen2Col = Color.Red
                        Case "CHIN"
                            pen2Col = Color.Maroon
                        Case "MAMM"
                            pen2Col = Color.Orange
                        Case "CHAL"
                            pen2Col = Color.Cyan
                        ' Prod points take the form's background colour.
                        Case "Prod"
                            pen2Col = cool
                    End Select
                    ' The full "EVE\info" text serves both as Info, whose content can still change
                    ' the colour in DessineUnpoint, and as tooltip and click text.
                    DessineUnpoint(gr, position, haut1, "", pen2Col, Eve2, "", Eve2, "")
                    pen2Col = Color.Black
                    ' White box about 7 pixels per character behind the text written to the right
                    ' of the point.
                    gr.FillRectangle(New Drawing.SolidBrush(Color.White), New Rectangle(position + 13, haut1, Len(Eve2) * 7, 12))
                    gr.DrawString(Eve2, newPt, Drawing.Brushes.Black, position + 14, haut1 - 2, New StringFormat)

                End If
                newPt.Dispose()
                newPt1.Dispose()
            End If
            ' Advances to the next row for every record.
            pasY2 = pasY2 + 15
        Next
        pen1.Dispose()
        pen.Dispose()
        pen2.Dispose()
        line1.Dispose()
        polePen.Dispose()
        pen3.Dispose()
        f.Dispose()
        f1.Dispose()
        f2.Dispose()
        f5.Dispose()
        f6.Dispose()
        gr.Dispose()
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Adds one clickable square button for a point to PictureBox1, with tooltip and Tag set to
    ''' etat so DC can show it.
    ''' </summary>
    Private Sub DessineUnpoint(ByVal objGraphics As Graphics, ByVal xx As Integer, ByVal yy As Integer, ByVal EVEaffichee As String, ByVal coul As Color, ByVal Info As String, ByVal index As String, ByVal etat As String, ByVal ranid As String)
        Dim c As Integer
        Dim x As Integer
        x = gPoint + 4
        ' Text is drawn below the point only when EVEaffichee is non-empty.
        If EVEaffichee <> "" Then
            Dim f4 As New Font("Arial", 10, FontStyle.Bold, GraphicsUnit.Pixel)
            objGraphics.DrawString(Info, f4, New SolidBrush(coul), xx, yy + 20)
        End If

        Dim newButton As New Button
        ' The tests run in order and the last match wins: "RX+IA" also contains "RX+", so it ends
        ' blue, not LimeGreen.
        If InStr(Info, "CH :") > 0 Then coul = Color.Orange
        If InStr(Info, "RE+TAR :") > 0 Then coul = Color.Purple
        If InStr(Info, "RE+VACCIN") > 0 Then coul = Color.Gray
        If InStr(Info, "RX :") > 0 Then coul = Color.Yellow
        If InStr(Info, "RX+") > 0 Then coul = Color.LimeGreen
        If InStr(Info, "RX+HORMINE") > 0 Then coul = Color.PeachPuff
        If InStr(Info, "RX+IA") > 0 Then coul = Color.Blue
        If InStr(Info, "RX+TAR") > 0 Then coul = Color.Purple
        If InStr(Info, "RX+VACC") > 0 Then coul = Color.Gray

        ' Buttons live on PictureBox1, so the Controls.Clear at the start of AfficheGraphique
        ' removes them on the next redraw.
        newButton.Parent = PictureBox1
        With newButton
            .Top = yy
            .Left = xx
            .Width = x + 1
            .Height = (x + 1) * 2
            ToolTip1.SetToolTip(newButton, etat)
            .FlatStyle = FlatStyle.Flat
            .BackColor = coul
            .Cursor = System.Windows.Forms.Cursors.Hand
            .Font = New Font("Arial", 1, FontStyle.Regular)
            .Name = index
            .Tag = etat
            ' Height starts at twice the width and is halved here, so the button is square: 12 by
            ' 12 with gPoint = 7.
            .Height = CInt(.Height / 2)
        End With
        ' Handlers are attached per button; the buttons are discarded with PictureBox1's controls
        ' at the next redraw.
        AddHandler newButton.MouseHover, AddressOf Point_MouseHover
        AddHandler newButton.MouseDown, AddressOf DC
    End Sub
    Sub DC(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default
        End If

        ' Only a single left click shows the point's text; double clicks and other buttons do not.
        If e.Clicks = 1 And e.Button = MouseButtons.Left Then
            Me.Cursor = Cursors.WaitCursor
            ' Tag holds the etat text given to DessineUnpoint.
            TextBox1.Text = Trim(CStr(sender.tag))
            infocode.AffichierInfoCode(Trim(CStr(sender.tag)))
            infocode.Visible = True
            Me.Cursor = Cursors.Default
        End If
    End Sub
    Private Sub Point_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' The navigation buttons move the scroll bar by 1, 7, 30 or 365 days, clamp it to its range,
    ''' because Value outside Minimum..Maximum throws, then reload from the new start day.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim d As Integer
        ' Example: Value 995 and Minimum 990: 994 is kept; at 990, 989 is below the minimum, so
        ' Value stays at 990.
        d = Me.HScrollBar1.Value - 1
        If d >= Me.HScrollBar1.Minimum Then
            Me.HScrollBar1.Value = d
        Else
            Me.HScrollBar1.Value = Me.HScrollBar1.Minimum
        End If
        dateDebut = Me.HScrollBar1.Value.ToString
        infoAnimal(dateDebut)
    End Sub

    ''' <summary>
    ''' One day forward, stopping at Maximum.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim d As Integer
        d = Me.HScrollBar1.Value + 1
        If d <= Me.HScrollBar1.Maximum Then
            Me.HScrollBar1.Value = d
        Else
            Me.HScrollBar1.Value = Me.HScrollBar1.Maximum
        End If
        dateDebut = Me.HScrollBar1.Value.ToString
        infoAnimal(dateDebut)
    End Sub

    ''' <summary>
    ''' Seven days back, stopping at the birth day.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim d As Integer
        d = Me.HScrollBar1.Value - 7
        If d >= Me.HScrollBar1.Minimum Then
            Me.HScrollBar1.Value = d
        Else
            Me.HScrollBar1.Value = Me.HScrollBar1.Minimum
        End If
        dateDebut = Me.HScrollBar1.Value.ToString
        infoAnimal(dateDebut)
    End Sub

    ''' <summary>
    ''' Seven days forward, stopping at Maximum.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim d As Integer
        d = Me.HScrollBar1.Value + 7
        If d <= Me.HScrollBar1.Maximum Then
            Me.HScrollBar1.Value = d
        Else
            Me.HScrollBar1.Value = Me.HScrollBar1.Maximum
        End If
        dateDebut = Me.HScrollBar1.Value.ToString
        infoAnimal(dateDebut)
    End Sub

    ''' <summary>
    ''' Thirty days back, stopping at the birth day.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim d As Integer
        d = Me.HScrollBar1.Value - 30
        If d >= Me.HScrollBar1.Minimum Then
            Me.HScrollBar1.Value = d
        Else
            Me.HScrollBar1.Value = Me.HScrollBar1.Minimum
        End If
        dateDebut = Me.HScrollBar1.Value.ToString
        infoAnimal(dateDebut)
    End Sub

    ''' <summary>
    ''' Thirty days forward, stopping at Maximum.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim d As Integer
        d = Me.HScrollBar1.Value + 30
        If d <= Me.HScrollBar1.Maximum Then
            Me.HScrollBar1.Value = d
        Else
            Me.HScrollBar1.Value = Me.HScrollBar1.Maximum
        End If
        dateDebut = Me.HScrollBar1.Value.ToString
        infoAnimal(dateDebut)
    End Sub

    ''' <summary>
    ''' One year (365 days) back, stopping at the birth day.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim d As Integer
        d = Me.HScrollBar1.Value - 365
        If d >= Me.HScrollBar1.Minimum Then
            Me.HScrollBar1.Value = d
        Else
            Me.HScrollBar1.Value = Me.HScrollBar1.Minimum
        End If
        dateDebut = Me.HScrollBar1.Value.ToString
        infoAnimal(dateDebut)
    End Sub

    ''' <summary>
    ''' One year (365 days) forward, stopping at Maximum.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim d As Integer
        d = Me.HScrollBar1.Value + 365
        If d <= Me.HScrollBar1.Maximum Then
            Me.HScrollBar1.Value = d
        Else
            Me.HScrollBar1.Value = Me.HScrollBar1.Maximum
        End If
        dateDebut = Me.HScrollBar1.Value.ToString
        infoAnimal(dateDebut)
    End Sub

    ''' <summary>
    ''' Builds a dd-MM-yyyy string from the end of the selected range, converts it, and reloads from
    ''' that day.
    ''' </summary>
    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs)
        Dim jour, mois, dateTrans, annee As String
        jour = e.End.Day.ToString
        mois = e.End.Month.ToString
        annee = e.End.Year.ToString
        ' Zero padding gives the fixed layout: 5 March 2004 becomes "05-03-2004".
        If Len(jour) = 1 Then jour = "0" & jour
        If Len(mois) = 1 Then mois = "0" & mois
        dateTrans = jour & "-" & mois & "-" & annee
        '---- on convert la date en format julien
        dateTrans = ClassDSADate.DateToJulien(dateTrans)
        ' A non-numeric result from DateToJulien is shown as a message and the view is left
        ' unchanged.
        If IsNumeric(dateTrans) Then
            dateDebut = dateTrans
            infoAnimal(dateTrans)
        Else
            ShowMessage(dateTrans)
        End If
    End Sub

    Private Sub BtPasse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btFutur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' e.NewValue is used because the scroll bar's Value may not yet reflect the move during this
    ''' event.
    ''' </summary>
    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        dateDebut = e.NewValue.ToString
        infoAnimal(dateDebut)
    End Sub

    ''' <summary>
    ''' Clicking on empty picture area hides the info panel opened by DC.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        infocode.Visible = False
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        infocode.Visible = False
    End Sub

 
End Class
