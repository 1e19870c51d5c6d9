Imports System.drawing.printing
Imports Microsoft.StdFormat
Imports DsaGraphique
Imports ClasseDSA
Partial Module ModuleRapport

    '********************************************************************************************
    '   NOM	        :	CalendrierMarcel()
    '
    '	DESCRIPTION	:	Dessine le calendrier de visite du mois (chaleurs des vaches et des taures)
    '
    '
    '	PARAMÈTRES	:	1 - canva (PictureBox): image sur laquelle le calendrier est dessiné
    '
    '
    '   REQUIERT    : Rien
    '
    '	RETOURNE	:	Rien
    '********************************************************************************************
    Public Sub CalendrierMarcel(ByVal canva As PictureBox)
        Dim strDate As String
        Dim stradise As String
        Dim Stylo As System.Drawing.Pen
        Dim Brosse As SolidBrush
        Dim strReponse As String
        Dim strLibT As String
        Dim strLibP As String
        Dim strLibE As String
        Dim strLibjm3 As String
        Dim strLibD As String
        Dim strLibA As String
        Dim strChaleur As String
        Dim nbl As Integer
        Dim LeStr As String
        Dim laValeur As Integer
        Dim laDateDuII As Integer
        Dim strDateT As String
        Dim strDateP As String
        Dim strDateE As String
        Dim strDatejm3 As String
        Dim strDateD As String
        Dim strDateA As String
        Dim strD As String
        Dim LemoisProchain As String
        Dim strjour As String
        Dim strDateS As String
        Dim julianAu2 As Integer
        Dim julianDu2 As Integer
        Dim julianDu1 As Integer
        Dim laDateDu As Integer
        Dim laPs As Integer
        Dim julianFin1 As Integer
        Dim julianFin2 As Integer
        Dim julianAu1 As Integer
        Dim laDateAu As Integer
        Dim aaa As System.DateTime
        Dim strNoTAureau As String
        Dim strNoVache As String
        Dim tres As System.Drawing.Graphics
        Dim nbcol As Integer
        Dim numJour As Integer
        Dim strQuestion As String
        Dim strlaDateT As String
        Dim strlaDateP As String
        Dim strlaDateE As String
        Dim strlaDatejm3 As String
        Dim strlaDateD As String
        Dim strlaDateA As String
        Dim i As Integer
        Dim L As Integer
        Dim laCase As Integer
        Dim julianDu3 As Integer
        Dim julianDu4 As Integer
        Dim julianAu3 As Integer
        Dim julianAu4 As Integer
        Dim x2 As Single
        Dim strSemaine As String
        Dim nbJoursRestants As Integer
        Dim strMois As String
        Dim YM As String
        Dim row As Integer
        Dim lemois1 As Date
        Dim nbjour As Integer
        Dim lemois2 As Integer
        Dim compt As Integer
        Dim lePremier As Date
        Dim Police As Object
        Dim PetitePolice As Object
        Dim HVSP As System.Drawing.Font
        Dim nbCase As Integer
        Dim TableResulTAUREAU() As String
        Dim Y As Single
        Dim ligne As Integer
        Dim Longueur As Integer
        Dim marge As Integer
        Dim x3 As Single
        Dim x As Single
        Dim hauteur As Integer
        Dim Y2 As Single
        Dim y3 As Single
        Dim y4 As Single
        Dim strAn As String
        Dim yy2 As String

        ' Police is used for titles and the setup message, and PetitePolice for the entry lines
        ' inside day cells.
        Police = New System.drawing.font("Arial", 12, FontStyle.Bold Or FontStyle.Regular )
        printFont = New System.drawing.font("Arial", 10)
        printcal = New System.drawing.font("Arial", 8)
        PetitePolice = New System.drawing.font("Small font", 7 )

        ' The first null-separated field of the ChaleurVAche selector decides whether cow records
        ' are used. The merge below reads TableResulVACHE under this same test, so this call must
        ' come before it.
        strNoVache = FetchUneLigne("Select ChaleurVAche From Selecteurs")
        strNoVache = extraire(strNoVache, vbNullChar, 1)
        If strNoVache <> "" Then
            CalendrierChaleurVache(canva, Nothing)
        End If

        ' Same gate for heifer records, read later from TableResulTAURE.
        strNoTAureau = FetchUneLigne("Select ChaleurTaure From Selecteurs")
        strNoTAureau = extraire(strNoTAureau, vbNullChar, 1)
        If strNoTAureau <> "" Then
            CalendrierChaleurTaure(canva, Nothing)
        End If

        ' Drawing goes straight onto canva.Image, so the PictureBox must already hold an image.
        ' The black then white fills leave the whole image white, wiping any earlier drawing.
        tres = System.Drawing.Graphics.FromImage(canva.Image)
        tres.FillRectangle(Brushes.Black, New System.Drawing.Rectangle( 0, 0, canva.Image.Width, canva.Image.Height))
        tres.FillRectangle(Brushes.White, New System.Drawing.Rectangle(0, 0, canva.Image.Width, canva.Image.Height))

        ' Grid geometry: 7 columns of 90 px make the 630 px width from x = 50 to 680. 6 rows of
        ' 150 px run from y = 50 to 950, matching the 900 px frame height in nbcol.
        marge = 50
        hauteur = 50
        Longueur = 630
        nbcol = 900

        ' With neither selector set there is nothing to list, so only a setup message is drawn.
        If strNoVache = "" And strNoTAureau = "" Then
            tres.DrawString("Pour pouvoir produire le Calendrier de visite,", Police, Brushes.Black, marge, 12)
            tres.DrawString("Il faut initialiser les variables dans l'écran Sélecteurs.", Police, Brushes.Black, marge, 12 + 23)
            tres.Dispose()
            CType(Police, IDisposable).Dispose()
            CType(PetitePolice, IDisposable).Dispose()
            Exit Sub
        End If

        strD = Format(Date.Today, "dd")
        strDateS = strD
        strMois = Format(Date.Today, "MM")
        strAn = Format(Date.Today, "yyyy")

        strjour = Format(Date.Today, "dddd")

        ' nbJour and nbjour are the same variable. It keeps the current month's length unless
        ' QuelMois = 2 replaces it with lemois2.
        nbJour = system.datetime.daysinmonth(now.year,now.month)
        lemois1 = Now
        lemois1 = lemois1.AddMonths(1)

        LemoisProchain = "01"
        YM = Format(lemois1, "MM")

        yy2 = Format(lemois1, "yyyy")
        lemois2 = system.datetime.daysinmonth(lemois1.year, lemois1.month)

        nbJoursRestants = 21 - (system.datetime.daysinmonth(now.year,now.month) - CDbl(strDateS))

        If nbJoursRestants < 0 Then
            nbJoursRestants = 0
        End If
        julianDu2 = CInt(ClassDSADate.DateToJulien(LemoisProchain & "-" & YM & "-" & yy2))
        julianFin2 = julianDu2 + 41

        ' Default next-month heat window: today plus the 20 following days, 21 days in all. It is
        ' replaced below when the current-month window runs past the month end.
        laDateDu = CInt(ClassDSADate.DateToJulien(Format(System.DateTime.Today, "dd-MM-yyyy")))
        laDateAu = laDateDu + 20

        '--
        tres.DrawRectangle(Pens.Black, New System.Drawing.Rectangle(marge, hauteur, Longueur, nbcol))
        '--

        HVSP = New system.Drawing.Font("Arial", 10, FontStyle.Regular)

        tres.DrawString(cTrou.NomTroupeau, HVSP, Brushes.Black, marge, 950)
        If Quelmois = 1 Then
            tres.DrawString("RÉSUMÉ DE VISITE (" & format(date.Today, "MMMM") & ")" , Police, Brushes.Black, marge, 12)
            tres.DrawString(Format(System.DateTime.Today, "MMMM"), HVSP, Brushes.Black, 600, 950)
        Else
            tres.DrawString("RÉSUMÉ DE VISITE (" & Format(lemois1, "MMMM") & ")" , Police, Brushes.Black, marge, 12)
            tres.DrawString(format(lemois1, "MMMM"), HVSP, Brushes.Black, 600, 950)
        End If

        tres.DrawString(Format(System.DateTime.Today, "dd-MM-yyyy"), HVSP, Brushes.Black, 330, 950)

        y4 = 0
        nbCase = 0
        x2 = 50
        Y = 65
        Stylo = New System.Drawing.Pen(Color.Black, 1)
        Y2 = 50
        y3 = 65

        ' Both values start from the current month. In the format string, the "01" is copied
        ' literally, giving the first of the month. julianAu2 keeps that date even when QuelMois =
        ' 2 and is redone for the next month further down.
        lePremier = CDate(format(cdate("01-" & strMois & "-" & strAn), "dd-MM-yyyy"))
        julianAu2 = CInt(ClassDSADate.DateToJulien(Format(System.DateTime.Today, "01-MM-yyyy")))
        If Quelmois = 2 Then
            lePremier = CDate(format(cdate("01-" & YM & "-" & yy2), "dd-MM-yyyy"))
            nbjour = lemois2
        End If
        ' laPs is the weekday of the shown month's first day (0 = Sunday), which is the number of
        ' blank cells before day 1 in the Sunday-first grid.
        laPs = CInt(lePremier.DayOfWeek)
        ' Example: the first falls on a Wednesday (laPs = 3) at julian J in a 30-day month. Then
        ' julianDu3 = J and julianAu3 = J + 29.
        julianDu3 = CInt(julianAu2)
        julianAu3 = CInt(julianDu3 + (nbjour - 1))

        ' julianAu2 becomes the julian of grid cell 1, so cell n is julianAu2 + n - 1. Example: a
        ' first on Wednesday at J gives cell 1 = J - 3, and day 1 falls in cell 4.
        julianAu2 = CInt(julianAu2 - lapS)
        julianFin1 = CInt(julianAu2 + 41)

        ' julianDu1 starts the heat window: today, raised to julianDu3 if earlier, or set to the
        ' 99999 sentinel when past julianAu3. julianAu1 ends the window 20 days later.
        julianDu1 = CInt(ClassDSADate.DateToJulien(Format(System.DateTime.Today, "dd-MM-yyyy")))
        If julianDu1 < julianDu3 Then
            julianDu1 = julianDu3
        End If
        If julianDu1 > julianAu3 Then
            julianDu1 = 99999
        End If
        julianAu1 = CInt(julianDu1 + 20)

        ' julianDu4 and julianAu4 are the first and last days of next month. julianDu2 moves back
        ' by laPs - 1, one day short of that month's grid start, hence the later julianAu2 =
        ' julianDu2 - 1.
        julianDu4 = CInt(julianDu2)
        julianAu4 = CInt(julianDu4 + (lemois2 - 1))
        julianDu2 = CInt(julianDu2 - (lapS - 1))
        julianFin2 = CInt(julianDu2 + 41)


        ' A window running past julianAu3 is split. The current-month part stops at julianAu3. The
        ' next-month window runs from the first of next month to the unclipped end. Example:
        ' julianAu1 = julianAu3 + 8 gives laDateAu = julianAu3 + 8 and julianAu1 = julianAu3.
        If julianAu1 > julianAu3 Then
            laDateDu = julianDu4
            laDateAu = julianAu1
            julianAu1 = julianAu3
        End If


        ' Heifer i lands at the cow upper bound + i. Example: cows at 1..5 and heifers at 1..3
        ' give TableResul 1..8. With cows only, TableResul is the same array as TableResulVACHE,
        ' so the sort reorders that array too.
        ReDim TableResul(0)
        If strNovache <> "" Then
            TableResul = TableResulVACHE
        End If
        If strNoTaureau <> "" Then
            For I = (TableResulTAURE.GetLowerBound(0) + 1) To TableResulTAURE.GetUpperBound(0)
                ReDim Preserve TableResul(TableResulVACHE.GetUpperBound(0) + i)
                TableResul(TableResulVACHE.GetUpperBound(0) + i) = TableResulTAURE(i)
            Next
        End If
        ' The loop skips only a record whose key equals the one just before it, so the sort is
        ' what brings repeats together. Skipping index 0 afterwards assumes the unused slot sorts
        ' first, as Nothing does.
        System.Array.Sort(TableResul)

        strDate = ""
        stradise = ""
        compt = 1
        ReDim TableResulTAUREAU(0)

        ' For the next month, the grid origin becomes the Sunday before its first (first - laPs).
        ' Rolling then starts from laDateDu: today, or the first of next month when the window was
        ' split.
        If Quelmois = 2 Then
        julianAu2 = CInt(julianDu2 - 1)
        julianDu1 = CInt(laDateDu)
        End If

        For I = (TableResul.GetLowerBound(0) + 1) To TableResul.GetUpperBound(0)

            strQuestion = extraire(TableResul(i), "|", 1)
            strdate = extraire(strQuestion, "\", 2)
            strChaleur = extraire(strQuestion, "\", 5)

            ' Only the first of consecutive records sharing the key in subfield 2 is handled.
            If strDate <> stradise Then
                stradise= strdate
                ' The five trailing spaces mean a label can never equal CHAL, CHAL*, X or OK in
                ' the tests below.
                strlaDateT = extraire(TableResul(i), "|", 2)
                strDateT = extraire(strlaDateT, "\", 1)
                strLibT = extraire(strlaDateT, "\", 2) & "     "
                strlaDateP = extraire(TableResul(i), "|", 3)
                strDateP = extraire(strlaDateP, "\", 1)
                strLibP = extraire(strlaDateP, "\", 2) & "     "
                strlaDateE = extraire(TableResul(i), "|", 4)
                strDateE = extraire(strlaDateE, "\", 1)
                strLibE = extraire(strlaDateE, "\", 2) & "     "
                strlaDatejm3 = extraire(TableResul(i), "|", 5)
                strDatejm3 = extraire(strlaDatejm3, "\", 1)
                strLibjm3 = extraire(strlaDatejm3, "\", 2) & "     "
                strlaDateD = extraire(TableResul(i), "|", 6)
                strDateD = extraire(strlaDateD, "\", 1)
                strLibD = extraire(strlaDateD, "\", 2) & "     "
                strlaDateA = extraire(TableResul(i), "|", 7)
                strDateA = extraire(strlaDateA, "\", 1)
                strLibA = extraire(strlaDateA, "\", 2) & "     "

                ' 99999 marks a missing date, and every later test checks against it.
                If Not IsNumeric(strDateT) Then
                    strDateT = "99999"
                End If
                If Not IsNumeric(strDateP) Then
                    strDateP = "99999"
                End If
                If Not IsNumeric(strDateE) Then
                    strDateE = "99999"
                End If
                If Not IsNumeric(strDatejm3) Then
                    strDatejm3 = "99999"
                End If

                If Not IsNumeric(strDateD) Then
                    strDateD = "99999"
                End If
                If Not IsNumeric(strDateA) Then
                    strDateA = "99999"
                End If

                y4 = Y + (nbCase * 15)
                ' Subfield 4 must be numeric, or CInt throws.
                laValeur = CInt(extraire(strQuestion, "\", 4))

                ' A zero heat date falls back to the first present date among T, P, E and jm3.
                ' When none is present, a present D date gives 0, and A is used only when D is
                ' also missing. A final 99999 becomes 0, which skips the rolling.
                If laValeur = CDbl("0") Then
                    laValeur = CInt(strDateT)
                    If laValeur = CDbl("99999") Then
                        laValeur = CInt(strDateP)
                        If laValeur = CDbl("99999") Then
                            laValeur = CInt(strDateE)
                            If laValeur = CDbl("99999") Then
                                laValeur = CInt(strDatejm3)
                                If laValeur = CDbl("99999") Then
                                    laValeur = CInt(strDateD)
                                    If laValeur = CDbl("99999") Then
                                        laValeur = CInt(strDateA)
                                    Else
                                        laValeur = CInt("0")
                                    End If
                                End If
                            End If
                        End If

                    End If
                    If laValeur = CDbl("99999") Then
                        laValeur = CInt("0")
                    End If
                End If

                laDateDuII = CInt(ClassDSADate.DateToJulien(Format(System.DateTime.Today, "dd-MM-yyyy")))
                aaa = Now

                ' On s'occupe des chaleurs

                If laValeur <> CDbl("0") Then
                    ' Heat recurs every 21 days, so the date steps forward by 21 until it reaches
                    ' julianDu1, for at most 31 steps. Example: julianDu1 - 50 becomes julianDu1 +
                    ' 13 after three steps.
                    nbl = 0

                    Do While (laValeur < julianDu1)
                        laValeur = laValeur + 21
                        nbl = nbl + 1
                        If nbl > 30 Then
                            Exit Do
                        End If
                    Loop


                End If

                ' LeStr keeps the rolled julian date for the window tests, and laValeur becomes
                ' the 1-based grid cell. Example: a grid starting at G and a date of G + 10 give
                ' cell 11, the second-week Wednesday.
                LeStr = CStr(laValeur)
                laValeur = laValeur - julianAu2 + 1

                'est ce qu'elle est en chaleur ?

                strChaleur = extraire(strQuestion, "\", 5)
                ' S maps to CHAL* and C, P, E to CHAL. Other codes stay raw: X is never printed,
                ' and any other code is filtered like an ordinary event.
                Select Case Extraire(strQuestion, "\", 5)
                    Case "S"
                        strChaleur = "CHAL*"
                    Case "C"
                        strChaleur = "CHAL"
                    Case "P"
                        strChaleur = "CHAL"
                    Case "E"
                        strChaleur = "CHAL"

                    Case "X"

                End Select

                ' Entries read "cell?julian?key:text". compt starts at 1, so element 0 stays empty
                ' and the cell loop skips it.
                ReDim Preserve TableResulTAUREAU(compt)
                TableResulTAUREAU(compt) = laValeur.toString & "?" & LeStr & "?" & strdate & ":" & strChaleur
                compt = compt + 1


                If strDateT <> "99999" Then
                    nbl = 0
                    ' strDateT holds text. Under late binding, + 21 adds numerically and stores
                    ' the sum back as text, and the subtraction below works the same way.
                    Do While (CDbl(strDateT) < julianDu1)
                        strDateT = strDateT + 21
                        nbl = nbl + 1
                        ' Event dates get at most 14 steps of 21 days, compared with 31 for the
                        ' heat date; the P, E, jm3, D and A blocks below repeat this.
                        If nbl > 13 Then
                            Exit Do
                        End If
                    Loop

                    laValeur = CInt(strDateT)
                    strDateT = (strDateT - julianAu2) + 1
                    ReDim Preserve TableResulTAUREAU(compt)
                    TableResulTAUREAU(Compt) = strDateT.ToString & "?" & CStr(laValeur) & "?" & strdate & ":" & strLibT

                    compt = compt + 1
                End If


                If strDateP <> "99999" Then
                    nbl = 0
                    Do While (CDbl(strDateP) < julianDu1)
                        strDateP = strDateP + 21
                        nbl = nbl + 1
                        If nbl > 13 Then
                            Exit Do
                        End If
                    Loop
                    laValeur = CInt(strDateP)
                    strDateP = (strDateP - julianAu2) + 1
                    ReDim Preserve TableResulTAUREAU(compt)
                    TableResulTAUREAU(compt) = strDateP.ToString & "?" & CStr(laValeur) & "?" & strdate & ":" & strLibP
                    compt = compt + 1
                End If

                If strDateE <> "99999" Then
                    nbl = 0
                    Do While (CDbl(strDateE) < julianDu1)
                        strDateE = strDateE + 21
                        nbl = nbl + 1
                        If nbl > 13 Then
                            Exit Do
                        End If
                    Loop
                    laValeur = CInt(strDateE)
                    strDateE = (strDateE - julianAu2) + 1
                    ReDim Preserve TableResulTAUREAU(compt)
                    TableResulTAUREAU(compt) = strDateE.ToString & "?" & CStr(laValeur) & "?" & strdate & ":" & strLibE
                    compt = compt + 1
                End If


                If strDatejm3 <> "99999" Then
                    nbl = 0
                    Do While (CDbl(strDatejm3) < julianDu1)
                        strDatejm3 = strDatejm3 + 21
                        nbl = nbl + 1
                        If nbl > 13 Then
                            Exit Do
                        End If
                    Loop
                    laValeur = CInt(strDatejm3)
                    strDatejm3 = (strDatejm3 - julianAu2) + 1
                    ReDim Preserve TableResulTAUREAU(compt)
                    TableResulTAUREAU(compt) = strDatejm3.ToString & "?" & CStr(laValeur) & "?" & strdate & ":" & strLibjm3
                    compt = compt + 1
                End If

                If strDateD <> "99999" Then
                    nbl = 0
                    Do While (CDbl(strDateD) < julianDu1)
                        strDateD = strDateD + 21
                        nbl = nbl + 1
                        If nbl > 13 Then
                            Exit Do
                        End If
                    Loop
                    laValeur = CInt(strDateD)
                    strDateD = (strDateD - julianAu2) + 1
                    ReDim Preserve TableResulTAUREAU(compt)
                    TableResulTAUREAU(compt) = strDateD.ToString & "?" & CStr(laValeur) & "?" & strdate & ":" & strLibD
                    compt = compt + 1
                End If

                If strDateA <> "99999" Then
                    nbl = 0
                    Do While (CDbl(strDateA) < julianDu1)
                        strDateA = strDateA + 21
                        nbl = nbl + 1
                        If nbl > 13 Then
                            Exit Do
                        End If
                    Loop
                    laValeur = CInt(strDateA)
                    strDateA = (strDateA - julianAu2) + 1
                    ReDim Preserve TableResulTAUREAU(compt)
                    TableResulTAUREAU(compt) = strDateA.ToString & "?" & CStr(laValeur) & "?" & strdate & ":" & strLibA
                    compt = compt + 1
                End If

            End If
        Next
       
        ' Closes the first row's day-number band; the other rows' bands are drawn at the end.
        tres.DrawLine(Stylo, x2, y3, 680, y3)

        row = 0

        Brosse = New SolidBrush(Color.LightGray)

        strSemaine = "dimanche,lundi,mardi,mercredi,jeudi,vendredi,samedi"
        '--

        x3 = marge
        For numJour = 1 To 7
            ' Weekday names sit 17 px above the grid, Sunday first, matching laPs, which counts
            ' from Sunday = 0.
            tres.DrawString(extraire(strSemaine, ",", numJour), HVSP, Brushes.Black, x3, Y2 - 17)
            x3 = numJour * 90 + marge
            x = numJour * 90 + marge

            tres.DrawLine(Stylo, x3, Y2, x, 950)
        Next

        x3 = marge
        laCase = 0
        ' Cell n sits in row (n - 1) \ 7 at y = 50 + 150 × row, and in column (n - 1) Mod 7 at x =
        ' 50 + 90 × column. Example: cell 11 is at x = 320, y = 200.
        For numJour = 1 To 42

            ligne = 1

            Select Case numJour
                Case 1, 2, 3, 4, 5, 6, 7
                    Y2 = hauteur

                Case 8, 9, 10, 11, 12, 13, 14
                    Y2 = 150 + hauteur

                Case 15, 16, 17, 18, 19, 20, 21
                    Y2 = 300 + hauteur

                Case 22, 23, 24, 25, 26, 27, 28
                    Y2 = 450 + hauteur

                Case 29, 30, 31, 32, 33, 34, 35
                    Y2 = 600 + hauteur

                Case 36, 37, 38, 39, 40, 41, 42
                    Y2 = 750 + hauteur

            End Select

            Select Case numJour
                Case 1, 8, 15, 22, 29, 36
                    x3 = marge

                Case 2, 9, 16, 23, 30, 37
                    x3 = 90 + marge


                Case 3, 10, 17, 24, 31, 38
                    x3 = 180 + marge

                Case 4, 11, 18, 25, 32, 39
                    x3 = 270 + marge


                Case 5, 12, 19, 26, 33, 40
                    x3 = 360 + marge


                Case 6, 13, 20, 27, 34, 41
                    x3 = 450 + marge


                Case 7, 14, 21, 28, 35, 42
                    x3 = 540 + marge

            End Select

            ' On s'occupe des chaleurs
            x3 = x3 + 1
            ' Only cells laPs + 1 to laPs + nbjour belong to the month; laCase numbers them from
            ' 1. Example: laPs = 3 with 30 days labels cells 4 to 33 as 1 to 30.
            If numJour > laPs AndAlso numJour <= nbjour + laPs Then
                laCase = laCase + 1


                tres.DrawString(laCase.ToString, HVSP, Brushes.Black, x3 + 2, Y2)

                ' Every entry is scanned for each cell. An entry whose cell number is outside the
                ' month's cells is never drawn.
                For compt = (TableResulTAUREAU.GetLowerBound(0) + 1) To TableResulTAUREAU.GetUpperBound(0)
                    If CInt(Extraire(TableResulTAUREAU(compt), "?", 1)) = numJour + 0 Then
                        laValeur = CInt(Extraire(TableResulTAUREAU(compt), "?", 2))
                        strQuestion = extraire(TableResulTAUREAU(compt), "?", 3)
                        strReponse = extraire(strQuestion, ":", 2)

                        ' Current month: heats show only in julianDu1..julianAu1, other events
                        ' only in julianDu1..julianAu3, and X entries never.
                        If quelmois = 1 Then
                            If strReponse = "CHAL" Or strReponse = "CHAL*" Then
                                If laValeur >= julianDu1 And laValeur <= julianAu1 Then
                                    strReponse = "OK"
                                End If
                            Else
                                If laValeur >= julianDu1 And laValeur <= julianAu3 Then
                                    If Extraire(strQuestion, ":", 2) = "X" Then
                                    Else
                                        strReponse = "OK"
                                    End If
                                End If
                            End If
                        End If
                        ' Next month: heats show only in laDateDu..laDateAu, and other entries
                        ' show with no date check unless they are X.
                        If Quelmois = 2 Then
                            If strReponse = "CHAL" Or strReponse = "CHAL*" Then
                                If laValeur >= laDateDu And laValeur <= laDateAu Then
                                    strReponse = "OK"
                                End If
                            Else
                                If Extraire(strQuestion, ":", 2) = "X" Then
                                Else
                                    strReponse = "OK"
                                End If
                            End If
                        End If

                        If strReponse = "OK" Then
                            If ligne < 14 Then

                                tres.DrawString(strQuestion, PetitePolice, Brushes.Black, x3, Y2 + ligne * 9 + 10)
                            Else
                                tres.DrawString(" + + +", PetitePolice, Brushes.Black, x3, Y2 + 126 + 10)
                            End If
                            ligne = ligne + 1

                        End If
                    End If
                Next
            End If

        Next
        For L = 1 To 5
            Y2 = L * 150 + hauteur
            y3 = L * 150 + hauteur

            tres.DrawLine(Stylo, marge, Y2, Longueur + 50, Y2)
            '--
            tres.DrawLine(Stylo, marge, Y2 + 16, Longueur + 50, Y2 + 16)
            '--
        Next
        tres.Dispose()
        Stylo.Dispose()
        Brosse.Dispose()
        HVSP.Dispose()
        CType(Police, IDisposable).Dispose()
        CType(PetitePolice, IDisposable).Dispose()

    End Sub

End Module
