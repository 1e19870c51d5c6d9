''' <summary>
''' Panel with a caption label over a tree of event codes: each code is a top node labelled with the
''' code and the mcode result for it, and its description and detail fields are child nodes. The
''' parameterless constructor and the shared method drive one shared tree; the sized constructor and
''' the instance method drive this panel's own tree.
''' </summary>
Public Class ClassInfoCodes
    Inherits Panel
    Protected LTreeViewInfo As New TreeView
    ''' <summary>
    ''' Shared by every instance, so each parameterless construction sets its Parent to the newest
    ''' panel and takes it away from the previous one; the shared AffichierInfoCode always fills
    ''' this tree, whichever panel shows it.
    ''' </summary>
    Public Shared TreeViewInfo As New TreeView
    Protected LB1 As New Label
    ''' <summary>
    ''' Fixed 320 by 197 layout; the tree sits just under the caption and its height grows with the
    ''' caption height so the two fill the panel together.
    ''' </summary>
    Sub New()
        MyBase.New()
        BackColor = Color.SteelBlue
        Width = 320
        Height = 197
        BorderStyle = BorderStyle.FixedSingle
        LB1.Parent = Me
        LB1.AutoSize = True
        LB1.Text = "Découpage des codes de la sélection"
        LB1.ForeColor = Color.White
        LB1.Width = 300
        LB1.Top = 3
        LB1.Left = 3
        ' Only the shared tree is placed here; LTreeViewInfo is given no parent or size, so the
        ' instance AffichierInfoCode fills a tree that is not on screen for panels built this way.
        TreeViewInfo.Parent = Me
        TreeViewInfo.BorderStyle = BorderStyle.FixedSingle
        TreeViewInfo.Top = LB1.Top + LB1.Height
        TreeViewInfo.Left = 2
        TreeViewInfo.Width = 314
        TreeViewInfo.Height = 155 + LB1.Height
        TreeViewInfo.BackColor = cool
        TreeViewInfo.ForeColor = Color.Green
    End Sub

    ''' <summary>
    ''' Sized layout around the panel's own tree, with w and h as the outer size and couleur as the
    ''' tree background.
    ''' </summary>
    Sub New(ByVal w As Integer, ByVal h As Integer, ByVal couleur As Color, ByVal texte As String)
        MyBase.New()
        BackColor = Color.SteelBlue
        Width = w
        Height = h
        BorderStyle = BorderStyle.FixedSingle
        LB1.Parent = Me
        LB1.AutoSize = True
        ' An empty caption falls back to the description title, which differs from the default
        ' constructor's title.
        If texte = "" Then
            LB1.Text = "Description des codes de la sélection"
        Else
            LB1.Text = texte
        End If

        LB1.ForeColor = Color.White
        LB1.Width = w - 20
        LB1.Top = 3
        LB1.Left = 3
        LTreeViewInfo.Parent = Me
        LTreeViewInfo.BorderStyle = BorderStyle.FixedSingle
        LTreeViewInfo.Top = LB1.Top + LB1.Height
        LTreeViewInfo.Left = 2
        LTreeViewInfo.Width = w - 6
        ' Height leaves room for the caption plus 8 pixels of border, e.g. h = 200 with a 13-pixel
        ' caption gives a 179-pixel tree.
        LTreeViewInfo.Height = h - (LB1.Height + 8)
        LTreeViewInfo.BackColor = couleur
        LTreeViewInfo.ForeColor = Color.Green
    End Sub
    ''' <summary>
    ''' Rebuilds the shared tree from ligne, where backslash separates records, "|" separates a
    ''' record's code from its fields, and ";" separates the fields; a non-empty codeP is put in
    ''' front as an extra first record.
    ''' </summary>
    Public Shared Sub AffichierInfoCode(ByVal ligne As String, ByVal codeP As String)
        Dim Ok As Boolean = False
        Dim lig, le_code, lcode, detail, zvelage, fluob, BDat, batate_fin, Bheure_debu, Bheure_fin, GA, represent, internet, lblo As String
        Try
            ' The prefixed record has no "|" part, so it becomes a top node with no children.
            If codeP <> "" Then
                ligne = codeP & "\" & ligne
            End If
            TreeViewInfo.Nodes.Clear()
            ' Reads at most 31 records (x from 0 to 30), from position x + 1 for Extraire, and
            ' stops at the first empty one.
            For x As Integer = 0 To 30
                lig = Extraire(ligne, "\", x + 1)
                If lig = "" Then Exit For
                le_code = Extraire(lig, "|", 1)
                ' The node caption is the code followed by three spaces and the mcode result in
                ' brackets.
                le_code = le_code & "   (" & mcode(le_code) & ")"
                lcode = Extraire(lig, "|", 2)
                ' Fields 2 to 4 are always read; field 1 is read last because lcode still holds
                ' the whole field list until then.
                detail = Extraire(lcode, ";", 2)
                zvelage = Extraire(lcode, ";", 3)
                fluob = Extraire(lcode, ";", 4)
                BDat = Extraire(lcode, ";", 5)
                ' Fields 5 to 12 are read only as a chain: each is read only while the one before
                ' it is non-empty, so an empty field 6 leaves fields 7 to 12 unread.
                If BDat <> "" Then
                    batate_fin = Extraire(lcode, ";", 6)
                    If batate_fin <> "" Then
                        Bheure_debu = Extraire(lcode, ";", 7)
                        If Bheure_debu <> "" Then
                            Bheure_fin = Extraire(lcode, ";", 8)
                            If Bheure_fin <> "" Then
                                GA = Extraire(lcode, ";", 9)
                                If GA <> "" Then
                                    represent = Extraire(lcode, ";", 10)
                                    If represent <> "" Then
                                        internet = Extraire(lcode, ";", 11)
                                        lblo = Extraire(lcode, ";", 12)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' From here on lcode holds only field 1, which becomes the first child node when
                ' present.
                lcode = Extraire(lcode, ";", 1)
                ' Top nodes are added in order, so Nodes.Item(x) is the node just added for record
                ' x.
                TreeViewInfo.Nodes.Add(le_code)
                Ok = True
                ' Colour order matters: the first record turns black only when it has no field 1;
                ' with field 1, the Blue set inside the next If overrides the Black.
                TreeViewInfo.Nodes.Item(x).ForeColor = Color.Blue
                If x = 0 Then TreeViewInfo.Nodes.Item(x).ForeColor = Color.Black
                ' Each child's colour is set on the node that Add returns.
                If lcode <> "" Then
                    TreeViewInfo.Nodes.Item(x).Nodes.Add(lcode)
                    TreeViewInfo.Nodes.Item(x).ForeColor = Color.Blue
                End If
                If detail <> "" Then
                    TreeViewInfo.Nodes.Item(x).Nodes.Add(detail).ForeColor = Color.Green
                End If
                If zvelage <> "" Then
                    TreeViewInfo.Nodes.Item(x).Nodes.Add(zvelage).ForeColor = Color.Green
                End If
                If fluob <> "" Then
                    TreeViewInfo.Nodes.Item(x).Nodes.Add(fluob).ForeColor = Color.Green
                End If
                ' Children for fields 5 to 12 follow the same chain as their reads above, so they
                ' always appear as an unbroken run.
                If BDat <> "" Then
                    TreeViewInfo.Nodes.Item(x).Nodes.Add(BDat).ForeColor = Color.Green
                    If batate_fin <> "" Then
                        TreeViewInfo.Nodes.Item(x).Nodes.Add(batate_fin).ForeColor = Color.Green
                        If Bheure_debu <> "" Then
                            TreeViewInfo.Nodes.Item(x).Nodes.Add(Bheure_debu).ForeColor = Color.Green
                            If Bheure_fin <> "" Then
                                TreeViewInfo.Nodes.Item(x).Nodes.Add(Bheure_fin).ForeColor = Color.Green
                                If GA <> "" Then
                                    TreeViewInfo.Nodes.Item(x).Nodes.Add(GA).ForeColor = Color.Green
                                    If represent <> "" Then
                                        TreeViewInfo.Nodes.Item(x).Nodes.Add(represent).ForeColor = Color.Green
                                        If internet <> "" Then
                                            TreeViewInfo.Nodes.Item(x).Nodes.Add(internet).ForeColor = Color.Green
                                            If lblo <> "" Then
                                                TreeViewInfo.Nodes.Item(x).Nodes.Add(lblo).ForeColor = Color.Green
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' Expanded so every record's children show without a click.
            TreeViewInfo.ExpandAll()
        Catch ex As Exception
            ' Nodes added before the exception stay in the tree, and the error text is added after
            ' them as a top node; Ok is cleared so nothing is selected.
            Ok = False
            TreeViewInfo.Nodes.Add("--Erreur--" & ex.Message)
        End Try
        ' Selecting the first node is done outside the Try, only when at least one record was
        ' added and no exception occurred.
        If Ok Then
            TreeViewInfo.SelectedNode = TreeViewInfo.Nodes(0)
        End If

    End Sub
    ''' <summary>
    ''' Same parsing as the shared version, but for this panel's own tree, with no codeP prefix and
    ''' with the background reset to cool on every call.
    ''' </summary>
    Public Sub AffichierInfoCode(ByVal ligne As String)
        LTreeViewInfo.BackColor = cool
        Dim Ok As Boolean = False
        Dim lig, le_code, lcode, detail, zvelage, fluob, BDat, batate_fin, Bheure_debu, Bheure_fin, GA, represent, internet, lblo As String
        Try
            LTreeViewInfo.Nodes.Clear()
            ' Limit of 31 records and stop at the first empty record, as in the shared version.
            For x As Integer = 0 To 30
                lig = Extraire(ligne, "\", x + 1)
                If lig = "" Then Exit For
                le_code = Extraire(lig, "|", 1)
                le_code = le_code & "   (" & mcode(le_code) & ")"
                lcode = Extraire(lig, "|", 2)
                detail = Extraire(lcode, ";", 2)
                zvelage = Extraire(lcode, ";", 3)
                fluob = Extraire(lcode, ";", 4)
                BDat = Extraire(lcode, ";", 5)
                If BDat <> "" Then
                    batate_fin = Extraire(lcode, ";", 6)
                    If batate_fin <> "" Then
                        Bheure_debu = Extraire(lcode, ";", 7)
                        If Bheure_debu <> "" Then
                            Bheure_fin = Extraire(lcode, ";", 8)
                            If Bheure_fin <> "" Then
                                GA = Extraire(lcode, ";", 9)
                                If GA <> "" Then
                                    represent = Extraire(lcode, ";", 10)
                                    If represent <> "" Then
                                        internet = Extraire(lcode, ";", 11)
                                        lblo = Extraire(lcode, ";", 12)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                lcode = Extraire(lcode, ";", 1)
                LTreeViewInfo.Nodes.Add(le_code)
                Ok = True
                LTreeViewInfo.Nodes.Item(x).ForeColor = Color.Blue
                If x = 0 Then LTreeViewInfo.Nodes.Item(x).ForeColor = Color.Black
                If lcode <> "" Then
                    LTreeViewInfo.Nodes.Item(x).Nodes.Add(lcode)
                    LTreeViewInfo.Nodes.Item(x).ForeColor = Color.Blue
                End If
                If detail <> "" Then
                    LTreeViewInfo.Nodes.Item(x).Nodes.Add(detail).ForeColor = Color.Green
                End If
                If zvelage <> "" Then
                    LTreeViewInfo.Nodes.Item(x).Nodes.Add(zvelage).ForeColor = Color.Green
                End If
                If fluob <> "" Then
                    LTreeViewInfo.Nodes.Item(x).Nodes.Add(fluob).ForeColor = Color.Green
                End If
                If BDat <> "" Then
                    LTreeViewInfo.Nodes.Item(x).Nodes.Add(BDat).ForeColor = Color.Green
                    If batate_fin <> "" Then
                        LTreeViewInfo.Nodes.Item(x).Nodes.Add(batate_fin).ForeColor = Color.Green
                        If Bheure_debu <> "" Then
                            LTreeViewInfo.Nodes.Item(x).Nodes.Add(Bheure_debu).ForeColor = Color.Green
                            If Bheure_fin <> "" Then
                                LTreeViewInfo.Nodes.Item(x).Nodes.Add(Bheure_fin).ForeColor = Color.Green
                                If GA <> "" Then
                                    LTreeViewInfo.Nodes.Item(x).Nodes.Add(GA).ForeColor = Color.Green
                                    If represent <> "" Then
                                        LTreeViewInfo.Nodes.Item(x).Nodes.Add(represent).ForeColor = Color.Green
                                        If internet <> "" Then
                                            LTreeViewInfo.Nodes.Item(x).Nodes.Add(internet).ForeColor = Color.Green
                                        End If
                                        ' Unlike the shared version, field 12 is added whenever it
                                        ' is non-empty, even when field 11 was empty.
                                        If lblo <> "" Then
                                            LTreeViewInfo.Nodes.Item(x).Nodes.Add(lblo).ForeColor = Color.Green
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            LTreeViewInfo.ExpandAll()
        Catch ex As Exception
            Ok = False
            LTreeViewInfo.Nodes.Add("--Erreur--" & ex.Message)
        End Try
        If Ok Then
            LTreeViewInfo.SelectedNode = LTreeViewInfo.Nodes(0)
        End If
    End Sub
End Class
''' <summary>
''' Panel with two caption labels over an owner-drawn list of codes; the shared AffichierInfoCode
''' fills the shared list and Interne_DrawItem paints its rows in three columns.
''' </summary>
Public Class ClassInfoCode
    Inherits Panel
    ''' <summary>
    ''' Shared by every instance, so the latest panel built becomes its parent, and the shared fill
    ''' method always targets it.
    ''' </summary>
    Public Shared LBInfo As New ListBox
    Protected LB1 As New Label
    Protected LB2 As New Label
    Sub New()
        MyBase.New()
        BackColor = Color.SteelBlue
        Width = 320
        Height = 197
        BorderStyle = BorderStyle.FixedSingle
        LB1.Parent = Me
        LB2.Parent = Me
        LB1.AutoSize = True
        LB2.AutoSize = True
        LB1.Text = "Description des codes de la sélection"
        ' Header text spaced to line up roughly with the columns drawn at offsets 1, 50 and 193.
        LB2.Text = "CODE      Description                               Détail"
        LB1.ForeColor = Color.White
        LB2.ForeColor = Color.White
        LB1.Width = 300
        LB2.Width = 300

        LB1.Top = 3
        LB1.Left = 3
        LB2.Top = 3 + LB1.Height
        LB2.Left = 3
        LBInfo.Parent = Me
        ' Owner drawing means rows are painted only by a handler on LBInfo's DrawItem event; this
        ' class does not subscribe Interne_DrawItem itself.
        LBInfo.DrawMode = DrawMode.OwnerDrawVariable
        LBInfo.BorderStyle = BorderStyle.FixedSingle
        LBInfo.Top = LB2.Top + LB2.Height
        LBInfo.Left = 2
        LBInfo.Width = 314
        LBInfo.Height = 155
        LBInfo.BackColor = cool
        LBInfo.ForeColor = Color.White
        LBInfo.HorizontalScrollbar = True
        ' Wide extent so the detail column at offset 193 and long text can be scrolled into view.
        LBInfo.HorizontalExtent = 1500
    End Sub
    ''' <summary>
    ''' Appends to LBInfo without clearing it: first a row for codeP, then one row per
    ''' backslash-separated record in ligne, formatted as code, tab, mcode result, then the "|" part
    ''' wrapped in @@ markers.
    ''' </summary>
    Public Shared Sub AffichierInfoCode(ByVal ligne As String, ByVal codeP As String)
        Dim a, t As String
        Dim b As Integer = 1
        LBInfo.Items.Add(codeP & vbTab & mcode(codeP))

        a = ligne
        ' The scroll extent depends on the length of the whole input: more than 20 characters
        ' gives 1500, otherwise no horizontal scrolling.
        If Len(ligne) > 20 Then LBInfo.HorizontalExtent = 1500 Else LBInfo.HorizontalExtent = 0

        ' a starts as ligne so the loop runs at least once for non-empty input; it ends when the
        ' code part of record b is empty, e.g. "A|x\B|y" adds rows for A and B, then stops at b =
        ' 3.
        Do Until a = ""
            a = Extraire(ligne, "\", b)
            t = Extraire(a, "|", 2)
            a = Extraire(a, "|", 1)
            If a <> "" Then
                ' The codeP row has no @@ markers, so Interne_DrawItem finds no detail for it.
                LBInfo.Items.Add(a & vbTab & mcode(a) & "   @@" & t & "@@")
            End If
            b += 1
        Loop
    End Sub
    ''' <summary>
    ''' Paints one row: the code in bold coloured by event type at X + 1, the mcode text in navy at
    ''' X + 50, and the detail in white at X + 193, all in 8-point Microsoft Sans Serif.
    ''' </summary>
    Public Sub Interne_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        LBInfo.DrawMode = DrawMode.OwnerDrawVariable
        e.DrawBackground()
        If e.Index < 0 Then Exit Sub
        Dim fond, fondSelection As Brush
        Dim fonte As Font = e.Font
        Dim mot, codeP, detail As String

        ' The row is split on the tab: the code is before it, and the mcode text is after it and
        ' before the first @@.
        mot = Extraire(LBInfo.Items(e.Index), vbTab, 1)
        codeP = Extraire(LBInfo.Items(e.Index), vbTab, 2)
        codeP = Extraire(codeP, "@@", 1)
        ' The detail is the text between the two @@ markers.
        detail = Extraire(Extraire(LBInfo.Items(e.Index), "@@", 2), "@@", 1)
        ' Codes not listed below keep blue, or white when the row is selected.
        fond = Brushes.Blue
        If LBInfo.SelectedIndex = e.Index Then
            fond = Brushes.White
            fondSelection = Brushes.White
        End If
        Select Case mot
            Case "VELA"
                fond = Brushes.Yellow
            Case "SAILF"
                fond = Brushes.Blue
            Case "AVOR"
                fond = Brushes.Yellow
            Case "TAR"
                fond = Brushes.Purple
            Case "NAIS"
                fond = Brushes.LimeGreen
            Case "ELIM"
                fond = Brushes.Red
            ' Select Case takes the first match from the top, so if EveEnEvidance equals a code
            ' listed earlier, such as "VELA", the earlier colour wins; if it equals a code listed
            ' later, such as "SAIL", it gives magenta instead.
            Case EveEnEvidance
                fond = Brushes.Magenta
            Case "SAIL"
                fond = Brushes.Blue
            Case "GST"
                fond = Brushes.Blue
            Case "NGST"
                fond = Brushes.Black
            Case "VACC"
                fond = Brushes.Gray
            Case "EXC"
                fond = Brushes.LightSeaGreen
            Case "RX"
                fond = Brushes.Red
            Case "CHIN"
                fond = Brushes.Maroon
            Case "MAMM"
                fond = Brushes.Orange
            Case "CHAL"
                fond = Brushes.Cyan
        End Select

        Using fonteMot As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            e.Graphics.DrawString(mot, fonteMot, fond, _
                New RectangleF(e.Bounds.X + 1, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        End Using

        ' The middle column is always navy and the detail column always white, whatever the event
        ' type.
        fond = Brushes.Navy
        Using fonteCode As New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
            e.Graphics.DrawString(codeP, fonteCode, fond, _
                New RectangleF(e.Bounds.X + 50, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        End Using

        fond = Brushes.White
        Using fonteDetail As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            e.Graphics.DrawString(detail, fonteDetail, fond, _
                New RectangleF(e.Bounds.X + 193, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        End Using

        ' Drawn last so the focus rectangle sits over the text of the focused row.
        e.DrawFocusRectangle()

    End Sub
End Class
