Imports System.Data
Imports System.Data.OleDb
Imports System.Data.OleDb.OleDbException
Imports ClasseDSA.Outils
Imports RentaRen

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "Roulette"

    ''' <summary>
    ''' Draws directly on the tab page surface, so nothing is retained: the next repaint of
    ''' TPRoulette erases what is drawn here unless Dessin runs again.
    ''' </summary>
    Private Sub Dessin()

        indexIDRoulette = IDIndex
        Dim P As New Pen(Color.Black, 1) 'Stylo
        Dim Fonte As New Font("Arial", 12, FontStyle.Bold)
        Dim LEFont As New Font("Arial", 10, FontStyle.Bold)
        Dim LefontDossier = New Font("Arial", 8, FontStyle.Bold)
        Dim LEFontListe As New Font("Arial", 10, FontStyle.Regular)
        Dim Gr As Graphics
        Gr = Graphics.FromHwnd(Me.TPRoulette.Handle) 'I want to see MY Drawings on the Form
        Gr.DrawLine(New Pen(Color.Red, 1), 240, 16, 240, 240)
        Gr.DrawLine(New Pen(Color.Black, 1), 66, 96, 240, 240)
        ' Only slider values 45 to 75 have an endpoint; for other values no purple line is drawn
        ' and Button1 stays where it was, though its text still changes. Example: value 50 draws
        ' from (414,100) to the shared centre (240,240) and sets Button1.Top to 100 minus its
        ' height, so the button's bottom edge sits on the line's end.
        Select Case TrackBar2.Value
            Case 45
                Gr.DrawLine(New Pen(Color.Purple, 1), 405, 89, 240, 240)
                Button1.Left = 405 : Button1.Top = 89 - Button1.Height
            Case 46
                Gr.DrawLine(New Pen(Color.Purple, 1), 407, 91, 240, 240)
                Button1.Left = 407 : Button1.Top = 91 - Button1.Height
            Case 47
                Gr.DrawLine(New Pen(Color.Purple, 1), 409, 93, 240, 240)
                Button1.Left = 409 : Button1.Top = 93 - Button1.Height
            Case 48
                Gr.DrawLine(New Pen(Color.Purple, 1), 411, 95, 240, 240)
                Button1.Left = 411 : Button1.Top = 95 - Button1.Height
            Case 49
                Gr.DrawLine(New Pen(Color.Purple, 1), 413, 97, 240, 240)
                Button1.Left = 413 : Button1.Top = 97 - Button1.Height
            Case 50
                Gr.DrawLine(New Pen(Color.Purple, 1), 414, 100, 240, 240)
                Button1.Left = 414 : Button1.Top = 100 - Button1.Height
            Case 51
                Gr.DrawLine(New Pen(Color.Purple, 1), 416, 102, 240, 240)
                Button1.Left = 416 : Button1.Top = 102 - Button1.Height
            Case 52
                Gr.DrawLine(New Pen(Color.Purple, 1), 418, 104, 240, 240)
                Button1.Left = 418 : Button1.Top = 104 - Button1.Height
            Case 53
                Gr.DrawLine(New Pen(Color.Purple, 1), 420, 106, 240, 240)
                Button1.Left = 420 : Button1.Top = 106 - Button1.Height
            Case 54
                Gr.DrawLine(New Pen(Color.Purple, 1), 422, 108, 240, 240)
                Button1.Left = 422 : Button1.Top = 108 - Button1.Height
            Case 55
                Gr.DrawLine(New Pen(Color.Purple, 1), 424, 110, 240, 240)
                Button1.Left = 424 : Button1.Top = 110 - Button1.Height
            Case 56
                Gr.DrawLine(New Pen(Color.Purple, 1), 426, 112, 240, 240)
                Button1.Left = 426 : Button1.Top = 112 - Button1.Height
            Case 57
                Gr.DrawLine(New Pen(Color.Purple, 1), 427, 115, 240, 240)
                Button1.Left = 427 : Button1.Top = 115 - Button1.Height
            Case 58
                Gr.DrawLine(New Pen(Color.Purple, 1), 429, 118, 240, 240)
                Button1.Left = 429 : Button1.Top = 118 - Button1.Height
            Case 59
                Gr.DrawLine(New Pen(Color.Purple, 1), 430, 121, 240, 240)
                Button1.Left = 430 : Button1.Top = 121 - Button1.Height
            Case 60
                Gr.DrawLine(New Pen(Color.Purple, 1), 432, 124, 240, 240)
                Button1.Left = 432 : Button1.Top = 124 - Button1.Height
            Case 61
                Gr.DrawLine(New Pen(Color.Purple, 1), 434, 127, 240, 240)
                Button1.Left = 434 : Button1.Top = 127 - Button1.Height
            Case 62
                Gr.DrawLine(New Pen(Color.Purple, 1), 436, 130, 240, 240)
                Button1.Left = 436 : Button1.Top = 130 - Button1.Height
            Case 63
                Gr.DrawLine(New Pen(Color.Purple, 1), 438, 133, 240, 240)
                Button1.Left = 438 : Button1.Top = 133 - Button1.Height
            Case 64
                Gr.DrawLine(New Pen(Color.Purple, 1), 440, 136, 240, 240)
                Button1.Left = 440 : Button1.Top = 136 - Button1.Height
            Case 65
                Gr.DrawLine(New Pen(Color.Purple, 1), 442, 139, 240, 240)
                Button1.Left = 442 : Button1.Top = 139 - Button1.Height
            Case 66
                Gr.DrawLine(New Pen(Color.Purple, 1), 444, 142, 240, 240)
                Button1.Left = 444 : Button1.Top = 142 - Button1.Height
            Case 67
                Gr.DrawLine(New Pen(Color.Purple, 1), 446, 145, 240, 240)
                Button1.Left = 446 : Button1.Top = 145 - Button1.Height
            Case 68
                Gr.DrawLine(New Pen(Color.Purple, 1), 448, 148, 240, 240)
                Button1.Left = 448 : Button1.Top = 148 - Button1.Height
            Case 69
                Gr.DrawLine(New Pen(Color.Purple, 1), 450, 151, 240, 240)
                Button1.Left = 450 : Button1.Top = 151 - Button1.Height
            Case 70
                Gr.DrawLine(New Pen(Color.Purple, 1), 451, 154, 240, 240)
                Button1.Left = 451 : Button1.Top = 154 - Button1.Height
            Case 71
                Gr.DrawLine(New Pen(Color.Purple, 1), 452, 157, 240, 240)
                Button1.Left = 452 : Button1.Top = 157 - Button1.Height
            Case 72
                Gr.DrawLine(New Pen(Color.Purple, 1), 452, 160, 240, 240)
                Button1.Left = 452 : Button1.Top = 160 - Button1.Height
            Case 73
                Gr.DrawLine(New Pen(Color.Purple, 1), 452, 163, 240, 240)
                Button1.Left = 452 : Button1.Top = 163 - Button1.Height
            Case 74
                Gr.DrawLine(New Pen(Color.Purple, 1), 453, 166, 240, 240)
                Button1.Left = 453 : Button1.Top = 166 - Button1.Height
            Case 75
                Gr.DrawLine(New Pen(Color.Purple, 1), 454, 169, 240, 240)
                Button1.Left = 454 : Button1.Top = 169 - Button1.Height
        End Select
        ' Runs for every slider value, including ones outside the Select range.
        Button1.Text = TrackBar2.Value.ToString
        Gr.DrawLine(New Pen(Color.DarkGreen, 1), 18, 202, 240, 240)
        Gr.DrawLine(New Pen(Color.Blue, 1), 45, 353, 240, 240)

        Dim InsemeDessin As String
        Dim Couleur As Color
        Dim Ltempo As Integer
        Dim Velees, Saillies, Gestantes, Tari, Genisses, Veaux, Coeff As Integer
        ' Coeff is not reset here; as a local Integer it starts at 0 on each call.
        Velees = 0 : Saillies = 0 : Gestantes = 0 : Tari = 0 : Genisses = 0 : Veaux = 0
        ' The loop runs over the table's row count but reads every value from the grid by row
        ' index. Column 7 is the Info field of the query, split on "|", so X, Y, the mark letter
        ' and the colour name all come from one text.
        For Ltempo = 0 To das1.Tables("animal").Rows.Count - 1
            Dim X, Y As Integer
            Dim Comment As String
            Dim couleurPortion As String
            X = Extraire(Me.DGAnimaux.Item(Ltempo, 7), "|", 8)
            Y = Extraire(Me.DGAnimaux.Item(Ltempo, 7), "|", 9)
            InsemeDessin = Extraire(Me.DGAnimaux.Item(Ltempo, 7), "|", 7)
            Comment = Extraire(Me.DGAnimaux.Item(Ltempo, 7), "|", 1)
            couleurPortion = Extraire(Me.DGAnimaux.Item(Ltempo, 7), "|", 10)
            ' Black is kept for any colour name not listed below, and such rows add to no counter.
            ' LIME is counted as a calf but still drawn in black.
            Couleur = Color.Black
            If couleurPortion = "RED" Then
                Couleur = Color.Red
                Velees = Velees + 1
            End If
            If couleurPortion = "BLEU" Then
                Couleur = Color.Blue
                Gestantes = Gestantes + 1
            End If
            If couleurPortion = "VERT" Then
                Couleur = Color.DarkGreen
                Saillies = Saillies + 1
            End If
            If couleurPortion = "LIME" Then
                Couleur = Color.Black
                Veaux = Veaux + 1
            End If
            If couleurPortion = "MAUVE" Then
                Couleur = Color.Purple
                Tari = Tari + 1
            End If
            If couleurPortion = "ROSE" Then
                Couleur = Color.Plum
                Genisses = Genisses + 1
            End If

            ' Rows marked "E" are tallied in Coeff, which is removed from the total. Their colour
            ' was already counted above. A non-selected "E" row is drawn like any other row.
            If InsemeDessin = "E" Then
                Coeff += 1
                ' When the selected row is an "E" row, only the "Éliminé" label with its ID is
                ' drawn. Continue For skips its marker, its pointer line and the lime cross.
                If Ltempo = DGAnimaux.CurrentRowIndex Then
                    Gr.FillRectangle(New SolidBrush(Couleur), New Rectangle(210, 230, 80, 20))
                    Gr.DrawString("Éliminé" & " (" & DGAnimaux.Item(DGAnimaux.CurrentRowIndex, indexIDRoulette) & ") ", Fonte, Brushes.White, 210 + 12, 230, New StringFormat)
                    Continue For
                End If
            End If

            ' Squares get a black outline when Gpoint is over 12 or when the "CarreVide" style is
            ' chosen.
            If PointRegie.StartsWith("Carre") Then
                Gr.FillRectangle(New SolidBrush(Couleur), New Rectangle(X, Y, Gpoint, Gpoint))
                If Gpoint > 12 Or PointRegie = "CarreVide" Then

                    Gr.DrawRectangle(New Pen(Color.Black), New Rectangle(X, Y, Gpoint, Gpoint))
                End If
            End If

            If PointRegie.StartsWith("Rond") Then
                ' The round style draws a black disc and then a coloured disc inset by 1 pixel and
                ' 2 pixels smaller. The black shows as a 1-pixel ring only when Gpoint is over 14
                ' or the "RondVide" style is chosen. A sweep of -360 from -90 covers the full
                ' circle.
                If Gpoint > 14 Or PointRegie = "RondVide" Then
                    Gr.FillPie(New SolidBrush(Color.Black), New Rectangle(X, Y, Gpoint, Gpoint), -90, -360)
                End If
                Gr.FillPie(New SolidBrush(Couleur), New Rectangle(X + 1, Y + 1, Gpoint - 2, Gpoint - 2), -90, -360)
            End If

            ' Only square markers above 14 pixels carry text: Numero (column 2) at the top. Above
            ' 24 pixels, ATQ1 (column 4) is added 12 pixels above the bottom edge.
            If (PointRegie.StartsWith("Carre") And Gpoint > 14) Then
                Gr.DrawString(DGAnimaux.Item(Ltempo, 2), LefontDossier, Brushes.White, X, Y, New StringFormat)
                If Gpoint > 24 Then
                    Gr.DrawString(DGAnimaux.Item(Ltempo, 4) & " ", LefontDossier, Brushes.White, X, Y + (Gpoint - 12), New StringFormat)
                End If
            End If
            ' The selected row gets a line from its marker to the centre, with pen width
            ' Math.Round(Gpoint / 10) + 1. Example: Gpoint 16 gives Round(1.6) = 2, so a 3-pixel
            ' line. It also gets a coloured label box with its ID at (210,230).
            If Ltempo = DGAnimaux.CurrentRowIndex Then
                Gr.DrawLine(New Pen(Couleur, Math.Round(Gpoint / 10) + 1), X + 2, Y + 2, 240, 240)
                Gr.FillRectangle(New SolidBrush(Couleur), New Rectangle(210, 230, 80, 20))
                Gr.DrawString(DGAnimaux.Item(DGAnimaux.CurrentRowIndex, indexIDRoulette) & " ", Fonte, Brushes.White, 210 + 12, 230, New StringFormat)
            End If
            ' A lime X is drawn corner to corner inside the marker, 2 pixels in from each edge.
            If InsemeDessin = "R" Then 'animal remis a la reproduction
                Gr.DrawLine(New Pen(Color.Lime), X + 2, Y + 2, X + Gpoint - 2, Y + Gpoint - 2)
                Gr.DrawLine(New Pen(Color.Lime), X + 2, Y + Gpoint - 2, X + Gpoint - 2, Y + 2)
            End If
        Next


        ' The DimGray box is offset 3 pixels right and down behind the WhiteSmoke box and shows as
        ' its shadow. Both take their width from LBRegie.
        Gr.FillRectangle(New SolidBrush(Color.DimGray), New Rectangle(495, 25, Me.LBRegie.Width + 2, 130))
        Gr.FillRectangle(New SolidBrush(Color.WhiteSmoke), New Rectangle(492, 22, Me.LBRegie.Width + 2, 130))
        ' Each count is drawn twice: first in white 1 pixel right and down, then in its status
        ' colour, which gives a raised-text look. The label colours match the marker colours used
        ' above.
        Gr.DrawString("Vêlées: " & Velees, LEFont, Brushes.White, 501, 31, New StringFormat)
        Gr.DrawString("Vêlées: " & Velees, LEFont, Brushes.Red, 500, 30, New StringFormat)

        Gr.DrawString("Saillies: " & Saillies, LEFont, Brushes.White, 501, 51, New StringFormat)
        Gr.DrawString("Saillies: " & Saillies, LEFont, Brushes.DarkGreen, 500, 50, New StringFormat)

        Gr.DrawString("Gestantes: " & Gestantes, LEFont, Brushes.White, 501, 71, New StringFormat)
        Gr.DrawString("Gestantes: " & Gestantes, LEFont, Brushes.Blue, 500, 70, New StringFormat)

        Gr.DrawString("Taries GST: " & Tari, LEFont, Brushes.White, 501, 91, New StringFormat)
        Gr.DrawString("Taries GST: " & Tari, LEFont, Brushes.Purple, 500, 90, New StringFormat)

        Gr.DrawString("Génisses: " & Genisses, LEFont, Brushes.White, 501, 111, New StringFormat)
        Gr.DrawString("Génisses: " & Genisses, LEFont, Brushes.Plum, 500, 110, New StringFormat)

        Gr.DrawString("Veaux: " & Veaux, LEFont, Brushes.White, 501, 131, New StringFormat)
        Gr.DrawString("Veaux: " & Veaux, LEFont, Brushes.Black, 500, 130, New StringFormat)

        ' The total drops the "E" rows. Example: 120 loaded rows with 5 marked "E" show "Total :
        ' 115".
        Gr.DrawString("Total : " & das1.Tables("animal").Rows.Count - Coeff, Fonte, Brushes.WhiteSmoke, 501, 161, New StringFormat)
        Gr.DrawString("Total : " & das1.Tables("animal").Rows.Count - Coeff, Fonte, Brushes.Black, 500, 160, New StringFormat)

        ' DrawRectangles takes an array, hence the one-element RectangleF array.
        Dim MonRectangle(0) As RectangleF
        MonRectangle(0) = New RectangleF(DZx, DZy, Math.Abs(FZx - DZx), Math.Abs(FZy - DZy))
        Gr.DrawRectangles(New Pen(Color.Red, 1), MonRectangle)
        P.Dispose() : Fonte.Dispose() : LEFont.Dispose() : LefontDossier.Dispose() : LEFontListe.Dispose()
        Gr.Dispose()
    End Sub
