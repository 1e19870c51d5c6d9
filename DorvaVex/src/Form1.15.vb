Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Declaration des Variables "
    'Coordonées de la zone de la Roulette
#End Region

    ''' <summary>
    ''' Owner-draws one health-record line. Each item must hold a 10-character date at positions
    ''' 1–10, an event code from position 12 up to the "^", and the record text after the "^". If
    ''' there is no "^" after position 11, the length passed to Mid is negative and Mid throws.
    ''' </summary>
    Private Sub ListBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles LBDossier.DrawItem
        LBDossier.DrawMode = DrawMode.OwnerDrawFixed
        e.DrawBackground()
        If e.Index < 0 Then Exit Sub
        Dim LigStr As String
        Dim MessInter As String
        Dim TagStr As String
        Dim ValStr As String
        Dim XStr As Integer
        Dim StriColor As Brush
        Dim LigneMessage As String
        Dim LigneId As Integer
        Dim IX As Integer
        Dim TmpStr As String
        'EN LIGNE
        LigneId = InStr(LBDossier.Items(e.Index), "^")
        Dim colorDessin As Brush
        Dim dateBrute As String = ""
        Dim DossierSanteBrute As String = ""
        ' If "^" is at position 16, the event code is Mid(item, 12, 4), the four characters 12–15.
        ' The record is at most the next 300 characters after the "^".
        dateBrute = Mid(LBDossier.Items(e.Index), 1, 10)
        LigStr = Mid(LBDossier.Items(e.Index), 12, LigneId - 1 - 11)
        DossierSanteBrute = Mid(LBDossier.Items(e.Index), LigneId + 1, 300)

        StriColor = Brushes.Black
        ' The year is the third "-" separated part of the date. Even years draw brown and odd
        ' years black, so runs of lines from the same year stand out; the selected line is drawn
        ' white instead.
        Dim annee As Integer = CInt(Extraire(dateBrute, "-", 3))

        If annee Mod 2 = 0 Then
            colorDessin = Brushes.Brown
        Else
            colorDessin = Brushes.Black
        End If
        If LBDossier.SelectedIndex = e.Index Then
            StriColor = Brushes.White
            colorDessin = Brushes.White
        End If
        'Aecrit la date
        e.Graphics.DrawString(dateBrute, e.Font, colorDessin, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))

        ' The colour coding by event code only applies when NVASTE_EnEvidance is set.
        ' EveEnEvidance is checked last, so if it equals one of the fixed codes above, that code's
        ' colour wins over magenta.
        If NVASTE_EnEvidance = True Then
            Select Case LigStr
                Case "VELA"
                    StriColor = Brushes.Yellow
                Case "SAILF"
                    StriColor = Brushes.Blue
                Case "AVOR"
                    StriColor = Brushes.Yellow
                Case "TAR"
                    StriColor = Brushes.Purple
                Case "NAIS"
                    StriColor = Brushes.LimeGreen
                Case "ELIM"
                    StriColor = Brushes.Red
                Case EveEnEvidance
                    StriColor = Brushes.Magenta
            End Select
        End If

        Using policeGras As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            e.Graphics.DrawString(LigStr, policeGras, StriColor, New RectangleF(e.Bounds.X + 75, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        End Using
        StriColor = Brushes.Black

        ' A "\" is appended so the last segment of the record also ends with a separator and is
        ' handled by the loop. Each "\" segment is either "label|value" or a bare value.
        MessInter = DossierSanteBrute & "\"
        IX = InStr(MessInter, "\")
        XStr = e.Bounds.X + 130
        Do While IX > 0 And MessInter <> ""
            TagStr = Mid(MessInter, 1, IX - 1)
            MessInter = Mid(MessInter, IX + 1, 300)
            ' IX is reused here for the "|" position in the segment. It is set again from
            ' MessInter at the end of the loop before the loop test.
            IX = InStr(TagStr, "|")
            ' Labels start blue. If the segment has no "|", the value is drawn in this blue rather
            ' than green.
            StriColor = Brushes.Blue
            If IX > 0 Then
                LigneMessage = Mid(TagStr, 1, IX - 1)

                ' A label equal to CodeS_enEvidence is drawn bold red. Otherwise, if it contains
                ' the secondary filter text, it is drawn crimson. The filter text is upper-cased
                ' but the record text is not, so only upper-case record text can match.
                If LigneMessage = CodeS_enEvidence Then
                    StriColor = Brushes.Red
                    Using police As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
                        e.Graphics.DrawString(LigneMessage & ": ", police, StriColor, New RectangleF(e.Bounds.X + XStr, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                    End Using
                Else
                    If CBfiltre_sec.Text <> "" And InStr(LigneMessage, CBfiltre_sec.Text.ToUpper) > 0 Then
                        Using police As New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
                            e.Graphics.DrawString(LigneMessage & ": ", police, Brushes.Crimson, New RectangleF(e.Bounds.X + XStr, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                        End Using
                    Else
                        e.Graphics.DrawString(LigneMessage & ": ", e.Font, StriColor, New RectangleF(e.Bounds.X + XStr, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                    End If

                End If

                LigneMessage = LigneMessage & ": "
                ' The label advances the x position by 8 pixels per character, counting the ": ".
                ' For example, label "T" becomes "T: " and moves XStr by 24.
                XStr = XStr + (Len(LigneMessage) * 8)
                StriColor = Brushes.Green
                If LBDossier.SelectedIndex = e.Index Then
                    StriColor = Brushes.White
                End If
                TmpStr = Mid(TagStr, IX + 1, 300)
                TagStr = TmpStr
            End If

            ValStr = TagStr
            If ValStr = CodeS_enEvidence Then
                StriColor = Brushes.Red
                Using police As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
                    e.Graphics.DrawString(ValStr, police, StriColor, New RectangleF(e.Bounds.X + XStr, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                End Using
            Else
                If CBfiltre_sec.Text <> "" And InStr(ValStr, CBfiltre_sec.Text.ToUpper) > 0 Then
                    e.Graphics.DrawString(ValStr, e.Font, Brushes.Crimson, New RectangleF(e.Bounds.X + XStr, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                Else
                    e.Graphics.DrawString(ValStr, e.Font, StriColor, New RectangleF(e.Bounds.X + XStr, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                End If
            End If
            'Incremente X pour afficher le Valeur du TAG suivant
            XStr = XStr + Len(ValStr) * 10 + 10
            IX = InStr(MessInter, "\")
        Loop

        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Opens the production form with no current animal. After the dialog closes, the health record
    ''' of the animal in the grid's current row (column 0) is rebuilt.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim frmProduction As New FormProduction
        frmProduction.animalActu = ""
        frmProduction.ShowDialog()
        ' Disposed here: left to Mono's finalizer, it or a check message it owned crashed the program's end.
        frmProduction.Dispose()
        If das1.Tables("animal").Rows.Count > 0 Then Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
    End Sub

    ''' <summary>
    ''' Loads the double-clicked production row, columns 0–7 (date, weight, height, milk, fat,
    ''' protein, CCS, urea), into the edit form for the animal in vaani. The record is redrawn after
    ''' the modal dialog closes; the wait cursor stays on until then.
    ''' </summary>
    Private Sub DGProduction_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGProduction.DoubleClick

        If DGProduction.CurrentRowIndex = -1 Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim frmProduction As New FormProduction
        frmProduction.animalActu = vaani
        frmProduction.TBDate.Text = DGProduction.Item(DGProduction.CurrentRowIndex, 0)
        frmProduction.TBPoids.Text = DGProduction.Item(DGProduction.CurrentRowIndex, 1)
        frmProduction.TBHauteur.Text = DGProduction.Item(DGProduction.CurrentRowIndex, 2)
        frmProduction.TBLait.Text = DGProduction.Item(DGProduction.CurrentRowIndex, 3)
        frmProduction.TBGras.Text = DGProduction.Item(DGProduction.CurrentRowIndex, 4)
        frmProduction.TBProteine.Text = DGProduction.Item(DGProduction.CurrentRowIndex, 5)
        frmProduction.TBCCS.Text = DGProduction.Item(DGProduction.CurrentRowIndex, 6)
        frmProduction.TBUree.Text = DGProduction.Item(DGProduction.CurrentRowIndex, 7)
        frmProduction.ShowDialog()
        frmProduction.Dispose()
        Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Dim frmReservoir As New FormReservoir
        frmReservoir.ShowDialog()
        frmReservoir.Dispose()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Reports whether the text in CBLookFor passes ValidNoTaureau.
        If ValidNoTaureau(CBLookFor.Text) = False Then
            MsgBox("invalid")
        Else
            MsgBox("valid")
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a record line moves input to the date box with no text selected.
    ''' </summary>
    Private Sub LBDossier_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBDossier.DoubleClick
        TBenterDate.Focus()
        TBenterDate.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Edits the current animal's identification. The grid columns 2–6 are updated only when the
    ''' form sets FlagRetour.
    ''' </summary>
    Private Sub BTIden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTIden.Click
        Dim frmIdentification As New FormIdentification
        frmIdentification.load_Info(vaani)
        frmIdentification.ShowDialog()
        If frmIdentification.FlagRetour = True Then
            DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 2) = frmIdentification.TBNumero.Text
            DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 3) = frmIdentification.TBNom.Text
            Dim atqTmpStr As String = frmIdentification.TBATQ.Text & ""
            ' Only the last ATQ4 characters of the ATQ number are kept. With ATQ4 = 4 and
            ' "123456789" (length 9), Mid starts at 9 − 3 = 6, giving "6789".
            If Len(atqTmpStr) <= CInt(ATQ4) Then
                atqTmpStr = atqTmpStr
            Else
                atqTmpStr = Mid(atqTmpStr, Len(atqTmpStr) - (CInt(ATQ4) - 1))
            End If
            DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 4) = atqTmpStr
            DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 5) = frmIdentification.TBControle.Text
            DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 6) = frmIdentification.TBPhoto.Text
            ' The primary filter is reset to its first entry and the health record is rebuilt. The
            ' cell-changed handler is then run so the rest of the form refreshes for the edited
            ' row.
            CBfiltre.SelectedIndex = 0
            Faire_Dossier_Sante(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, 0))
            DGAnimaux_CurrentCellChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Draws the hover labels for the rotary view straight onto the panel's window through
    ''' Graphics.FromHwnd, so nothing persists after a repaint. The mouse position comes from the
    ''' LabelX/LabelY text, so those labels must be set before this is called.
    ''' </summary>
    Sub ZE_Dessin()
        Dim strColor As Color

        Dim LigPl As Pen = New Pen(Color.Red, 2)
        Dim LigPl2 As Pen = New Pen(Color.Black, 1)

        Dim G As Graphics = Graphics.FromHwnd(PanelrouletteVue.Handle)

        Using fondBrush As New SolidBrush(cool)
            G.FillRectangle(fondBrush, New Rectangle(0, 0, PanelrouletteVue.Width, PanelrouletteVue.Height))
        End Using
        Using ellipseBrush As New SolidBrush(Color.Silver)
            G.FillEllipse(ellipseBrush, New Rectangle(15, 30, 450, 60))
        End Using
        G.DrawEllipse(LigPl2, New Rectangle(15, 30, 450, 60))
        G.DrawEllipse(LigPl2, New Rectangle(15, 30, 450, 60))

        Dim strLabelStyle As New Font("Small font", 8, FontStyle.Regular)
        Dim i As Integer
        i = 0
        ' Loops over the row count of the "animal" table but reads DGAnimaux by the same index, so
        ' grid rows must line up with table rows. Column 7 holds a "|" separated tag: part 7 is a
        ' reference flag, parts 8 and 9 the point position, part 10 its colour name.
        For intIndex As Integer = 0 To das1.Tables("animal").Rows.Count - 1
            Dim tagId As String
            Dim couleurPoint As String

            Dim ZE_x As Integer
            Dim ZE_y As Integer

            tagId = DGAnimaux.Item(intIndex, 7)
            ZE_x = CInt(Extraire(tagId, "|", 8))
            ZE_y = CInt(Extraire(tagId, "|", 9))


            ' The mouse hits an animal when it lies inside the point's square, edges included, of
            ' side Gpoint. i counts the hits so each one is stacked 10 pixels higher than the
            ' last.
            If CInt(LabelX.Text) >= ZE_x And CInt(LabelX.Text) <= ZE_x + Gpoint And CInt(LabelY.Text) >= ZE_y And CInt(LabelY.Text) <= ZE_y + Gpoint Then
                couleurPoint = Extraire(tagId, "|", 10)
                i = i + 1
                ' An unknown colour name leaves strColor as it was, which is the previous hit's
                ' colour or the default Color value on the first hit.
                Select Case couleurPoint
                    Case "RED"
                        strColor = Color.Red
                    Case "BLEU"
                        strColor = Color.Blue
                    Case "VERT"
                        strColor = Color.DarkGreen
                    Case "LIME"
                        strColor = Color.Black
                    Case "MAUVE"
                        strColor = Color.Purple
                    Case "ROSE"
                        strColor = Color.Plum
                End Select
                Dim positionY As Integer = ZE_y
                Dim positionYAuCoin As Integer
                positionYAuCoin = positionY
                ' The point's y is mapped to a fixed label row. For example, y = 200 falls in
                ' 175–261 and gives 67. A y outside 15–460 keeps its own value.
                Select Case positionYAuCoin
                    Case 15 To 174
                        positionY = 57
                    Case 175 To 261
                        positionY = 67
                    Case 262 To 348
                        positionY = 77
                    Case 349 To 435
                        positionY = 87
                    Case 436 To 460
                        positionY = 97
                End Select

                'GRAPHICS
                Using pointBrush As New SolidBrush(strColor)
                    G.FillRectangle(pointBrush, New Rectangle(ZE_x, positionY - 1 - ((i + 1) * 10), Gpoint, 8))
                End Using

                Dim Symbole As String = ""
                ' Animals whose flag part equals "R" get a "Ref: " prefix and a yellow line across
                ' their bar.
                If Extraire(tagId, "|", 7) = "R" Then
                    Symbole = "Ref: "
                    Using refPen As New Pen(Color.Yellow, 1)
                        G.DrawLine(refPen, ZE_x, positionY - ((i + 1) * 10), ZE_x + Gpoint, positionY - ((i + 1) * 10) + 1)
                    End Using
                End If

                ' The label text comes from the grid column chosen by indexIDRoulette.
                Using labelFormat As New StringFormat()
                    G.DrawString(Symbole & "" & DGAnimaux.Item(intIndex, indexIDRoulette) & "  ", strLabelStyle, Brushes.Black, ZE_x + Gpoint, positionY - 4 - ((i + 1) * 10), labelFormat)
                End Using

            End If
        Next

        strLabelStyle.Dispose()
        LigPl.Dispose()
        LigPl2.Dispose()
        G.Dispose()

    End Sub

    ''' <summary>
    ''' Every move records the position in LabelX/LabelY, which ZE_Dessin and AffZoneRoulette read,
    ''' and redraws the hover labels. While the left button is held, the background is redrawn and
    ''' the drag rectangle is updated.
    ''' </summary>
    Private Sub TPRoulette_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TPRoulette.MouseMove
        Dim LeBouton As MouseButtons

        LabelX.Text = e.X.ToString
        LabelY.Text = e.Y.ToString

        ZE_Dessin()

        LeBouton = e.Button
        If LeBouton = MouseButtons.Left Then

            Dessine_Roulette_Fond()

            FZx = e.X
            FZy = e.Y

            ' The drag is kept normalised against the anchor fixed at mouse-down, so DZ is the
            ' top-left and FZ the bottom-right corner. With the anchor at y 100 and the mouse at y
            ' 60, DZy becomes 60 and FZy 100.
            If FZy < DDzy Then
                Dim valueA As Integer = FZy
                FZy = DDzy
                DZy = valueA
            Else
                DZy = DDzy
            End If

            If DDZx > FZx Then
                Dim valueA As Integer = FZx
                FZx = DDZx
                DZx = valueA
            Else
                DZx = DDZx
            End If
        End If

    End Sub

    ''' <summary>
    ''' Pressing the left button hides and empties the selection list. It sets the anchor (DDZx,
    ''' DDzy) and both corners to the press point, so a click without a drag is a zero-size zone.
    ''' </summary>
    Private Sub TPRoulette_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TPRoulette.MouseDown
        If e.Button = MouseButtons.Left Then
            LBRegie.Visible = False
            LBRegie.Items.Clear()
            'position 
            DZx = e.X
            DZy = e.Y
            DDZx = e.X
            DDzy = e.Y
            FZx = e.X
            FZy = e.Y
        End If
    End Sub

    ''' <summary>
    ''' Releasing applies the same normalisation as MouseMove to the final point, then selects the
    ''' animals for that zone.
    ''' </summary>
    Private Sub TPRoulette_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TPRoulette.MouseUp
        If e.Button = MouseButtons.Left Then
            FZx = e.X
            FZy = e.Y
            If FZy < DDzy Then
                Dim valueA As Integer = FZy
                FZy = DDzy
                DZy = valueA
            Else
                DZy = DDzy
            End If


            If DDZx > FZx Then
                Dim valueA As Integer = FZx
                FZx = DDZx
                DZx = valueA
            Else
                DZx = DDZx
            End If

            AffZoneRoulette(DZx, DZy, FZx, FZy)

        End If
    End Sub

    ''' <summary>
    ''' Chooses animals from the rotary view and lists them in LBRegie. SelectionListe gets their
    ''' column-0 ids, each followed by a comma, for example "12,15,".
    ''' </summary>
    Private Sub AffZoneRoulette(ByVal DZ_x As Integer, ByVal DZ_y As Integer, ByVal FZ_x As Integer, ByVal FZ_y As Integer)

        Dim Z_x As Integer
        Dim Z_y As Integer
        Z_x = CInt(LabelX.Text)
        Z_y = CInt(LabelY.Text)
        If Z_x > 220 And Z_x < 260 And Z_y > 230 And Z_y < 250 Then
        End If
        LBRegie.Visible = False
        LBRegie.Items.Clear()
        SelectionListe = ""
        Dim idAnim As String
        Dim ID_Couleur As String
        Dim Ncouleur As String
        ID_Couleur = ""
        'Verifie si c'est une couleur que l'on a cliquer
        If Z_x > 500 And Z_x < 566 AndAlso Z_y > 33 And Z_y < 180 Then
            If Z_y < 46 Then : ID_Couleur = "RED" : End If
            If Z_y > 51 And Z_y < 65 Then : ID_Couleur = "VERT" : End If
            If Z_y > 71 And Z_y < 85 Then : ID_Couleur = "BLEU" : End If
            If Z_y > 91 And Z_y < 105 Then : ID_Couleur = "MAUVE" : End If
            If Z_y > 111 And Z_y < 125 Then : ID_Couleur = "ROSE" : End If
            If Z_y > 131 And Z_y < 145 Then : ID_Couleur = "LIME" : End If

            If ID_Couleur <> "" Then
                For i As Integer = 0 To das1.Tables("animal").Rows.Count - 1
                    Ncouleur = Extraire(DGAnimaux.Item(i, 7), "|", 10)
                    If Ncouleur = ID_Couleur Then
                        idAnim = idAnim + (DGAnimaux.Item(i, 2) & "  " & DGAnimaux.Item(i, 7) & Chr(13))
                        ' Each list entry ends with "   (" plus the column-0 id, so LBRegie_Click
                        ' can recover the id from the text after "(".
                        LBRegie.Items.Add(DGAnimaux.Item(i, indexIDRoulette) & "  " & DGAnimaux.Item(i, 7) & "   (" & DGAnimaux.Item(i, 0))
                        SelectionListe = SelectionListe & DGAnimaux.Item(i, 0) & ","
                    End If
                Next

                ' A colour with no matching animals leaves the list hidden and empty.
                If idAnim = "" Then Exit Sub
                LBRegie.Visible = True
                Exit Sub
            ElseIf Z_y > 160 And Z_y < 180 Then
                For i As Integer = 0 To das1.Tables("animal").Rows.Count - 1
                    idAnim = idAnim + (DGAnimaux.Item(i, 2) & "  " & DGAnimaux.Item(i, 7) & Chr(13))
                    LBRegie.Items.Add(DGAnimaux.Item(i, indexIDRoulette) & "  " & DGAnimaux.Item(i, 7) & "   (" & DGAnimaux.Item(i, 0))
                    SelectionListe = SelectionListe & DGAnimaux.Item(i, 0) & ","
                Next
                If idAnim = "" Then Exit Sub
                LBRegie.Visible = True
                Exit Sub
            End If

        End If

        LBRegie.Visible = False
        LBRegie.Items.Clear()
        SelectionListe = ""

        For i As Integer = 0 To das1.Tables("animal").Rows.Count - 1
            'Verifie si anima deans le rectangle
            Z_x = CInt(Extraire(DGAnimaux.Item(i, 7), "|", 8))
            Z_y = CInt(Extraire(DGAnimaux.Item(i, 7), "|", 9))
            ' An animal is picked when its point square [Z_x, Z_x + Gpoint] overlaps the zone on
            ' both axes. With Gpoint 9, a point at x 95 and a zone from x 100 to 200, 95 + 9 = 104
            ' ≥ 100, so it is included.
            If Z_x + Gpoint >= DZ_x And Z_x <= FZ_x And Z_y + Gpoint >= DZ_y And Z_y <= FZ_y + 0 Then
                idAnim = idAnim + (DGAnimaux.Item(i, 2) & "  " & DGAnimaux.Item(i, 7) & Chr(13))
                LBRegie.Items.Add(DGAnimaux.Item(i, indexIDRoulette) & "  " & DGAnimaux.Item(i, 7) & "   (" & DGAnimaux.Item(i, 0))
                SelectionListe = SelectionListe & DGAnimaux.Item(i, 0) & ","
            End If
        Next

        ' Only the rectangle path selects the first listed animal and moves the grid to it right
        ' away; the colour paths just show the list.
        If idAnim <> "" Then
            LBRegie.Visible = True
            LBRegie.SelectedIndex = 0
            LBRegie_Click(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Point size is three pixels per track step, so step 4 gives 12. Step 0 still gives 3, so
    ''' points never vanish and the hit tests keep a non-zero area.
    ''' </summary>
    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        Gpoint = TrackBar1.Value * 3
        If Gpoint = 0 Then Gpoint = 3
        Dessine_Roulette_Fond()
    End Sub

    Private Sub LBRegie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBRegie.Click

        If LBRegie.SelectedIndex < 0 Or LBRegie.SelectedIndex > LBRegie.Items.Count Then
            Exit Sub
        End If


        ' The id after "(" is matched against column 0 of each grid row. Moving CurrentRowIndex to
        ' that row makes it the current animal; if no row matches, the grid is left unchanged.
        Dim idAnim As String = Extraire(LBRegie.Items.Item(LBRegie.SelectedIndex), "(", 2)
        Dim oldAnimal As Integer = DGAnimaux.CurrentRowIndex
        Dim animalId As Integer = -1
        For i As Integer = 0 To das1.Tables("animal").Rows.Count - 1
            If idAnim = DGAnimaux.Item(i, 0) Then
                animalId = CInt(i)
                Exit For
            End If
        Next
        If animalId = -1 Then
            Exit Sub
        End If

        DGAnimaux.UnSelect(oldAnimal)
        DGAnimaux.CurrentRowIndex = animalId
        CBLookFor.Focus()

    End Sub

    ''' <summary>
    ''' Calls Navigation with BTEntre as the sender.
    ''' </summary>
    Private Sub LBRegie_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBRegie.DoubleClick
        Navigation(BTEntre, e)
    End Sub

    Private Sub TPRoulette_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TPRoulette.DoubleClick

    End Sub

End Class
