Option Strict Off
Option Explicit On 
Imports system.Text
''' <summary>
''' PictureBox that draws onto its own Image and places one small flat Button per record as the
''' clickable point. The shared fields below carry the current view (start year, measure, point
''' size) and the last selected record between calls and across every instance.
''' </summary>
Public Class ClassVie
    Inherits PictureBox
    'C'est ici que l'on defini l'emplacement du Graphique  et des donnees
    Enum TypeG_Point
        ''' <summary>
        ''' Each value plus 4 gives ajus in DessineUnpoint, which sets the button side and the text
        ''' offset; for example Petit gives 8, so a 9 by 9 point.
        ''' </summary>
        TresPetit = 2
        Petit = 4
        Moyen = 6
        Gros = 8
        TresGros = 10
    End Enum

    Event PlacerDansDossierSanteAprox(ByVal sender As Object, ByVal e As EventArgs)
    Event PlacerDansDossierProd(ByVal sender As Object)
    Event PlacerDansDossierSante(ByVal sender As Object)   ' (envoi bidon )
    ''' <summary>
    ''' Chooses which measure the Prod bars show. Its name followed by "(" (the tag writes PROTEINE
    ''' as "Prot(") is also what Point_MouseHover looks for in the tag.
    ''' </summary>
    Enum DONNEE_PROD
        LAIT = 0
        CCS = 1
        GRAS = 2
        UREE = 3
        PROTEINE = 4

    End Enum
    ''' <summary>
    ''' Shared, so changing it affects every instance on the next AfficheGraphique; bars already
    ''' drawn keep their old height until then.
    ''' </summary>
    Public Shared TypeDonnProd As DONNEE_PROD = DONNEE_PROD.LAIT
    Public Shared gPoint As TypeG_Point = TypeG_Point.Petit
    Private Liste As TStringList
    ''' <summary>
    ''' First of the three years shown. AfficheGraphique shifts it by one or sets it, then clamps it
    ''' to anNais..anDernier.
    ''' </summary>
    Public Shared AnDepart As Integer
    ''' <summary>
    ''' Passed to Form_Zone on right-click; nothing in this class assigns it.
    ''' </summary>
    Public Shared Ranid As String
    ''' <summary>
    ''' Year bounds of the loaded records, set by ChargerLesInfos and used only to clamp AnDepart.
    ''' They are not reset between loads, so an animal without a NAIS row keeps the previous anNais.
    ''' </summary>
    Protected anNais, anDernier As Integer



    Public Shared LigneVie As String
    ''' <summary>
    ''' Health pair: LB_flot shows code and info, and LB_dateF shows the date just above it.
    ''' </summary>
    Public LB_flot, LB_dateF As New Windows.Forms.Label 'Pour les informations intéractive 
    ''' <summary>
    ''' Production pair, shown at a fixed height near the bottom instead of beside the point.
    ''' </summary>
    Public LB_flotProd, LB_dateFProd As New Windows.Forms.Label 'Pour les informations intéractive 

    Public Sub New()
        Width = 800
        Height = 264
        ' A 32-bit copy of this file becomes the drawing surface (Mono's double-buffered paint shows
        ' nothing of a 24-bit JPEG covering the whole control). fond and AfficheGraphique call
        ' Graphics.FromImage on it, so the control cannot draw without it.
        Image = New Bitmap(Image.FromFile("C:\DorvaVex\canvaslong.jpg"))

        LB_flot.BackColor = Drawing.Color.White
        LB_dateF.BackColor = Drawing.Color.White
        LB_dateF.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        LB_dateF.Height = 35
        LB_dateF.TextAlign = Drawing.ContentAlignment.TopLeft
        ' Parenting here is not permanent: EffacePoints clears Controls, which is why
        ' Point_MouseHover reassigns Parent each time.
        LB_flot.Parent = Me
        LB_dateF.Parent = Me
        LB_flot.AutoSize = True
        LB_flot.Width = 120
        'Pour les prod 
        LB_flotProd.BackColor = Drawing.Color.White
        LB_dateFProd.BackColor = Drawing.Color.White
        LB_dateFProd.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        LB_dateFProd.Height = 35
        LB_dateFProd.TextAlign = Drawing.ContentAlignment.TopLeft

        LB_flotProd.Parent = Me
        LB_dateFProd.Parent = Me
        LB_flotProd.AutoSize = True
        LB_flotProd.Width = 120


    End Sub
    ''' <summary>
    ''' Erases earlier drawing by filling the image with a vertical gradient from cool to SteelBlue
    ''' and a black border. The rectangle is taller than the control, so the fill also covers below
    ''' its visible height.
    ''' </summary>
    Sub fond()


        Dim DessinerG As Graphics
        DessinerG = Graphics.FromImage(Me.Image)
        Dim R1 As New Rectangle(0, 0, Me.Width, Me.Height + 335)
        Dim R As Rectangle = R1
        DessinerG.DrawRectangle(New Pen(Color.Black), R)
        Dim LBG As New System.Drawing.Drawing2D.LinearGradientBrush(R, cool, Color.SteelBlue, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        DessinerG.FillRectangle(LBG, R)
        LBG.Dispose()
        DessinerG.Dispose()

    End Sub
    Public Property LaLigne() As String
        Get
            LaLigne = LigneVie
        End Get
        Set(ByVal Value As String)
            LigneVie = Value
        End Set
    End Property
    ''' <summary>
    ''' Selects the point whose date (tag field 2) equals the first "^" field of LigneVie and whose
    ''' event code (tag field 3) equals the second, searching the buttons of the container passed as
    ''' sender. A match shows its labels and replaces LigneVie with that button's tag; an empty
    ''' LigneVie or no match changes nothing.
    ''' </summary>
    Public Sub placeLaLigne(ByVal sender As Object)
        Dim Ivieaprixible, Ivieplus1, vie, tet As String
        If LigneVie <> "" Then
            vie = Extraire(LigneVie, "^", 1)
            tet = Extraire(LigneVie, "^", 2)
            Dim monctrl
            For Each monctrl In sender.Controls()
                If TypeOf (monctrl) Is Windows.Forms.Button Then
                    Ivieaprixible = Extraire(monctrl.tag, "@@", 2)
                    Ivieplus1 = Extraire(monctrl.tag, "@@", 3)
                    If vie = Ivieaprixible And tet = Ivieplus1 Then
                        Point_MouseHover(monctrl, Nothing)
                        LigneVie = monctrl.tag
                        Exit Sub
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Follows the record selected in ClassEvenementSante.LigneDS. Its spaces become "^", so field
    ''' 1 is the date text and field 2 the event code. Nothing happens if it already matches the
    ''' point in LigneVie.
    ''' </summary>
    Sub PlacerDansUneVie(ByVal sender As Object)
        Dim an As Integer
        Dim vie, tet, LigneVieControle, Ivieaprixible, Ivieplus1 As String
        Dim monctrl

        vie = Replace(ClassEvenementSante.LigneDS, " ", "^")
        If vie <> "" Then
            tet = Extraire(vie, "^", 1)
            Ivieaprixible = Extraire(vie, "^", 2)
            Ivieplus1 = Extraire(LigneVie, "@@", 2)
            LigneVieControle = Extraire(LigneVie, "@@", 3)
            If tet = Ivieplus1 And Ivieaprixible = LigneVieControle Then Exit Sub
            ' Lorsque l'enregistrement avant qu'après ne ce trouve pas dans l'annee du graphiques le grapgique produit alors  est changé
            an = CInt(Mid(tet, 7, 4))
            ' Outside the window AnDepart..AnDepart+2 the chart is redrawn starting at that year,
            ' then clamped; with AnDepart 2017, a 2021 record redraws from 2021. Inside the window
            ' no redraw happens.
            If an < AnDepart Or an > AnDepart + 2 Then
                AfficheGraphique(sender, 0, "", an)
            End If
            For Each monctrl In Me.Controls()
                If TypeOf (monctrl) Is Windows.Forms.Button Then
                    Ivieplus1 = Extraire(monctrl.tag, "@@", 2)
                    LigneVieControle = Extraire(monctrl.tag, "@@", 3)
                    If tet = Ivieplus1 And Ivieaprixible = LigneVieControle Then
                        Point_MouseHover(monctrl, Nothing)
                        LigneVie = monctrl.tag
                        Exit Sub
                    End If
                End If
            Next
            ' No button matched, so the health labels left from an earlier selection are hidden.
            LB_flot.Visible = False
            LB_dateF.Visible = False
        End If
    End Sub
    Sub Interne_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        LB_flot.Visible = False
        LB_dateF.Visible = False
        LB_flotProd.Visible = False
        LB_dateFProd.Visible = False
    End Sub
    Sub Interne_LB_flot_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        LB_flot.Visible = False
        LB_dateF.Visible = False
        LB_flotProd.Visible = False
        LB_dateFProd.Visible = False
    End Sub

    ''' <summary>
    ''' Must run before AfficheGraphique, which reads Liste without creating it. Both branches of
    ''' the UNION return the same four columns so they align, and production rows get the event code
    ''' 'Prod'.
    ''' </summary>
    Public Sub ChargerLesInfos(ByVal sender As Object, ByVal vaani As String)
        Dim Annee As String
        Dim Sql As String
        Dim cmd As OleDb.OleDbCommandBuilder
        Dim Cmd1 As OleDb.OleDbCommand
        Dim cn As OleDb.OleDbConnection
        Dim ds As DataSet
        Dim i, j, k As Integer

        ' The stored day number is shifted by a fixed offset before CDate, so dateText reads
        ' dd-MM-yyyy; later code takes the year from characters 7 to 10 of it.
        Sql = "SELECT eve ,datee,info,Format(CDate(datee-21548),'dd-MM-yyyy') as [dateText] "
        Sql = Sql & "FROM evenement "
        Sql = Sql & " WHERE (ranid= ?)  "
        Sql = Sql & " Union "
        Sql = Sql & "SELECT 'Prod' as [eve],[GraphProdDonnees].[date] as [datee] , "
        ' Builds info as "Lait(x) Gras(y) Prot(z) CCS(w) Uree(v) Lactation(n)", with empty
        ' parentheses for nulls. DessineUnpoint and Point_MouseHover read the values back between
        ' a name with "(" and the next ")".
        Sql = Sql & "'Lait(' & iif(Lait is null,'',lait) & ') "
        Sql = Sql & " Gras(' & iif(Gras is null,'',Gras) & ') "
        Sql = Sql & " Prot(' & iif(Proteine is null,'',Proteine)  & ') "
        Sql = Sql & " CCS(' & iif(CCS is null,'',CCS)  & ') "
        Sql = Sql & " Uree(' & iif(Uree is null,'',Uree) & ') "
        Sql = Sql & "   Lactation(' & iif(lact is null,'',lact) & ')' "
        Sql = Sql & "  "
        Sql = Sql & "  as [info],"
        Sql = Sql & " Format(CDate(Date-21548),'dd-MM-yyyy') AS [dateText] "
        ' ORDER BY 2, 1 sorts by day number, then by code. The last row in the loop therefore
        ' carries the latest year, which becomes anDernier.
        Sql = Sql & "FROM GraphProdDonnees where ([GraphProdDonnees].[RAnID]=?) order by 2 , 1 ;"

        cn = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)
        ds = New DataSet
        Cmd1 = New OleDb.OleDbCommand(Sql, cn)
        ' OleDb parameters are positional: the first value fills the ? in the evenement part and
        ' the second the ? in the GraphProdDonnees part, so their order must follow the SQL. vaani
        ' must be numeric for CDbl.
        Cmd1.Parameters.AddWithValue("@ranid", CDbl(vaani))
        Cmd1.Parameters.AddWithValue("@ranidProd", CDbl(vaani))
        dap1.SelectCommand = Cmd1
        cmd = New OleDb.OleDbCommandBuilder
        cmd = New OleDb.OleDbCommandBuilder(dap1)
        If ds.Tables("LEsinfo") IsNot Nothing Then ds.Tables("LEsinfo").Clear()
        dap1.Fill(ds, "LEsinfo")
        Annee = ""
        j = 0 'l'annee precedente
        k = 0 'indice du point dans le dossier Sante 
        ' A new list is built for each load. Each entry is "eve:datee:info:dateText", which
        ' AfficheGraphique splits on ":" by position.
        Liste = New TStringList
        For i = 0 To ds.Tables("LEsinfo").Rows.Count - 1
            ' Only a NAIS row sets anNais; every row overwrites anDernier, which ends with the
            ' year of the last sorted row.
            If ds.Tables("LEsinfo").Rows(i).Item("eve").ToString = "NAIS" Then anNais = CInt(Mid(ds.Tables("LEsinfo").Rows(i).Item("dateText").ToString, 7, 4))
            anDernier = CInt(Mid(ds.Tables("LEsinfo").Rows(i).Item("dateText").ToString, 7, 4))
            Liste.Ajouter(ds.Tables("LEsinfo").Rows(i).Item("eve").ToString & ":" & ds.Tables("LEsinfo").Rows(i).Item("datee").ToString & ":" & ds.Tables("LEsinfo").Rows(i).Item("info").ToString & ":" & ds.Tables("LEsinfo").Rows(i).Item("dateText").ToString)

        Next

    End Sub
    ''' <summary>
    ''' Draws one record: optional bold text on the image, then a Button at (xx+2, yy) whose Tag is
    ''' the full Info string. For Prod records the button becomes a vertical bar whose height
    ''' follows the chosen measure.
    ''' </summary>
    Private Sub DessineUnpoint(ByVal objGraphics As Graphics, ByVal xx As Integer, ByVal yy As Integer, _
        ByVal EVEaffichee As String, ByVal coul As Color, ByVal Info As String)
        Dim lePoint As Windows.Forms.Button

        Dim couleurAGere As Color
        ' Point size from gPoint: Petit (4) gives 8, which sets the button size, the text offset
        ' and the label font size 7+8=15.
        Dim ajus As Integer = CInt(gPoint) + 4

        Dim valeur As String
        If EVEaffichee <> "" Then  'à lire dans le dossier santé

            objGraphics.DrawString(EVEaffichee, New Font("Arial", 7 + ajus, FontStyle.Bold), New SolidBrush(coul), xx + 0, yy + ajus, New StringFormat)

        End If
        lePoint = New Windows.Forms.Button
        lePoint.Parent = Me
        lePoint.Top = yy
        lePoint.Left = xx + 2
        lePoint.Width = ajus + 1
        lePoint.Height = ajus + 1
        lePoint.FlatStyle = Windows.Forms.FlatStyle.Flat
        lePoint.BackColor = coul
        lePoint.Cursor = Cursors.Hand
        lePoint.Font = New Font("Arial", 7, FontStyle.Regular)
        lePoint.Text = ""
        lePoint.Tag = Info

        ' Tag field 3 is the event code, in the layout AfficheGraphique builds.
        If Extraire(Info, "@@", 3) = "Prod" Then
            Dim la As String
            Dim hautBase As Double
            la = Extraire(Extraire(Info, "Lactation(", 2), ")", 1)

            ' hautBase is pixels per unit of the measure, which gives each measure bars of
            ' comparable height. valeur stays empty if the measure is missing.
            Select Case TypeDonnProd
                Case DONNEE_PROD.LAIT : valeur = Extraire(Extraire(Info, "Lait(", 2), ")", 1) : hautBase = 1
                Case DONNEE_PROD.GRAS : valeur = Extraire(Extraire(Info, "Gras(", 2), ")", 1) : hautBase = 12
                Case DONNEE_PROD.CCS : valeur = Extraire(Extraire(Info, "CCS(", 2), ")", 1) : hautBase = 0.06
                Case DONNEE_PROD.PROTEINE : valeur = Extraire(Extraire(Info, "Prot(", 2), ")", 1) : hautBase = 12
                Case DONNEE_PROD.UREE : valeur = Extraire(Extraire(Info, "Uree(", 2), ")", 1) : hautBase = 3.75

            End Select
            ' An empty valeur keeps the plain small point on the Prod lane. Otherwise the
            ' Lactation(...) field is read with Val, so an empty one gives 0.
            If valeur <> "" Then
                ' Lactation 1 keeps the colour passed in, 2 to 10 get fixed light colours, and any
                ' other number leaves couleurAGere at its default Color value.
                Select Case CInt(Val(la))
                    Case 1 : couleurAGere = coul
                    Case 2 : couleurAGere = Color.LightPink
                    Case 3 : couleurAGere = Color.LightSkyBlue
                    Case 4 : couleurAGere = Color.LightSalmon
                    Case 5 : couleurAGere = Color.LightSeaGreen
                    Case 6 : couleurAGere = Color.LightCyan
                    Case 7 : couleurAGere = Color.LightGoldenrodYellow
                    Case 8 : couleurAGere = Color.LightGreen
                    Case 9 : couleurAGere = Color.LightGray
                    Case 10 : couleurAGere = Color.LightCoral

                End Select

                ' Example with Lait 30 and hautBase 1, on the Prod lane yy=220 with ajus 8: the
                ' value text is drawn at y 220-12-30 = 178.
                objGraphics.DrawString(valeur.ToString, New Font("arail narrow", 8, FontStyle.Underline), New SolidBrush(Color.Black), CInt(xx - 3), yy - 12 - CInt(CDbl(valeur) * hautBase), New StringFormat)

                ' Same example: Top = 220-2-30 = 188 and Height = 30+8-1 = 37. The bar grows
                ' upward while its bottom stays at 225 whatever the value.
                lePoint.Top = yy - 2 - CInt(CDbl(valeur) * hautBase)

                lePoint.BackColor = couleurAGere
                lePoint.Height = CInt(CDbl(valeur) * hautBase) + ajus - 1
            End If
            ' Prod points use PourInteractionAVECPROD on click; all other handlers are the same as
            ' for health points.
            AddHandler lePoint.MouseHover, AddressOf Point_MouseHover
            AddHandler lePoint.Click, AddressOf PourInteractionAVECPROD
            AddHandler lePoint.KeyUp, AddressOf Point_KeyUp
            AddHandler lePoint.KeyDown, AddressOf KeyDown
            AddHandler lePoint.MouseDown, AddressOf DC

        Else


            AddHandler lePoint.MouseHover, AddressOf Point_MouseHover
            AddHandler lePoint.Click, AddressOf PourInteraction
            AddHandler lePoint.KeyUp, AddressOf Point_KeyUp
            AddHandler lePoint.KeyDown, AddressOf KeyDown
            AddHandler lePoint.MouseDown, AddressOf DC

        End If
    End Sub


    ''' <summary>
    ''' Right-click opens Form_Zone modally for the record in LigneVie, which is the point last
    ''' hovered or keyed, not necessarily the one clicked. It passes code\info as ligne and the date
    ''' in TextBox2, and the wait cursor stays until the dialog closes.
    ''' </summary>
    Sub DC(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.Cursor = Cursors.WaitCursor
            Dim FZ As New Form_Zone
            FZ.Opacity = 0.92
            FZ.vaani = Ranid
            FZ.ligne = Extraire(LigneVie, "@@", 3) & "\" & Extraire(LigneVie, "@@", 4)
            FZ.TextBox2.Text = Extraire(LigneVie, "@@", 2)
            FZ.ShowDialog(Me)
            FZ.Dispose()
            Me.Cursor = Cursors.Default

        End If
        If e.Clicks = 2 And e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = Cursors.Default

        End If
    End Sub
    Public Sub PourInteraction(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent PlacerDansDossierSante(sender)
    End Sub


    ''' <summary>
    ''' Raises the prod event, then the approximate health event with the same sender, then shows
    ''' the labels and sets LigneVie as a hover would.
    ''' </summary>
    Public Sub PourInteractionAVECPROD(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent PlacerDansDossierProd(sender)

        RaiseEvent PlacerDansDossierSanteAprox(sender, e)
        Point_MouseHover(sender, e)
    End Sub
    ''' <summary>
    ''' Either key returns focus from the point button to the PictureBox.
    ''' </summary>
    Private Sub KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = CStr(27) Then Me.Focus()
        If e.Control = True AndAlso e.KeyCode = Keys.D Then Me.Focus()
    End Sub
    ''' <summary>
    ''' Lets keyboard moves between points show the same labels as a mouse hover.
    ''' </summary>
    Private Sub Point_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Point_MouseHover(sender, e)
    End Sub
    ''' <summary>
    ''' Chooses the label pair by whether the tag has a Lactation(...) value, which only Prod info
    ''' strings contain. It then stores the tag in LigneVie for DC and the selection methods.
    ''' </summary>
    Private Sub Point_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Lactation As String
        Lactation = Extraire(Extraire(sender.TAG, "Lactation(", 2), ")", 1)
        Dim Evaleu As String
        If Lactation <> "" Then
            Lactation = "   Lactation : " & Lactation
            Evaleu = Extraire(Extraire(sender.tag, If(TypeDonnProd = DONNEE_PROD.PROTEINE, "Prot", TypeDonnProd.ToString) & "(", 2), ")", 1)
            LB_flotProd.Text = Replace(sender.TAG, " ", "")
            LB_flotProd.Text = "    " & TypeDonnProd.ToString & " : " & Evaleu & "   " & Lactation
            LB_dateFProd.Text = "    " & Extraire(sender.TAG, "@@", 2)
            ' Re-parenting is needed because EffacePoints removes every child, labels included, on
            ' each redraw.
            LB_flotProd.Parent = Me
            LB_dateFProd.Parent = Me
            ' Production labels sit at a fixed Top of 210, with the date 15 px higher, and follow
            ' the bar only in Left.
            LB_flotProd.Top = 210
            LB_dateFProd.Top = LB_flotProd.Top - 15
            LB_flotProd.Left = sender.Left - 2
            LB_dateFProd.Left = LB_flotProd.Left - 1
            LB_dateFProd.BringToFront()
            LB_flotProd.BringToFront()
            sender.BringToFront()
            LB_dateFProd.Width = 120
            ' The date label is at least 120 wide, and is widened to 2 px more than the auto-sized
            ' value label so its border frames both.
            If LB_dateFProd.Width < LB_flotProd.Width Then LB_dateFProd.Width = LB_flotProd.Width + 2
            LB_flotProd.Visible = True
            LB_dateFProd.Visible = True
        Else
            LB_flot.Parent = Me
            LB_dateF.Parent = Me
            ' Health labels sit just above the point; LB_flot.Height is the auto-sized height, so
            ' the offset follows the font.
            LB_flot.Top = sender.Top - LB_flot.Height + 13
            LB_flot.Left = sender.Left - 2
            LB_dateF.Left = LB_flot.Left - 1
            LB_dateF.Top = LB_flot.Top - 15

            LB_flot.Text = Replace(sender.TAG, " ", "")
            LB_flot.Text = "     " & Extraire(sender.TAG, "@@", 3) & "   " & Extraire(sender.TAG, "@@", 4)
            LB_dateF.Text = Extraire(sender.TAG, "@@", 2)
            LB_flot.Parent = Me
            LB_dateF.Parent = Me

            LB_dateF.BringToFront()
            LB_flot.BringToFront()
            sender.BringToFront()
            LB_dateF.Width = 120
            If LB_dateF.Width < LB_flot.Width Then LB_dateF.Width = LB_flot.Width + 2
            LB_flot.Visible = True
            LB_dateF.Visible = True
        End If
        LigneVie = sender.tag
    End Sub
    ''' <summary>
    ''' Redraws the whole three-year view: clears old buttons, repaints the background, draws the
    ''' time axis, places each record of Liste in its lane and ends with the legend. vers "Moins"
    ''' moves back a year, any other value moves forward, and a non-zero anneeDepart replaces both.
    ''' sender and TrackBarValue are not read, so every argument may be left out.
    ''' </summary>
    Sub AfficheGraphique(Optional ByVal sender As Object = Nothing, Optional ByVal TrackBarValue As Integer = 0, Optional ByVal vers As String = "", Optional ByVal anneeDepart As Integer = 0)
        EffacePoints()

        Dim DessinerG As Graphics
        DessinerG = Graphics.FromImage(Me.Image)
        fond()

        'L'echelle de la ligne du temps ( Axes des X)
        Dim AxEchelleTemps As Integer = 230
        'Calibrage pour le e de la date
        Dim m_TailleDate As Integer = 12
        'Calibrage du texte
        Dim LeTailleTexte As Integer = 11
        'Calibrage du texte
        Dim TailleTexteMois As Integer = 9
        'Calibrage du texte
        Dim TailleTexteMoisBis As Integer = 17

        Dim coef As Integer
        Dim AjusAxeX As Integer = 1
        Dim EpaiseurTraitY As Integer = 2
        Dim LargeurH As Integer
        Dim joursParTick As Integer
        Dim LargeurPetitTraitY As Integer
        Dim GrandeurPetitTrait, GrandeurGrandTrait As Integer
        Dim rx As Integer
        Dim moch As Integer

        Dim LeCrayon, LeCrayon2, LeCrayon3, LePton, LePton2 As Pen

        Dim Lagauche As Integer = 5
        LargeurH = 745
        coef = 2
        GrandeurPetitTrait = 245
        GrandeurGrandTrait = 490
        rx = 1
        LargeurPetitTraitY = 2
        Lagauche = 5
        Dim Attent As Integer = 5
        LargeurH = 745
        Me.Width = 800

        LeCrayon = New Pen(Color.Black, AjusAxeX)
        LeCrayon2 = New Pen(Color.Black, EpaiseurTraitY)
        LeCrayon3 = New Pen(Color.LightGray, EpaiseurTraitY)
        LePton = New Pen(Color.SteelBlue, AjusAxeX)
        LePton2 = New Pen(Color.Red, EpaiseurTraitY)
        Dim f1, f2, f3, f4
        Dim fontsaaann As Font
        f1 = New Font("Arial", m_TailleDate, FontStyle.Bold)
        f2 = New Font("Arial", LeTailleTexte)
        f3 = New Font("Arial", TailleTexteMois)
        f4 = New Font("Arial", TailleTexteMoisBis)
        fontsaaann = New Font("Arial", LeTailleTexte)

        Dim moisAbreges As String
        Dim mois As String
        Dim f
        Dim nbJoursAffiches As Integer
        Dim r As Integer
        Dim couleurAGere As Color
        Dim Ivieaprixible As Integer
        Dim LigneVieControle As String


        moisAbreges = "jan,fev,mar,avr,mai,jun,jul,aou,sep,oct,nov,dec"
        mois = "dd/MMM"

        ' Every 3 days a tick advances moch by 1 and x by coef=2, so 1 px stands for 1.5 days: day
        ' 300 gives moch 100 and x = 5+100*2 = 205. Points use (day-LE_ER)/1.5+2 plus 2 for Left,
        ' giving 204 for the same day.
        joursParTick = 3
        '1095 = 365 * 3 nombre de jours pour les 3 ans a tracer
        nbJoursAffiches = 1095

        ' Example: AnDepart 2018 with vers "Plus" gives 2019; if anDernier is 2018, the clamp sets
        ' it back to 2018.
        If vers = "Moins" Then
            AnDepart = AnDepart - 1
        Else
            AnDepart = AnDepart + 1
        End If
        If anneeDepart <> 0 Then
            AnDepart = anneeDepart
        End If

        ' The lower clamp runs first and then the upper one, so when anNais exceeds anDernier the
        ' upper bound wins.
        If AnDepart < anNais Then AnDepart = anNais
        If AnDepart > anDernier Then AnDepart = anDernier

        Dim LE_ER As Integer ' jour premier de la plage d'affichage
        Dim LE_DER As Integer 'Dernier jour de la plage d'affichage
        ' Day numbers of 01-01-AnDepart and 31-12-(AnDepart+2). Record days are compared with
        ' these, so DateToJulien must count on the same scale as the datee column.
        RetourneJourDebutFin(AnDepart, LE_ER, LE_DER)

        Dim MaDebut As String
        moch = 0
        Dim JOUR As Integer

        ' Covers 1096 days (0 to 1095). The short ticks sit at the top and on the axis line at
        ' AxEchelleTemps=230.
        For JOUR = 0 To nbJoursAffiches
            If JOUR Mod joursParTick = 0 Then
                moch = moch + rx
                If JOUR = 0 Then moch = moch - rx
                DessinerG.DrawLine(LeCrayon, Lagauche + (moch) * coef, Attent + TailleTexteMoisBis, Lagauche + (moch) * coef, Attent + TailleTexteMoisBis + LargeurPetitTraitY)
                DessinerG.DrawLine(LeCrayon, Lagauche + (moch) * coef, AxEchelleTemps, Lagauche + (moch) * coef, AxEchelleTemps + LargeurPetitTraitY)
            End If

            ' Days 0, 365, 730 and 1095 get a full-height year line; the first three also get the
            ' year printed above it.
            If JOUR Mod 365 = 0 Then

                DessinerG.DrawLine(LeCrayon2, Lagauche + (moch) * coef, Attent + 11, Lagauche + (moch) * coef, AxEchelleTemps)
                If JOUR = 0 Then DessinerG.drawstring(AnDepart, New Font("Arial", 11, FontStyle.Bold), Brushes.Black, Lagauche + (moch) * coef, Attent - 3, New StringFormat)
                If JOUR = 365 Then DessinerG.drawstring(AnDepart + 1, New Font("Arial", 11, FontStyle.Bold), Brushes.Black, Lagauche + (moch) * coef, Attent - 3, New StringFormat)
                If JOUR = 730 Then DessinerG.drawstring(AnDepart + 2, New Font("Arial", 11, FontStyle.Bold), Brushes.Black, Lagauche + (moch) * coef, Attent - 3, New StringFormat)

            End If

            ' Cases are month-start offsets from the window start. Each month draws a short tick
            ' and a SteelBlue guide down to the axis; January gets only its label, because the
            ' year line is already there.
            Select Case JOUR
                Case 0, 365, 730, 1096, 1460
                    DessinerG.DrawString(Extraire(moisAbreges, ",", 1), f3, Brushes.Black, Lagauche + 1 + (moch) * coef, Attent + 9, New StringFormat)
                Case 31, 395, 761, 1126, 1491
                    DessinerG.DrawLine(LeCrayon, Lagauche + (moch) * 2, Attent + 10, Lagauche + (moch) * coef, Attent + 20)
                    DessinerG.DrawLine(LePton, Lagauche + (moch) * 2, Attent + 20, Lagauche + (moch) * coef, AxEchelleTemps)
                    DessinerG.DrawString(Extraire(moisAbreges, ",", 2), f3, Brushes.Black, Lagauche + 1 + (moch) * coef, Attent + 9, New StringFormat)
                Case 59, 424, 789, 1154, 1515
                    DessinerG.DrawLine(LeCrayon, Lagauche + (moch) * 2, Attent + 10, Lagauche + (moch) * coef, Attent + 20)
                    DessinerG.DrawLine(LePton, Lagauche + (moch) * 2, Attent + 20, Lagauche + (moch) * coef, AxEchelleTemps)
                    DessinerG.DrawString(Extraire(moisAbreges, ",", 3), f3, Brushes.Black, Lagauche + 1 + (moch) * coef, Attent + 9, New StringFormat)
                Case 90, 455, 820, 1185, 1550
                    DessinerG.DrawLine(LeCrayon, Lagauche + (moch) * 2, Attent + 10, Lagauche + (moch) * coef, Attent + 20)
                    DessinerG.DrawLine(LePton, Lagauche + (moch) * 2, Attent + 20, Lagauche + (moch) * coef, AxEchelleTemps)
                    DessinerG.DrawString(Extraire(moisAbreges, ",", 4), f3, Brushes.Black, Lagauche + 1 + (moch) * coef, Attent + 9, New StringFormat)
                Case 120, 485, 850, 1215, 1580
                    DessinerG.DrawLine(LeCrayon, Lagauche + (moch) * 2, Attent + 10, Lagauche + (moch) * coef, Attent + 20)
                    DessinerG.DrawLine(LePton, Lagauche + (moch) * 2, Attent + 20, Lagauche + (moch) * coef, AxEchelleTemps)
                    DessinerG.DrawString(Extraire(moisAbreges, ",", 5), f3, Brushes.Black, Lagauche + 1 + (moch) * coef, Attent + 9, New StringFormat)
                Case 151, 516, 881, 1246, 1611
                    DessinerG.DrawLine(LeCrayon, Lagauche + (moch) * 2, Attent + 10, Lagauche + (moch) * coef, Attent + 20)
                    DessinerG.DrawLine(LePton, Lagauche + (moch) * 2, Attent + 20, Lagauche + (moch) * coef, AxEchelleTemps)
                    DessinerG.DrawString(Extraire(moisAbreges, ",", 6), f3, Brushes.Black, Lagauche + 1 + (moch) * coef, Attent + 9, New StringFormat)
                Case 181, 546, 911, 1276, 1641
                    DessinerG.DrawLine(LeCrayon, Lagauche + (moch) * 2, Attent + 10, Lagauche + (moch) * coef, Attent + 20)
                    DessinerG.DrawLine(LePton, Lagauche + (moch) * 2, Attent + 20, Lagauche + (moch) * coef, AxEchelleTemps)
                    DessinerG.DrawString(Extraire(moisAbreges, ",", 7), f3, Brushes.Black, Lagauche + 1 + (moch) * coef, Attent + 9, New StringFormat)
                Case 212, 577, 942, 1307, 1672
                    DessinerG.DrawLine(LeCrayon, Lagauche + (moch) * 2, Attent + 10, Lagauche + (moch) * coef, Attent + 20)
                    DessinerG.DrawLine(LePton, Lagauche + (moch) * 2, Attent + 20, Lagauche + (moch) * coef, AxEchelleTemps)
                    DessinerG.DrawString(Extraire(moisAbreges, ",", 8), f3, Brushes.Black, Lagauche + 1 + (moch) * coef, Attent + 9, New StringFormat)
                Case 243, 606, 973, 1338, 1703
                    DessinerG.DrawLine(LeCrayon, Lagauche + (moch) * 2, Attent + 10, Lagauche + (moch) * coef, Attent + 20)
                    DessinerG.DrawLine(LePton, Lagauche + (moch) * 2, Attent + 20, Lagauche + (moch) * coef, AxEchelleTemps)
                    DessinerG.DrawString(Extraire(moisAbreges, ",", 9), f3, Brushes.Black, Lagauche + 1 + (moch) * coef, Attent + 9, New StringFormat)
                Case 273, 638, 1003, 1368, 1733
                    DessinerG.DrawLine(LeCrayon, Lagauche + (moch) * 2, Attent + 10, Lagauche + (moch) * coef, Attent + 20)
                    DessinerG.DrawLine(LePton, Lagauche + (moch) * 2, Attent + 20, Lagauche + (moch) * coef, AxEchelleTemps)
                    DessinerG.DrawString(Extraire(moisAbreges, ",", 10), f3, Brushes.Black, Lagauche + 1 + (moch) * coef, Attent + 9, New StringFormat)
                Case 304, 669, 1034, 1399, 1764
                    DessinerG.DrawLine(LeCrayon, Lagauche + (moch) * 2, Attent + 10, Lagauche + (moch) * coef, Attent + 20)
                    DessinerG.DrawLine(LePton, Lagauche + (moch) * 2, Attent + 20, Lagauche + (moch) * coef, AxEchelleTemps)
                    DessinerG.DrawString(Extraire(moisAbreges, ",", 11), f3, Brushes.Black, Lagauche + 1 + (moch) * coef, Attent + 9, New StringFormat)
                Case 335, 700, 1065, 1430, 1795
                    DessinerG.DrawLine(LeCrayon, Lagauche + (moch) * 2, Attent + 10, Lagauche + (moch) * coef, Attent + 20)
                    DessinerG.DrawLine(LePton, Lagauche + (moch) * 2, Attent + 20, Lagauche + (moch) * coef, AxEchelleTemps)
                    DessinerG.DrawString(Extraire(moisAbreges, ",", 12), f3, Brushes.Black, Lagauche + 1 + (moch) * coef, Attent + 9, New StringFormat)
            End Select

        Next

        moch = 0

        Dim ledecalage As Integer
        ledecalage = 25
        ' In each Liste entry, field 1 is the event code (read into LaDate), field 2 the day
        ' number, field 3 the info and field 4 the date text.
        For r = 0 To Liste.ItemsCount - 1
            Dim det, LaDate As String
            ' enregistrements du dossier santé 
            Dim evelue As String
            LaDate = Extraire(Liste(r), ":", 1)
            det = Extraire(Liste(r), ":", 3)
            evelue = Extraire(Liste(r), ":", 4)
            couleurAGere = Color.White

            LigneVieControle = LaDate
            ' Lane offset below the top of the plot; 110 is the "Autres" lane for codes not
            ' listed.
            Ivieaprixible = 110
            ' Cases are tested in order, so if EveEnEvidance equals one of the codes above it, the
            ' earlier case wins. Only lane-0 events keep their code in LigneVieControle and get it
            ' printed beside the point.
            Select Case LaDate
                Case "VELA" : couleurAGere = Color.Yellow : Ivieaprixible = 0
                Case "AVOR" : couleurAGere = Color.Yellow : Ivieaprixible = 0
                Case "TAR" : couleurAGere = Color.Purple : Ivieaprixible = 0
                Case "NAIS" : couleurAGere = Color.LimeGreen : Ivieaprixible = 0
                Case "ELIM" : couleurAGere = Color.Red : Ivieaprixible = 0
                Case EveEnEvidance : couleurAGere = Color.Magenta : Ivieaprixible = 120 : LigneVieControle = ""
                Case "SAILF" : couleurAGere = Color.Blue : Ivieaprixible = 20 : LigneVieControle = ""
                Case "SAIL" : couleurAGere = Color.Blue : Ivieaprixible = 20 : LigneVieControle = ""
                Case "GST" : couleurAGere = Color.Blue : Ivieaprixible = 30 : LigneVieControle = ""
                Case "NGST" : couleurAGere = Color.Black : Ivieaprixible = 40 : LigneVieControle = ""
                Case "VACC" : couleurAGere = Color.Gray : Ivieaprixible = 50 : LigneVieControle = ""
                Case "EXC" : couleurAGere = Color.LightSeaGreen : Ivieaprixible = 60 : LigneVieControle = ""
                Case "RX" : couleurAGere = Color.Red : Ivieaprixible = 70 : LigneVieControle = ""
                Case "CHIN" : couleurAGere = Color.Maroon : Ivieaprixible = 80 : LigneVieControle = ""
                Case "MAMM" : couleurAGere = Color.Orange : Ivieaprixible = 90 : LigneVieControle = ""
                Case "CHAL" : couleurAGere = Color.Cyan : Ivieaprixible = 100 : LigneVieControle = ""
                Case "Prod" : couleurAGere = cool : Ivieaprixible = 190 : LigneVieControle = ""

            End Select
            ' The default lane would otherwise keep the code assigned before the Select and print
            ' it beside the point.
            If Ivieaprixible = 110 Then LigneVieControle = ""
            MaDebut = Extraire(Liste(r), ":", 2)

            'Points du dossier santé 
            If CInt(MaDebut) <= LE_DER And CInt(MaDebut) >= LE_ER Then
                ' Records outside LE_ER..LE_DER get no button. Example: day LE_ER+300 gives xx =
                ' 300/1.5+2 = 202, and y is 5+25+lane, so a Prod record lands at 220.
                DessineUnpoint(DessinerG, CInt((CInt(MaDebut) - LE_ER) / 1.5 + 2), Attent + ledecalage + Ivieaprixible, _
                      LigneVieControle, couleurAGere, "       @@" & evelue & "@@" & LaDate & "@@" & det & "@@")
            End If

        Next

        ' Legend lines sit ygrand below each lane top. With Petit (4), ygrand is 4, the middle of
        ' the 9 px point.
        Dim ygrand As Integer = Math.Round(gPoint / 2) + 2

        f = New Font("Arial", 12, FontStyle.Bold)
        couleurAGere = Color.Blue
        Ivieaprixible = 20
        DessinerG.DrawString("SAIL", f, New SolidBrush(couleurAGere), LargeurH - 10, Attent + ledecalage + Ivieaprixible + gPoint - ygrand, New StringFormat)
        DessinerG.DrawLine(New Pen(couleurAGere), Lagauche, Attent + ledecalage + Ivieaprixible + ygrand, LargeurH - 10, Attent + ledecalage + Ivieaprixible + ygrand)
        couleurAGere = Color.Blue
        Ivieaprixible = 30
        DessinerG.DrawString("GST", f, New SolidBrush(couleurAGere), LargeurH - 10, Attent + ledecalage + Ivieaprixible + gPoint - ygrand, New StringFormat)
        DessinerG.DrawLine(New Pen(couleurAGere), Lagauche, Attent + ledecalage + Ivieaprixible + ygrand, LargeurH - 10, Attent + ledecalage + Ivieaprixible + ygrand)
        couleurAGere = Color.Black
        Ivieaprixible = 40
        DessinerG.DrawString("NGST", f, New SolidBrush(couleurAGere), LargeurH - 10, Attent + ledecalage + Ivieaprixible + gPoint - ygrand, New StringFormat)
        DessinerG.DrawLine(New Pen(couleurAGere), Lagauche, Attent + ledecalage + Ivieaprixible + ygrand, LargeurH - 10, Attent + ledecalage + Ivieaprixible + ygrand)
        couleurAGere = Color.Gray
        Ivieaprixible = 50
        DessinerG.DrawString("VACC", f, New SolidBrush(couleurAGere), LargeurH - 10, Attent + ledecalage + Ivieaprixible + gPoint - ygrand, New StringFormat)
        DessinerG.DrawLine(New Pen(couleurAGere), Lagauche, Attent + ledecalage + Ivieaprixible + ygrand, LargeurH - 10, Attent + ledecalage + Ivieaprixible + ygrand)
        couleurAGere = Color.LightSeaGreen
        Ivieaprixible = 60
        DessinerG.DrawString("EXC", f, New SolidBrush(couleurAGere), LargeurH - 10, Attent + ledecalage + Ivieaprixible + gPoint - ygrand, New StringFormat)
        DessinerG.DrawLine(New Pen(couleurAGere), Lagauche, Attent + ledecalage + Ivieaprixible + ygrand, LargeurH - 10, Attent + ledecalage + Ivieaprixible + ygrand)
        couleurAGere = Color.Red
        Ivieaprixible = 70
        DessinerG.DrawString("RX", f, New SolidBrush(couleurAGere), LargeurH - 10, Attent + ledecalage + Ivieaprixible + gPoint - ygrand, New StringFormat)
        DessinerG.DrawLine(New Pen(couleurAGere), Lagauche, Attent + ledecalage + Ivieaprixible + ygrand, LargeurH - 10, Attent + ledecalage + Ivieaprixible + ygrand)
        couleurAGere = Color.Maroon
        Ivieaprixible = 80
        DessinerG.DrawString("CHIN", f, New SolidBrush(couleurAGere), LargeurH - 10, Attent + ledecalage + Ivieaprixible + gPoint - ygrand, New StringFormat)
        DessinerG.DrawLine(New Pen(couleurAGere), Lagauche, Attent + ledecalage + Ivieaprixible + ygrand, LargeurH - 10, Attent + ledecalage + Ivieaprixible + ygrand)
        couleurAGere = Color.Orange
        Ivieaprixible = 90
        DessinerG.DrawString("MAMM", f, New SolidBrush(couleurAGere), LargeurH - 10, Attent + ledecalage + Ivieaprixible + gPoint - ygrand, New StringFormat)
        DessinerG.DrawLine(New Pen(couleurAGere), Lagauche, Attent + ledecalage + Ivieaprixible + ygrand, LargeurH - 10, Attent + ledecalage + Ivieaprixible + ygrand)
        couleurAGere = Color.Cyan
        Ivieaprixible = 100
        DessinerG.DrawString("CHAL", f, New SolidBrush(couleurAGere), LargeurH - 10, Attent + ledecalage + Ivieaprixible + gPoint - ygrand, New StringFormat)
        DessinerG.DrawLine(New Pen(couleurAGere), Lagauche, Attent + ledecalage + Ivieaprixible + ygrand, LargeurH - 10, Attent + ledecalage + Ivieaprixible + ygrand)
        DessinerG.DrawString("Autres", f, New SolidBrush(Color.Black), LargeurH - 10, Attent + ledecalage + 110 + gPoint - ygrand, New StringFormat)
        DessinerG.DrawLine(New Pen(Color.Black), Lagauche, Attent + ledecalage + 110 + ygrand, LargeurH - 10, Attent + ledecalage + 110 + ygrand)

        couleurAGere = Color.SteelBlue
        Ivieaprixible = 190
        ' The Prod line is drawn at lane plus gPoint, 224 with Petit, about where the bars' common
        ' bottom (225) lies.
        DessinerG.DrawString("Prod.", f, New SolidBrush(couleurAGere), LargeurH - 10, Attent + ledecalage + Ivieaprixible + gPoint, New StringFormat)
        DessinerG.DrawLine(New Pen(couleurAGere), Lagauche, Attent + ledecalage + Ivieaprixible + gPoint, LargeurH, Attent + ledecalage + Ivieaprixible + gPoint)

        ' Drawing on Image does not repaint the control, so Refresh makes the new picture appear.
        Me.Refresh()
        LeCrayon.Dispose() : LeCrayon2.Dispose() : LeCrayon3.Dispose() : LePton.Dispose() : LePton2.Dispose()
        f1.Dispose() : f2.Dispose() : f3.Dispose() : f4.Dispose() : fontsaaann.Dispose() : f.Dispose()
        DessinerG.Dispose()

    End Sub

    ''' <summary>
    ''' Because &amp; binds more loosely than +, AnDepart + 2 is computed first: 2018 gives
    ''' "01-01-2018" and "31-12-2020".
    ''' </summary>
    Private Sub RetourneJourDebutFin(ByVal AnDepart As Integer, ByRef JourDebut As Integer, ByRef JourFin As Integer)
        JourDebut = CInt(ClassDSADate.DateToJulien("01-01-" & AnDepart))
        JourFin = CInt(ClassDSADate.DateToJulien("31-12-" & AnDepart + 2))
    End Sub
    ''' <summary>
    ''' Removing all children before a redraw stops buttons from the previous window from taking
    ''' clicks or hovers. The labels are removed too and come back when Point_MouseHover re-parents
    ''' them.
    ''' </summary>
    Private Sub EffacePoints()
        Dim i As Integer, ctrl
        Dim lesCtrls(Me.Controls.Count - 1) As Windows.Forms.Control
        Me.Controls.CopyTo(lesCtrls, 0)
        i = 0
        Me.Controls.Clear()

        For Each ctrl In lesCtrls
            If TypeOf (ctrl) Is Windows.Forms.Button Then
                i = i + 1
                ctrl.dispose()
            End If
        Next
    End Sub
End Class