#End Region


    ''' <summary>
    ''' ShowDialog is modal, so this handler returns only after the selector form closes.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim Selecteur As New FormSelecteurs
        Selecteur.ShowDialog()
    End Sub



    Private Sub TPRoulette_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TPRoulette.Paint
        Dessine_Roulette_Fond()
    End Sub

    ''' <summary>
    ''' Runs two queries on cnn1. The first fills table "animal" for the grid, which Dessin reads.
    ''' The second fills the CBLookFor search list, using a sort key chosen by cSelec.Selection. It
    ''' then calls Dessine_Roulette_Fond.
    ''' </summary>
    Private Sub Load_listeAnimaux()
        Me.Cursor = Cursors.WaitCursor
        Dim strFrom, strOrderBy As String
        Dim valeur As String
        Dim nomtable As String = "animal"
        Dim LeSelection As Integer
        Dim filtre As String
        ' By default, animals whose statut is 'E' are excluded. With CBElimines checked, the
        ' filter compares against a different literal, so 'E' rows are no longer excluded. Both
        ' queries use this same filter.
        filtre = " Where (statut <>'E') "
        If CBElimines.Checked Then
            filtre = "Where (statut <>'fweiuh') "
        End If
        strFrom = "SELECT        AnID, "
        ' A missing regie row gives Coul '7' and a default Info text, so Dessin still has fields
        ' to split for every animal.
        strFrom += "             IIf([InfoCouleurRoulette] Is Null,'7',[InfoCouleurRoulette]) AS Coul, "
        strFrom += "             Numero, "
        strFrom += "             Nom, "
        ' Keeps ATQ whole when it is no longer than ATQ4; otherwise MID starts at len-ATQ4+1 and
        ' keeps the last ATQ4 characters. Example: with ATQ4 of 4 and ATQ "FR1234567" (length 9),
        ' MID starts at 6 and gives "4567".
        strFrom += "             IIF(len(atq)<=" & ATQ4 & ",ATQ,MID(atq,len(atq)-(" & ATQ4 & "-1))  ) as [ATQ1], "

        strFrom += "             Controle, "
        strFrom += "             Photo, "
        strFrom += "             IIf( [InfoAffiRoulette] Is Null,'0|||||0|E|-100|-100||E|', [InfoAffiRoulette]) AS Info, "
        strFrom += "             Statut, "
        strFrom += "             Format(CDate([nais]-21548),'yyyy-mm-dd') AS [naiss], "
        strFrom += "             Lact, "
        ' Left-pads Numero with zeros to 20 characters so a text sort follows numeric order.
        ' Example: "345" has length 3, so 17 zeros are prefixed.
        strFrom += "             Left('0000000000000000000',Abs(20-Len([numero]))) & [numero] AS tri "
        strFrom += "FROM animal  LEFT JOIN "
        strFrom += "                 (SELECT [ranid], [InfoCouleurRoulette], [InfoAffiRoulette] "
        strFrom += "                  FROM regie "
        ' Only regie rows with TYPEACTION 'CH' are joined, on AnID = ranid. The LEFT JOIN keeps
        ' animals that have none.
        strFrom += "                  WHERE TYPEACTION='CH') VueRegie  ON animal.AnID = VueRegie.ranid "
        strFrom += filtre
        ' Sorts by column 12, the padded tri key, then by AnID. The grid column positions used in
        ' Dessin (2, 4, 7) follow this select list's order.
        strFrom += "ORDER BY 12,1; "
        cnn1.Open()
        Dim cmd As OleDbCommand
        Try
            cmd = New OleDbCommand(strFrom, cnn1)
            dap1.SelectCommand = cmd
            Dim cmb1 As OleDbCommandBuilder
            cmb1 = New OleDbCommandBuilder
            ' The builder is bound to dap1 so the adapter can derive update commands from the
            ' select.
            cmb1 = New OleDbCommandBuilder(dap1)
            ' The existing table is cleared first so a reload replaces its rows rather than adding
            ' to them.
            If das1.Tables(nomtable) IsNot Nothing Then
                ' The grid lets go of the table while it is emptied and filled again, so that it
                ' never makes a row of the empty table current.
                Me.DGAnimaux.DataSource = Nothing
                das1.Tables(nomtable).Clear()
            End If
            dap1.Fill(das1, nomtable)
            Me.DGAnimaux.DataSource = das1.Tables(nomtable)
        Catch ex As Exception
            ' Failures are only logged; execution carries on and sets the grid read-only either
            ' way.
            ErrorLOG("Err dans le try DU Load_listeAnimaux() :  " & ex.Message & " " & ex.Source)
        End Try
        Me.DGAnimaux.ReadOnly = True
        LeSelection = CType(cSelec.Selection, Integer)
        ' Choices 1 to 4 pick the search key: number, name, control or shortened ATQ. Blank names,
        ' controls and ATQs are replaced by '@' followed by AnID, so every animal gets a non-empty
        ' key.
        Select Case LeSelection
            Case 1
                strOrderBy = " animal.Numero "
            Case 2
                strOrderBy = " iif(animal.Nom<>'',animal.Nom,'@'& animal.anid )  "
            Case 3
                strOrderBy = " iif(animal.Controle<>'',animal.Controle,'@'& animal.anid ) "
            Case 4
                strOrderBy = " iif(IIF(len([Animal].[ATQ])< " & ATQ4 & " ,[Animal].[ATQ],MID([Animal].[ATQ],len([Animal].[ATQ])-(" & ATQ4 & "-1)))<>'',IIF(len([Animal].[ATQ])< " & ATQ4 & " ,[Animal].[ATQ],MID([Animal].[ATQ],len([Animal].[ATQ])-(" & ATQ4 & "-1))), '@'& animal.anid) "
        End Select
        ' Column 0 is the displayed key. Column 1 is that key zero-padded to 20 characters, and
        ' ORDER BY 2 sorts on it.
        strFrom = "SELECT  " & strOrderBy & " as id , Left('0000000000000000000',abs(20-len(" & strOrderBy & "))) & " & strOrderBy & " as [TriNumero]  "
        strFrom += "FROM animal  "
        strFrom += filtre
        strFrom += "ORDER BY 2"
        Me.CBLookFor.Items.Clear()
        ' The list always starts with an empty entry. Empty keys read from the reader are skipped.
        Me.CBLookFor.Items.Add("")
        Dim monreader As OleDbDataReader = Nothing
        Try
            cmd = New OleDbCommand(strFrom, cnn1)
            monreader = cmd.ExecuteReader()
            Do While monreader.Read()
                ' Appending "" turns a DBNull value into an empty string before the comparison.
                valeur = monreader.Item(0) & ""
                If valeur <> "" Then
                    Me.CBLookFor.Items.Add(valeur)
                End If
            Loop
            monreader.Close()
            cnn1.Close()
            monreader = Nothing
            cmd = Nothing
        Catch ex As Exception
            ' On failure the SQL text is logged with the exception message.
            ErrorLOG(strFrom & " " & ex.Message)
            Me.Cursor = Cursors.Default
        Finally
            If monreader IsNot Nothing Then monreader.Close()
            cnn1.Close()
        End Try
        Dessine_Roulette_Fond()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Selecting an item repaints LBDossier.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBDossier.SelectedIndexChanged
        LBDossier.Refresh()
    End Sub

End Class
