Imports ClasseDSA
Imports ClassText
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Constants
Public Class ClassEvenementSante
    Inherits System.Windows.Forms.ListBox
    Public Event PlacerDansUneVie(ByVal sender As Object)


    Public Shared LigneDS As String
    Public Enum TYPE_DOSSIER
        EVENEMENT_SANTE
        DONNEES_PRODUCTION
        TOUT
    End Enum
    ''' <summary>
    ''' The owner-draw mode means every row is painted by Interne_DrawItem. The name "Sante" is what
    ''' PlacerDansDossierSante checks before forcing the list visible.
    ''' </summary>
    Sub New()
        BackColor = Color.LightGray

        BackColor = cool

        Width = 400
        Height = 200
        DrawMode = DrawMode.OwnerDrawFixed
        BorderStyle = BorderStyle.FixedSingle
        Name = "Sante"
    End Sub
    ''' <summary>
    ''' Left empty, so the base list box's per-item refresh does nothing here.
    ''' </summary>
    Protected Overrides Sub RefreshItem(ByVal index As Integer)
    End Sub
    ''' <summary>
    ''' Left empty, so any bulk replacement of items through the base class is ignored; rows only
    ''' arrive through Items.Add in Faire_Dossier.
    ''' </summary>
    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)

    End Sub
    ''' <summary>
    ''' Fills the list with one row per record in the form "date code^info", ordered by the raw
    ''' stored date. A final row for today is added and selected. On an exception the list is
    ''' cleared, stays disabled and the error is shown and logged.
    ''' </summary>
    Public Sub Faire_Dossier(ByVal vaani As String, ByVal Type As TYPE_DOSSIER)
        Dim Conn As OleDbConnection = Nothing
        Try
            Enabled = False
            Dim str As String
            Dim NbParametres As Integer = 0
            If Type = TYPE_DOSSIER.EVENEMENT_SANTE Or Type = TYPE_DOSSIER.TOUT Then
                ' Every row starts with a 10-character dd-mm-yyyy date, which Interne_DrawItem
                ' slices by fixed position. [dt] keeps the raw stored number so rows sort
                ' chronologically and not as text.
                str = "SELECT Format(CDate([DateE]-21548),'dd-mm-yyyy') AS [Date], Evenement.Eve, Evenement.Info ,datee as [dt] "
                str = str & " FROM evenement "
                str = str & " WHERE (ranid= ?) "
                ' The parameter count follows the number of "?" placeholders, one per SELECT, so
                ' the loop below can bind one value for each.
                NbParametres = NbParametres + 1
                str = str & ""
            End If
            If Type = TYPE_DOSSIER.TOUT Then
                str = str & " Union "
            ElseIf Type = TYPE_DOSSIER.DONNEES_PRODUCTION Then
                str = ""
                NbParametres = 0

            End If
            If Type = TYPE_DOSSIER.EVENEMENT_SANTE Then
                ' Sorts by the fourth column, the raw [dt] number, with the event code as the
                ' tie-break. The production-only query gets no ORDER BY.
                str = str & " order by 4 , eve ;"
            End If
            ' La Parti Donne de Production n'est pas la plus jolie , et surment pas 100%
            If Type = TYPE_DOSSIER.DONNEES_PRODUCTION Or Type = TYPE_DOSSIER.TOUT Then
                str = str & " SELECT Format(CDate(DateP-21548),'dd-MM-yyyy') as [date], 'Prod'  as [eve], "
                ' Each measure becomes "Label(value)", with null values giving empty brackets.
                ' This makes one text column that lines up with Info in the health query, so both
                ' can be combined with UNION. Example: Lait(30) Gras() Prot(3.2) and so on.
                str = str & "'Lait(' & iif(Lait is null,'',lait) & ') "
                str = str & " Gras(' & iif(Gras is null,'',Gras) & ') "
                str = str & " Prot(' & iif(Proteine is null,'',Proteine)  & ') "
                str = str & " CCS(' & iif(CCS is null,'',CCS)  & ') "
                str = str & " Uree(' & iif(Uree is null,'',Uree) & ') "
                str = str & " Poids(' & iif(poids is null,'',poids) & ') "
                str = str & " Haut(' & iif(Hauteur is null,'',Hauteur) & ')' "
                str = str & "  as [info] , dateP as [dt] "
                str = str & " "
                str = str & "FROM Production where ([Production].[RAnID]=?) "
                NbParametres = NbParametres + 1
            End If
            If Type = TYPE_DOSSIER.TOUT Then
                str = str & " order by [dt] , eve  "
            ElseIf Type = TYPE_DOSSIER.DONNEES_PRODUCTION Then

            End If
            Dim myDS As DataSet
            Dim CmdDSA As OleDbCommand
            Dim odcommand As OleDbCommandBuilder

            Conn = ClassDSAConnextion.ConnectFichierTroupeauDSA(leTroup)

            myDS = New DataSet
            CmdDSA = New OleDbCommand(str, Conn)
            odcommand = New OleDbCommandBuilder
            ' The list is cleared before the connection opens, so a failed query leaves it empty
            ' and not stale.
            Items.Clear()

            Conn.Open()
            Dim Cmd As New OleDbCommand(str, Conn)
            For NumParametre As Integer = 1 To NbParametres
                ' OLE DB binds parameters by position, so the names are ignored and the same
                ' animal id goes into every "?".
                Cmd.Parameters.AddWithValue("@ranid" & NumParametre, vaani)
            Next
            Dim DsaReader As OleDbDataReader = Cmd.ExecuteReader
            Do While DsaReader.Read()
                ' The "^" separates date and code from the info text. The selection, drawing and
                ' placement methods all split on it.
                Me.Items.Add(DsaReader(0) & " " & DsaReader(1) & "^" & DsaReader(2))

            Loop

            DsaReader.Close()
            Conn.Close()
            DsaReader = Nothing
            Cmd = Nothing

            Me.Items.Add(Microsoft.VisualBasic.Strings.Format(Date.Today, "dd-MM-yyyy") & " ^")
            ' Selecting the appended today row leaves the view at the end of the history. It also
            ' triggers any handler attached to selection changes.
            Me.SelectedIndex = Me.Items.Count - 1
            Me.Enabled = True
            Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.Source & " error dans la procedure dossier()", MsgBoxStyle.Critical)
            Outils.ErrorLOG(ex.Message & ex.Source & " Error dans la procedure dossier()")
        Finally
            If Conn IsNot Nothing Then Conn.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Needs a selected row, because SelectedIndex -1 would throw on the Items lookup. For
    ''' "23-10-1999 NAIS^abc", InfoDate is "23-10-1999 NAIS" and DateEvenement takes its second
    ''' space-separated piece, the code "NAIS". Evenement is "abc", and both go to
    ''' AffichierInfoCode.
    ''' </summary>
    Public Sub Interne_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Shared across all instances, so the most recent selection in any of these lists
        ' overwrites it. Handlers of PlacerDansUneVie read it after the event is raised.
        LigneDS = Items.Item(SelectedIndex)
        RaiseEvent PlacerDansUneVie(sender)
        Dim Evenement As String
        Dim InfoDate As String
        Dim DateEvenement As String

        InfoDate = Extraire(LigneDS, "^", 1)
        DateEvenement = Extraire(InfoDate, " ", 2)
        Evenement = Extraire(LigneDS, "^", 2)
        If LigneDS <> "" Then
            ClassInfoCodes.AffichierInfoCode(Evenement, DateEvenement)
        End If
        Refresh()
    End Sub
    ''' <summary>
    ''' Finds the row whose date and code equal fields 2 and 3 of ClassVie.LigneVie split on "@@".
    ''' If no row matches, the selection is left unchanged.
    ''' </summary>
    Public Sub PlacerDansDossierSante(ByVal sender As Object)
        Dim i As Integer
        Dim Code As String
        Dim ListString As String
        Dim datevie As String = Extraire(ClassVie.LigneVie, "@@", 2)
        Dim infovie As String = Extraire(ClassVie.LigneVie, "@@", 3)
        If Name.ToString <> "Sante" Then
            Visible = True
        End If

        ' LigneVie = 23-10-1999 //COumune //  1 //  NAIS //  3 
        ListString = Replace(Items.Item(SelectedIndex), " ", "^")

        ' /////////////// calcule la date //////////////////////////

        Code = Extraire(ListString, "^", 1)

        ' //////////// calcule le type information ///////////////////
        ListString = Extraire(ListString, "^", 2)
        ' Returning early when the current row already matches avoids reselecting it and raising
        ' selection events again.
        If Code = datevie And infovie = ListString Then Exit Sub

        ' The first exact match wins, so a duplicate date and code later in the list is never
        ' chosen.
        For i = 0 To Items.Count - 1
            ListString = Replace(Items.Item(i), " ", "^")

            ' /////////////// calcule la date //////////////////////////

            Code = Extraire(ListString, "^", 1)

            ' //////////// calcule le type information ///////////////////
            ListString = Extraire(ListString, "^", 2)
            If Code = datevie And infovie = ListString Then
                SelectedIndex = i
                Exit For
            End If

        Next

    End Sub
    ''' <summary>
    ''' Selects the first row dated within the 30 days before the life event. Both dates are
    ''' compared as ClassDSADate.DateToJulien numbers. For an event at 1000 the window is 970 to
    ''' 999, so the event's own day is excluded. Because rows are in date order, the earliest row in
    ''' the window is chosen, not the closest one.
    ''' </summary>
    Public Sub PlacerDansDossierSanteAprox(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer
        Dim Code As String
        Dim ListString As String
        Dim NumCode As Integer
        Dim datevie As String = Extraire(ClassVie.LigneVie, "@@", 2)
        Dim infovie As String = Extraire(ClassVie.LigneVie, "@@", 3)
        Dim dateevejulien As Integer
        dateevejulien = ClassDSADate.DateToJulien(datevie)

        ' LigneVie = 23-10-1999 //COumune //  1 //  NAIS //  3 

        ListString = Replace(Items.Item(SelectedIndex), " ", "^")

        ' /////////////// calcule la date //////////////////////////

        Code = Extraire(ListString, "^", 1)

        ' //////////// calcule le type information ///////////////////
        ListString = Extraire(ListString, "^", 2)
        If Code = datevie And infovie = ListString Then Exit Sub

        For i = 0 To Items.Count - 1
            ListString = Replace(Items.Item(i), " ", "^")

            ' /////////////// calcule la date //////////////////////////

            Code = Extraire(ListString, "^", 1)
            NumCode = ClassDSADate.DateToJulien(Code)
            If NumCode >= dateevejulien - 30 And NumCode < dateevejulien Then

                SelectedIndex = i
                ' Scrolls the chosen row to the top of the visible area as well as selecting it.
                TopIndex = i
                Exit For
            End If

        Next

    End Sub
    ''' <summary>
    ''' Splits each row by fixed positions: the date is characters 1 to 10 and the code runs from
    ''' character 12 up to the "^". For the today row "dd-MM-yyyy ^" the code is empty.
    ''' </summary>
    Public Sub Interne_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        DrawMode = DrawMode.OwnerDrawFixed
        e.DrawBackground()
        If e.Index < 0 Then Exit Sub
        Dim DateString As String
        Dim ColDate As String
        Dim LigneAdate As String
        Dim Month As Integer
        Dim Champ As String
        Dim Position As Integer
        Dim InfoX As Integer
        Dim CoulTxt As Brush
        Dim CoulDate As Brush
        Dim hh As Integer
        Dim Info As String
        Dim Evenement As String
        Dim Codage As String
        Dim lefont As Font
        lefont = e.Font
        hh = InStr(Items.Item(e.Index), "^")
        Evenement = ""
        Codage = ""
        DateString = Mid(Items.Item(e.Index), 1, 10)
        Evenement = Mid(Items.Item(e.Index), 12, hh - 1 - 11)
        Codage = Mid(Items.Item(e.Index), hh + 1, 300)

        CoulTxt = Brushes.Black
        ' The third "-" field of dd-mm-yyyy is the year, so date colour alternates by the year's
        ' parity. For example, 1999 is drawn in black and 2000 in brown.
        Month = Extraire(DateString, "-", 3)
        If Month Mod 2 = 0 Then
            CoulDate = Brushes.Brown
        Else
            CoulDate = Brushes.Black
        End If
        If SelectedIndex = e.Index Then
            CoulTxt = Brushes.White
            CoulDate = Brushes.White
        End If

        e.Graphics.DrawString(DateString, lefont, CoulDate, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))

        ' =============== on dessine l'evenement  ==================

        Select Case Evenement
            Case "VELA" : CoulTxt = Brushes.Yellow
            Case "SAILF" : CoulTxt = Brushes.Blue
            Case "AVOR" : CoulTxt = Brushes.Yellow
            Case "TAR" : CoulTxt = Brushes.Purple
            Case "NAIS" : CoulTxt = Brushes.LimeGreen
            Case "ELIM" : CoulTxt = Brushes.Red
            ' Select Case takes the first matching branch. If Module1.EveEnEvidance equals one of
            ' the codes listed above it, that code keeps its own colour and not magenta.
            Case Module1.EveEnEvidance : CoulTxt = Brushes.Magenta
            Case "SAIL" : CoulTxt = Brushes.Blue
            Case "GST" : CoulTxt = Brushes.Blue
            Case "NGST" : CoulTxt = Brushes.Black
            Case "VACC" : CoulTxt = Brushes.Gray
            Case "EXC" : CoulTxt = Brushes.LightSeaGreen
            Case "RX" : CoulTxt = Brushes.Red
            Case "CHIN" : CoulTxt = Brushes.Maroon
            Case "MAMM" : CoulTxt = Brushes.Orange
            Case "CHAL" : CoulTxt = Brushes.Cyan
        End Select

        Using police As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            e.Graphics.DrawString(Evenement, police, CoulTxt, New RectangleF(e.Bounds.X + 75, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        End Using

        ' ======= on dessine l'information  ===============

        CoulTxt = Brushes.Black
        ' A trailing "\" ends the last field, so every field is consumed by the loop. Production
        ' rows contain no "\" or "|", so each one is drawn as a single value.
        LigneAdate = Codage & "\"
        Position = InStr(LigneAdate, "\")
        InfoX = e.Bounds.X + 130

        Do Until Position <= 0 Or LigneAdate = ""
            Champ = Mid(LigneAdate, 1, Position - 1)

            LigneAdate = Mid(LigneAdate, Position + 1, 300)
            ' A field like "T|38" is drawn as a label "T: " followed by the value "38". A field
            ' with no "|" is drawn as a value only.
            Position = InStr(Champ, "|")
            CoulTxt = Brushes.Blue
            If Position > 0 Then
                Info = Mid(Champ, 1, Position - 1)
                If Info = Module1.CodeS_enEvidence Then
                    CoulTxt = Brushes.Red
                    Using police As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
                        e.Graphics.DrawString(Info & ": ", police, CoulTxt, New RectangleF(e.Bounds.X + InfoX, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                    End Using
                Else
                    ' A label that is not highlighted is drawn in Crimson first and then redrawn
                    ' in blue with the list font at the same spot.
                    Using police As New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
                        e.Graphics.DrawString(Info & ": ", police, Brushes.Crimson, New RectangleF(e.Bounds.X + InfoX, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                    End Using
                    e.Graphics.DrawString(Info & ": ", e.Font, CoulTxt, New RectangleF(e.Bounds.X + InfoX, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                End If
                Info = Info & ": "
                ' The x position grows by a rough 8 pixels per label character. For "T: " that is
                ' 3×8 = 24.
                InfoX = InfoX + Len(Info) * 8
                CoulTxt = Brushes.GhostWhite
                If SelectedIndex = e.Index Then CoulTxt = Brushes.White
                Info = Mid(Champ, Position + 1, 300)
                Champ = Info
            End If

            Info = Champ
            If Info = Module1.CodeS_enEvidence Then
                CoulTxt = Brushes.Red
                Using police As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
                    e.Graphics.DrawString(Info, police, CoulTxt, New RectangleF(e.Bounds.X + InfoX, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                End Using
            Else
                e.Graphics.DrawString(Info, e.Font, CoulTxt, New RectangleF(e.Bounds.X + InfoX, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            End If
            ' Values advance 10 pixels per character plus 10 pixels of padding. For "38" that is
            ' 2×10+10 = 30.
            InfoX = InfoX + Len(Info) * 10 + 10
            Position = InStr(LigneAdate, "\")
        Loop
        e.DrawFocusRectangle()
    End Sub
    ''' <summary>
    ''' Key value 27 is Escape. Both Escape and Ctrl+D only move the focus to the list.
    ''' </summary>
    Private Sub KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyValue = CDbl("27") Then

            Focus()
        End If

        If e.Control = True And e.KeyCode = Keys.D Then
            Focus()
        End If
    End Sub
End Class
