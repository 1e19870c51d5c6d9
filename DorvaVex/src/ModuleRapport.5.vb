Partial Module ModuleRapport
    ''' <summary>
    ''' Clears the image in canva and redraws one page of the heat calendar: it loads the animal
    ''' rows into TableResul, fills cbpages with page numbers on the first run only, then draws one
    ''' row per animal under a 30-day date header. Each row shows projected heats every 21 days and
    ''' cells for dated events. Later page changes call it again, and it reuses MAXLIGNE and the
    ''' page list kept from that first run.
    ''' </summary>
    Public Sub AfficheChaleur(ByVal canva As PictureBox, ByVal cbpages As ComboBox)
        Dim bas1%, bas2%, haut1%, haut2%
        Dim Dates As Date
        ' printFont and printcal are module-level fonts that are replaced on every call; printFont
        ' draws the heat letters in the rows.
        printFont = New Font("COURRIER", 10, FontStyle.Bold) 'new font pour les chaleurs
        Dim LongText%, ImprimerLigne%
        Dim HalfHauteur!, gapY!, posX!, posY!, GapdebuT!
        Dim g As Graphics
        Dim y%, ColJour%
        Dim AgeEnjour%, DateDernVelage%
        Dim me1!, mr2!
        Dim TextClendar$
        Dim TEXTCAL$
        Dim Titre$
        Dim chainechal$
        Dim debutligne%
        Dim TypeTraite$
        Dim cmpl1$, cmpl2$, cmpl3$, cmpl4$, cmpl5$, cmp6$, cmp7$
        Dim Fecond$, RX$, Prog$, Exam$, Tarisse$, LastLig$
        Dim LibFeconder$, LibRX$, Libprog$, LibExam$, LibTarisse$, LibLastLig$
        Dim FontAnimaux As Font = New Font("Arial", 9, FontStyle.Bold)
        Dim printFontTitre As Font = New Font("Arial", 12, FontStyle.Bold)
        printcal = New Font("Arial", 8)
        Dim printFontAnimal As Font = New Font("Arial", 10)
        Dim Printinformationpeuplement As Font = New Font("COURRIER", 8) 'new font pour les chaleurs

        g = Graphics.FromImage(canva.Image)

        ' The white fill over the whole image wipes the previous page, so nothing from an earlier
        ' call shows through.
        g.FillRectangle(Brushes.Black, New Rectangle(0, 0, canva.Image.Width, canva.Image.Height))
        g.FillRectangle(Brushes.White, New Rectangle(0, 0, canva.Image.Width, canva.Image.Height))

        ' These four values place the title, legend, footer and outer frame; the calendar grid
        ' uses its own constants further down.
        bas1 = 50   'Marge de gauche
        haut1 = 50  'Marge en haut

        bas2 = 636  'Marge de droite
        haut2 = 750  'Marge en bas
        Dim printFontLegende As Font = New Font("COURRIER", 10, FontStyle.Regular)
        Dim printFontTitre1 As Font = New Font("COURRIER", 10, FontStyle.Bold)
        ' Resets the shared row array to a single empty slot 0, so rows are stored from index 1
        ' and the upper bound equals the row count.
        ReDim TableResul(0)
        Dim tLigne As New TStringList

        ' Any NomDAS other than "ChalVache" produces the heifer calendar; the two branches differ
        ' only in the title, the selector column and the LACTATION filter.
        If NomDAS = "ChalVache" Then
            Titre = "CALENDRIER DES CHALEURS - VACHES"
            Dim TempDate$
            ' The calendar is only drawn when the selector field holds something before its first
            ' Chr(0); otherwise a two-line notice is drawn on the cleared image and the method
            ' returns.
            TempDate = FetchUneLigne("Select ChaleurVache From Selecteurs")
            TempDate = Extraire(TempDate, Chr(0), 1)

            If TempDate = "" Then
                g.DrawString("Pour pouvoir produire le Calendrier des chaleurs des vaches,", printFontTitre, Brushes.Black, bas1, 15)
                g.DrawString("vous devez initialiser la variable dans l'écran Sélecteurs.", printFontTitre, Brushes.Black, bas1, 35)
                LibererObjetsChaleur(g, FontAnimaux, printFontTitre, printFontAnimal, Printinformationpeuplement, printFontLegende, printFontTitre1)
                Exit Sub
            End If
            ' Each row becomes a single backslash-led string: the code later reads position 2 as
            ' the animal label, 4 as a day number, 5 as the heat mark and 6 as the last-breeding
            ' date, with the text from CODERXChAL appended to that date; the '|' segments parsed
            ' later can only come from these concatenated columns. DERNSAIL of 0 gives an empty
            ' date.
            chainechal = "SELECT  '\' & ID & '\' & RANID & '\' & datee & '\' & CODECHAL & '\' & IIF(DERNSAIL<>0,Format(CDate(DERNSAIL-21548),'dd-MM-yyyy'),'')  &  CODERXChAL  AS [TABLE] "

            chainechal += "FROM Regie "
            ' Only 'CH' actions with a day number above -1 or a non-empty CodeRXChal are kept;
            ' LACTATION>0 selects cows.
            chainechal += "WHERE (TYPEACTION='CH') AND ((DATEE>-1)or(CodeRXChal<>'')) and (LACTATION>0) "
            ' Order by 1 sorts on the whole concatenated text, so IDs sort as text: "10" comes
            ' before "9".
            chainechal += "Order by 1; "
            Dim cn As OleDb.OleDbConnection = ClassDSAConnextion.ConnectToTroupeau()
            cn.Open()
            Dim cmd As New OleDb.OleDbCommand(chainechal, cn)

            Dim rs As OleDb.OleDbDataReader
            rs = cmd.ExecuteReader
            While rs.Read
                ' The array grows by one slot per record, which keeps slot 0 empty and row n at
                ' index n.
                ReDim Preserve TableResul(UBound(TableResul) + 1)
                TableResul(UBound(TableResul)) = rs(0) & ""
            End While
            rs.Close()
            cn.Close()
            rs = Nothing
            cmd = Nothing
        Else
            Titre = "CALENDRIER DES CHALEURS - TAURES"
            Dim TempDate$
            TempDate = FetchUneLigne("Select ChaleurTaure From Selecteurs")
            TempDate = Extraire(TempDate, Chr(0), 1)

            If TempDate = "" Then
                g.DrawString("Pour pouvoir produire le Calendrier des chaleurs des taures,", printFontTitre, Brushes.Black, bas1, 15)
                g.DrawString("vous devez initialiser la variable dans l'écran Sélecteurs.", printFontTitre, Brushes.Black, bas1, 35)
                LibererObjetsChaleur(g, FontAnimaux, printFontTitre, printFontAnimal, Printinformationpeuplement, printFontLegende, printFontTitre1)
                Exit Sub
            End If
            chainechal = "SELECT  '\' & ID & '\' & RANID & '\' & datee & '\' & CODECHAL & '\' & IIF(DERNSAIL<>0,Format(CDate(DERNSAIL-21548),'dd-MM-yyyy'),'')  & CODERXChAL  AS [TABLE] "
            chainechal += "FROM Regie "
            ' LACTATION=0 selects heifers; the rest of the query matches the cow branch.
            chainechal += "WHERE (TYPEACTION='CH') AND ((DATEE>-1)or(CodeRXChal<>'')) and (LACTATION=0) "
            chainechal += "Order by 1; "
            Dim cn As OleDb.OleDbConnection = ClassDSAConnextion.ConnectToTroupeau()
            cn.Open()
            Dim cmd As New OleDb.OleDbCommand(chainechal, cn)

            Dim rs As OleDb.OleDbDataReader
            rs = cmd.ExecuteReader
            While rs.Read
                ReDim Preserve TableResul(UBound(TableResul) + 1)
                TableResul(UBound(TableResul)) = rs(0) & ""
            End While
            rs.Close()
            cn.Close()
            rs = Nothing
            cmd = Nothing
        End If


        g.DrawString(Titre, printFontTitre, Brushes.Black, bas1, 15)
        g.DrawString(Format(Date.Today, "dd-MM-yyyy"), printFontLegende, Brushes.Black, bas2 - 20, 15)
        ' Each legend entry draws its word with leading blanks in a regular font, then draws the
        ' bold initial at the same spot, so the letter fills the gap in front of the word.
        g.DrawString("    aillie  ", printFontLegende, Brushes.Black, bas1 + 10, 45)
        g.DrawString(" S", printFontTitre1, Brushes.Black, bas1 + 10, 45)
        g.DrawString("    rostaglandine", printFontLegende, Brushes.Black, bas1 + 100, 45)
        g.DrawString(" P", printFontTitre1, Brushes.Black, bas1 + 100, 45)
        g.DrawString("    haleur", printFontLegende, Brushes.Black, bas1 + 225, 45)
        g.DrawString(" C", printFontTitre1, Brushes.Black, bas1 + 225, 45)
        g.DrawString("    êlage prévu ", printFontLegende, Brushes.Black, bas1 + 300, 45)
        g.DrawString(" V", printFontTitre1, Brushes.Black, bas1 + 300, 45)
        g.DrawString("    xamen", printFontLegende, Brushes.Black, bas1 + 420, 45)
        g.DrawString(" E", printFontTitre1, Brushes.Black, bas1 + 420, 45)
        g.DrawString("    arissement prévu", printFontLegende, Brushes.Black, bas1 + 500, 45)
        g.DrawString(" T", printFontTitre1, Brushes.Black, bas1 + 500, 45)
        ' The footer sits 50 pixels below haut2 and takes the page number straight from the combo
        ' box text.
        g.DrawString(cTrou.NomTroupeau, printFontLegende, Brushes.Black, bas1, haut2 + 50)
        g.DrawString("Page no: " & cbpages.Text, printFontLegende, Brushes.Black, bas2 - 40, haut2 + 50)

        HalfHauteur = 0
        ColJour = 0
        ' gapY and HauteurTotal are used as the left and right x-ends of every horizontal rule,
        ' from 50 to 685.
        gapY = 50
        ' Rows start at y=104 and are Saut=18 high; day columns are saut2=17 wide, and column y
        ' starts at x = y*17 + 160, so the 30 columns cover x 177 to 687.
        GapdebuT = 104
        Dim Saut = 18
        Dim saut2 = 17
        Dim LargeTotal = 160
        Dim HauteurTotal = 685
        Dim myPen As New Pen(Color.Black, 1)
        posX = 48
        posY = 65
        Dim dateavant$
        ' dateavant is the day-of-month label, starting at today and advanced once per column.
        Dateavant = Format(Date.Today, "dd")
        Dim indexMois%
        Dim MoisReference% = 0
        Dim FILL As SolidBrush
        FILL = New SolidBrush(Color.Gainsboro)
        ' dessin du calandrier 
        Dates = Date.Now

        ' The header band runs from y=86 to y=104, exactly one row above the first animal row.
        posX = CSng(GapdebuT - Saut)
        posY = CSng(posX + Saut)

        ' y pour definir le jour de la semaine 

        g.DrawLine(myPen, gapY, posX, HauteurTotal, posX)
        indexMois = Date.Now.Month
        For y = 1 To 30
            me1 = CSng(y * saut2 + LargeTotal)
            mr2 = CSng(y * saut2 + LargeTotal)

            Dates = Date.Now.AddDays(y)
            ' Column y is labelled with today plus y-1 days, so testing today plus y for Sunday or
            ' Monday shades the columns labelled Saturday and Sunday.
            If Dates.DayOfWeek = DayOfWeek.Sunday Or Dates.DayOfWeek = DayOfWeek.Monday Then

                g.FillRectangle(FILL, New Rectangle(CInt(me1 + 1), CInt(posX + 1), saut2 - 1, saut2))
            End If
            g.DrawLine(myPen, me1, posX, mr2, posY)
            g.DrawString(dateavant, printcal, Brushes.Black, me1 + 1, posX + 1, New StringFormat)
            ' Integer assignment turns the label back into digits, and the next line pads single
            ' digits to two.
            dateavant = CInt(dateavant) + 1

            If Len(dateavant) = 1 Then dateavant = "0" & dateavant
            ' Month wrap: in December indexMois+MoisReference reaches 13, so indexMois drops to 0
            ' and the month checked becomes 0+MoisReference, which is January.
            If indexMois + MoisReference > 12 Then indexMois = 0
            ' Rollover example: if today is 30 April, "30" is drawn, the label becomes 31, and 31
            ' exceeds April's 30 days, so the next column shows "01" and the May length is used
            ' from then on.
            If CInt(dateavant) > Date.DaysInMonth(Date.Now.Year, indexMois + MoisReference) Then
                dateavant = "01"
                MoisReference = MoisReference + 1
            End If
        Next y

        g.DrawLine(myPen, gapY, posY, HauteurTotal, posY)

        ' LigneParPage is 38, but the page count and the row window below both use 37 rows.
        LigneParPage = 38
        ' FirstRUN is shared state: only the first call after it is set to 1 counts the rows and
        ' rebuilds the page list; it is then set to 2, so later page switches keep the list.
        If FirstRUN = 1 Then
            LigneParPage = 38
            Try
                If FirstRUN = 1 Then
                    FirstRUN = 2
                    MAXLIGNE = TableResul.GetUpperBound(0)
                    cbpages.Items.Clear()
                    ' Decimal division by the 37 rows a page shows, rounded up: 50 rows gives
                    ' 50/37 = 1.35, which becomes 2 pages.
                    Dim x As Decimal = MAXLIGNE / (LigneParPage - 1)
                    MAXPAGE = CInt(Decimal.Ceiling(x))
                    For y = 1 To MAXPAGE
                        cbpages.Items.Add(y.ToString)
                    Next y
                    ' Makes sure there is always a page 1 to select.
                    If cbpages.Items.Count = 0 Then cbpages.Items.Add("1")
                    cbpages.SelectedIndex = 0
                End If
            Catch ex As Exception
                ' An error while building the page list is only shown in a message box; drawing
                ' continues with whatever page the combo box holds.
                MsgBox(ex.Message)
            End Try
        End If
        ' Start index for the chosen page: page 1 starts at 0 and page 2 at 37, and since rows are
        ' printed from debutligne+1, page 1 covers rows 1 to 37 and page 2 covers rows 38 to 74.
        debutligne = ((CInt(cbpages.Text) - 1) * (LigneParPage - 1))
        If debutligne < 0 Then debutligne = 0
        LongText = debutligne + (LigneParPage - 1)
        ' The end is clamped to the row count, so with 50 rows page 2 stops at row 50.
        If LongText >= MAXLIGNE Then LongText = MAXLIGNE
        If LongText >= TableResul.GetUpperBound(0) Then LongText = TableResul.GetUpperBound(0)
        ColJour = 0
        ' The index is increased before the row is read, which skips the empty slot 0 and ends on
        ' LongText inclusive.
        Do While debutligne < LongText
            debutligne += 1
            ImprimerLigne = debutligne
            TypeTraite = Extraire(TableResul(ImprimerLigne), "\", 5)  ' type de traitement
            ' Segment 1 before the first '|' holds the animal fields; segments 2 to 7 each hold an
            ' event day number and a label separated by '\'.
            cmpl1 = Extraire(TableResul(ImprimerLigne), "|", 1)
            cmpl2 = Extraire(TableResul(ImprimerLigne), "|", 2)

            Fecond = Extraire(cmpl2, "\", 1)  'direction et date du 1ier 
            ' Padding each label with five blanks keeps the later Substring(0, 4) and Substring(2,
            ' 2) calls in range even when the label is short or empty.
            LibFeconder = Extraire(cmpl2, "\", 2) & "     "

            cmpl3 = Extraire(TableResul(ImprimerLigne), "|", 3)
            RX = Extraire(cmpl3, "\", 1)  'Information 2 ieme 
            LibRX = Extraire(cmpl3, "\", 2) & "     "

            cmpl4 = Extraire(TableResul(ImprimerLigne), "|", 4)
            Prog = Extraire(cmpl4, "\", 1) 'Information 3 ieme 
            Libprog = Extraire(cmpl4, "\", 2) & "     "

            cmpl5 = Extraire(TableResul(ImprimerLigne), "|", 5)
            Exam = Extraire(cmpl5, "\", 1) 'Information 4 eme 
            LibExam = Extraire(cmpl5, "\", 2) & "     "

            cmp6 = Extraire(TableResul(ImprimerLigne), "|", 6)
            Tarisse = Extraire(cmp6, "\", 1) 'Information 5 ieme 
            LibTarisse = Extraire(cmp6, "\", 2) & "     "

            cmp7 = Extraire(TableResul(ImprimerLigne), "|", 7)
            LastLig = Extraire(cmp7, "\", 1) 'Information 6 ieme 
            LibLastLig = Extraire(cmp7, "\", 2) & "     "

            tmp = Extraire(cmpl2, "\", 2)
            ' Builds the abbreviation legend: a label is added as its first four characters, "=",
            ' then the full label, but only when its upper-case form does not already appear in
            ' TEXTCAL.
            If tmp <> "" And InStr(UCase(TEXTCAL), tmp.ToUpper) = 0 Then
                TextClendar = TextClendar & LibFeconder.Substring(0, 4) & "=" & tmp & "   "
            End If
            tmp = Extraire(cmpl3, "\", 2)
            If tmp <> "" And InStr(UCase(TEXTCAL), tmp.ToUpper) = 0 Then
                TextClendar = TextClendar & LibRX.Substring(0, 4) & "=" & tmp & "   "
            End If
            tmp = Extraire(cmpl4, "\", 2)
            If tmp <> "" And InStr(UCase(TEXTCAL), tmp.ToUpper) = 0 Then
                TextClendar = TextClendar & Libprog.Substring(0, 4) & "=" & tmp & "   "
            End If
            tmp = Extraire(cmpl5, "\", 2)
            If tmp <> "" And InStr(UCase(TEXTCAL), tmp.ToUpper) = 0 Then
                TextClendar = TextClendar & LibExam.Substring(0, 4) & "=" & tmp & "   "
            End If
            tmp = Extraire(cmp6, "\", 2)
            If tmp <> "" And InStr(UCase(TEXTCAL), tmp.ToUpper) = 0 Then
                TextClendar = TextClendar & LibTarisse.Substring(0, 4) & "=" & tmp & "   "
            End If
            tmp = Extraire(cmp7, "\", 2)
            If tmp <> "" And InStr(UCase(TEXTCAL), tmp.ToUpper) = 0 Then
                TextClendar = TextClendar & LibLastLig.Substring(0, 4) & "=" & tmp
            End If


            ' TextClendar keeps growing across rows and is never reset here; TEXTCAL takes its
            ' value whenever it compares greater as text, and it is drawn once after all rows.
            If TextClendar > TEXTCAL Then TEXTCAL = TextClendar

            ' Non-numeric event day numbers are replaced by 99999, so the per-column comparisons
            ' below always have a numeric value to compare against the day number.
            If Not IsNumeric(Fecond) Then Fecond = "99999"
            If Not IsNumeric(RX) Then RX = "99999"
            If Not IsNumeric(Prog) Then Prog = "99999"
            If Not IsNumeric(Exam) Then Exam = "99999"
            If Not IsNumeric(Tarisse) Then Tarisse = "99999"
            If Not IsNumeric(LastLig) Then LastLig = "99999"


            ' Top of the current row: ColJour counts rows drawn on this page, so the third row
            ' starts at 104 + 2*18 = 140.
            HalfHauteur = CSng(GapdebuT + (ColJour * Saut))
            posY = HalfHauteur

            ' The animal label is drawn at the left margin, and position 6 (the last-breeding date
            ' with its suffix) is drawn just left of the first day column.
            g.DrawString(Extraire(cmpl1, "\", 2), FontAnimaux, Brushes.Black, 1 + 50, HalfHauteur + 1, New StringFormat)
            g.DrawString(Extraire(cmpl1, "\", 6), printcal, Brushes.Black, CSng(LargeTotal - 44), HalfHauteur + 1, New StringFormat)
            g.DrawLine(myPen, gapY, HalfHauteur, HauteurTotal, HalfHauteur)
            ' AgeEnjour holds the row's day number from position 4; the code treats 0 as having no
            ' heat to project.
            AgeEnjour = Extraire(cmpl1, "\", 4) ' age en jour
            ' DateDernVelage is today's day number from ClassDSADate.DateToJulien; column y
            ' matches day DateDernVelage + (y - 1), the date its label shows.
            DateDernVelage = CInt(ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy")))

            Dates = Date.Now
            ' en couleur de fond de date 
            For y = 1 To 30
                Dates = Date.Now.AddDays(y)
                ' Same weekend rule as the header, applied to the cells of this row.
                If Dates.DayOfWeek = DayOfWeek.Sunday Or Dates.DayOfWeek = DayOfWeek.Monday Then
                    Dim _x As Integer = (y * saut2) + LargeTotal
                    g.FillRectangle(FILL, New Rectangle(_x + 1, CInt(posY + 1), saut2 - 1, saut2))
                End If
            Next y
            ' ce qui es la ligne de couleur 
            Dim FILL1 As SolidBrush = New SolidBrush(Color.Gainsboro)
            For y = 1 To 30

                ' en couleurs 
                Dates = Date.Now.AddDays(y)
                FILL1.Dispose()
                ' FILL1 is gray on weekend columns and white elsewhere, so an event box repaints
                ' the cell in its own background and covers any dot or heat letter under it.
                If Dates.DayOfWeek = DayOfWeek.Sunday Or Dates.DayOfWeek = DayOfWeek.Monday Then
                    FILL1 = New SolidBrush(Color.Gainsboro)
                Else
                    FILL1 = New SolidBrush(Color.White)
                End If
                g.DrawLine(myPen, me1, posX, mr2, posY)

                ' Rows with day number 0 get a dot in every column and only their event boxes.
                If AgeEnjour = "0" Then
                    me1 = CSng((y * saut2) + LargeTotal)
                    mr2 = CSng((y * saut2) + LargeTotal)

                    g.DrawString(".", printFontAnimal, Brushes.Black, me1 + 4, posY - 3, New StringFormat())
                    ' An event whose day number equals the day of column y gets an inset box with
                    ' the first two label characters on top and characters 3 and 4 below.
                    If Fecond = DateDernVelage + (y - 1) Then
                        g.FillRectangle(FILL1, New Rectangle(CInt(me1 + 2), CInt(posY + 2), saut2 - 4, Saut - 4))
                        g.DrawString(LibFeconder.Substring(0, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY - 2), New StringFormat())
                        g.DrawString(LibFeconder.Substring(2, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY + 7), New StringFormat())
                    End If
                    If RX = DateDernVelage + (y - 1) Then
                        g.FillRectangle(FILL1, New Rectangle(CInt(me1 + 2), CInt(posY + 2), saut2 - 4, Saut - 4))
                        g.DrawString(LibRX.Substring(0, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY - 2), New StringFormat())
                        g.DrawString(LibRX.Substring(2, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY + 7), New StringFormat())
                    End If
                    If Prog = DateDernVelage + (y - 1) Then
                        g.FillRectangle(FILL1, New Rectangle(CInt(me1 + 2), CInt(posY + 2), saut2 - 4, Saut - 4))
                        g.DrawString(Libprog.Substring(0, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY - 2), New StringFormat())
                        g.DrawString(Libprog.Substring(2, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY + 7), New StringFormat())
                    End If
                    If Exam = DateDernVelage + (y - 1) Then
                        g.FillRectangle(FILL1, New Rectangle(CInt(me1 + 2), CInt(posY + 2), saut2 - 4, Saut - 4))
                        g.DrawString(LibExam.Substring(0, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY - 2), New StringFormat())
                        g.DrawString(LibExam.Substring(2, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY + 7), New StringFormat())
                    End If
                    If Tarisse = DateDernVelage + (y - 1) Then
                        g.FillRectangle(FILL1, New Rectangle(CInt(me1 + 2), CInt(posY + 2), saut2 - 4, Saut - 4))
                        g.DrawString(LibTarisse.Substring(0, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY - 2), New StringFormat())
                        g.DrawString(LibTarisse.Substring(2, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY + 7), New StringFormat())
                    End If
                    If LastLig = DateDernVelage + (y - 1) Then
                        g.FillRectangle(FILL1, New Rectangle(CInt(me1 + 2), CInt(posY + 2), saut2 - 4, Saut - 4))
                        g.DrawString(LibLastLig.Substring(0, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY - 2), New StringFormat())
                        g.DrawString(LibLastLig.Substring(2, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY + 7), New StringFormat())
                    End If
                End If

                ' Heat projection: the cycle is stepped back one 21-day period, then moved forward
                ' until it passes today+29, and each cycle inside the window marks three
                ' consecutive columns. Example: today 1000 and day number 980 gives 959, then 980
                ' (outside the window), then 1001, which marks columns 1 to 3, then 1022, which
                ' marks columns 22 to 24, then 1043, which ends the loop.
                If AgeEnjour <> "0" Then
                    AgeEnjour = AgeEnjour - 21
                    ' AgeEnjour keeps the advanced value after the loop, so the next pass of y
                    ' starts from the cycle just past the window instead of from the original day
                    ' number.
                    While AgeEnjour < DateDernVelage + 29
                        AgeEnjour = AgeEnjour + 21

                        If AgeEnjour >= DateDernVelage - 1 And AgeEnjour <= DateDernVelage + 30 Then

                            ' A heat day d draws the heat mark from position 5 in column d -
                            ' today, and the two following checks draw it in the next two columns,
                            ' each only if the column falls between 1 and 30.
                            If AgeEnjour - DateDernVelage >= 1 And AgeEnjour - DateDernVelage <= 30 Then
                                me1 = CSng(((AgeEnjour - DateDernVelage) * saut2) + LargeTotal)
                                mr2 = CSng(((AgeEnjour - DateDernVelage) * saut2) + LargeTotal)
                                g.DrawString(Extraire(cmpl1, "\", 5), printFont, Brushes.Black, CSng(me1 + 1), CSng(posY + 1), New StringFormat()) ' pour afficher automatique  
                            End If

                            If AgeEnjour + 1 - DateDernVelage >= 1 And AgeEnjour + 1 - DateDernVelage <= 30 Then
                                me1 = CSng(((AgeEnjour + 1 - DateDernVelage) * saut2) + LargeTotal)
                                mr2 = CSng(((AgeEnjour + 1 - DateDernVelage) * saut2) + LargeTotal)
                                g.DrawString(Extraire(cmpl1, "\", 5), printFont, Brushes.Black, CSng(me1 + 1), CSng(posY + 1), New StringFormat()) ' pour afficher automatique  
                            End If
                            If AgeEnjour + 2 - DateDernVelage >= 1 And AgeEnjour + 2 - DateDernVelage <= 30 Then
                                me1 = CSng(((AgeEnjour + 2 - DateDernVelage) * saut2) + LargeTotal)
                                mr2 = CSng(((AgeEnjour + 2 - DateDernVelage) * saut2) + LargeTotal)
                                g.DrawString(Extraire(cmpl1, "\", 5), printFont, Brushes.Black, CSng(me1 + 1), CSng(posY + 1), New StringFormat()) ' pour afficher automatique  
                            End If
                        End If
                    End While
                End If

                ' Event boxes are drawn after the heat letters, so an event on a heat day hides
                ' the letter in that cell.
                If AgeEnjour <> "0" Then
                    me1 = CSng((y * saut2) + LargeTotal)
                    mr2 = CSng((y * saut2) + LargeTotal)

                    If Fecond = DateDernVelage + (y - 1) Then
                        g.FillRectangle(FILL1, New Rectangle(CInt(me1 + 2), CInt(posY + 2), saut2 - 4, Saut - 4))
                        g.DrawString(LibFeconder.Substring(0, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY - 2), New StringFormat()) ' 22 west pour residtuer plus de place pour informationsind
                        g.DrawString(LibFeconder.Substring(2, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY + 7), New StringFormat()) ' 22 west pour residtuer plus de place pour informationsind
                    End If
                    If RX = DateDernVelage + (y - 1) Then
                        g.FillRectangle(FILL1, New Rectangle(CInt(me1 + 2), CInt(posY + 2), saut2 - 4, Saut - 4))
                        g.DrawString(LibRX.Substring(0, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY - 2), New StringFormat()) ' 22 west pour residtuer plus de place pour informationsind
                        g.DrawString(LibRX.Substring(2, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY + 7), New StringFormat()) ' 22 west pour residtuer plus de place pour informationsind
                    End If
                    If Prog = DateDernVelage + (y - 1) Then
                        g.FillRectangle(FILL1, New Rectangle(CInt(me1 + 2), CInt(posY + 2), saut2 - 4, Saut - 4))
                        g.DrawString(Libprog.Substring(0, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY - 2), New StringFormat()) ' 22 west pour residtuer plus de place pour informationsind
                        g.DrawString(Libprog.Substring(2, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY + 7), New StringFormat()) ' 22 west pour residtuer plus de place pour informationsind
                    End If
                    If Exam = DateDernVelage + (y - 1) Then
                        g.FillRectangle(FILL1, New Rectangle(CInt(me1 + 2), CInt(posY + 2), saut2 - 4, Saut - 4))
                        g.DrawString(LibExam.Substring(0, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY - 2), New StringFormat()) ' 22 west pour residtuer plus de place pour informationsind
                        g.DrawString(LibExam.Substring(2, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY + 7), New StringFormat()) ' 22 west pour residtuer plus de place pour informationsind
                    End If
                    If Tarisse = DateDernVelage + (y - 1) Then
                        g.FillRectangle(FILL1, New Rectangle(CInt(me1 + 2), CInt(posY + 2), saut2 - 4, Saut - 4))
                        g.DrawString(LibTarisse.Substring(0, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY - 2), New StringFormat()) ' 22 west pour residtuer plus de place pour informationsind
                        g.DrawString(LibTarisse.Substring(2, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY + 7), New StringFormat()) ' 22 west pour residtuer plus de place pour informationsind
                    End If
                    If LastLig = DateDernVelage + (y - 1) Then
                        g.FillRectangle(FILL1, New Rectangle(CInt(me1 + 2), CInt(posY + 2), saut2 - 4, Saut - 4))
                        g.DrawString(LibLastLig.Substring(0, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY - 2), New StringFormat()) ' 22 west pour residtuer plus de place pour informationsind
                        g.DrawString(LibLastLig.Substring(2, 2), Printinformationpeuplement, Brushes.Black, CSng(me1), CSng(posY + 7), New StringFormat()) ' 22 west pour residtuer plus de place pour informationsind
                    End If
                End If
            Next y
            FILL1.Dispose()
            ' One row is done; the next row is drawn 18 pixels lower.
            ColJour = ColJour + 1
        Loop
        ' posY is now the bottom of the last row drawn, and the vertical column lines below run
        ' from the header top down to it.
        posY = CSng(GapdebuT + (ColJour * Saut))
        g.DrawLine(myPen, gapY, HalfHauteur, HauteurTotal, HalfHauteur)


        For y = 1 To 30

            me1 = CSng((y * saut2) + LargeTotal)
            mr2 = CSng((y * saut2) + LargeTotal)
            g.DrawLine(myPen, me1, posX, mr2, posY)

        Next y


        g.DrawLine(myPen, gapY, posY, HauteurTotal, posY)
        ' A second date header is drawn one row below the grid, using the same labels, shading and
        ' month rollover as the top header.
        posY = CSng(GapdebuT + ((ColJour + 1) * Saut))
        posX = CSng(posY - saut2)
        dateavant = Format(Date.Today, "dd")
        ' The label, month offset and month index are reset so the lower header starts from today
        ' again.
        MoisReference = 0
        Dates = Date.Now
        indexMois = Date.Now.Month
        For y = 1 To 30
            me1 = CSng((y * saut2) + LargeTotal)
            mr2 = CSng((y * saut2) + LargeTotal)

            Dates = Date.Now.AddDays(y)
            If Dates.DayOfWeek = DayOfWeek.Sunday Or Dates.DayOfWeek = DayOfWeek.Monday Then
                g.FillRectangle(FILL, New Rectangle(CInt(me1 + 1), CInt(posX + 0), saut2 - 1, saut2))
            End If
            g.DrawLine(myPen, me1, posX, mr2, posY)
            g.DrawString(dateavant, printcal, Brushes.Black, me1 + 1, posX + 1, New StringFormat)
            dateavant = CInt(dateavant) + 1

            If Len(dateavant) = 1 Then dateavant = "0" & dateavant

            If indexMois + MoisReference > 12 Then indexMois = 0
            If CInt(dateavant) > Date.DaysInMonth(Date.Now.Year, indexMois + MoisReference) Then
                dateavant = "01"
                MoisReference = MoisReference + 1
            End If
        Next y

        ' The abbreviation legend gathered from every row on this page is drawn under the event
        ' legend.
        g.DrawString(TEXTCAL, printcal, Brushes.Black, bas1 + 15, 68)

        g.DrawLine(myPen, gapY, posY, HauteurTotal, posY)
        ' DrawRectangle takes a width and a height, so bas2 and haut2 act as sizes here and the
        ' frame reaches x=686 and y=788.
        g.DrawRectangle(Pens.Black, New Rectangle(bas1, haut1 - 12, bas2, haut2))
        LibererObjetsChaleur(myPen, FILL, FontAnimaux, printFontTitre, printFontAnimal, Printinformationpeuplement, printFontLegende, printFontTitre1, g)
    End Sub

    Private Sub LibererObjetsChaleur(ByVal ParamArray objets() As IDisposable)
        For Each o As IDisposable In objets
            If o IsNot Nothing Then o.Dispose()
        Next
    End Sub
End Module
