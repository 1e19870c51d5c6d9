Imports RentaRen.ClassAnalyseGraphique
Imports ClasseDSA.ClasseDSA
Imports System.Data.OleDb
Imports ClasseDSA.ClassEvenementSante
Imports ClasseDSA.ClassAnalyseGraphique
Imports System.Drawing.Drawing2D
''' <summary>
''' A PictureBox that draws a day-by-day grid on its own background image and places one small
''' Button per herd event on it. ChargerLesInfos must run first to fill Liste and ListePOSI.
''' AfficheGraphique then turns each Liste record into a point. Hovering, keys and clicks on a point
''' go through Point_MouseHover and DC.
''' </summary>
Public Class ClassVieRegie
    Inherits System.Windows.Forms.PictureBox
    Public Event PlacerDansDossierSante(ByVal sender As System.Object)
    Public Event PlacerDansDossierSanteAprox(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Shared by all instances. Page picks which band of 30 animal rows AfficheGraphique draws.
    ''' PageMAX is recomputed by ChargerLesInfos from the number of distinct animals.
    ''' </summary>
    Public Shared Page As Integer = 1
    Public Shared PageMAX As Integer = 1

    ''' <summary>
    ''' Each value is a point size in pixels. DessineUnpoint adds 4 to get the diameter and 1 more
    ''' for the button side, so Petit (4) gives a 9 x 9 button.
    ''' </summary>
    Public Enum TypeG_Point
        TresPetit = 2
        Petit = 4
        Moyen = 6
        Gros = 8
        TresGros = 10
    End Enum
    Public Shared gPoint As TypeG_Point = TypeG_Point.Petit
    Public Event PlacerDansDossierProd(ByVal sender As System.Object)
    ''' <summary>
    ''' One string per event row, holding eight fields joined by "@@": ID, julian datee, info,
    ''' dateText, Ranid, row number, Ind and etat. DC can append "X" to an entry, which lengthens
    ''' the last field, etat.
    ''' </summary>
    Public Liste = New Tstringlist
    ''' <summary>
    ''' Shared year kept by AfficheGraphique after clamping. PlacerDansUneVie compares against it to
    ''' decide whether to redraw.
    ''' </summary>
    Public Shared AnDepart As Integer
    ''' <summary>
    ''' Lower and upper bounds that AfficheGraphique applies to AnDepart after its fixed 1980..2008
    ''' clamp. Both are set in ChargerLesInfos.
    ''' </summary>
    Protected anNais As Integer
    Protected anDernier As Integer
    ''' <summary>
    ''' Shared across instances. Point_MouseHover sets it to the tag of the last point shown.
    ''' placeLaLigne and PlacerDansUneVie read it back to find the same event again.
    ''' </summary>
    Public Shared LigneVie As String
    ''' <summary>
    ''' LB_flot shows the ID and event info next to a point. LB_dateF sits 15 px above it and shows
    ''' the date text and etat.
    ''' </summary>
    Public LB_flot As New Label
    Public LB_dateF As New Label

    ''' <summary>
    ''' VB runs the field initializers after MyBase.New, so LB_flotProd and LB_dateFProd, declared
    ''' further down, already exist here. Image.FromFile throws if the file is missing. The loaded
    ''' image is what fond and AfficheGraphique draw onto through Graphics.FromImage.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.Width = 750
        Me.Height = 500
        Me.BackgroundImage = Image.FromFile("C:\DorvaVex\canvas800_600.jpg")

        LB_flot.BackColor = Color.White
        LB_dateF.BackColor = Color.White
        LB_dateF.BorderStyle = BorderStyle.FixedSingle
        LB_dateF.Height = 35
        LB_dateF.TextAlign = ContentAlignment.TopLeft

        ' The labels are children of this control so they can float over the points. EffacePoints
        ' clears Controls and removes them, which is why Point_MouseHover sets Parent again.
        LB_flot.Parent = Me
        LB_dateF.Parent = Me

        LB_flot.AutoSize = True
        LB_flot.Width = 120

        LB_flotProd.BackColor = Color.White
        LB_dateFProd.BackColor = Color.White
        LB_dateFProd.BorderStyle = BorderStyle.FixedSingle
        LB_dateFProd.Height = 35
        LB_dateFProd.TextAlign = ContentAlignment.TopLeft

        LB_flotProd.Parent = Me
        LB_dateFProd.Parent = Me

        LB_flotProd.AutoSize = True
        LB_flotProd.Width = 120

    End Sub
    ''' <summary>
    ''' Paints a vertical gradient from cool to SteelBlue onto the background image. The rectangle
    ''' is 335 px taller than the control. At Height 500 the blend spans 835 px, so only its upper
    ''' 500 px, about 60%, is visible.
    ''' </summary>
    Public Sub fond()
        Dim LeFond As LinearGradientBrush
        Dim g As Graphics = Graphics.FromImage(Me.BackgroundImage)
        Dim r As Rectangle
        r = New Rectangle(0, 0, Me.Width, Me.Height + 335)
        g.DrawRectangle(New Pen(Color.Black), r)
        LeFond = New LinearGradientBrush(r, _
                                         cool, _
                                         Color.SteelBlue, _
                                         LinearGradientMode.Vertical)
        g.FillRectangle(LeFond, r)

    End Sub
    ''' <summary>
    ''' Reads and writes the shared LigneVie, so every instance sees the same value.
    ''' </summary>
    Public Property LaLigne() As String
        Get
            LaLigne = LigneVie
        End Get
        Set(ByVal val As String)
            LigneVie = val
        End Set
    End Property
    ''' <summary>
    ''' Here LigneVie is read as "date^ID" and compared with fields 2 and 3 of each button tag,
    ''' which are the date text and ID. Only the first matching button is used. It is shown as if
    ''' hovered, and its full tag then replaces the caret form in LigneVie. An empty LigneVie does
    ''' nothing.
    ''' </summary>
    Public Sub placeLaLigne(ByVal sender As Object)
        Dim dt, rn As String
        Dim o As Object
        Dim DateC, R As String
        If LigneVie <> "" Then
            dt = Extraire(LigneVie, "^", 1)
            rn = Extraire(LigneVie, "^", 2)
            For Each o In sender.Controls
                If TypeOf (o) Is Button Then
                    DateC = Extraire(CType(o, Button).tag, "@@", 2)
                    R = Extraire(CType(o, Button).tag, "@@", 3)
                    If dt = DateC And rn = R Then
                        Me.Point_MouseHover(o, Nothing)
                        LigneVie = CType(o, Button).tag
                        Exit Sub
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Takes a date and ID from LigneDS, with spaces turned into "^". It returns early when they
    ''' already match the point stored in LigneVie. Otherwise it may redraw for the event's year,
    ''' then shows the matching point. If no point matches, the hover labels are hidden.
    ''' </summary>
    Public Sub PlacerDansUneVie(ByVal sender As Object)
        Dim LeLodSante As String
        LeLodSante = Replace(ClassEvenementSante.LigneDS, " ", "^")
        Dim o As Object
        Dim DateC, R As String, dtDS, RnDS As String
        Dim An As Integer
        If LeLodSante <> "" Then
            DateC = Extraire(LeLodSante, "^", 1)
            R = Extraire(LeLodSante, "^", 2)
            'on récupere les code ID de la RL
            dtDS = Extraire(LigneVie, "@@", 2)
            RnDS = Extraire(LigneVie, "@@", 3)
            If DateC = dtDS And R = RnDS Then Exit Sub

            ' DateC is expected as dd-MM-yyyy, so characters 7 to 10 are the year. CInt throws
            ' InvalidCastException if they are not numeric, and nothing here catches it.
            An = CInt(Mid(DateC, 7, 4))
            If An < AnDepart Or An > AnDepart + 2 Then
                ' Year outside AnDepart..AnDepart+2, so the graph is redrawn. Since An is nonzero,
                ' AfficheGraphique's increment for vers "" is overwritten by An and then clamped.
                AfficheGraphique(sender, 0, "", An)
            End If
            For Each o In Me.Controls
                If TypeOf (o) Is Button Then
                    dtDS = Extraire(CType(o, Button).tag, "@@", 2)
                    RnDS = Extraire(CType(o, Button).tag, "@@", 3)
                    If DateC = dtDS And R = RnDS Then
                        Me.Point_MouseHover(o, Nothing)
                        LigneVie = CType(o, Button).tag
                        Exit Sub
                    End If
                End If

            Next
            LB_flot.Visible = False
            LB_dateF.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Hides all four hover labels: this control's pair and the Prod pair.
    ''' </summary>
    Public Sub Interne_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)

        LB_flot.Visible = False
        LB_dateF.Visible = False
        LB_flotProd.Visible = False
        LB_dateFProd.Visible = False

    End Sub

    ''' <summary>
    ''' Same effect as Interne_MouseMove, for moves over the labels themselves.
    ''' </summary>
    Public Sub Interne_LB_flot_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)

        LB_flot.Visible = False
        LB_dateF.Visible = False
        LB_flotProd.Visible = False
        LB_dateFProd.Visible = False


    End Sub

    ''' <summary>
    ''' Distinct Ranid values in the order first met. The animal at index m gets row number m + 2.
    ''' </summary>
    Public ListePOSI = New Tstringlist
    Public LB_flotProd As New Label
    Public LB_dateFProd As New Label

    Public Sub ChargerLesInfos(ByVal sender As Object)
        ' T1 is today's julian day minus 10. This is the same start RetourneJourDebutFin computes,
        ' so loaded events and drawn columns cover the same window.
        Dim T1 As Integer = CInt(ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))) - 10
        Dim Select2 As String

        Select2 = "SELECT Ranid  "
        ' The ID column depends on Selecteurs.Selection: 1 gives numero, 2 NOM, 3 controle, and 4
        ' the last ATQ4 characters of ATQ. For example, with ATQ4 = 5 and ATQ "123456789", MID
        ' starts at 9 - 4 = 5 and gives "56789". An ATQ shorter than ATQ4 is kept whole.
        Select2 &= " ,(SELECT  Switch(DLookup('Selection','Selecteurs','')=1,animal.numero,DLookup('Selection','Selecteurs','')=2,animal.NOM,DLookup('Selection','Selecteurs','')=3,animal.controle,DLookup('Selection','Selecteurs','')=4,IIF(len(animal.ATQ)<" & ATQ4 & ",animal.ATQ,MID(animal.ATQ,len(animal.ATQ)-(" & ATQ4 & "-1))))  as Identifiant From animal where anid=[Tregie].[Ranid])   as [ID] "
        Select2 &= " ,datee "
        Select2 &= " ,TypeAction & ' : ' & detail as [info] "
        ' dateText is datee shifted by the fixed offset and formatted as dd-MM-yyyy. It is the
        ' date the hover label shows and the one placeLaLigne and PlacerDansUneVie match on.
        Select2 &= " ,Format(CDate(datee-21548),'dd-MM-yyyy') as [dateText] "
        Select2 &= " ,Ind "
        Select2 &= " ,etat "
        Select2 &= " FROM Regie as Tregie  "
        ' BETWEEN is inclusive, so 31 julian days are loaded, with today as the eleventh.
        Select2 &= " WHERE (datee between " & T1 & " and " & T1 + 30 & ") "
        ' Sorts by the third and fourth selected columns, datee then info, so each animal's events
        ' come in date order.
        Select2 &= " Order by 3 ,4"

        Dim odet As OleDbConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)
        Dim ds As New DataSet()
        Dim cmd As New OleDbCommand(Select2, odet)
        dap1.SelectCommand = cmd

        Dim affichageOBds As New OleDb.OleDbCommandBuilder
        affichageOBds = New OleDb.OleDbCommandBuilder(dap1)

        If ds.Tables("LEsinfo") IsNot Nothing Then
            ds.Tables("LEsinfo").Clear()
        End If
        dap1.Fill(ds, "LEsinfo")
        Dim LigneAnimal As String = ""
        Dim nbr As Integer = 0
        Dim Ind As Integer = 0
        ListePOSI = New Tstringlist
        Liste = New Tstringlist
        Dim p As Integer = 0
        Dim n As Integer = 2
        anNais = "55000"
        anDernier = "99999"
        Dim i, m As Integer
        ' Gives each row its animal's row number. For Ranid rows A, B, A, p comes out 2, 3, 2, and
        ' n ends at 4. The inner loop does not stop on a match, but ListePOSI holds each Ranid
        ' once, so the result is the same.
        For d As Integer = 0 To ds.Tables("LEsinfo").Rows.Count - 1
            p = -1
            For m = 0 To ListePOSI.ItemsCount - 1
                If ListePOSI.Item(m) = ds.Tables("LEsinfo").Rows(d).Item("Ranid").ToString Then
                    p = m + 2
                End If

            Next
            If p = -1 Then
                p = n
                ListePOSI.ajouter(ds.Tables("LEsinfo").Rows(d).Item("Ranid").ToString)
                n += 1
            End If
            ' Field order here is what AfficheGraphique and DC read back by position. Ind is field
            ' 7 and etat is field 8, the last.
            Liste.Ajouter(ds.Tables("LEsinfo").Rows(d).Item("ID").ToString & "@@" & _
                                 ds.Tables("LEsinfo").Rows(d).Item("datee").ToString & "@@" & _
                                 ds.Tables("LEsinfo").Rows(d).Item("info").ToString & "@@" & _
                                 ds.Tables("LEsinfo").Rows(d).Item("dateText").ToString & "@@" & _
                                 ds.Tables("LEsinfo").Rows(d).Item("Ranid").ToString & "@@" & _
                                 p.ToString & "@@" & _
                                 ds.Tables("LEsinfo").Rows(d).Item("ind").ToString & "@@" & _
                                 ds.Tables("LEsinfo").Rows(d).Item("etat").ToString)
        Next


        ' 30 animals per page. For example, 45 animals falls in 31 To 60, giving PageMAX 2. Above
        ' 300 no case matches and PageMAX keeps its previous value.
        Dim NBrElement = ListePOSI.itemscount

        Select Case NBrElement
            Case 271 To 300
                PageMAX = 10
            Case 241 To 270
                PageMAX = 9
            Case 211 To 240
                PageMAX = 8
            Case 181 To 210
                PageMAX = 7
            Case 151 To 180
                PageMAX = 6
            Case 121 To 150
                PageMAX = 5
            Case 91 To 120
                PageMAX = 4
            Case 61 To 90
                PageMAX = 3
            Case 31 To 60
                PageMAX = 2
            Case 0 To 30
                PageMAX = 1
        End Select

    End Sub
    ''' <summary>
    ''' Creates one clickable Button for an event and paints any overlap count on the background.
    ''' AfficheGraphique always passes an empty EVEaffichee, so the Info text is not drawn from
    ''' there.
    ''' </summary>
    Private Sub DessineUnpoint(ByVal objGraphics As Graphics, _
                                    ByVal xx As Integer, _
                                    ByVal yy As Integer, _
                                    ByVal EVEaffichee As String, _
                                    ByVal coul As Color, ByVal Info As String, _
                                    ByVal index As String, ByVal etat As String, ByVal ranid As String)

        Dim MonPoint As System.Windows.Forms.Button

        Dim DiamPoint As Integer = CInt(gPoint) + 4

        If EVEaffichee <> "" Then
            objGraphics.DrawString(Info, _
                               New Font("Arial", 10, FontStyle.Bold, GraphicsUnit.Pixel), _
                               New SolidBrush(coul), _
                               xx, yy + 20)
        End If
        MonPoint = New Button
        '23/12/2012 
        If InStr(Info, "CH :") > 0 Then
            coul = Color.Orange
        End If

        If InStr(Info, "RE+TAR :") > 0 Then
            coul = Color.Purple
        End If
        If InStr(Info, "RE+VACCIN") > 0 Then
            coul = Color.Gray
        End If

        If InStr(Info, "RX :") > 0 Then
            coul = Color.Yellow
        End If
        If InStr(Info, "RX+") > 0 Then
            coul = Color.LimeGreen
        End If
        If InStr(Info, "RX+HORMINE") > 0 Then
            coul = Color.PeachPuff
        End If
        If InStr(Info, "RX+IA") > 0 Then
            coul = Color.Blue
        End If
        If InStr(Info, "RX+TAR") > 0 Then
            coul = Color.Purple
        End If
        If InStr(Info, "RX+VACC") > 0 Then
            coul = Color.Gray
        End If


        ' Parenting here puts the new button in Me.Controls before the overlap scan.
        MonPoint.Parent = Me

        Dim dy As Integer
        Dim ctl As Object
        Dim Lw As Integer
        Dim Lh As Integer
        Dim Dxx As Integer
        Dim Dyy As Integer
        Dyy = yy
        Dxx = xx
        Lw = DiamPoint + 1
        Lh = DiamPoint + 1
        dy = 1
        ' Each earlier button at exactly (xx, yy) moves the new one 3 px up and left and raises
        ' dy. The comparison uses the already-shifted position. With points at (106,49) and then
        ' (103,46), a third at (106,49) matches both, ends at (100,43), and writes "3" in a
        ' cleared box at the original spot's right.
        For Each ctl In Me.Controls()
            If TypeOf ctl Is Button Then
                If ctl.top = yy And ctl.left = xx Then
                    yy = yy - 3
                    xx = xx - 3
                    dy += 1

                    '------------Ajoute au cas ou deux ligne de vie sont sur les mêmes points
                    objGraphics.FillRectangle(New SolidBrush(cool), New Rectangle(Dxx + 10, Dyy - 1, DiamPoint + 1, DiamPoint + 1))
                    objGraphics.DrawString(dy.ToString, _
                                           New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel), _
                                           New SolidBrush(Color.Black), _
                                           Dxx + 9, Dyy - 2)


                End If
            End If

        Next

        MonPoint.Top = yy
        MonPoint.Left = xx
        MonPoint.Width = Lw
        MonPoint.Height = Lh

        MonPoint.FlatStyle = FlatStyle.Flat
        MonPoint.BackColor = coul
        MonPoint.Cursor = System.Windows.Forms.Cursors.Hand
        MonPoint.Font = New Font("Arial", 1, FontStyle.Regular)
        ' DC looks up the grid row by this Name (Ind). The tag carries etat before "||", then Ind,
        ' then Info's "@@" fields. Point_MouseHover and the matching code read it by position.
        MonPoint.Name = index
        MonPoint.Tag = etat & "||  " & index & "  " & Info

        ' The padded Ranid at font size 1 stays out of sight on the button. DC trims it to get the
        ' animal for FormZ.
        MonPoint.Text = "                                                                          " & ranid


        ' Points with a non-empty etat are half height and get no MouseDown handler, so
        ' right-click and double-click do nothing on them.
        If etat <> "" Then
            MonPoint.Height /= 2

            AddHandler MonPoint.MouseHover, AddressOf Point_MouseHover
            AddHandler MonPoint.KeyUp, AddressOf Point_KeyUp
            AddHandler MonPoint.KeyDown, AddressOf KeyDown

        Else
            AddHandler MonPoint.MouseHover, AddressOf Point_MouseHover
            AddHandler MonPoint.KeyUp, AddressOf Point_KeyUp
            AddHandler MonPoint.KeyDown, AddressOf KeyDown

            AddHandler MonPoint.MouseDown, AddressOf DC
        End If
    End Sub

    ''' <summary>
    ''' A right-click opens FormZ modally for the point's Ranid. A left double-click finds the grid
    ''' row whose column 0 equals the point's Ind, selects it and runs Assistant. It then marks
    ''' Liste entries and redraws. Any exception in that path is shown in a message box, and the
    ''' cursor is reset afterwards.
    ''' </summary>
    Public Sub DC(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Dim fch As FormZ
            fch = New FormZ

            fch.vaani = Trim(sender.text)
            fch.ShowDialog(Me)
            fch.Dispose()
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End If

        If e.Clicks = 2 And e.Button = Windows.Forms.MouseButtons.Left Then
            Dim a, i As Integer
            Dim nom As String
            Dim dt As DataTable
            Try
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                Dim Nom1 As String = sender.name.ToString
                Dim ligneDeLaGrille As Integer = -1
                dt = CType(DGRegie.DataSource, DataTable)
                For a = 0 To dt.Rows.Count() - 1
                    If Nom1 = DGRegie.Item(a, 0) Then
                        ligneDeLaGrille = a
                        Exit For
                    End If
                Next

                If ligneDeLaGrille <> -1 Then
                    DGRegie.CurrentCell = New DataGridCell(ligneDeLaGrille, 1)
                    Assistant()
                    ' For each grid row with a non-empty column 6, the Liste entry with the same
                    ' Ind gets "X" appended to its etat. An etat of "" becomes "X", so on the
                    ' redraw that point is half height and no longer clickable. Each later pass
                    ' appends another X.
                    For a = 0 To dt.Rows.Count() - 1
                        For i = 0 To Liste.ItemsCount - 1
                            nom = Extraire(liste.Item(i), "@@", 7)
                            If DGRegie.Item(a, 0) = nom Then
                                If DGRegie.Item(a, 6) <> "" Then
                                    Liste.Modif(i, liste.Item(i) & "X")
                                End If
                                Exit For
                            End If
                        Next
                    Next
                    ' A nonzero anneeDepart replaces AnDepart, which is then clamped. The drawn
                    ' day window does not depend on it.
                    AfficheGraphique(Nothing, ClassVie.gPoint, "", 2006)

                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If

    End Sub

    Public Sub PourInteraction(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' DGRegie.PreparerAssistant returns "a,b" combinations and fills the assistant type, code and
    ''' anid by reference. With type "Auncun" nothing is shown. Otherwise the form is filled and
    ''' shown modally. Each returned "code,value" pair is then applied to the grid while it is
    ''' hidden.
    ''' </summary>
    Public Sub Assistant()
        If DGRegie Is Nothing Then Exit Sub
        Dim LeCode As String
        Dim ListeAjustement, ListeCombine As Tstringlist
        Dim LeTypeAssistant, LeAnid As String
        ListeCombine = DGRegie.PreparerAssistant(LeTypeAssistant, LeCode, LeAnid)
        Dim x As Integer
        Dim CodeAjuste, ValeurAjustee As String
        Dim IndexSelection As Integer
        If LeTypeAssistant <> "Auncun" Then
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Dim fAssistant As New Form_AssistantEntreRegie
            For x = 0 To ListeCombine.ItemsCount - 1
                ' Only checked items are tested, so an unchecked combination can be added twice. A
                ' combination whose second field equals LeCode is checked. IndexSelection keeps
                ' the last such index, or 0 if there is none.
                If Not fAssistant.CLB_Combine.CheckedItems.Contains(ListeCombine(x)) Then
                    If Extraire(ListeCombine(x), ",", 2) = LeCode Then
                        fAssistant.CLB_Combine.Items.Add(ListeCombine(x), CheckState.Checked)
                        IndexSelection = x
                    Else
                        fAssistant.CLB_Combine.Items.Add(ListeCombine(x), CheckState.Unchecked)
                    End If
                End If
            Next
            fAssistant.CLB_Combine.SelectedIndex = IndexSelection
            fAssistant.CodeAentrer = DGRegie.GetCodeAentrerActuel
            fAssistant.Detail = DGRegie.GetDetailActuel
            fAssistant.Datee = DGRegie.GetDateActuel
            fAssistant.quelAssistant = LeTypeAssistant
            fAssistant.anid = LeAnid
            ' ConfigureAsssitant runs after all input properties are set and before ShowDialog.
            fAssistant.ConfigureAsssitant()
            fAssistant.Label4.Text &= " " & fAssistant.Detail
            fAssistant.ShowDialog()
            ListeAjustement = fAssistant.GetListePourAjustementDeLaGrille()
            fAssistant.Dispose()
            DGRegie.Visible = False
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            For x = 0 To ListeAjustement.ItemsCount - 1
                CodeAjuste = Extraire(ListeAjustement(x), ",", 1)
                ValeurAjustee = Extraire(ListeAjustement(x), ",", 2)
                DGRegie.AjusterApresEnregistrement(CodeAjuste, ValeurAjustee)
            Next
            DGRegie.Visible = True
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Raises the production event, then the approximate health event, then shows the hover labels
    ''' for the same point.
    ''' </summary>
    Public Sub PourInteractionAVECPROD(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent PlacerDansDossierProd(sender)
        RaiseEvent PlacerDansDossierSanteAprox(sender, e)
        Me.Point_MouseHover(sender, e)
    End Sub

    Private Sub KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Escape (key value 27) or Ctrl+D moves focus from the point back to this control.
        If e.KeyValue = CStr(27) Then Me.Focus()

        If e.Control = True And e.KeyCode = Keys.D Then Me.Focus()

    End Sub

    Private Sub Point_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Redisplays the hover labels for the point that received the key, so keyboard focus moves
        ' also update them.
        Point_MouseHover(sender, e)

    End Sub
    Private Sub Point_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)

        LB_flot.Parent = Me
        LB_dateF.Parent = Me

        ' The labels go just above the point. LB_flot shows tag fields 3 and 4 (ID and info).
        ' LB_dateF shows field 2 (date text) and the etat before "||".
        LB_flot.Top = sender.Top - LB_flot.Height + 13
        LB_flot.Left = sender.Left - 2
        LB_dateF.Left = LB_flot.Left - 1
        LB_dateF.Top = LB_flot.Top - 15
        LB_flot.Text = Replace(sender.TAG, " ", "")
        LB_flot.Text = "     " & Extraire(sender.TAG, "@@", 3) & "   " & Extraire(sender.TAG, "@@", 4)
        LB_dateF.Text = Extraire(sender.TAG, "@@", 2) & "     " & Extraire(sender.TAG, "||", 1)

        LB_flot.Parent = Me
        LB_dateF.Parent = Me

        LB_dateF.BringToFront()
        LB_flot.BringToFront()

        sender.BringToFront()

        ' LB_dateF is at least 120 px wide, and 2 px wider than LB_flot when LB_flot is wider.
        LB_dateF.Width = 120
        If LB_dateF.Width < LB_flot.Width Then
            LB_dateF.Width = LB_flot.Width + 2
        End If
        LB_flot.Visible = True
        LB_dateF.Visible = True

        LigneVie = sender.tag
    End Sub

    ''' <summary>
    ''' Clears all points and repaints the background. It draws 31 day columns and one row per
    ''' animal on the current Page, then one point per event in the window. Relies on Liste and
    ''' ListePOSI from ChargerLesInfos.
    ''' </summary>
    Public Sub AfficheGraphique(ByVal sender As Object, ByVal TrackBarValue As Integer, ByVal vers As String, ByVal anneeDepart As Integer)
        Dim ListeAJANVIERDECEMBRE As String

        EffacePoints()
        Dim surface As Graphics = Graphics.FromImage(Me.BackgroundImage)
        surface.FillRectangle(New SolidBrush(cool), 0, 0, Me.Width, Me.Height)

        Dim LaLigne As Pen
        Dim Bpen As Pen
        Dim BBpen As Pen
        Dim Quadrillepen As Pen
        Dim trou As Pen

        Dim H1 As Integer = 490

        Dim ecartHoriz As Integer = 2
        Dim ecartH_donnee As Integer = 2
        Dim ecart_axe As Integer = 100
        Dim EcartBas As Integer = 5
        Dim longueurLigne As Integer = 720
        Dim MarquePourFin As Integer = 10
        Dim VariableR As Integer = 30

        Dim njour As Integer
        Dim dt As Integer
        Dim dv As Integer
        Dim laTemp As Integer

        LaLigne = New Pen(Color.Black, 1)
        Bpen = New Pen(Color.Black, 2)
        BBpen = New Pen(Color.LightGray, 2)
        Quadrillepen = New Pen(Color.SteelBlue, 1)
        trou = New Pen(Color.Red, 2)
        Dim Font2 As Font
        Dim Font3 As Font
        Dim Font4 As Font
        Dim Font5 As Font
        Dim Font6 As Font


        Font4 = New Font("courrier new", 11, FontStyle.Bold, GraphicsUnit.Pixel)
        Font5 = New Font("courrier new", 11, FontStyle.Bold, GraphicsUnit.Pixel)
        Font2 = New Font("courrier new", 8, FontStyle.Regular, GraphicsUnit.Pixel)
        Font3 = New Font("courrier new", 16, FontStyle.Regular, GraphicsUnit.Pixel)
        Font6 = New Font("courrier new", 10, FontStyle.Regular, GraphicsUnit.Pixel)

        ListeAJANVIERDECEMBRE = "Janvier,Février,Mars,Avril,Mai,Juin,Juillet,Août,Septembre,Octobre,Novembre,Decembre"
        Dim leformat As String
        leformat = "dd/MMM"

        ' Any vers other than "Moins" increments, including "".
        If vers = "Moins" Then
            AnDepart -= 1
        Else
            AnDepart += 1
        End If

        If anneeDepart <> 0 Then
            AnDepart = anneeDepart
        End If

        ' The clamps run in order, so the anNais and anDernier bounds override the fixed
        ' 1980..2008 range.
        If AnDepart < 1980 Then AnDepart = 1980
        If AnDepart > 2008 Then AnDepart = 2008
        If AnDepart < anNais Then AnDepart = anNais ' gestion de la date de naissance de l valeur 55000
        If AnDepart > anDernier Then AnDepart = anDernier ' gestion de la date de dernier vélage AAMMJJ

        RetourneJourDebutFin(AnDepart, dt, dv)
        'pour affichage dates
        Dim aaaa As String

        'pour quadrillage des axes
        laTemp = 0

        ecartHoriz = 20

        ' Column i starts at x = 100 + i * 20. Today's column is filled white, and the month name
        ' is written at i = 0 and wherever the day is 01. The day number appears at the top and
        ' again at y = 490.
        For i As Integer = 0 To 30
            njour = dt + i

            aaaa = ClassDSADate.JulienToDate(njour)

            If aaaa = Format(Date.Today, "dd-MM-yyyy") Then

                surface.FillRectangle(Brushes.White, New Rectangle(ecart_axe + i * ecartHoriz + 1, EcartBas + 15, 20, Me.Height))

            End If
            aaaa = Mid(aaaa, 1, 2)

            If aaaa = "01" Then
                ' The month text taken from the date (for example "03") selects that position in
                ' the comma list, so "03" gives Mars.
                surface.DrawString(Extraire(ListeAJANVIERDECEMBRE, ",", Mid(ClassDSADate.JulienToDate(njour), 4, 2)), Font5, Brushes.Black, ecart_axe + i * ecartHoriz, EcartBas + 2)
            End If

            If i = 0 Then
                surface.DrawString(Extraire(ListeAJANVIERDECEMBRE, ",", Mid(ClassDSADate.JulienToDate(njour), 4, 2)), Font5, Brushes.Black, ecart_axe + i * ecartHoriz, EcartBas + 2)
            End If

            surface.DrawLine(LaLigne, ecart_axe + i * ecartHoriz, EcartBas + 15, ecart_axe + i * ecartHoriz, Me.Height)
            surface.DrawString(aaaa, Font2, Brushes.Black, ecart_axe + i * ecartHoriz + 5, EcartBas + 16)
            surface.DrawString(aaaa, Font2, Brushes.Black, ecart_axe + i * ecartHoriz + 5, H1)

        Next
        ' Closing line at 100 + 31 * 20 = 720, the right edge of the last column.
        surface.DrawLine(LaLigne, ecart_axe + (VariableR + 1) * ecartHoriz, EcartBas + 15, ecart_axe + (VariableR + 1) * ecartHoriz, Me.Height)

        laTemp = 0


        Dim ecart As Integer

        Dim LeID, Nm, LaDate, LInfo, LaDateTexte As String
        Dim LeRanid, NumRL, LIndex, LEtat As String
        Dim couleur As Color
        ecart = 1
        ecart = 25
        surface.DrawLine(New Pen(Color.Black), 1, EcartBas + 30 + 0, longueurLigne, EcartBas + 30 + 0)


        Dim I1 As Integer
        For I1 = 0 To Liste.ItemsCount - 1

            LeID = Extraire(Liste.Item(I1), "@@", 1)
            LInfo = Extraire(Liste.Item(I1), "@@", 3)
            LaDateTexte = Extraire(Liste.Item(I1), "@@", 4)

            couleur = Color.Red

            Nm = LeID
            LaDate = Extraire(Liste.Item(I1), "@@", 2)
            NumRL = Extraire(Liste.Item(I1), "@@", 6)
            LeRanid = Extraire(Liste.Item(I1), "@@", 5)
            LIndex = Extraire(Liste.Item(I1), "@@", 7)
            LEtat = Extraire(Liste.Item(I1), "@@", 8)

            ' Only events inside the window drawn by the loop above are placed.
            If CInt(LaDate) <= dv And CInt(LaDate) >= dt Then
                ' entère
                Select Case Page
                    Case 1


                        If CInt(NumRL) <= 31 Then

                        Else
                            GoTo passer

                        End If

                    Case 2


                        If CInt(NumRL) >= 32 And CInt(NumRL) < 62 Then
                            NumRL = NumRL - 30
                        Else
                            GoTo passer

                        End If
                    Case 3
                        If CInt(NumRL) >= 62 And CInt(NumRL) < 92 Then
                            NumRL = NumRL - 60
                        Else
                            GoTo passer

                        End If
                    Case 4
                        If CInt(NumRL) >= 92 And CInt(NumRL) < 122 Then
                            NumRL = NumRL - 90
                        Else
                            GoTo passer

                        End If
                    Case 5
                        If CInt(NumRL) >= 122 And CInt(NumRL) < 152 Then
                            NumRL = NumRL - 120
                        Else
                            GoTo passer

                        End If
                    Case 6
                        If CInt(NumRL) >= 152 And CInt(NumRL) < 182 Then
                            NumRL = NumRL - 150

                        Else
                            GoTo passer

                        End If
                    Case 7
                        If CInt(NumRL) >= 182 And CInt(NumRL) < 212 Then
                            NumRL = NumRL - 180

                        Else
                            GoTo passer

                        End If
                    Case 8
                        If CInt(NumRL) >= 212 And CInt(NumRL) < 242 Then
                            NumRL = NumRL - 210

                        Else
                            GoTo passer

                        End If
                    Case 9
                        If CInt(NumRL) >= 242 And CInt(NumRL) < 272 Then
                            NumRL = NumRL - 240

                        Else
                            GoTo passer

                        End If
                    Case 10
                        If CInt(NumRL) >= 272 And CInt(NumRL) < 312 Then
                            NumRL = NumRL - 270

                        Else
                            GoTo passer
                        End If


                End Select
                '---------------------------------------------------------
                'dessine sur picture(0) la LS du produit avec les points des événements

                DessineUnpoint(surface, _
                                   (CInt(LaDate) - dt) * 20 + 106, _
                                   EcartBas + CInt(NumRL) * 15 + 4, _
                                   "", _
                                   couleur, "       @@" & LaDateTexte & "@@" & LeID & "@@" & LInfo & "@@" & NumRL, LIndex, LEtat, LeRanid)
                ' The point's x is (LaDate - dt) * 20 + 106, so an event on today (offset 10) sits
                ' at 306. Its y is 5 + NumRL * 15 + 4, so row 2 gives 39. The leading "@@" field
                ' in Info places date, ID and info at tag fields 2, 3 and 4.
                couleur = Color.Black
                Dim Moitier As Integer
                Moitier = CInt(gPoint / 2) + 2
                Dim fontr As Font
                fontr = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
                ' The animal ID is written at the left of its row. For row 2 the text is at y 35,
                ' and the line below it is at 5 + 3 * 15 = 50.
                surface.DrawString(LeID, fontr, New SolidBrush(couleur), 1, CInt(EcartBas + CInt(NumRL) * 15), New StringFormat)

                surface.DrawLine(New Pen(couleur), 1, EcartBas + CInt(NumRL + 1) * 15 + 0, longueurLigne, EcartBas + CInt(NumRL + 1) * 15 + 0)
                fontr.Dispose()

            End If
passer:
        Next
        LaLigne.Dispose()
        Bpen.Dispose()
        BBpen.Dispose()
        Quadrillepen.Dispose()
        trou.Dispose()
        Font2.Dispose()
        Font3.Dispose()
        Font4.Dispose()
        Font5.Dispose()
        Font6.Dispose()
        surface.Dispose()
        ' Refresh makes the changes painted into the background image appear.
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' The window depends only on today's date: from today minus 10 to today plus 20 julian days,
    ''' matching T1 in ChargerLesInfos.
    ''' </summary>
    Private Sub RetourneJourDebutFin(ByVal AnDepart As Integer, ByRef JourDebut As Integer, ByRef JourFin As Integer)
        Dim JulienDebut As Integer
        JulienDebut = CInt(ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))) - 10


        JourDebut = JulienDebut
        JourFin = JulienDebut + 30
    End Sub


    ''' <summary>
    ''' Clears every child control, including the hover labels, and not only the point buttons.
    ''' </summary>
    Private Sub EffacePoints()

        For i As Integer = Me.Controls.Count - 1 To 0 Step -1
            If TypeOf Me.Controls(i) Is Button Then Me.Controls(i).Dispose()
        Next
        Me.Controls.Clear()

    End Sub

End Class
