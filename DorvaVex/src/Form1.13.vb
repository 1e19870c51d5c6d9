Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports VB = Microsoft.VisualBasic
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the current cell of a right-hand grid onto the row whose animal number matches the row
    ''' selected in DGAnimaux (column 0). DGRegie keeps the number in column 1, the other grids in
    ''' column 0. The matched row always gets column 1 as its current cell.
    ''' </summary>
    Private Sub Placer_Dans_Grille_Droite(ByVal Sender As DataGrid)
        ' Hidden grids are left alone; they are synchronised when shown again.
        If Not Sender.Visible Then Exit Sub
        Dim ligne As Integer
        Dim colonne As Integer = 0
        Dim numero As String
        Dim nomTable As String = Nothing

        ' Picks the key column and the table whose row count bounds the search, and gives up when
        ' that source is not loaded yet.
        If Sender Is Module1.DGRegie Then
            colonne = 1
            If Module1.DGRegie.DataSource Is Nothing Then Exit Sub
        ElseIf Sender Is DGInven Then
            nomTable = Module1.nomInven
            If das1.Tables(nomTable) Is Nothing Then Exit Sub
        Else
            nomTable = "Recherche"
            If das1.Tables(nomTable) Is Nothing Then Exit Sub
        End If

        numero = DGAnimaux(DGAnimaux.CurrentRowIndex, 0)
        ligne = Sender.CurrentRowIndex
        ' -1 means the grid has no current row, so there is nothing to compare against (an empty
        ' grid, such as a new herd's Régie grid, answers row 0 under Mono).
        If ligne = -1 OrElse Sender.BindingContext(Sender.DataSource, Sender.DataMember).Count = 0 Then Exit Sub

        If numero <> "" Then
            Dim i As Integer
            Dim position As Integer = -1
            Dim table As DataTable

            ' Fast path: if the current row already holds the animal, only the column is set, e.g.
            ' DGInven row 3 column 0 = "1234" and DGAnimaux shows "1234" gives cell (3, 1) with no
            ' search.
            If Sender(ligne, colonne) = numero Then
                Sender.CurrentCell = New DataGridCell(ligne, 1)
                Exit Sub
            End If

            ' Linear search, first match wins; the loop bound comes from the das1 table while the
            ' values are read through the grid indexer.
            If Sender Is DGInven Or Sender Is DGRecherche Then
                For i = 0 To das1.Tables(nomTable).Rows.Count - 1
                    If numero = Sender(i, colonne) Then
                        position = i
                        Exit For
                    End If
                Next
            End If

            ' DGRegie is bound directly to a DataTable, so its row count comes from its DataSource
            ' and the key is read from column 1.
            If Sender Is Module1.DGRegie Then
                table = Module1.DGRegie.DataSource
                For i = 0 To table.Rows.Count - 1
                    If numero = Module1.DGRegie(i, 1) Then
                        position = i
                        Exit For
                    End If
                Next
            End If

            ' When no row matches, the grid keeps its previous selection.
            If position <> -1 Then
                Sender.CurrentCell = New DataGridCell(position, 1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reverse of Placer_Dans_Grille_Droite: when the user moves in DGInven or DGRecherche,
    ''' DGAnimaux is moved to the same animal. sender is Object, so the indexer, Visible and
    ''' CurrentRowIndex calls are late-bound.
    ''' </summary>
    Private Sub Place_Dans_Grille_Gauche(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGInven.CurrentCellChanged, DGRecherche.CurrentCellChanged
        Dim colonne As Integer = 0
        If sender Is Module1.DGRegie Then colonne = 1
        If sender.Visible = False Then Exit Sub
        ' Any exception here, such as reading a grid with no rows, ends the handler and leaves
        ' DGAnimaux unchanged.
        Try
            Dim ligne As Integer
            Dim numero As String
            Dim i, position As Integer

            numero = sender(sender.CurrentRowIndex, colonne)
            ligne = DGAnimaux.CurrentRowIndex
            ' Returns early when DGAnimaux already shows this animal, so a change that started
            ' from DGAnimaux does not reposition it again.
            If DGAnimaux(ligne, 0) = numero Then Exit Sub

            If numero <> "" Then
                position = -1
                ' Searches DGAnimaux column 0 over as many rows as das1 "animal" holds; the first
                ' match is used.
                For i = 0 To das1.Tables("animal").Rows.Count - 1
                    If numero = DGAnimaux(i, 0) Then
                        position = i
                        Exit For
                    End If
                Next
                If position <> -1 Then
                    DGAnimaux.CurrentRowIndex = position
                    ' Focus goes back to the grid the user was working in once DGAnimaux has
                    ' moved.
                    sender.Focus()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Layout for the breeding-wheel tab: its buttons move into PAGrille_Regie_TOP and the track
    ''' bar joins the Panel1 toolbar, 10 pixels right of Button4.
    ''' </summary>
    Private Sub Faire_Regie_Roulette()
        BT_apercu_GrilleRegie.Parent = PAGrille_Regie_TOP
        BTRegieAssistant.Parent = PAGrille_Regie_TOP
        Bt_tableauRegie.Parent = PAGrille_Regie_TOP
        TrackBar1.Parent = Panel1
        TrackBar1.Left = Button4.Left + Button4.Width + 10
        TrackBar1.Top = 3
    End Sub
    ''' <summary>
    ''' Layout for the general-record tab, then draws the printable summary into PBDossier, at most
    ''' once per animal in a row.
    ''' </summary>
    Private Sub Faire_Dossier_General()
        BTIden.Parent = Panel1
        BT_vueZone.Parent = TPEntree
        Bt_visuel.Parent = TPEntree
        BTIden.Left = Button4.Left + Button4.Width + 10
        BTIden.Top = 2
        Label1.Text = "Fiche de l'animal-" + TabControl2.TabPages(2).Text
        CBfiltre.Visible = False
        CBfiltre_sec.Visible = False

        ' The print-summary button is taken from the container form and placed 10 pixels right of
        ' BTIden in the toolbar.
        frm_Internet.BTImpSommaire.Parent = Panel1
        frm_Internet.BTImpSommaire.Left = BTIden.Left + BTIden.Width + 10
        frm_Internet.BTImpSommaire.Top = 2

        TabControl2.TabPages(2).DockPadding.All = 1
        frm_Internet.Panel20.DockPadding.All = 1


        ' The graph panel is hidden here, so the tab control takes nearly the whole panel height
        ' (20 less, against 220 less on the production tab).
        TabControl2.Height = PAEntre.Height - 20
        PanelGraphIndividuel.Visible = False
        Splitter3.Enabled = False
        MenuItemAssisstants.Visible = False

        ' Same animal as the last drawn summary: the layout above is applied but the graph and
        ' summary are not rebuilt.
        If MemoireSommaireActif = vaani Then Exit Sub

        ' The graph data path is set lazily from LeTroup the first time; a failure is shown and
        ' leaves the path empty, which skips afficher below.
        If DsaGraphProd2.CheminDSA = "" Then
            Try
                DsaGraphProd2.CheminDSA = "C:\DORVAVEX\DB\" + LeTroup
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        ' The graph always follows the animal in column 0 of the current DGAnimaux row; display
        ' errors are ignored.
        DsaGraphProdPanel2.ComposantDSAGraphProd.NumeroAnimal = DGAnimaux(DGAnimaux.CurrentRowIndex, 0)
        If DsaGraphProd2.CheminDSA <> "" Then
            Try
                DsaGraphProdPanel2.ComposantDSAGraphProd.afficher()
            Catch ex As Exception

            End Try
        End If

        ' Lets pending messages, including repaints, run before PBDossier is hidden for the
        ' redraw.
        Application.DoEvents()
        frm_Internet.PBDossier.Visible = False
        ' Recorded before drawing, so the next call for this animal returns at the check above.
        MemoireSommaireActif = vaani

        ' The shared ModuleInven fields are assigned first, then MDessinDossier_Imprimer is called
        ' with the animal number and Nothing, with ouca set to "ecran".
        ModuleInven.vaani = vaani
        ModuleInven.ouca = "ecran"
        ModuleInven.PBDossier = frm_Internet.PBDossier
        ModuleInven.GRA = DsaGraphProd2
        ModuleInven.MDessinDossier_Imprimer(vaani, Nothing)
        frm_Internet.PBDossier.Visible = True
        Me.Refresh()

    End Sub
    ''' <summary>
    ''' Layout for the production tab: the graph buttons join the toolbar, the graph panel is shown
    ''' and the tab control is 220 pixels shorter to make room for it. Unlike the general tab, the
    ''' graph is refreshed on every call.
    ''' </summary>
    Private Sub Faire_Dossier_Production()
        MenuItemAssisstants.Visible = False
        Label1.Text = "Fiche de l'animal-" + TabControl2.TabPages(1).Text
        BTIden.Parent = TPEntree
        BT_vueZone.Parent = TPEntree
        Bt_visuel.Parent = TPEntree

        ' False converts to DockStyle.None (0), so the Left and Top set below take effect.
        DsaGraphProdButtons2.Dock = False
        DsaGraphProdButtons2.Parent = Panel1
        DsaGraphProdButtons2.Left = Button4.Left + Button4.Width + 10
        DsaGraphProdButtons2.Top = 2
        TabControl2.Height = PAEntre.Height - 220

        PanelGraphIndividuel.Visible = True
        If DsaGraphProd2.CheminDSA = "" Then
            Try
                DsaGraphProd2.CheminDSA = "C:\DORVAVEX\DB\" + LeTroup
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        DsaGraphProdPanel2.ComposantDSAGraphProd.NumeroAnimal = DGAnimaux(DGAnimaux.CurrentRowIndex, 0)
        If DsaGraphProd2.CheminDSA <> "" Then
            Try
                DsaGraphProdPanel2.ComposantDSAGraphProd.afficher()
            Catch ex As Exception

            End Try
        End If


        Application.DoEvents()

        Splitter3.Enabled = False

        CBfiltre.Visible = False

        CBfiltre_sec.Visible = False
    End Sub
    ''' <summary>
    ''' Loads the records of animal nono: production rows into das1 "Production" for DGProduction,
    ''' filtered events into LBDossier, then unInfo. nono must convert with CInt; otherwise the
    ''' error is reported by the Catch below.
    ''' </summary>
    Private Sub Faire_Dossier_Sante(ByVal nono As String)
        PAEntre.Visible = True
        LabelAucunAnimalSelectionne.Visible = False
        Dim cb As OleDbCommandBuilder
        Dim cd As OleDbCommand

        Dim String_accumule_CB2 As String
        Dim da As OleDbDataAdapter
        Dim das As DataSet
        Dim filtracc As String
        Dim TP As String
        Dim filtreEve As String = Nothing
        Dim filtreInfo As String = Nothing

        Dim cd2 As OleDbCommand


        Dim dr As OleDbDataReader

        ' Production query: eight columns with nulls turned into empty strings, newest date first,
        ' filtered by one positional parameter for RAnID.
        String_accumule_CB2 = "SELECT Format(CDate(DateP-21548),'dd-mm-yyyy') AS [Date], iif(poids is null,'',poids) AS [Poids], "
        String_accumule_CB2 = String_accumule_CB2 & "iif(Hauteur is null,'',Hauteur) AS [Hauteur],iif(Lait is null,'',lait) AS [lait],"
        String_accumule_CB2 = String_accumule_CB2 & "iif(Gras is null,'',Gras) AS [Gras],iif(Proteine is null,'',Proteine) AS [Proteine]"
        String_accumule_CB2 = String_accumule_CB2 & ",iif(CCS is null,'',CCS) AS [CCS],iif(Uree is null,'',Uree) AS [Uree]"
        String_accumule_CB2 = String_accumule_CB2 & "FROM Production where ([Production].[RAnID]=?) order by dateP desc;"


        Try
            LBDossier.Enabled = False
            das = New DataSet
            da = New OleDbDataAdapter


            cd = New OleDbCommand(String_accumule_CB2, cnn1)
            ' OLE DB parameters are positional: each ? is bound in the order the values are added.
            cd.Parameters.AddWithValue("?", CInt(nono))

            da.SelectCommand = cd
            cb = New OleDbCommandBuilder

            cb = New OleDbCommandBuilder(da)
            ' Fill appends rows, so the previous animal's rows are cleared first; otherwise the
            ' grid would mix animals.
            If Not das1.Tables("Production") Is Nothing Then das1.Tables("Production").Clear()
            da.Fill(das1, "Production")

            DGProduction.DataSource = das1.Tables("Production")
            Dim monfiltre As String = CBfiltre.Text
            ' Known categories append a fixed list of event codes to the WHERE clause; "Tous" adds
            ' nothing and returns every event of the animal.
            Select Case monfiltre
                Case "Tous"
                    filtracc = " "
                Case "Vêlage"
                    filtracc = " and (eve in ('VELA','AVOR','DYST'))  "
                Case "Reproduction"
                    filtracc = " and (eve in ('NAIS','VELA','SAIL','SAILF','SAILA','DYST','ASEG','CHAL','CHIN','ECMU','EXR','GST','KO','NGST','PNVA','PREP','PROL','RP','UVA','VAG','VVG','AVOR')) "
                Case "Mammite"
                    filtracc = " and (eve in ('EXM','MAMM','EXM','AGLP','EVC','OMA','STE','TT')) "
                Case "Maladies"
                    filtracc = " and (eve in ('ABCS','ACC','ACTB','ACTM','PLOC','PRES','DC','DIAR','FV','HERN','KRTC','PDIG','PAP','PCAR','PMET','POMB','PRNE','PRST','PURI','TUMR','VATE','SX')) "
                Case "Régie"
                    filtracc = " and (eve in ('ACH','AIM','CLAS','EXC','EXL','NAIS','PA','PARE','SAIL','SEV','SUPP','TAR','TRAS','VACC','VE','VERM')) "
                Case "Laboratoire"
                    filtracc = " and (eve in ('LAB')) "
                ' Any other text is taken as one event code, upper-cased with spaces removed, e.g.
                ' "vel a" becomes "VELA". With text in CBfiltre_sec the condition becomes "eve =
                ' code or Info contains text", e.g. "%gauche%".
                Case Else
                    filtreEve = Replace(CBfiltre.Text.ToUpper, " ", "")
                    filtracc = " and (eve in (?)) "
                    If CBfiltre_sec.Text <> "" Then
                        filtreInfo = "%" + CBfiltre_sec.Text + "%"
                        filtracc = " and ((eve in (?)) or (Info Like ?)) "
                    End If
            End Select
            ' Events come oldest first, ties ordered by code, the reverse of the production order.
            TP = "SELECT Format(CDate([DateE]-21548),'dd-mm-yyyy') AS [Date], Evenement.Eve, Evenement.Info "
            TP = TP & "FROM Animal INNER JOIN Evenement ON Animal.AnID = Evenement.RAnID "
            TP = TP & "WHERE Animal.AnID=? "
            TP = TP & filtracc & "ORDER BY Evenement.DateE,Evenement.Eve;"

            LBDossier.Items.Clear()
            cnn1.Open()
            cd2 = New OleDbCommand(TP, cnn1)
            ' Bound in the order of the ? marks: animal id, then event code, then the Info
            ' pattern, matching the filter text built above.
            cd2.Parameters.AddWithValue("?", CInt(nono))
            If filtreEve IsNot Nothing Then cd2.Parameters.AddWithValue("?", filtreEve)
            If filtreInfo IsNot Nothing Then cd2.Parameters.AddWithValue("?", filtreInfo)
            dr = cd2.ExecuteReader
            Do While dr.Read = True
                ' Each entry reads "date code^info", with "^" separating the info text.
                LBDossier.Items.Add(dr(0) & " " & dr(1) & "^" & dr(2))
            Loop
            dr.Close()

            cnn1.Close()
            dr = Nothing
            cd2 = Nothing
            ' A closing entry with today's date and empty info is added and selected, so the list
            ' always ends on today, even when the animal has no events.
            LBDossier.Items.Add(Format(Date.Today, "dd-MM-yyyy") + " ^")
            LBDossier.SelectedIndex = LBDossier.Items.Count - 1

            unInfo.ChargerLesInfos(nono)

            LBDossier.Enabled = True
            Cursor = Cursors.Default
        Catch ex As Exception
            If dr IsNot Nothing Then dr.Close()
            cnn1.Close()
            MsgBox(ex.Message + Chr(13) + ex.Source + " error dans la procedure dossier()", MsgBoxStyle.Critical)
            ClasseDSA.Outils.ErrorLOG(ex.Message + ex.Source + " Error dans la procedure dossier()")
        End Try
    End Sub
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Close()
    End Sub
    ''' <summary>
    ''' Paints the breeding-cycle wheel straight onto the TPRoulette window handle: background in
    ''' cool, nested circles, grey sectors, twelve month labels starting at the current month and
    ''' the phase names, then calls Dessin.
    ''' </summary>
    Private Sub Dessine_Roulette_Fond()

        Dim brosse1 As Pen

        brosse1 = New Pen(Color.Gray, 3)

        ' Form1_Load draws before TCRegie has a window: reading the page's handle then makes Mono
        ' create the page's window apart from TCRegie's, where it stays. Its first paint draws it.
        If Not TCRegie.IsHandleCreated Then Exit Sub
        Dim G As Graphics = System.Drawing.Graphics.FromHwnd(TPRoulette.Handle)
        Dim police10 As New Font("Arial", 10, FontStyle.Bold)
        Dim police8 As New Font("Arial", 8, FontStyle.Bold)
        Dim sf As New Drawing.StringFormat
        Dim brosseCool As New Drawing.SolidBrush(cool)
        Dim brosseGrisFonce As New SolidBrush(Drawing.Color.DarkGray)
        Dim brosseBlanche As New SolidBrush(Drawing.Color.White)
        Dim brosseGrisClair As New SolidBrush(Drawing.Color.LightGray)
        Dim crayonArdoise1 As New Pen(Drawing.Color.LightSlateGray, 1)
        Dim crayonArdoise8 As New Pen(Drawing.Color.LightSlateGray, 8)
        Dim crayonNeige As New Pen(Drawing.Color.Snow, 4)
        Dim crayonFumee As New Pen(Drawing.Color.WhiteSmoke, 2)
        ' Index 0 is empty and the months repeat from 13 to 24, so Month + 11 stays in range: in
        ' November (11) the labels take indexes 11 to 22, Nov through Oct.
        Dim calendarTexts() As String = New String() {"", "Jan", "Fev", "Mar", "Avr", "Mai", "Jun", "Jul", "Aoû", "Sep", "Oct", "Nov", "Dec", "Jan", "Fev", "Mar", "Avr", "Mai", "Jun", "Jul", "Aoû", "Sep", "Oct", "Nov", "Dec"}
        G.FillRectangle(brosseCool, New Rectangle(0, 0, TPRoulette.Width, TPRoulette.Height))
        Dim gRectangle1 As Rectangle = New Rectangle(15, 15, 460, 460)
        gRectangle1 = New Rectangle(19, 11, 452, 459)
        G.FillEllipse(brosseGrisFonce, gRectangle1)
        ' A negative sweep of -360 draws the full circle counter-clockwise from the top (-90
        ' degrees).
        G.DrawPie(crayonArdoise1, gRectangle1, -90, -360)
        gRectangle1 = New Rectangle(15, 15, 450, 450)
        G.DrawPie(crayonArdoise8, gRectangle1, -90, -360)
        G.DrawPie(crayonNeige, gRectangle1, -90, -360)

        G.DrawPie(crayonFumee, New Rectangle(13, 14, 452, 450), -90, -360)
        G.FillPie(brosseBlanche, New Rectangle(16, 16, 448, 449), -90, -360)
        ' Grey sectors of 20 degrees each; the white pie offset to (-5, 150) is painted over part
        ' of the first one.
        G.FillPie(brosseGrisClair, New Rectangle(15, 15, 450, 450), -430, -20)
        G.FillPie(brosseBlanche, New Rectangle(-5, 150, 450, 450), -430, -20)
        G.FillPie(brosseGrisClair, New Rectangle(15, 15, 450, 450), -170, -20)
        G.FillPie(brosseGrisClair, New Rectangle(15, 15, 450, 450), -210, -20)


        ' The current month sits at the top of the wheel, unrotated.
        G.DrawString(calendarTexts(System.DateTime.Now.Month), police10, Drawing.Brushes.Black, 230, -3, sf)
        ' Each label rotates the transform, draws at coordinates given in the rotated space, then
        ' rotates by the complement (30 + 330 = 360), returning to the original orientation before
        ' the next label.
        G.RotateTransform(30) : G.DrawString(calendarTexts(System.DateTime.Now.Month + 1), police10, Drawing.Brushes.Black, 332, -157, sf) : G.RotateTransform(330)
        G.RotateTransform(58) : G.DrawString(calendarTexts(System.DateTime.Now.Month + 2), police10, Drawing.Brushes.Black, 322, -322, sf) : G.RotateTransform(302)
        G.RotateTransform(90) : G.DrawString(calendarTexts(System.DateTime.Now.Month + 3), police10, Drawing.Brushes.Black, 225, -486, sf) : G.RotateTransform(270)
        G.RotateTransform(300) : G.DrawString(calendarTexts(System.DateTime.Now.Month + 4), police10, Drawing.Brushes.Black, -105, 560, sf) : G.RotateTransform(60)
        G.RotateTransform(325) : G.DrawString(calendarTexts(System.DateTime.Now.Month + 5), police10, Drawing.Brushes.Black, 35, 565, sf) : G.RotateTransform(35)
        ' Here the pair spans two statements: rotate 30 after this label, 330 after the next one.
        G.DrawString(calendarTexts(System.DateTime.Now.Month + 6), police10, Drawing.Brushes.Black, 230, 465, sf) : G.RotateTransform(30)
        G.DrawString(calendarTexts(System.DateTime.Now.Month + 7), police10, Drawing.Brushes.Black, 315, 316, sf) : G.RotateTransform(330)
        G.RotateTransform(58) : G.DrawString(calendarTexts(System.DateTime.Now.Month + 8), police10, Drawing.Brushes.Black, 320, 150, sf) : G.RotateTransform(302)
        G.RotateTransform(270) : G.DrawString(calendarTexts(System.DateTime.Now.Month + 9), police10, Drawing.Brushes.Black, -255, -2, sf) : G.RotateTransform(90)
        G.RotateTransform(300) : G.DrawString(calendarTexts(System.DateTime.Now.Month + 10), police10, Drawing.Brushes.Black, -100, 85, sf) : G.RotateTransform(60)
        G.RotateTransform(330) : G.DrawString(calendarTexts(System.DateTime.Now.Month + 11), police10, Drawing.Brushes.Black, 62, 85, sf) : G.RotateTransform(30)
        G.RotateTransform(320) : G.DrawString("Ds. Gestations", police8, Drawing.Brushes.White, -150, 330, sf) : G.RotateTransform(40)
        ' Rotations 278 and 82 after the next statement again add up to 360, so the transform ends
        ' where it started.
        G.DrawString("Saillies", police8, Drawing.Brushes.White, 65, 235, sf) : G.RotateTransform(278)
        G.DrawString("Préparation", police8, Drawing.Brushes.White, -80, 266, sf) : _
         G.DrawString(" au vêlage", police8, Drawing.Brushes.White, -80, 275, sf) : G.RotateTransform(82)
        ' Called last, after the background is complete.
        Dessin()
        police10.Dispose() : police8.Dispose() : sf.Dispose()
        brosseCool.Dispose() : brosseGrisFonce.Dispose() : brosseBlanche.Dispose() : brosseGrisClair.Dispose()
        crayonArdoise1.Dispose() : crayonArdoise8.Dispose() : crayonNeige.Dispose() : crayonFumee.Dispose()
        brosse1.Dispose()
        G.Dispose()
    End Sub

End Class
