Option Strict Off
Option Explicit On
Imports ClasseDSA.ClassDSADate
Imports ClasseDSA.ClassDSA
Imports ClasseDSA.ClassTroupeau
Imports ClasseDSA.ClassAnimal
Imports ClasseDSA.ClassConstanteDSA
Imports ClassText

Partial Module ModuleRapport
    ''' <summary>
    ''' Draws one page of the calendar each time the print event fires. A page has a header row of
    ''' day numbers, one row per TableResul entry starting at the shared IndRowIMP cursor, a closing
    ''' row of day numbers and the collected legend text. Column c (1 to 30) stands for today's day
    ''' number plus c minus 1, and its left edge is at c * 20 + 170. IndRowIMP, NoDePage and
    ''' LigneParPage are kept outside this method, which only advances them, so they must be set
    ''' before the first page.
    ''' </summary>
    Public Sub Chaleur_PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim tmpbyAnaelageAvant As String
        Dim tmpbyAnaelageApres As String
        Dim tmpcalChal As String
        Dim MonPen As Pen
        Dim Bg As SolidBrush
        Dim myDermontRen As String
        Dim myDermontPho As String
        Dim myDermontEst As String
        Dim myDermontVeti As String
        Dim myDermontTrai As String
        Dim myDermontInsim As String
        Dim decalagex As Object
        Dim bytBoucle As Integer
        Dim Ligne As Integer
        Dim mylargTot As Single
        Dim mylHautTot As Single
        Dim X1 As Single
        Dim X2 As Single
        Dim dte As DateTime
        Dim g As System.Drawing.Graphics = ev.Graphics
        Dim myHeight As Object
        Dim myline As Integer
        Dim largeurCol As Object
        Dim myLargTab As Object
        Dim myCarac1 As Single
        Dim myDernDateActe1 As Single
        Dim unJour As Integer
        Dim myDernDateActe As Single
        Dim Julien As Integer
        Dim Indice As Integer
        Dim TmpAnimalLigneRAs As String = Nothing
        Dim i As Integer
        Dim printCal9 As Object
        Dim myMargeX As Integer
        Dim myMargeY As Integer
        Dim myLargPrint As Integer
        Dim myHautPrint As Integer
        ' Origin of the outer frame, 60 units up and left of the printer margins; the title and
        ' legend use this x with fixed y values.
        myMargeX = ev.MarginBounds.X - 60
        myMargeY = ev.MarginBounds.Y - 60

        myLargPrint = ev.MarginBounds.Width + 50
        myHautPrint = ev.MarginBounds.Height + 50

        ''---dessine autour de la page
        myLargPrint = 750
        myHautPrint = 950

        g.DrawRectangle(Pens.Black, New Rectangle(myMargeX, myMargeY, myLargPrint, myHautPrint))
        Dim printFont1 As New Font("Arial", 10, FontStyle.Regular)
        Dim printFont2 As New Font("Arial", 9, FontStyle.Bold)
        Dim printFont3 As New Font("Arial", 12, FontStyle.Bold)
        Dim printFont5 As New Font("COURRIER", 10, FontStyle.Regular Or FontStyle.Underline)

        ' NoDePage counts calls across pages, and the footer prints the value it had before this
        ' increment, so a counter starting at 1 labels the first page 1.
        NoDePage = NoDePage + 1

        myDernDateActe = 0
        Ligne = 0

        mylargTot = ev.MarginBounds.Left - 60
        mylHautTot = ev.MarginBounds.Top - 50
        ' The top of the first animal row is fixed at 116 whatever the margins are, so the header
        ' date row sits one row height above it, from 93 to 116.
        mylHautTot = 116
        printFont = New Font("Arial", 10)
        printCal = New Font("Arial", 8)
        printCal9 = New Font("Arial", 6)

        Dim TitreTout As String
        ' Any NomDAS other than "ChalVache" gets the heifer title.
        If NomDAS = "ChalVache" Then
            TitreTout = "CALENDRIER DES CHALEURS - VACHES"
        Else
            TitreTout = "CALENDRIER DES CHALEURS - TAURES"
        End If

        g.DrawString(TitreTout, printFont3, System.Drawing.Brushes.Black, CInt(myMargeX), 15)
        g.DrawString(Format(Date.Today, "dd-MM-yyyy"), printFont1, System.Drawing.Brushes.Black, CInt(myLargPrint - 42), 15)

        ' Each legend label starts with blank spaces, and the underlined capital drawn next at the
        ' same point fills that gap, so the initial appears underlined.
        g.DrawString("    aillie  ", printFont1, System.Drawing.Brushes.Black, CInt(myMargeX + 10), 45)
        g.DrawString(" S", printFont5, System.Drawing.Brushes.Black, CInt(myMargeX + 10), 45)
        g.DrawString("    rostaglandine", printFont1, System.Drawing.Brushes.Black, CInt(myMargeX + 100), 45)
        g.DrawString(" P", printFont5, System.Drawing.Brushes.Black, CInt(myMargeX + 100), 45)
        g.DrawString("    haleur", printFont1, System.Drawing.Brushes.Black, CInt(myMargeX + 225), 45)
        g.DrawString(" C", printFont5, System.Drawing.Brushes.Black, CInt(myMargeX + 225), 45)
        g.DrawString("    êlage prévu ", printFont1, System.Drawing.Brushes.Black, CInt(myMargeX + 300), 45)
        g.DrawString(" V", printFont5, System.Drawing.Brushes.Black, CInt(myMargeX + 300), 45)
        g.DrawString("    xamen", printFont1, System.Drawing.Brushes.Black, CInt(myMargeX + 420), 45)
        g.DrawString(" E", printFont5, System.Drawing.Brushes.Black, CInt(myMargeX + 420), 45)
        g.DrawString("    arissement prévu", printFont1, System.Drawing.Brushes.Black, CInt(myMargeX + 500), 45)
        g.DrawString(" T", printFont5, System.Drawing.Brushes.Black, CInt(myMargeX + 500), 45)

        ' Footer with herd name and page number at a fixed y of 1000, independent of the margins.
        g.DrawString(cTrou.NomTroupeau, printFont1, System.Drawing.Brushes.Black, CInt(myMargeX), 1000)
        g.DrawString("Page no: " & (NoDePage - 1).ToString(), printFont1, System.Drawing.Brushes.Black, CInt(myLargPrint - 40), 1000)

        myline = 0
        'calcul la largeur des colonnes
        myHeight = 23
        largeurCol = 20
        decalagex = 170
        myLargTab = 789

        MonPen = New System.Drawing.Pen(Color.Black, 1)
        X1 = 50
        X2 = 65

        ' tmpbyAnaelageAvant holds the two-digit day to print over the next column, starting from
        ' today's day of month; i counts the month ends crossed since today.
        tmpbyAnaelageAvant = Format(Date.Today, "dd")
        i = 0
        ' The same Gainsboro brush shades the tested weekdays in the header, in every animal row
        ' and in the closing date row.
        Bg = New SolidBrush(Color.Gainsboro)
        dte = Date.Now

        ' X1 and X2 are reused as y values here: 93 and 116 bound the header row.
        X1 = mylHautTot - myHeight
        X2 = X1 + myHeight
        g.DrawLine(MonPen, mylargTot, X1, myLargTab, X1)

        Dim mois As Integer

        mois = Date.Now.Month

        For unJour = 1 To 30
            myCarac1 = unJour * largeurCol + decalagex
            myDernDateActe1 = unJour * largeurCol + decalagex

            ' Shading uses Date.Now plus unJour, while the label printed in the column starts from
            ' today's day.
            dte = Date.Now.AddDays(unJour)
            'teste si jour = samedi ou dimanche
            If (dte.DayOfWeek = DayOfWeek.Sunday Or dte.DayOfWeek = DayOfWeek.Monday) Then
                g.FillRectangle(Bg, New Rectangle(myCarac1 + 1, X1 + 1, largeurCol, myHeight))
            End If

            g.DrawString(tmpbyAnaelageAvant, printCal, System.Drawing.Brushes.Black, myCarac1 + 2, X1 + 4, New StringFormat())
            ' The label is advanced as a number and padded back to two digits, so "09" becomes
            ' "10" and "7" becomes "07".
            tmpbyAnaelageAvant = CStr(CInt(tmpbyAnaelageAvant) + 1)
            If Len(tmpbyAnaelageAvant) = 1 Then
                tmpbyAnaelageAvant = "0" & tmpbyAnaelageAvant
            End If
            ' mois + i is the month of the next label; going past 12 resets mois to 0, so mois + i
            ' starts again at January. Example: December with i = 1 gives 13, mois becomes 0, and
            ' month 1 is checked next.
            If mois + i > 12 Then
                mois = 0
            End If
            ' When the next label passes the month's length, it wraps to "01". Example: on 30
            ' April, column 1 shows "30" and the label becomes "31". That exceeds the 30 days of
            ' month 4, so column 2 shows "01", i becomes 1 and May (31 days) is the next month
            ' checked.
            If CInt(tmpbyAnaelageAvant) > DateTime.DaysInMonth(Date.Now.Year, CInt(mois + i)) Then
                tmpbyAnaelageAvant = "01"
                i = i + 1
            End If
        Next

        g.DrawLine(MonPen, mylargTot, X2, myLargTab, X2)

        ''affiche les lignes 
        bytBoucle = 0
        ' Clamps the row limit to the last index of TableResul; because the loop runs while Ligne
        ' <= LigneParPage, a page holds LigneParPage + 1 rows.
        If LigneParPage > TableResul.GetUpperBound(0) Then
            LigneParPage = TableResul.GetUpperBound(0)
        End If
        Do While Ligne <= LigneParPage

            bytBoucle = bytBoucle + 1
            ' IndRowIMP past the last row means every animal is printed; clearing
            ' TmpAnimalLigneRAs tells the end of the method to report no more pages.
            If IndRowIMP = TableResul.GetUpperBound(0) + 1 Then
                TmpAnimalLigneRAs = Nothing
                Exit Do
            End If
            Indice = IndRowIMP
            Dim moment As String
            moment = Extraire(TableResul(Indice), "\", 5)

            Dim CodeAnimal As String
            Dim Rencontre As String
            Dim Photo As String
            Dim Estrus As String
            Dim RendezVous As String
            Dim Clinique As String
            Dim Insemination As String
            Dim myTbarDernActeRenc As String
            Dim myTbarDernActePhoto As String
            Dim myTbarDernActeEstrus As String
            Dim myTbarDernActeRDV As String

            ' Each row holds pipe-separated fields: the animal field first, then six act fields.
            ' Each act field splits on a backslash into a day number (part 1) and a code text
            ' (part 2).
            CodeAnimal = Extraire(TableResul(Indice), "|", 1)
            ' tra le code animal

            Rencontre = Extraire(TableResul(Indice), "|", 2)
            ' rencontre

            myTbarDernActeRenc = Extraire(Rencontre, "\", 1)
            ' The code is padded with five spaces so the four- and two-character substrings taken
            ' later cannot run past its end; "IA" becomes "IA     " and is drawn as "IA" above "
            ' ".
            myDermontRen = Extraire(Rencontre, "\", 2) & "     "
            myDermontRen.Substring(0, 4)

            Photo = Extraire(TableResul(Indice), "|", 3)
            myTbarDernActePhoto = Extraire(Photo, "\", 1)
            myDermontPho = Extraire(Photo, "\", 2) & "     "
            myDermontPho.Substring(0, 4)

            Estrus = Extraire(TableResul(Indice), "|", 4)
            myTbarDernActeEstrus = Extraire(Estrus, "\", 1)
            myDermontEst = Extraire(Estrus, "\", 2) & "     "
            myDermontEst.Substring(0, 4)

            RendezVous = Extraire(TableResul(Indice), "|", 5)
            myTbarDernActeRDV = Extraire(RendezVous, "\", 1)
            myDermontVeti = Extraire(RendezVous, "\", 2) & "     "
            myDermontVeti.Substring(0, 4)

            Dim myTbarDernActeclin As String
            Dim myTbarDernActeinsem As String

            Clinique = Extraire(TableResul(Indice), "|", 6)
            myTbarDernActeclin = Extraire(Clinique, "\", 1)
            myDermontTrai = Extraire(Clinique, "\", 2) & "     "
            myDermontTrai.Substring(0, 4)

            Insemination = Extraire(TableResul(Indice), "|", 7)
            myTbarDernActeinsem = Extraire(Insemination, "\", 1)
            myDermontInsim = Extraire(Insemination, "\", 2) & "     "
            myDermontInsim.Substring(0, 4)

            If moment = "R" And Rencontre = "" Then
            End If

            ' The animal id (part 2 of the first field) doubles as the more-pages flag: it stays
            ' set when the loop ends because the page is full.
            TmpAnimalLigneRAs = Extraire(CodeAnimal, "\", 2)
            ' The cursor moves before the Nothing test, so a row whose id comes back Nothing is
            ' still consumed and ends the page.
            IndRowIMP = IndRowIMP + 1
            If TmpAnimalLigneRAs Is Nothing Then
                Exit Do
            End If

            ' Builds the legend: each non-empty code text not already found in tmpcalChal is
            ' appended as its first four padded characters, "=", the text and three spaces. InStr
            ' on a Nothing tmpcalChal gives 0, so on the first row every text qualifies.
            tmp = Extraire(Rencontre, "\", 2)
            If tmp <> "" And 0 = InStr(tmpcalChal, tmp) Then
                tmpbyAnaelageApres = tmpbyAnaelageApres & myDermontRen.Substring(0, 4) & "=" & tmp & "   "
            End If

            tmp = Extraire(Photo, "\", 2)
            If tmp <> "" And 0 = InStr(tmpcalChal, tmp) Then
                tmpbyAnaelageApres = tmpbyAnaelageApres & myDermontPho.Substring(0, 4) & "=" & tmp & "   "
            End If

            tmp = Extraire(Estrus, "\", 2)
            If tmp <> "" And 0 = InStr(tmpcalChal, tmp) Then
                tmpbyAnaelageApres = tmpbyAnaelageApres & myDermontEst.Substring(0, 4) & "=" & tmp & "   "

            End If
            tmp = Extraire(RendezVous, "\", 2)
            If tmp <> "" And 0 = InStr(tmpcalChal, tmp) Then
                tmpbyAnaelageApres = tmpbyAnaelageApres & myDermontVeti.Substring(0, 4) & "=" & tmp & "   "

            End If

            tmp = Extraire(Clinique, "\", 2)
            If tmp <> "" And 0 = InStr(tmpcalChal, tmp) Then
                tmpbyAnaelageApres = tmpbyAnaelageApres & myDermontTrai.Substring(0, 4) & "=" & tmp & "   "

            End If

            tmp = Extraire(Insemination, "\", 2)
            If tmp <> "" And 0 = InStr(tmpcalChal, tmp) Then
                tmpbyAnaelageApres = tmpbyAnaelageApres & myDermontInsim.Substring(0, 4) & "=" & tmp & "   "

            End If

            ' tmpcalChal takes the accumulated text only when that text compares greater as a
            ' string. It then serves both as the duplicate filter above and as the legend printed
            ' at the top of the page.
            If tmpbyAnaelageApres > tmpcalChal Then
                tmpcalChal = tmpbyAnaelageApres
            End If
            'aucune valeur trop haute
            If IsNumeric(myTbarDernActeRenc) = False Then
                myTbarDernActeRenc = "99999"
            End If
            If IsNumeric(myTbarDernActePhoto) = False Then
                myTbarDernActePhoto = "99999"
            End If
            If IsNumeric(myTbarDernActeEstrus) = False Then
                myTbarDernActeEstrus = "99999"
            End If
            If IsNumeric(myTbarDernActeRDV) = False Then
                myTbarDernActeRDV = "99999"
            End If
            If IsNumeric(myTbarDernActeclin) = False Then
                myTbarDernActeclin = "99999"
            End If

            If IsNumeric(myTbarDernActeinsem) = False Then
                myTbarDernActeinsem = "99999"
            End If

            ' Top of the current animal row is 116 + myline * 23, so the third row (myline = 2)
            ' starts at 162.
            myDernDateActe = mylHautTot + (myline * myHeight)
            X2 = myDernDateActe
            'affiche le numeroi d'animaux 
            g.DrawString(Extraire(CodeAnimal, "\", 2), printFont2, System.Drawing.Brushes.Black, myMargeX + 1, myDernDateActe + 3, New StringFormat())

            ' Part 6 of the animal field is printed just left of the day grid, at x = 126.
            g.DrawString(Extraire(CodeAnimal, "\", 6), printCal, System.Drawing.Brushes.Black, (decalagex - 44), myDernDateActe + 5, New StringFormat())
            'affiche le trait entre chaque animaux 
            g.DrawLine(MonPen, mylargTot, myDernDateActe, myLargTab, myDernDateActe)

            'variable qui met un 0 sil n y pas de rappeler
            Dim Rappeler As Integer
            ' Day number from which heat returns are projected every 21 days; CInt throws if part
            ' 4 is empty or not numeric.
            Rappeler = CInt(Extraire(CodeAnimal, "\", 4))
            ' Today's date goes on the same day-number scale as the act days, so column unJour
            ' matches an act whose day equals Julien + unJour - 1.
            Julien = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))
            dte = Date.Now
            'boucle trace les carres grisés
            For unJour = 1 To 30
                dte = Date.Now.AddDays(unJour)
                'teste si jour = samedi ou dimanche
                If (dte.DayOfWeek = DayOfWeek.Sunday Or dte.DayOfWeek = DayOfWeek.Monday) Then
                    Dim myCarac2 As Integer
                    myCarac2 = (unJour * largeurCol) + decalagex
                    g.FillRectangle(Bg, New Rectangle(myCarac2 + 1, X2 + 1, largeurCol - 1, myHeight))

                End If

            Next

            Dim BgVerif As New SolidBrush(Color.Gainsboro)

            ' For each column, BgVerif takes that cell's background colour, so an act mark clears
            ' the cell interior in the matching colour before its two-line code is written.
            For unJour = 1 To 30
                dte = Date.Now.AddDays(unJour)
                'teste si jour = samedi ou dimanche
                If (dte.DayOfWeek = DayOfWeek.Sunday Or dte.DayOfWeek = DayOfWeek.Monday) Then
                    BgVerif = New SolidBrush(Color.Gainsboro)
                Else
                    BgVerif = New SolidBrush(Color.White)
                End If

                ' Without a heat reference, every column gets a dot and the acts are drawn here;
                ' with one, the acts are drawn in the Rappeler <> 0 block further down instead.
                If Rappeler = 0 Then
                    myCarac1 = (unJour * largeurCol) + decalagex
                    myDernDateActe1 = (unJour * largeurCol) + decalagex
                    g.DrawString(".", printFont, System.Drawing.Brushes.Black, myCarac1 + 5, X2, New StringFormat())

                    ' An act lands in the column whose day equals its day number, with the code's
                    ' first two characters on the upper line and the next two below. When several
                    ' acts share a day, the later ones in this order paint over the earlier ones.
                    If CDbl(myTbarDernActeRenc) = Julien + (unJour - 1) Then
                        g.FillRectangle(BgVerif, New Rectangle(CInt(myCarac1 + 2), CInt(X2 + 2), CInt(largeurCol - 4), CInt(myHeight - 4)))
                        g.DrawString(myDermontRen.Substring(0, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 1, New StringFormat())
                        g.DrawString(myDermontRen.Substring(2, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 10, New StringFormat())

                    End If
                    If CDbl(myTbarDernActePhoto) = Julien + (unJour - 1) Then
                        g.FillRectangle(BgVerif, New Rectangle(CInt(myCarac1 + 2), CInt(X2 + 2), CInt(largeurCol - 4), CInt(myHeight - 4)))
                        g.DrawString(myDermontPho.Substring(0, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 1, New StringFormat())
                        g.DrawString(myDermontPho.Substring(2, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 10, New StringFormat())

                    End If
                    If CDbl(myTbarDernActeEstrus) = Julien + (unJour - 1) Then
                        g.FillRectangle(BgVerif, New Rectangle(CInt(myCarac1 + 2), CInt(X2 + 2), CInt(largeurCol - 4), CInt(myHeight - 4)))
                        g.DrawString(myDermontEst.Substring(0, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 1, New StringFormat())
                        g.DrawString(myDermontEst.Substring(2, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 10, New StringFormat())

                    End If
                    If CDbl(myTbarDernActeRDV) = Julien + (unJour - 1) Then
                        g.FillRectangle(BgVerif, New Rectangle(CInt(myCarac1 + 2), CInt(X2 + 2), CInt(largeurCol - 4), CInt(myHeight - 4)))
                        g.DrawString(myDermontVeti.Substring(0, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 1, New StringFormat())
                        g.DrawString(myDermontVeti.Substring(2, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 10, New StringFormat())

                    End If
                    If CDbl(myTbarDernActeclin) = Julien + (unJour - 1) Then
                        g.FillRectangle(BgVerif, New Rectangle(CInt(myCarac1 + 2), CInt(X2 + 2), CInt(largeurCol - 4), CInt(myHeight - 4)))
                        g.DrawString(myDermontTrai.Substring(0, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 1, New StringFormat())
                        g.DrawString(myDermontTrai.Substring(2, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 10, New StringFormat())

                    End If
                    If CDbl(myTbarDernActeinsem) = Julien + (unJour - 1) Then
                        g.FillRectangle(BgVerif, New Rectangle(CInt(myCarac1 + 2), CInt(X2 + 2), CInt(largeurCol - 4), CInt(myHeight - 4)))
                        g.DrawString(myDermontInsim.Substring(0, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 1, New StringFormat())
                        g.DrawString(myDermontInsim.Substring(2, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 10, New StringFormat())

                    End If
                End If

                ' Heat projection: steps back one cycle, then forward 21 days at a time until
                ' reaching Julien + 29, and each step d inside the window marks columns d - Julien
                ' to d - Julien + 2, the day before d, d and the day after (as the screen's
                ' AfficheChaleur does), with part 5 of the animal field. Example with Julien = 1000
                ' and Rappeler = 985: the steps are 985 (outside), 1006 marking columns 6 to 8,
                ' 1027 marking 27 to 29, then 1048, which ends the loop.
                If Rappeler <> 0 Then
                    Rappeler = Rappeler - 21
                    Do While Rappeler < Julien + 29
                        Rappeler = Rappeler + 21
                        ' The window starts at Julien - 1, so a heat falling one day before today
                        ' still marks its third day, in column 1.
                        If Rappeler >= Julien - 1 And Rappeler <= Julien + 30 Then

                            If Rappeler - Julien >= 1 And Rappeler - Julien <= 30 Then
                                myCarac1 = ((Rappeler - Julien) * largeurCol) + decalagex

                                myDernDateActe1 = ((Rappeler - Julien) * largeurCol) + decalagex
                                g.DrawString(Extraire(CodeAnimal, "\", 5), printFont, System.Drawing.Brushes.Black, myCarac1 + 2, X2 + 4, New StringFormat())

                            End If
                            If Rappeler + 1 - Julien >= 1 And Rappeler + 1 - Julien <= 30 Then
                                myCarac1 = ((Rappeler + 1 - Julien) * largeurCol) + decalagex

                                myDernDateActe1 = ((Rappeler + 1 - Julien) * largeurCol) + decalagex
                                g.DrawString(Extraire(CodeAnimal, "\", 5), printFont, System.Drawing.Brushes.Black, myCarac1 + 2, X2 + 4, New StringFormat())

                            End If

                            If Rappeler + 2 - Julien >= 1 And Rappeler + 2 - Julien <= 30 Then
                                myCarac1 = ((Rappeler + 2 - Julien) * largeurCol) + decalagex

                                myDernDateActe1 = ((Rappeler + 2 - Julien) * largeurCol) + decalagex

                                g.DrawString(Extraire(CodeAnimal, "\", 5), printFont, System.Drawing.Brushes.Black, myCarac1 + 2, X2 + 4, New StringFormat())
                            End If

                        End If

                    Loop
                End If

                ' Same act drawing as the Rappeler = 0 branch, placed after the heat marks so an
                ' act on the same day covers the heat text; rows with a heat reference get no
                ' dots.
                If Rappeler <> 0 Then
                    myCarac1 = (unJour * largeurCol) + decalagex
                    myDernDateActe1 = (unJour * largeurCol) + decalagex
                    If CDbl(myTbarDernActeRenc) = Julien + (unJour - 1) Then

                        g.FillRectangle(BgVerif, New Rectangle(CInt(myCarac1 + 2), CInt(X2 + 2), CInt(largeurCol - 4), CInt(myHeight - 4)))
                        g.DrawString(myDermontRen.Substring(0, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 1, New StringFormat())
                        g.DrawString(myDermontRen.Substring(2, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 10, New StringFormat())

                    End If
                    If CDbl(myTbarDernActePhoto) = Julien + (unJour - 1) Then

                        g.FillRectangle(BgVerif, New Rectangle(CInt(myCarac1 + 2), CInt(X2 + 2), CInt(largeurCol - 4), CInt(myHeight - 4)))
                        g.DrawString(myDermontPho.Substring(0, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 1, New StringFormat())
                        g.DrawString(myDermontPho.Substring(2, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 10, New StringFormat())

                    End If
                    If CDbl(myTbarDernActeEstrus) = Julien + (unJour - 1) Then

                        g.FillRectangle(BgVerif, New Rectangle(CInt(myCarac1 + 2), CInt(X2 + 2), CInt(largeurCol - 4), CInt(myHeight - 4)))

                        g.DrawString(myDermontEst.Substring(0, 2), printCal9, System.Drawing.Brushes.Black, myCarac1, X2 + 1, New StringFormat())
                        g.DrawString(myDermontEst.Substring(2, 2), printCal9, System.Drawing.Brushes.Black, myCarac1, X2 + 10, New StringFormat())

                    End If

                    If CDbl(myTbarDernActeRDV) = Julien + (unJour - 1) Then
                        g.FillRectangle(BgVerif, New Rectangle(CInt(myCarac1 + 2), CInt(X2 + 2), CInt(largeurCol - 4), CInt(myHeight - 4)))
                        g.DrawString(myDermontVeti.Substring(0, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 1, New StringFormat())
                        g.DrawString(myDermontVeti.Substring(2, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 10, New StringFormat())

                    End If
                    If CDbl(myTbarDernActeclin) = Julien + (unJour - 1) Then
                        g.FillRectangle(BgVerif, New Rectangle(CInt(myCarac1 + 2), CInt(X2 + 2), CInt(largeurCol - 4), CInt(myHeight - 4)))
                        g.DrawString(myDermontTrai.Substring(0, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 1, New StringFormat())
                        g.DrawString(myDermontTrai.Substring(2, 2), printCal9, System.Drawing.Brushes.Black, myCarac1 + 1, X2 + 10, New StringFormat())

                    End If
                    If CDbl(myTbarDernActeinsem) = Julien + (unJour - 1) Then
                        g.FillRectangle(BgVerif, New Rectangle(CInt(myCarac1 + 2), CInt(X2 + 2), CInt(largeurCol - 4), CInt(myHeight - 4)))
                        g.DrawString(myDermontInsim.Substring(0, 2), printCal9, System.Drawing.Brushes.Black, myCarac1, X2 + 1, New StringFormat())
                        g.DrawString(myDermontInsim.Substring(2, 2), printCal9, System.Drawing.Brushes.Black, myCarac1, X2 + 10, New StringFormat())

                    End If

                End If

            Next

            ' myline places the next row and Ligne counts rows against LigneParPage; both rise
            ' together.
            myline = myline + 1
            Ligne = Ligne + 1

        Loop

        ' Bottom of the last animal row; the vertical day lines run from the header top (X1 = 93)
        ' down to it.
        X2 = mylHautTot + (myline * myHeight)
        g.DrawLine(MonPen, mylargTot, myDernDateActe, myLargTab, myDernDateActe)
        For unJour = 1 To 30

            myCarac1 = (unJour * largeurCol) + decalagex
            myDernDateActe1 = (unJour * largeurCol) + decalagex

            g.DrawLine(MonPen, myCarac1, X1, myDernDateActe1, X2)

        Next

        g.DrawLine(MonPen, mylargTot, X2, myLargTab, X2)
        'affiche le trait pour finir le tableau

        X2 = mylHautTot + ((myline + 1) * myHeight)
        X1 = X2 - largeurCol
        tmpbyAnaelageAvant = Format(Date.Today, "dd")
        i = 0
        dte = Date.Now
        ''recupere le mois de la date
        mois = Date.Now.Month

        For unJour = 1 To 30

            myCarac1 = unJour * largeurCol + decalagex
            myDernDateActe1 = unJour * largeurCol + decalagex

            dte = Date.Now.AddDays(unJour)
            'teste si jour = samedi ou dimanche
            If (dte.DayOfWeek = DayOfWeek.Sunday Or dte.DayOfWeek = DayOfWeek.Monday) Then
                g.FillRectangle(Bg, New Rectangle(myCarac1 + 1, X1 - 2, largeurCol, myHeight))
            End If

            g.DrawLine(MonPen, myCarac1, X1 - 2, myDernDateActe1, X2)

            g.DrawString(tmpbyAnaelageAvant, printCal, System.Drawing.Brushes.Black, myCarac1 + 2, X1 + 1, New StringFormat())

            tmpbyAnaelageAvant = CStr(CInt(tmpbyAnaelageAvant) + 1)
            If Len(tmpbyAnaelageAvant) = 1 Then
                tmpbyAnaelageAvant = "0" & tmpbyAnaelageAvant
            End If
            'recupere mois +1 pour le prochain  decalage date
            If mois + i > 12 Then
                mois = 0
            End If
            If CInt(tmpbyAnaelageAvant) > DateTime.DaysInMonth(Date.Now.Year, CInt(mois + i)) Then
                tmpbyAnaelageAvant = "01"
                i = i + 1

            End If
        Next

        ' The legend collected from the act texts is printed once, under the legend line at y =
        ' 70, after every row on the page has been read.
        g.DrawString(tmpcalChal, printCal, System.Drawing.Brushes.Black, CInt(myMargeX + 15), 70)

        g.DrawLine(MonPen, mylargTot, X2, myLargTab, X2)
        g.DrawRectangle(Pens.Black, New Rectangle(myMargeX, myMargeY, myLargPrint, myHautPrint))
        ' TmpAnimalLigneRAs is still set only when the row loop stopped on a full page, so the
        ' printer calls this method again while rows remain; IndRowIMP already points to the next row.
        If TmpAnimalLigneRAs IsNot Nothing AndAlso IndRowIMP <= TableResul.GetUpperBound(0) Then
            ev.HasMorePages = True
        Else
            ev.HasMorePages = False
        End If

    End Sub
End Module
