Imports DSAGENERAL
Imports System.Drawing
Imports System.Drawing.Graphics
Imports System.Drawing.SolidBrush
Imports System.Math
Imports System.Data.SqlClient

Partial Public Class Form_EntreesMultiple
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each item is split into three parts: the first ten characters, the code between position 12
    ''' and the "^", and the fields after the "^". Example "ab-cd-0004 VACC^DOSE|2\NOTE": "^" sits
    ''' at 16, so the code is Mid(12, 16-1-11 = 4) = "VACC" and the fields are "DOSE|2\NOTE".
    ''' </summary>
    Private Sub LBDossier_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles LBDossier.DrawItem

        Dim unJulien, Jct, ich As Integer
        Dim FCode, Fcodevaleur, Fdate, Fdetails, SearchString, TypeEvent As String
        Dim unBrush, unBrushBox As System.Drawing.Brush
        Dim curindex As Integer
        Dim Ligne As String

        LBDossier.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        e.DrawBackground()

        ' When the list is empty or the index is -1, reading the item throws. The handler then
        ' leaves after drawing only the background.
        Try
            If LBDossier.Items.Item(e.Index) Is Nothing Then
                Exit Sub
            End If
        Catch
            Exit Sub
        End Try
        Try
            curindex = InStr(CType(LBDossier.Items.Item(e.Index), String), "^")  ' pos du separateur 
        Catch
            curindex = 1
        End Try

        Fdate = ""
        Fcodevaleur = ""
        Ligne = Mid$(CType(LBDossier.Items.Item(e.Index), String), 1, 10)
        Fdate = Mid$(CType(LBDossier.Items.Item(e.Index), String), 12, curindex - 1 - 11)
        Fcodevaleur = Mid$(CType(LBDossier.Items.Item(e.Index), String), curindex + 1, 300)
        unBrush = Brushes.Black
        ' The third dash-separated field of the first ten characters is read as an integer, so
        ' rows alternate colour by its parity. In the example, "0004" is even and the text is
        ' brown.
        unJulien = CInt(Extraire(Ligne, "-", 3))
        If (unJulien Mod 2 = 0) Then
            unBrushBox = Brushes.Brown
        Else
            unBrushBox = Brushes.Black
        End If

        ' The selected row is drawn in white on the highlight background that DrawBackground
        ' painted.
        If LBDossier.SelectedIndex = e.Index Then
            unBrush = Brushes.White
            unBrushBox = Brushes.White
        End If
        e.Graphics.DrawString(Ligne, e.Font, unBrushBox, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))

        ' These checks run in order, so the last match wins. TAR is first set to purple, then
        ' matches the light-yellow list as well and ends light yellow.
        If NVASTE_EnEvidance Then
            If Fdate = "ELIM" Then
                unBrush = Brushes.Red
            End If
            If Fdate = "VELA" Or Fdate = "AVOR" Then
                unBrush = Brushes.Yellow
            End If
            If Fdate = "SAILF" Then
                unBrush = Brushes.Blue
            End If
            If Fdate = "TAR" Then
                unBrush = Brushes.Purple
            End If
            If Fdate = "NAIS" Then
                unBrush = Brushes.LimeGreen
            End If
            If Fdate = "ECN" Or Fdate = "PARE" Or Fdate = "VACC" Or Fdate = "VERM" Or Fdate = "TAR" Or Fdate = "SUPP" Or Fdate = "VE" Or Fdate = "COND" Then
                unBrush = Brushes.LightYellow
            End If
        End If
        ' A code equal to EveEnEvidance turns magenta, and this applies whether or not
        ' NVASTE_EnEvidance is set.
        If Fdate = EveEnEvidance Then unBrush = Brushes.Magenta
        Using fntDate As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            e.Graphics.DrawString(Fdate, fntDate, unBrush, New RectangleF(e.Bounds.X + 75, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        End Using
        unBrush = Brushes.Black

        '****** EVENEMENT ****** 
        SearchString = Fcodevaleur & "\"
        ' A "\" is appended above so that the last field is also terminated. Each pass cuts one
        ' field off the front of SearchString. In the example, the first pass takes "DOSE|2" and
        ' leaves "NOTE\", and the second pass takes "NOTE" and leaves "", which ends the loop.
        Jct = InStr(SearchString, "\")
        Ich = e.Bounds.X + 130

        Do While Jct > 0 And SearchString <> ""
            FCode = Mid$(SearchString, 1, Jct - 1)                 ' Extraire le champ " 
            SearchString = Mid$(SearchString, Jct + 1, 300)        ' Supprimer champ extrait " 
            ' A field of the form "name|value" draws the name and value separately. A field
            ' without "|" is drawn whole as a value.
            Jct = InStr(FCode, "|")                                ' separateur valeur 
            unBrush = Brushes.Blue
            If Jct > 0 Then
                ' code & (Val)eur
                TypeEvent = Mid$(FCode, 1, Jct - 1)
                If TypeEvent = CodeS_enEvidence Then
                    unBrush = Brushes.Red
                    Using fntType As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
                        e.Graphics.DrawString(TypeEvent & ": ", fntType, unBrush, New RectangleF(e.Bounds.X + Ich, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                    End Using

                Else
                    e.Graphics.DrawString(TypeEvent & ": ", e.Font, unBrush, New RectangleF(e.Bounds.X + Ich, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))

                End If
                TypeEvent = TypeEvent & ": "
                ' The x position advances about 8 pixels per character of the label. "DOSE: " is 6
                ' characters, so it moves 48 pixels.
                Ich = Ich + Len(TypeEvent) * 8
                unBrush = Brushes.Green

                If LBDossier.SelectedIndex = e.Index Then unBrush = Brushes.White

                Fdetails = Mid$(FCode, Jct + 1, 300)
                FCode = Fdetails
            End If
            Fdetails = FCode
            ' Both the label and the value are compared with CodeS_enEvidence, and either one that
            ' matches is drawn in bold red.
            If Fdetails = CodeS_enEvidence Then
                unBrush = Brushes.Red
                Using fntDetails As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
                    e.Graphics.DrawString(Fdetails, fntDetails, unBrush, New RectangleF(e.Bounds.X + Ich, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                End Using
            Else
                e.Graphics.DrawString(Fdetails, e.Font, Brushes.Crimson, New RectangleF(e.Bounds.X + Ich, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                e.Graphics.DrawString(Fdetails, e.Font, unBrush, New RectangleF(e.Bounds.X + Ich, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            End If
            ' After each value the x position moves 10 pixels per character plus a 10-pixel gap.
            ' The value "2" advances it by 20.
            Ich = Ich + Len(Fdetails) * 10 + 10
            Jct = InStr(SearchString, "\")
        Loop

        e.DrawFocusRectangle()
    End Sub

    Private Sub LBDossier_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBDossier.SelectedIndexChanged
        ' Forces a full repaint so the newly selected row turns white and the previously selected
        ' row gets its normal colours back.
        LBDossier.Refresh()
    End Sub

    Private Sub LBDossier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBDossier.SelectedIndexChanged, LBDossier.Click
        ' Every error is swallowed here, including the one raised when SelectedIndex is -1.
        Try
            Dim itmStr As Object
            Dim MaFrmEvenement As FormEvenement
            Dim unJulien As String
            Dim unDetail As String

            itmStr = LBDossier.Items(LBDossier.SelectedIndex)
            MaFrmEvenement = New FormEvenement

            unJulien = Extraire(itmStr, "^", 1)
            unJulien = Extraire(unJulien, " ", 2)
            unDetail = Extraire(itmStr, "^", 2)
        Catch ex As Exception

        End Try


    End Sub

    Private Sub DataGrid1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.CurrentCellChanged
        Dim myRanId As String
        Dim rowNumber As Integer
        Dim I, myN As Integer
        Dim FoundIndex As Integer
        Dim dt As DataTable

        ' Returns during a checkbox toggle started from DataGrid1_MouseUp.
        If FlagToutCocher Then Exit Sub
        ' Column 0 holds the animal id. The matching row in DataGrid2 is found by a linear scan
        ' over DataGrid2's own column 0.
        myRanId = DataGrid1.Item(DataGrid1.CurrentRowIndex, 0)

        If Not (myRanId = "") And Not (DataGrid2.DataSource Is Nothing) Then

            ' The current row is the list's position, -1 for an empty list (what .NET's CurrentRowIndex
            ' reads; Mono's grid answers 0 there).
            rowNumber = BindingContext(DataGrid2.DataSource, DataGrid2.DataMember).Position
            ' Nothing is searched when DataGrid2 has no current row, or when its current row
            ' already shows this animal.
            If (rowNumber <> -1) AndAlso (myRanId <> DataGrid2.Item(rowNumber, 0)) Then

                FoundIndex = -1
                dt = CType(DataGrid2.DataSource, DataTable)
                myN = dt.Rows.Count - 1
                For I = 0 To myN
                    If myRanId = DataGrid2.Item(I, 0) Then
                        FoundIndex = I
                        Exit For
                    End If
                Next

                If (FoundIndex <> -1) Then
                    DataGrid2.UnSelect(rowNumber)
                    DataGrid2.CurrentRowIndex = FoundIndex
                    DataGrid2.Select(FoundIndex)
                    ' Column 1 is used for the current cell because column 0 of DataGrid2 has zero
                    ' width.
                    DataGrid2.CurrentCell = New DataGridCell(FoundIndex, 1)
                End If
            End If
        End If

        ' The history and the info panel are reloaded on every cell change, even when the animal
        ' is not part of the batch.
        Call dossier(DataGrid1.Item(DataGrid1.CurrentRowIndex, 0))


        unInfo.ChargerLesInfos(DataGrid1.Item(DataGrid1.CurrentRowIndex, 0))


    End Sub

    ''' <summary>
    ''' Makes a click anywhere in a cell select the whole row. A click on the tick column also flips
    ''' that cell and rebuilds the batch.
    ''' </summary>
    Private Sub DataGrid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid1.MouseUp
        Dim position As System.Drawing.Point
        Dim hti As DataGrid.HitTestInfo
        Dim htip As System.Object

        position = New System.Drawing.Point(e.X, e.Y)
        htip = position
        hti = Me.DataGrid1.HitTest(htip)

        If hti.Type = DataGrid.HitTestType.Cell Then
            Me.DataGrid1.CurrentCell = New DataGridCell(hti.Row, hti.Column)
            Me.DataGrid1.Select(hti.Row)
        End If

        ' Raised before the tick changes, so the CurrentCellChanged events fired by the edit and
        ' by the selection change are ignored.
        FlagToutCocher = True

        hti = sender.HitTest(e.X, e.Y)
        Try
            If (hti.Type = DataGrid.HitTestType.Cell) AndAlso (hti.Column = myCheckBoxCol) Then
                ' The cell is negated through the grid indexer, which converts the cell's value to
                ' Boolean first.
                sender(hti.Row, hti.Column) = Not CBool(sender(hti.Row, hti.Column))
                AjouterUneRow_TableMultiple()
            End If
        Catch myEx As System.Exception

            ' Errors are shown in a message box rather than rethrown, so the flag below is always
            ' reset.
            MessageBox.Show(myEx.ToString)
        End Try

        FlagToutCocher = False
    End Sub

    ''' <summary>
    ''' Builds an empty, unbound table with five string columns, each defaulting to "". Its name
    ''' "TableMultiple" is the name Style_TableMultiple maps its style to.
    ''' </summary>
    Sub FaireTableMultiple_Virtuelle()
        Dim TblEncours As DataTable
        Dim MycolRanId As DataColumn
        Dim MycolNumero As DataColumn
        Dim MycolNom As DataColumn
        Dim MycolATQ As DataColumn
        Dim MycolMessage As DataColumn

        TblEncours = New DataTable("TableMultiple")

        MycolRanId = New DataColumn
        MycolRanId.DataType = System.Type.GetType("System.String")
        MycolRanId.ColumnName = "AnID"
        MycolRanId.DefaultValue = ""
        MycolRanId.ReadOnly = False
        TblEncours.Columns.Add(MycolRanId)

        MycolNumero = New DataColumn
        MycolNumero.DataType = System.Type.GetType("System.String")
        MycolNumero.ColumnName = "Numero"
        MycolNumero.DefaultValue = ""
        MycolNumero.ReadOnly = False
        TblEncours.Columns.Add(MycolNumero)

        MycolNom = New DataColumn
        MycolNom.DataType = System.Type.GetType("System.String")
        MycolNom.ColumnName = "Nom"
        MycolNom.DefaultValue = ""
        MycolNom.ReadOnly = False
        TblEncours.Columns.Add(MycolNom)

        MycolATQ = New DataColumn
        MycolATQ.DataType = System.Type.GetType("System.String")
        MycolATQ.ColumnName = "ATQ"
        MycolATQ.DefaultValue = ""
        MycolATQ.ReadOnly = False
        TblEncours.Columns.Add(MycolATQ)

        MycolMessage = New DataColumn
        MycolMessage.DataType = System.Type.GetType("System.String")
        MycolMessage.ColumnName = "Message"
        MycolMessage.DefaultValue = ""
        MycolMessage.ReadOnly = False
        TblEncours.Columns.Add(MycolMessage)

        TableMultiple = TblEncours

    End Sub

    ''' <summary>
    ''' A DataGrid applies a table style only when the style's MappingName equals the bound table's
    ''' name. The style is therefore keyed to "TableMultiple", and DataGrid2 keeps it as its only
    ''' style.
    ''' </summary>
    Private Sub Style_TableMultiple()
        Dim GridTableStyle As DataGridTableStyle
        Dim ColStyleAnID As DataGridBrowser.DataGridNoActiveCellColumn
        Dim ColStyleNumero As DataGridBrowser.DataGridNoActiveCellColumn
        Dim ColStyleNom As DataGridBrowser.DataGridNoActiveCellColumn
        Dim ColStyleATQ As DataGridBrowser.DataGridNoActiveCellColumn
        Dim ColStyleMessage As DataGridBrowser.DataGridNoActiveCellColumn


        'creation d'un style de colonnes
        GridTableStyle = New DataGridTableStyle

        GridTableStyle.MappingName = "TableMultiple"
        GridTableStyle.RowHeadersVisible = False
        GridTableStyle.ColumnHeadersVisible = False
        GridTableStyle.RowHeaderWidth = 3

        GridTableStyle.AllowSorting = False

        'colonne invisible
        ColStyleAnID = New DataGridBrowser.DataGridNoActiveCellColumn
        ColStyleAnID.MappingName = "AnID"
        ColStyleAnID.HeaderText = "animal"
        ' Zero width hides the column, but it stays column 0, which is where
        ' DataGrid2_CurrentCellChanged reads the id.
        ColStyleAnID.Width = 0 ' neme pas invisible. il faut ramener la valeur de la colonne
        ColStyleAnID.ReadOnly = True
        GridTableStyle.GridColumnStyles.Add(ColStyleAnID)

        'colonne numero
        ColStyleNumero = New DataGridBrowser.DataGridNoActiveCellColumn
        ColStyleNumero.MappingName = "Numero"
        ColStyleNumero.HeaderText = "Numéro"
        ColStyleNumero.Width = 100
        ColStyleNumero.ReadOnly = True
        ColStyleNumero.TextBox.Enabled = False
        ColStyleNumero.NullText = ""
        GridTableStyle.GridColumnStyles.Add(ColStyleNumero)

        'colonne nom
        ColStyleNom = New DataGridBrowser.DataGridNoActiveCellColumn
        ColStyleNom.MappingName = "Nom"
        ColStyleNom.HeaderText = "Nom"
        ColStyleNom.Width = 100
        ColStyleNom.ReadOnly = True
        ColStyleNom.NullText = ""
        ColStyleNom.TextBox.Enabled = False
        GridTableStyle.GridColumnStyles.Add(ColStyleNom)

        'colonne ATQ
        ColStyleATQ = New DataGridBrowser.DataGridNoActiveCellColumn
        ColStyleATQ.MappingName = "ATQ"
        ColStyleATQ.HeaderText = "ATQ"
        ColStyleATQ.Width = 100
        ColStyleATQ.ReadOnly = False
        ColStyleATQ.TextBox.Enabled = False
        ColStyleATQ.NullText = ""
        GridTableStyle.GridColumnStyles.Add(ColStyleATQ)

        'colonne message
        ColStyleMessage = New DataGridBrowser.DataGridNoActiveCellColumn
        ColStyleMessage.MappingName = "Message"
        ColStyleMessage.HeaderText = "Message"
        ColStyleMessage.Width = 250
        ColStyleMessage.ReadOnly = False
        ColStyleMessage.NullText = ""
        ColStyleMessage.TextBox.Enabled = False
        GridTableStyle.GridColumnStyles.Add(ColStyleMessage)

        DataGrid2.TableStyles.Clear()
        DataGrid2.TableStyles.Add(GridTableStyle)
    End Sub

    ''' <summary>
    ''' Rebuilds the batch from scratch. It empties the table bound to DataGrid2, then copies every
    ''' DataGrid1 row whose tick cell reads "True". The id, number, name and ATQ come from grid
    ''' columns 0, 2, 3 and 4.
    ''' </summary>
    Function AjouterUneRow_TableMultiple() As DataTable
        ' cette fonction mets a jours TableMultiple avec la table animalListe
        Dim I, myN As Integer
        Dim myTable As DataTable
        Dim DT2 As DataTable
        Dim Drw As DataRow
        Dim MyCase As String

        ' on vide le tableMultiple
        DT2 = DataGrid1.DataSource
        myTable = DataGrid2.DataSource
        If Not (myTable Is Nothing) Then
            myN = myTable.Rows.Count - 1
            ' Each pass deletes the current last row, counting the rows again every time, and
            ' ignores any error. This runs once per row that was present at the start.
            For I = 0 To myN

                Try
                    myTable.Rows.Item(myTable.Rows.Count - 1).Delete()
                Catch
                End Try
            Next

        End If
        myN = das1.Tables("animalListe").Rows.Count - 1
        For I = 0 To myN

            ' The tick is compared as text, so only a cell whose value converts to the string
            ' "True" counts as ticked.
            MyCase = DataGrid1(I, 1)
            If MyCase = "True" Then

                Drw = Me.TableMultiple.NewRow
                Drw.Item("AnID") = DataGrid1(I, 0) & ""
                Drw.Item("Numero") = DataGrid1(I, 2) & ""
                Drw.Item("Nom") = DataGrid1(I, 3) & ""
                Drw.Item("ATQ") = DataGrid1(I, 4) & ""
                Drw.Item("Message") = ""

                Me.TableMultiple.Rows.Add(Drw)

                ' The return value is set only when at least one row is added. With nothing
                ' ticked, the function returns Nothing.
                AjouterUneRow_TableMultiple = Me.TableMultiple

            End If

        Next

    End Function

    Private Sub TBAge1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBAge1.KeyPress, TBAge2.KeyPress, TBJEL1.KeyPress, TBJEL2.KeyPress


        Dim Caract_F As Char = ","c

        Caract_F = Chr(0)

        ' Backspace returns at once, so it is never blocked.
        If Asc(e.KeyChar) = Keys.Back Then Exit Sub

        Select Case e.KeyChar

            Case "0"c To "9"c, Caract_F, CChar(CStr(Keys.Back)), CChar(CStr(Keys.Down)), CChar(CStr(Keys.Delete)), CChar(CStr(Keys.Up)), CChar(CStr(Keys.Left)), CChar(CStr(Keys.Right)), CChar(CStr(Keys.Escape))

            Case Else
                ' Any key not matched by the case above is swallowed, so it never reaches the text
                ' box.
                e.Handled = True
        End Select

    End Sub

    Private Sub DataGrid2_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid2.CurrentCellChanged
        Dim myRanId As String
        Dim myStr As String
        Dim rowNumber As Integer
        Dim I, myN, FoundIndex As Integer

        ' As in DataGrid1_CurrentCellChanged, this does nothing during a checkbox toggle, or when
        ' the row has no id.
        If FlagToutCocher Then Exit Sub
        myRanId = Me.DataGrid2.Item(DataGrid2.CurrentRowIndex, 0)
        If myRanId = "" Then Exit Sub


        rowNumber = Me.DataGrid1.CurrentRowIndex
        FoundIndex = -1

        ' Looks up the batch row's id in DataGrid1 and makes that animal's row current there. This
        ' in turn fires DataGrid1_CurrentCellChanged, which reloads that animal's history.
        myN = das1.Tables("animalListe").Rows.Count - 1
        For I = 0 To myN
            myStr = Me.DataGrid1.Item(I, 0)
            If myRanId = Me.DataGrid1.Item(I, 0) Then
                FoundIndex = I
                Exit For
            End If
        Next

        If (FoundIndex <> -1) Then
            DataGrid1.UnSelect(rowNumber)
            DataGrid1.CurrentRowIndex = FoundIndex
        End If
        Return
    End Sub

    ''' <summary>
    ''' Makes a click on any cell select the whole batch row.
    ''' </summary>
    Private Sub DataGrid2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid2.MouseUp

        Dim position As System.Drawing.Point
        Dim hti As DataGrid.HitTestInfo
        Dim htip As System.Object

        position = New System.Drawing.Point(e.X, e.Y)
        htip = position
        hti = Me.DataGrid2.HitTest(htip)

        If hti.Type = DataGrid.HitTestType.Cell Then
            Me.DataGrid2.CurrentCell = New DataGridCell(hti.Row, hti.Column)
            Me.DataGrid2.Select(hti.Row)
        End If
        Return
    End Sub

    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress

        Dim tabDate As Char()

        ' Backspace is swallowed entirely in the date box.
        If Asc(e.KeyChar) = Keys.Back Then
            e.Handled = True
            Exit Sub
        End If

        tabDate = Me.TBDate.Text.ToCharArray
        'selon le nb de caractere rentré

        Select Case e.KeyChar
            Case "0"c To "9"c, CChar(CStr(Keys.Escape))
                ' Digits and Escape are passed to SetFromatDate together with the box, the caret
                ' position and the current text. Its return value becomes the new caret position.
                Me.TBDate.SelectionStart = SetFromatDate(Me.TBDate, Me.TBDate.SelectionStart, e.KeyChar, Me.TBDate.Text)
            Case Else
                e.Handled = True
        End Select

        ' Every key press is marked handled, so the text box never inserts the character itself.
        ' Any change to the date text must therefore come from SetFromatDate.
        e.Handled = True

    End Sub

    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
        ' Enter moves the user on to the detail box with the caret at the end of its text. Escape
        ' moves focus to the cancel button.
        If e.KeyValue = Keys.Delete Then e.Handled = True
        If e.KeyValue = Keys.Enter Then
            Me.TB_Detail.Focus()
            TB_Detail.SelectionStart = Len(TB_Detail.Text)
            TB_Detail.SelectionLength = 0
        End If
        If e.KeyValue = Keys.Escape Then Me.BTAnnuler.Focus()
    End Sub

    Private Sub CBALL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBALL.CheckedChanged
        If CBALL.Checked Then ToutRecocher() Else ToutDecocher()
    End Sub

    ' création  BOUTON ANNULER
    Private Sub BTAnnuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTAnnuler.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Joins action and info as "action|info", or uses the action alone when info is empty. This is
    ''' the same "name|value" shape the history list draws. The date is converted with
    ''' ClassDSADate.DateToJulien, and both are passed with the animal id to ecverif.
    ''' </summary>
    Function ENG_Regie(ByVal ranid As String, ByVal ladate As String, ByVal action As String, ByVal info As String) As String
        Dim datejulien, julien_auj As Integer

        ENG_Regie = ""

        julien_auj = CInt(ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy")))

        Try
            ' If the date cannot be converted, the user is warned and the function returns "".
            datejulien = CInt(ClassDSADate.DateToJulien(ladate))  ' date du calendrier
        Catch
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            Exit Function
        End Try

        Dim myvalue As String
        myvalue = action
        If info <> "" Then
            myvalue &= "|" & info
        End If

        Dim myReturn As String
        myReturn = ecverif(myvalue, "", "", datejulien.ToString, ranid)
        ' When ecverif's reply begins with "0", the result is "". Otherwise its first character is
        ' dropped, so "1abc" gives "abc".
        If myReturn.StartsWith("0") Then
            ENG_Regie = ""
        Else
            ENG_Regie = "" & myReturn.Substring(1)
        End If
    End Function


End Class
