Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Windows.Forms

Partial Module ModuleRapport

#Region "Impression de rapport"

    ''' <summary>
    ''' Resets the pagination state, builds a PrintDocument named "DSALP-" plus Titre_Rapp and shows
    ''' lePrintDialog. Only on OK does it attach a page handler chosen by NomDAS and print. Heat
    ''' reports ("ChalVache", "ChalTaure") go to Chaleur_PrintPage and every other report goes to
    ''' pd_PrintPage. Cancelling prints nothing. Any exception is shown in a message box and not
    ''' rethrown.
    ''' </summary>
    Public Sub Imprimer(ByVal cbpages As System.Windows.Forms.ComboBox, ByVal sender As Object, ByVal e As System.EventArgs)
        ' Page counters are reset here so each job starts on page 1 with 36 lines per page,
        ' whatever a previous job left behind.
        LigneParPage = 36
        NoDePage = 1
        IndRowIMP = 1
        ' For the "patlq" report, row reading starts at index 0 instead of 1.
        If CBool(NomDAS = "patlq") Then IndRowIMP = 0
        Try
            printFont = New System.Drawing.Font("Arial", 10)
            Dim pd As New PrintDocument

            pd.DocumentName = "DSALP-" & Titre_Rapp

            ' The document is attached before ShowDialog so that the printer and settings picked
            ' in the dialog are written into pd.PrinterSettings.
            lePrintDialog.Document = pd

            If CBool(lePrintDialog.ShowDialog = DialogResult.OK) Then

                ' The handler is added to a fresh PrintDocument after OK, so each job has exactly
                ' one PrintPage handler.
                If CBool(NomDAS = "ChalVache") Or CBool(NomDAS = "ChalTaure") Then
                    AddHandler pd.PrintPage, AddressOf Chaleur_PrintPage
                Else
                    AddHandler pd.PrintPage, AddressOf pd_PrintPage
                End If
                ' Print raises PrintPage once per page until the handler leaves HasMorePages
                ' false.
                pd.Print()
            End If

        Catch ex As Exception
            ' Errors from font creation, the dialog or printing end here, and the job is
            ' abandoned.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

#End Region

#Region "Impression des Calendriers par Troupeau"

    ''' <summary>
    ''' PrintPage handler that draws one calendar page: frame, title, footer, weekday header and a
    ''' 6×7 grid of cells 100 wide and 159 high. It merges the cow and heifer tables and projects
    ''' each animal's day numbers forward in 21-day steps. Each result is stored as
    ''' "cell?day?code:label", and each visible day cell then draws the entries that pass the
    ''' month's date filters. ev.HasMorePages is never set, so a job yields one page.
    ''' </summary>
    Sub CalendrierLorroniaPrint(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        printFont = New System.Drawing.Font("Arial", 10)
        printcal = New System.Drawing.Font("Arial", 8)

        Dim g As Graphics

        Dim CodeVache As String
        Dim PrecCodeVache As String
        Dim Stylo As System.Drawing.Pen
        Dim BrushVache As System.Drawing.SolidBrush
        Dim valClé As String

        Dim Chal1Valeur As String
        Dim Chal2Valeur As String
        Dim Chal3Valeur As String
        Dim Chal4Valeur As String
        Dim Chal5Valeur As String
        Dim Chal6Valeur As String

        Dim champUn As String
        Dim LngCompteurOvuleTrouv As Integer
        Dim DateEvenementNext As String
        Dim ValJournaliere As Integer
        Dim LngJuli As Integer

        Dim Chal1 As String
        Dim Chal2 As String
        Dim Chal3 As String
        Dim Chal4 As String
        Dim Chal5 As String
        Dim Chal6 As String

        Dim Joursss As String
        Dim MoisJuste As String
        Dim monMois As String
        Dim Dslsl As String

        Dim moisDebJuli As Integer
        Dim debVache As Integer
        Dim moiDeb As Integer
        Dim DatadeDebut As Integer
        Dim JoursOuvresSemaine As Integer
        Dim moisDebJuliTauress As Integer
        Dim debVacheSv As Integer
        Dim moiFinJuli As Integer
        Dim DatadeFin As Integer

        Dim DateEvent As Date

        Dim LargeurLigneRect As Integer
        Dim CompteurJours As Integer

        Dim MesValeurs As String
        Dim Extraire2 As String
        Dim Extraire3 As String
        Dim Extraire4 As String
        Dim Extraire5 As String
        Dim Extraire6 As String
        Dim Extraire7 As String

        Dim Jj As Integer
        Dim CompteurMoisPrint As Integer
        Dim ZonePleine As Integer
        Dim debmoisCalendrier As Integer
        Dim moisDebJuliSv As Integer
        Dim finMoisCalendrier As Integer
        Dim finVacheSv As Integer

        Dim X As Single
        Dim listeEntete As String
        Dim reste As Integer
        Dim moiDebPrint As String
        Dim YYMoisTaure As String
        Dim Moistauress As Date
        Dim Moishdeb As Integer
        Dim Moishfin As Integer
        Dim LigneCalendrierMois As Integer
        Dim PremierDuMois As Date

        ' Title font for the "RÉSUMÉ DE VISITE" heading.
        Dim fontTitre As New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold)
        Dim Petitfont As New System.Drawing.Font("Small font", 7)

        g = ev.Graphics

        Dim fontCalendriers As System.Drawing.Font
        Dim GrisSv As Integer
        Dim TableResulEntier() As String
        Dim Y As Single
        Dim LigneCalendrierMoisComparaison As Integer
        Dim LargeurLigneRectLg As Integer
        ' The grid origin is (50, 50). Columns and rows below are offsets from XrectDeb and
        ' YPosDebut.
        Dim XrectDeb As Integer = 50
        Dim PosXrect As Single
        Dim PosXrectFin As Single
        Dim YPosDebut As Integer = 50

        ' Grid width 700 fits 7 columns of 100. Height 950 is close to 6 rows of 159 (954).
        LargeurLigneRectLg = 700
        LargeurLigneRect = 950

        '-----------------------[TODAY]

        Joursss = Format(Date.Today, "dd")
        ' Today's day of month as text, e.g. "07".
        Dslsl = Joursss
        moiDebPrint = Format(Date.Today, "MM")

        Dim PosXliglabel As Single
        Dim YrectDeb As Single
        Dim PoslabelY As Single

        Dim AnneDate As String = Format(Date.Today, "yyyy")
        monMois = Format(Date.Today, "dddd")

        '----------------------Calcul du deuxieme mois
        Dim YMois As Integer = Date.Now.Year
        Dim YYYYMois As String

        ' Day count of the current month. For QuelMois 2 it is later replaced by next month's
        ' count.
        Moishdeb = Date.DaysInMonth(YMois, Date.Now.Month)
        Moistauress = Date.Now
        ' AddMonths clamps the day (Jan 31 becomes Feb 28 or 29). Only the month and year of this
        ' value are used.
        Moistauress = Moistauress.AddMonths(1)

        ' Day part "01" used to build the first day of next month as text.
        MoisJuste = "01"
        YYMoisTaure = Format(Moistauress, "MM")
        YYYYMois = Format(Moistauress, "yyyy")

        Moishfin = Date.DaysInMonth(Moistauress.Year, Moistauress.Month)

        ' Days remaining in the month subtracted from 21. On the 20th of a 31-day month: 21 - (31
        ' - 20) = 10. The result is clamped at 0 below.
        reste = 21 - (Date.DaysInMonth(Date.Now.Year, Date.Now.Month) - CDbl(Dslsl)) ' Nbre de jours nécessaires pour aller a la phase active'
        If CBool(reste < 0) Then reste = 0

        ' Day number, from ClassDSADate.DateToJulien, of the first day of next month, passed as a
        ' "dd-MM-yyyy" string.
        debVache = ClassDSADate.DateToJulien(MoisJuste & "-" & YYMoisTaure & "-" & YYYYMois) ' premier mois du calendrier
        debVacheSv = debVache + 41
        ' DatadeDebut..DatadeFin is a 21-day window starting today, the same length as the step
        ' used to project events.
        DatadeDebut = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))
        DatadeFin = DatadeDebut + 20

        ' Outer frame of the grid.
        g.DrawRectangle(Pens.Black, New Rectangle(XrectDeb, YPosDebut, LargeurLigneRectLg, LargeurLigneRect))

        fontCalendriers = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        ' Footer at y 1000: herd name on the left, print date in the middle and month name on the
        ' right.
        g.DrawString(cTrou.NomTroupeau, fontCalendriers, Brushes.Black, XrectDeb, 1000)

        ' Title and footer month follow QuelMois: the current month for 1, next month otherwise.
        If CBool(QuelMois = 1) Then
            g.DrawString("RÉSUMÉ DE VISITE (" & Format(Date.Today, "MMMM") & ")", fontTitre, Brushes.Black, XrectDeb, 12)
            g.DrawString(Format(Date.Today, "MMMM").ToUpper, fontCalendriers, Brushes.Black, 650, 1000)
        Else
            g.DrawString("RÉSUMÉ DE VISITE (" & Format(Moistauress, "MMMM") & ")", fontTitre, Brushes.Black, XrectDeb, 12)
            g.DrawString(Format(Moistauress, "MMMM").ToUpper, fontCalendriers, Brushes.Black, 650, 1000)
        End If

        g.DrawString(Format(Date.Today, "dd-MM-yyyy"), fontCalendriers, Brushes.Black, 350, 1000)

        PosXliglabel = 0
        GrisSv = 0
        ' X is the left end of the header underline. Y is its height.
        X = 50 ' pour le positionnement des jours de la semaine.
        Y = 65 ' Pour le positionnement des dates en fonction des jours de la semaine

        Stylo = New System.Drawing.Pen(Color.Black, 1)

        YrectDeb = 50
        PoslabelY = 65

        ' First day of the current month, the default month shown in the grid.
        PremierDuMois = CDate(Format(CDate("01-" & moiDebPrint & "-" & AnneDate), "dd-MM-yyyy"))
        ' In "01-MM-yyyy", the "01" is copied literally, so this is the day number of the first of
        ' the current month.
        moisDebJuli = ClassDSADate.DateToJulien(Format(Date.Today, "01-MM-yyyy")) ' juli du premier jr du mois

        ' For next month, the grid's first day and day count both switch. moisDebJuli is re-based
        ' further down.
        If CBool(QuelMois = 2) Then
            PremierDuMois = CDate(Format(CDate("01-" & YYMoisTaure & "-" & YYYYMois), "dd-MM-yyyy"))
            Moishdeb = Moishfin
        End If

        ' DayOfWeek runs from Sunday = 0 to Saturday = 6. Since the grid starts on Sunday, this is
        ' the number of empty leading cells. A month starting on Wednesday gives 3, so day 1 falls
        ' in cell 4.
        JoursOuvresSemaine = PremierDuMois.DayOfWeek
        debmoisCalendrier = moisDebJuli
        ' Example: a 30-day month gives finMoisCalendrier = moisDebJuli + 29.
        finMoisCalendrier = debmoisCalendrier + (Moishdeb - 1)
        ' After this shift, a day number d maps to cell d - moisDebJuli + 1. With an offset of 3,
        ' the first of the month lands in cell 4.
        moisDebJuli = moisDebJuli - JoursOuvresSemaine
        ' Day number of cell 42, the last cell of the six-week grid.
        moisDebJuliTauress = moisDebJuli + 41

        moiDeb = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))

        ' Today is clamped up to the first day of the month. Past the month it becomes 99999, which is
        ' above every day number in range, so the date filters below match nothing.
        If CBool(moiDeb < debmoisCalendrier) Then moiDeb = debmoisCalendrier ' S'il est ou avant le premier du premier mois
        If CBool(moiDeb > finMoisCalendrier) Then moiDeb = 99999 ' sil depasse le dernier jour

        ' End of the 21-day display window for heat entries, measured from moiDeb.
        moiFinJuli = moiDeb + 20 ' le dernier Jour du calendier

        moisDebJuliSv = debVache
        ' Last day of next month; for a 30-day month, first day + 29.
        finVacheSv = moisDebJuliSv + (Moishfin - 1)

        ' Re-bases next month's first day by the grid's leading-cell offset. For QuelMois 2,
        ' moisDebJuli = debVache - 1 then puts the first of next month in cell offset + 1.
        debVache = debVache - (JoursOuvresSemaine - 1)

        debVacheSv = debVache + 41

        ' If the 21-day window runs past the month's last day, the next-month window becomes the
        ' first of next month through moiFinJuli. The current-month window is clipped at month
        ' end.
        If CBool(moiFinJuli > finMoisCalendrier) Then ' Permet de détecter le passage a un autre mois pendant l'impression du mois
            DatadeDebut = moisDebJuliSv
            DatadeFin = moiFinJuli
            moiFinJuli = finMoisCalendrier
        End If

        ' This assignment makes TableResul refer to the cow array itself. The first ReDim Preserve
        ' below then allocates a new array, so TableResulVACHE is not grown.
        ReDim TableResul(0)
        TableResul = TableResulVACHE

        ' Heifer rows are appended from index 1 onward, each after the cow table's last index.
        ' With a cow upper bound of 5 and heifer indexes 1..3, they go to 6..8.
        For Jj = TableResulTAURE.GetLowerBound(0) + 1 To TableResulTAURE.GetUpperBound(0)
            ReDim Preserve TableResul(TableResulVACHE.GetUpperBound(0) + Jj)
            TableResul(TableResulVACHE.GetUpperBound(0) + Jj) = TableResulTAURE(Jj)
        Next
        ' Sorting orders rows by their leading text. The code check below skips only a row whose
        ' code equals the code of the row just before it.
        Array.Sort(TableResul)

        CodeVache = ""
        PrecCodeVache = ""

        ' Entries start at index 1, leaving index 0 of TableResulEntier empty. The drawing loop
        ' also starts at lower bound + 1.
        LigneCalendrierMois = 1

        ' For next month, cells are numbered from next month's grid start, and projection starts
        ' at DatadeDebut (today, or the first of next month if the window crossed).
        If CBool(QuelMois = 2) Then
            moisDebJuli = debVache - 1
            moiDeb = DatadeDebut
        End If

        For Jj = TableResul.GetLowerBound(0) + 1 To TableResul.GetUpperBound(0)

            '-- Extraire la cellule entiere numero 1
            MesValeurs = Extraire(TableResul(Jj), "|", 1)

            CodeVache = Extraire(MesValeurs, "\", 2) ' Extraire le code Vache, Deuxieme element
            champUn = Extraire(MesValeurs, "\", 5)

            ' Only the first row of each run of equal animal codes produces entries.
            If CBool(CodeVache <> PrecCodeVache) Then
                PrecCodeVache = CodeVache

                ' Fields 2 to 7 each give a day number and a label. Labels are padded with five
                ' spaces, so they never equal "CHAL" or "X" in the filters.
                Extraire2 = Extraire(TableResul(Jj), "|", 2)
                Chal1 = Extraire(Extraire2, "\", 1)
                Chal1Valeur = Extraire(Extraire2, "\", 2) & "     "

                Extraire3 = Extraire(TableResul(Jj), "|", 3)
                Chal2 = Extraire(Extraire3, "\", 1)
                Chal2Valeur = Extraire(Extraire3, "\", 2) & "     "

                Extraire4 = Extraire(TableResul(Jj), "|", 4)
                Chal3 = Extraire(Extraire4, "\", 1)
                Chal3Valeur = Extraire(Extraire4, "\", 2) & "     "

                Extraire5 = Extraire(TableResul(Jj), "|", 5)
                Chal4 = Extraire(Extraire5, "\", 1)
                Chal4Valeur = Extraire(Extraire5, "\", 2) & "     "

                Extraire6 = Extraire(TableResul(Jj), "|", 6)
                Chal5 = Extraire(Extraire6, "\", 1)
                Chal5Valeur = Extraire(Extraire6, "\", 2) & "     "

                Extraire7 = Extraire(TableResul(Jj), "|", 7)
                Chal6 = Extraire(Extraire7, "\", 1)
                Chal6Valeur = Extraire(Extraire7, "\", 2) & "     "

                ' A non-numeric field becomes the sentinel "99999", meaning no event, and is
                ' skipped below.
                If CBool(Not IsNumeric(Chal1)) Then Chal1 = "99999"
                If CBool(Not IsNumeric(Chal2)) Then Chal2 = "99999"
                If CBool(Not IsNumeric(Chal3)) Then Chal3 = "99999"
                If CBool(Not IsNumeric(Chal4)) Then Chal4 = "99999"
                If CBool(Not IsNumeric(Chal5)) Then Chal5 = "99999"
                If CBool(Not IsNumeric(Chal6)) Then Chal6 = "99999"

                'Déterminer la position de la ligne..
                PosXliglabel = Y + (GrisSv * 15)

                'condition Chaleur Normale
                ValJournaliere = Extraire(MesValeurs, "\", 4)

                ' When subfield 4 is 0, the value falls back in turn to Chal1, Chal2, Chal3 and
                ' Chal4, keeping the first that is set.
                If CBool(ValJournaliere = "0") Then
                    ValJournaliere = Chal1
                    If CBool(ValJournaliere = "99999") Then
                        ValJournaliere = Chal2
                        If CBool(ValJournaliere = "99999") Then
                            ValJournaliere = Chal3
                            If CBool(ValJournaliere = "99999") Then
                                ValJournaliere = Chal4
                                If CBool(ValJournaliere = "99999") Then
                                    ValJournaliere = Chal5
                                    If CBool(ValJournaliere = "99999") Then
                                        ValJournaliere = Chal6
                                    Else
                                        ValJournaliere = "0"
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' If only the sentinel is left, the value becomes 0. That maps to cell 1 -
                    ' moisDebJuli, a number far outside 1..42, so it is never drawn.
                    If CBool(ValJournaliere = "99999") Then
                        ValJournaliere = "0"
                    End If
                End If

                LngJuli = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))

                DateEvent = Date.Now

                '----Extraire les Quantieme pour les ajuster par rapport au juliens des mois
                If ValJournaliere <> "0" Then
                    ' Steps forward a cycle at a time until the day reaches moiDeb, at most 31
                    ' times. A value 50 days before moiDeb needs 3 steps and lands 13 days after
                    ' it.
                    LngCompteurOvuleTrouv = 0
                    While CBool(ValJournaliere < moiDeb)
                        ValJournaliere = ValJournaliere + 21
                        LngCompteurOvuleTrouv = LngCompteurOvuleTrouv + 1
                        If CBool(LngCompteurOvuleTrouv > 30) Then Exit While
                    End While
                End If

                ' The projected day number is kept for the date-range filters. The cell index is
                ' derived from it next.
                DateEvenementNext = CStr(ValJournaliere)
                ' Example: with moisDebJuli = first - 3, an event on the 10th gives 9 + 3 + 1 =
                ' 13, which is cell 13, where day 10 is printed.
                ValJournaliere = ValJournaliere - moisDebJuli + 1 '(On décale le nombre de jour du premier de mois)

                champUn = Extraire(MesValeurs, "\", 5)
                ' S becomes "CHAL*"; C, P and E become "CHAL"; X and any other letter keep the raw
                ' letter.
                Select Case Extraire(MesValeurs, "\", 5)
                    Case "S"
                        champUn = "CHAL*"
                    Case "C"
                        champUn = "CHAL"
                    Case "P"
                        champUn = "CHAL"
                    Case "E"
                        champUn = "CHAL"
                    Case "X"
                End Select

                ' The array grows by one slot per stored entry.
                ReDim Preserve TableResulEntier(LigneCalendrierMois) '+ 1 Ligne quand meme pour la premiere entrée. 

                ' Entry layout: cell index ? projected day number ? code:label. Drawing splits on
                ' "?" and ":".
                TableResulEntier(LigneCalendrierMois) = ValJournaliere.ToString & "?" & DateEvenementNext & "?" & CodeVache & ":" & champUn
                LigneCalendrierMois = LigneCalendrierMois + 1

                ' Each set heat field is projected the same way but capped at 14 steps of 21 days.
                ' It is stored with its own padded label, so it passes the non-CHAL filter.
                If Not CBool(Chal1 = "99999") Then

                    '----Extraire les Quantieme pour les ajuster par rapport au juliens des mois
                    LngCompteurOvuleTrouv = 0
                    While CBool(Chal1 < moiDeb)
                        Chal1 = Chal1 + 21
                        LngCompteurOvuleTrouv = LngCompteurOvuleTrouv + 1
                        If CBool(LngCompteurOvuleTrouv > 13) Then Exit While
                    End While

                    ValJournaliere = Chal1
                    Chal1 = Chal1 - moisDebJuli + 1 '(On décale le nombre de jour du premier de mois)

                    ReDim Preserve TableResulEntier(LigneCalendrierMois)

                    TableResulEntier(LigneCalendrierMois) = Chal1.ToString & "?" & CStr(ValJournaliere) & "?" & CodeVache & ":" & Chal1Valeur
                    LigneCalendrierMois = LigneCalendrierMois + 1

                End If

                ' Second heat field, same projection and entry layout.
                If Not CBool(Chal2 = "99999") Then

                    '----Extraire les Quantieme pour les ajuster par rapport au juliens des mois
                    LngCompteurOvuleTrouv = 0
                    While CBool(Chal2 < moiDeb)
                        Chal2 = Chal2 + 21
                        LngCompteurOvuleTrouv = LngCompteurOvuleTrouv + 1
                        If CBool(LngCompteurOvuleTrouv > 13) Then Exit While
                    End While

                    ValJournaliere = Chal2
                    Chal2 = Chal2 - moisDebJuli + 1 '(On décale le nombre de jour du premier de mois)

                    ReDim Preserve TableResulEntier(LigneCalendrierMois)

                    TableResulEntier(LigneCalendrierMois) = Chal2.ToString & "?" & CStr(ValJournaliere) & "?" & CodeVache & ":" & Chal2Valeur
                    LigneCalendrierMois = LigneCalendrierMois + 1

                End If

                ' Third heat field.
                If Not CBool(Chal3 = "99999") Then

                    '----Extraire les Quantieme pour les ajuster par rapport au juliens des mois
                    LngCompteurOvuleTrouv = 0
                    While CBool(Chal3 < moiDeb)
                        Chal3 = Chal3 + 21
                        LngCompteurOvuleTrouv = LngCompteurOvuleTrouv + 1
                        If CBool(LngCompteurOvuleTrouv > 13) Then Exit While
                    End While

                    ValJournaliere = Chal3
                    Chal3 = Chal3 - moisDebJuli + 1 '(On décale le nombre de jour du premier de mois)

                    ReDim Preserve TableResulEntier(LigneCalendrierMois)

                    TableResulEntier(LigneCalendrierMois) = Chal3.ToString & "?" & CStr(ValJournaliere) & "?" & CodeVache & ":" & Chal3Valeur
                    LigneCalendrierMois = LigneCalendrierMois + 1

                End If

                ' Fourth heat field.
                If Not CBool(Chal4 = "99999") Then

                    '----Extraire les Quantieme pour les ajuster par rapport au juliens des mois
                    LngCompteurOvuleTrouv = 0
                    While CBool(Chal4 < moiDeb)
                        Chal4 = Chal4 + 21
                        LngCompteurOvuleTrouv = LngCompteurOvuleTrouv + 1
                        If CBool(LngCompteurOvuleTrouv > 13) Then Exit While
                    End While

                    ValJournaliere = Chal4
                    Chal4 = Chal4 - moisDebJuli + 1 '(On décale le nombre de jour du premier de mois)

                    ReDim Preserve TableResulEntier(LigneCalendrierMois)

                    TableResulEntier(LigneCalendrierMois) = Chal4.ToString & "?" & CStr(ValJournaliere) & "?" & CodeVache & ":" & Chal4Valeur
                    LigneCalendrierMois = LigneCalendrierMois + 1

                End If

                ' Fifth heat field.
                If Not CBool(Chal5 = "99999") Then

                    '----Extraire les Quantieme pour les ajuster par rapport au juliens des mois
                    LngCompteurOvuleTrouv = 0
                    While CBool(Chal5 < moiDeb)
                        Chal5 = Chal5 + 21
                        LngCompteurOvuleTrouv = LngCompteurOvuleTrouv + 1
                        If CBool(LngCompteurOvuleTrouv > 13) Then Exit While
                    End While

                    ValJournaliere = Chal5
                    Chal5 = Chal5 - moisDebJuli + 1 '(On décale le nombre de jour du premier de mois)

                    ReDim Preserve TableResulEntier(LigneCalendrierMois)

                    TableResulEntier(LigneCalendrierMois) = Chal5.ToString & "?" & CStr(ValJournaliere) & "?" & CodeVache & ":" & Chal5Valeur
                    LigneCalendrierMois = LigneCalendrierMois + 1
                End If

                ' Sixth and last heat field. One animal can add up to seven entries.
                If Not CBool(Chal6 = "99999") Then

                    '----Extraire les Quantieme pour les ajuster par rapport au juliens des mois
                    LngCompteurOvuleTrouv = 0
                    While CBool(Chal6 < moiDeb)
                        Chal6 = Chal6 + 21
                        LngCompteurOvuleTrouv = LngCompteurOvuleTrouv + 1
                        If CBool(LngCompteurOvuleTrouv > 13) Then Exit While
                    End While

                    ValJournaliere = Chal6
                    Chal6 = Chal6 - moisDebJuli + 1 '(On décale le nombre de jour du premier de mois)

                    ReDim Preserve TableResulEntier(LigneCalendrierMois)

                    TableResulEntier(LigneCalendrierMois) = Chal6.ToString & "?" & CStr(ValJournaliere) & "?" & CodeVache & ":" & Chal6Valeur
                    LigneCalendrierMois = LigneCalendrierMois + 1
                End If

            End If

        Next

        '-----------------------------Positionnement des jours des semaines ( entete +lignes verticales)

        g.DrawLine(Stylo, X, PoslabelY, LargeurLigneRectLg + 50, PoslabelY)

        BrushVache = New System.Drawing.SolidBrush(Color.LightGray)

        ' Names run from Sunday to match DayOfWeek = 0 in the first column.
        listeEntete = "dimanche,lundi,mardi,mercredi,jeudi,vendredi,samedi"

        PosXrect = XrectDeb
        For CompteurJours = 1 To 7

            ' Each name is drawn 17 units above the grid top. Vertical separators at x 150..750
            ' run down to y 1000; the one at 750 sits on the frame's right edge.
            g.DrawString(CStr(Extraire(listeEntete, ",", CompteurJours)), fontCalendriers, Brushes.Black, PosXrect, YrectDeb - 17)
            PosXrect = (CompteurJours * 100) + XrectDeb
            PosXrectFin = (CompteurJours * 100) + XrectDeb
            g.DrawLine(Stylo, PosXrect, YrectDeb, PosXrectFin, 1000)

        Next

        PosXrect = XrectDeb
        ZonePleine = 0

        ' 42 cells give six weeks, enough for any offset plus up to 31 days.
        For CompteurJours = 1 To 42

            LigneCalendrierMoisComparaison = 1
            'grille dates calendrier
            Select Case CompteurJours
                ' Row tops are 50 + 159 × (row - 1).
                Case 1, 2, 3, 4, 5, 6, 7
                    YrectDeb = YPosDebut

                Case 8, 9, 10, 11, 12, 13, 14
                    YrectDeb = 159 + YPosDebut

                Case 15, 16, 17, 18, 19, 20, 21
                    YrectDeb = 318 + YPosDebut

                Case 22, 23, 24, 25, 26, 27, 28
                    YrectDeb = 477 + YPosDebut

                Case 29, 30, 31, 32, 33, 34, 35
                    YrectDeb = 636 + YPosDebut

                Case 36, 37, 38, 39, 40, 41, 42
                    YrectDeb = 795 + YPosDebut

            End Select
            Select Case CompteurJours

                ' Column lefts are 50 + 100 × (column - 1).
                Case 1, 8, 15, 22, 29, 36
                    PosXrect = XrectDeb
                Case 2, 9, 16, 23, 30, 37
                    PosXrect = 100 + XrectDeb
                Case 3, 10, 17, 24, 31, 38
                    PosXrect = 200 + XrectDeb
                Case 4, 11, 18, 25, 32, 39
                    PosXrect = 300 + XrectDeb
                Case 5, 12, 19, 26, 33, 40
                    PosXrect = 400 + XrectDeb
                Case 6, 13, 20, 27, 34, 41
                    PosXrect = 500 + XrectDeb
                Case 7, 14, 21, 28, 35, 42
                    PosXrect = 600 + XrectDeb

            End Select
            ' Text is inset one unit from the cell's left line.
            PosXrect = PosXrect + 1

            ' Only cells offset + 1 through offset + days get a day number. ZonePleine counts
            ' 1..days; an offset of 3 and 30 days fill cells 4..33.
            If CBool(CompteurJours > JoursOuvresSemaine) AndAlso CBool(CompteurJours <= Moishdeb + JoursOuvresSemaine) Then ' Si la zone du calendrier est entre le premier element du mois et seulement jusqu'à la fin de ce mois alors imprimer

                ZonePleine = ZonePleine + 1
                g.DrawString(ZonePleine.ToString, fontCalendriers, Brushes.Black, PosXrect + 2, YrectDeb)

                ' TableResulEntier stays Nothing when no row produced an entry.
                If TableResulEntier IsNot Nothing Then
                    ' LigneCalendrierMois is reused here as the loop index; its earlier count is
                    ' no longer needed.
                    For LigneCalendrierMois = TableResulEntier.GetLowerBound(0) + 1 To TableResulEntier.GetUpperBound(0)

                        If CBool(CInt(Extraire(TableResulEntier(LigneCalendrierMois), "?", 1)) = CompteurJours + 0) Then

                            ValJournaliere = Extraire(TableResulEntier(LigneCalendrierMois), "?", 2)
                            MesValeurs = Extraire(TableResulEntier(LigneCalendrierMois), "?", 3)
                            ' The label after ":" decides which filter applies.
                            valClé = Extraire(MesValeurs, ":", 2)

                            If CBool(QuelMois = 1) Then
                                If CBool(valClé = "CHAL") Or CBool(valClé = "CHAL*") Then

                                    ' For the current month, heat entries show only if their day
                                    ' falls in the 21-day window from today, clipped to month end.
                                    If CBool(ValJournaliere >= moiDeb And ValJournaliere <= moiFinJuli) Then
                                        valClé = "OK"
                                    End If

                                Else
                                    ' Other entries show from today through finMoisCalendrier,
                                    ' except "X" events.
                                    If CBool(ValJournaliere >= moiDeb And ValJournaliere <= finMoisCalendrier) Then 'Pour aller afficher la ou le premier et dernier jour du mois

                                        If Extraire(MesValeurs, ":", 2) <> "X" Then
                                            valClé = "OK"
                                        End If

                                    End If

                                End If

                            End If

                            ' For next month, heat entries use the DatadeDebut..DatadeFin window.
                            ' Other entries need no date check, only a label other than "X".
                            If CBool(QuelMois = 2) Then

                                If CBool(valClé = "CHAL") Or CBool(valClé = "CHAL*") Then

                                    If CBool(ValJournaliere >= DatadeDebut And ValJournaliere <= DatadeFin) Then
                                        valClé = "OK"
                                    End If

                                Else
                                    If Extraire(MesValeurs, ":", 2) <> "X" Then
                                        valClé = "OK"
                                    End If
                                End If
                            End If

                            If CBool(valClé = "OK") Then

                                ' Up to 13 lines of 9 units each fit under the day number. Every
                                ' later entry redraws " + + +" at the same spot, staying inside
                                ' the 159-unit row.
                                If CBool(LigneCalendrierMoisComparaison < 14) Then
                                    g.DrawString(MesValeurs, Petitfont, Brushes.Black, PosXrect, YrectDeb + (LigneCalendrierMoisComparaison * 9) + 10)
                                Else
                                    g.DrawString(" + + +", Petitfont, Brushes.Black, PosXrect, YrectDeb + 126 + 10)
                                End If
                                LigneCalendrierMoisComparaison = LigneCalendrierMoisComparaison + 1

                            End If
                        End If

                    Next
                End If

            End If
        Next

        For CompteurMoisPrint = 1 To 5

            YrectDeb = (CompteurMoisPrint * 159) + YPosDebut
            PoslabelY = (CompteurMoisPrint * 159) + YPosDebut
            g.DrawLine(Stylo, XrectDeb, YrectDeb, LargeurLigneRectLg + 50, YrectDeb)
            g.DrawLine(Stylo, XrectDeb, YrectDeb + 16, LargeurLigneRectLg + 50, YrectDeb + 16)

        Next

        fontTitre.Dispose()
        Petitfont.Dispose()
        fontCalendriers.Dispose()
        Stylo.Dispose()
        BrushVache.Dispose()

    End Sub

#End Region

End Module
