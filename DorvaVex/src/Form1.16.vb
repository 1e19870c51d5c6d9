Option Strict Off
Option Explicit On 
Imports System.Data.OleDb
Imports Microsoft.StdFormat
Imports System.Drawing
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Owner-draws each entry as a marker at the left and a label starting 20 pixels in. PointRegie
    ''' chooses the marker shape, and the entry's own text chooses its colour. Entries flagged "E"
    ''' get a fixed white box with a black "E" instead.
    ''' </summary>
    Private Sub LBRegie_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles LBRegie.DrawItem
        Dim theobjet As String
        Dim lreturn As String
        LBRegie.DrawMode = DrawMode.OwnerDrawFixed
        e.DrawBackground()
        lreturn = CType(LBRegie.Items(e.Index), String)

        ' The value Extraire gives for "|" and 10 picks the marker brush below. An unmatched value
        ' leaves black, or white on the selected row.
        theobjet = Extraire(lreturn, "|", 10)
        Dim couleur As System.Drawing.Brush
        Dim leFont As Object
        leFont = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        couleur = Brushes.Black
        If LBRegie.SelectedIndex = e.Index Then
            couleur = Brushes.White
        End If
        Select Case theobjet
            Case "RED"
                couleur = Brushes.Red
            Case "BLEU"
                couleur = Brushes.Blue
            Case "VERT"
                couleur = Brushes.DarkGreen
            ' "LIME" maps to black, not to a green brush.
            Case "LIME"
                couleur = Brushes.Black
            Case "MAUVE"
                couleur = Brushes.Purple
            Case "ROSE"
                couleur = Brushes.Plum
        End Select
        ' An "E" entry draws its own box and label and then returns. The PointRegie marker, the
        ' "X" overlay and the later reset of the text colour never apply to it, so its label keeps
        ' the marker colour.
        If Extraire(lreturn, "|", 7) = "E" Then
            e.Graphics.FillRectangle(Brushes.Black, New RectangleF(e.Bounds.X + 4, e.Bounds.Y + 1, e.Bounds.X + 12, e.Bounds.Height))
            e.Graphics.FillRectangle(Brushes.White, New RectangleF(e.Bounds.X + 5, e.Bounds.Y + 2, e.Bounds.X + 10, e.Bounds.Height - 3))
            e.Graphics.DrawString("E", leFont, Brushes.Black, New RectangleF(e.Bounds.X + 5, e.Bounds.Y, e.Bounds.X + 10, e.Bounds.Height))
            e.Graphics.DrawString("" + "" + Extraire(lreturn, "  ", 1) + "", e.Font, couleur, New RectangleF(e.Bounds.X + 20, e.Bounds.Y, e.Bounds.Width - 25, e.Bounds.Height))
            leFont.Dispose()
            Exit Sub
        End If
        ' "CarreVide" and "RondVide" first paint a black shape one pixel larger, so the coloured
        ' fill sits inside a dark outline. Other values starting with "Carre" or "Rond" draw the
        ' fill alone, and any other PointRegie draws no marker.
        If PointRegie.StartsWith("Carre") Then
            If PointRegie = "CarreVide" Then
                e.Graphics.FillRectangle(Brushes.Black, New RectangleF(e.Bounds.X + 4, e.Bounds.Y + 1, e.Bounds.X + 12, e.Bounds.Height))
            End If
            e.Graphics.FillRectangle(couleur, New RectangleF(e.Bounds.X + 5, e.Bounds.Y + 2, e.Bounds.X + 10, e.Bounds.Height - 3))
        End If

        If PointRegie.StartsWith("Rond") Then
            If PointRegie = "RondVide" Then
                ' A start angle of -90 with a sweep of -360 paints a full circle beginning at the
                ' top.
                e.Graphics.FillPie(Brushes.Black, New Rectangle(e.Bounds.X + 4, e.Bounds.Y + 1, e.Bounds.X + 12, e.Bounds.Height), -90, -360)
            End If
            e.Graphics.FillPie(couleur, New Rectangle(e.Bounds.X + 5, e.Bounds.Y + 2, e.Bounds.X + 10, e.Bounds.Height - 3), -90, -360)
        End If
        ' An "R" entry gets a yellow "X" over its marker.
        If Extraire(lreturn, "|", 7) = "R" Then
            e.Graphics.DrawString("X", leFont, Brushes.Yellow, New RectangleF(e.Bounds.X + 5, e.Bounds.Y, e.Bounds.X + 10, e.Bounds.Height))
        End If
        ' Apart from "E" entries, the label is drawn only in white when selected or black
        ' otherwise, whatever the marker colour.
        If LBRegie.SelectedIndex = e.Index Then
            couleur = Brushes.White
        Else
            couleur = Brushes.Black
        End If
        e.Graphics.DrawString(Extraire(lreturn, "  ", 1), e.Font, couleur, New RectangleF(e.Bounds.X + 20, e.Bounds.Y, e.Bounds.Width - 25, e.Bounds.Height))
        leFont.Dispose()
    End Sub

    ''' <summary>
    ''' Redraws the whole list so the previously selected entry also repaints in its unselected
    ''' colours.
    ''' </summary>
    Private Sub LBRegie_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBRegie.SelectedIndexChanged
        LBRegie.Refresh()
    End Sub

    ''' <summary>
    ''' Handles Enter on the form and on the lookup box. On the three Dossier screens, text that
    ''' does not match the current animal's identifier, ignoring case, hides the entry panel and
    ''' stops without moving focus. Otherwise, including empty text, focus goes to LBDossier on the
    ''' health screen or to DGAnimaux elsewhere.
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, CBLookFor.KeyDown
        If e.KeyValue = CStr(Keys.Return) Then
            If CBLookFor.Text <> "" Then
                If (EcranActive = TypeEcranActive.Dossier_Sante Or EcranActive = TypeEcranActive.Dossier_Production Or EcranActive = TypeEcranActive.Dossier_General) Then
                    If UCase(DGAnimaux(DGAnimaux.CurrentRowIndex, CInt(IDIndex))) <> UCase(CBLookFor.Text) Then
                        LabelAucunAnimalSelectionne.Visible = True
                        PAEntre.Visible = False
                        DGAnimaux.UnSelect(DGAnimaux.CurrentRowIndex)
                        Exit Sub
                    End If
                End If
            End If
            If EcranActive = TypeEcranActive.Dossier_Sante Then
                LBDossier.Focus()
            Else
                DGAnimaux.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans DGAnimaux rows in order for the first identifier equal to the chosen text, ignoring
    ''' case, and makes that row current.
    ''' </summary>
    Private Sub CBLookFor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBLookFor.SelectedIndexChanged
        Dim nom As String
        Dim pInd As Integer
        Dim found As Integer
        Dim i As Integer
        nom = CBLookFor.Text
        pInd = DGAnimaux.CurrentRowIndex
        If nom = "" Then Exit Sub
        ' The current row already matches, so nothing changes.
        If UCase(DGAnimaux(pInd, CInt(IDIndex))) = UCase(nom) Then Exit Sub
        found = -1
        ' The row count of the "animal" table, not of the grid, bounds this scan.
        For i = 0 To das1.Tables("animal").Rows.Count - 1
            If UCase(nom) = UCase(DGAnimaux(i, CInt(IDIndex))) Then
                found = i
                Exit For
            End If
        Next i
        If found = -1 Then
        Else
            PAEntre.Visible = True
            LabelAucunAnimalSelectionne.Visible = False
            DGAnimaux.UnSelect(pInd)
            DGAnimaux.CurrentRowIndex = found
            ' Focus returns to the lookup box with the caret after the name, so typing can
            ' continue.
            CBLookFor.Focus()
            CBLookFor.SelectionStart = Len(nom)
            CBLookFor.SelectionLength = 0
        End If
        ' A miss hides the entry panel only on the three Dossier screens. On other screens the
        ' current row and panel stay as they were.
        If (found = -1) AndAlso (EcranActive = TypeEcranActive.Dossier_Sante Or EcranActive = TypeEcranActive.Dossier_Production Or EcranActive = TypeEcranActive.Dossier_General) Then
            LabelAucunAnimalSelectionne.Visible = True
            PAEntre.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Stores the search grid's column widths under "CONFIG"/"DGRECHERCHE". The stored text is the
    ''' column count followed by each width plus one, each followed by "/". For example, columns 80,
    ''' 120 and 50 pixels wide give "3/81/121/51/".
    ''' </summary>
    Private Sub SauvLargColRecherche()
        Dim result As String
        Dim i As Integer
        Dim x As System.Drawing.Rectangle
        Dim ex As Exception

        ' Nothing is saved when the table is missing or empty, because the widths are measured
        ' from the cells of row 0.
        If das1.Tables("Recherche") Is Nothing Then Exit Sub
        If das1.Tables("Recherche").Rows.Count = 0 Then Exit Sub
        result = das1.Tables("Recherche").Columns.Count.ToString + "/"
        For i = 0 To das1.Tables("Recherche").Columns.Count - 1
            Try
                result = result & (DGRecherche.GetCellBounds(0, i).Width + 1).ToString + "/"
            Catch
                Exit Sub
            End Try

        Next i
        ' Any exception from the write is discarded.
        Try
            EnregistreDANSINI("CONFIG", "DGRECHERCHE", result)
        Catch ex

        End Try
    End Sub


End Class
