Imports LibraryAccesDonnees
''' <summary>
''' Holds the cow file window: three panels shown one at a time, a life-history graph redrawn from
''' settings shared through ClassVie, and an opac popup. Every button handler ends by handing focus
''' back to unDS.
''' </summary>
Public Class FormZ
    Inherits System.Windows.Forms.Form
    Public vaani As String
    ''' <summary>
    ''' Reference for an opac popup; nothing in this class assigns it.
    ''' </summary>
    Public unOpac As FormZ.opac
    Public WithEvents unInfo As New ClassInfoAnimal(ClassInfoAnimal.Orientation.Verticale, ClassInfoAnimal.Info5.VelaPrevu)
    Public WithEvents unDS As New ClassEvenementSante
    Public WithEvents lesProd As New ClassDonneesProd
    Public WithEvents uneVie As New ClassVie

    Public WithEvents codeInfo As New ClassInfoCodes

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Load is wired with AddHandler, so FormZ_Load needs no Handles clause.
        AddHandler Me.Load, AddressOf FormZ_Load
    End Sub

    ''' <summary>
    ''' Lays out the parts: the life graph across the top, the health list below it on the left,
    ''' and on the right the production list, the code tree and the ID card in one place, the
    ''' panel buttons showing one at a time (production first). Joins their handlers so that a row
    ''' chosen in a list finds its point and a point clicked finds its row, then loads all of
    ''' them for vaani, the graph showing the last three years.
    ''' </summary>
    Private Sub FormZ_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        uneVie.Parent = Me
        unDS.Parent = Me
        unDS.Top = uneVie.Height
        unDS.Left = 5
        Dim panneau As Control
        For Each panneau In New Control() {lesProd, codeInfo, unInfo}
            panneau.Parent = Me
            panneau.Top = uneVie.Height
            panneau.Left = unDS.Right + 10
        Next
        BT_ID_Click(Nothing, Nothing)

        AddHandler unDS.DrawItem, AddressOf unDS.Interne_DrawItem
        AddHandler lesProd.DrawItem, AddressOf lesProd.Interne_DrawItem
        AddHandler unDS.SelectedIndexChanged, AddressOf unDS.Interne_SelectedIndexChanged
        AddHandler lesProd.SelectedIndexChanged, AddressOf lesProd.Interne_SelectedIndexChanged
        AddHandler unDS.PlacerDansUneVie, AddressOf uneVie.PlacerDansUneVie
        AddHandler lesProd.PlacerDansUneVie, AddressOf uneVie.PlacerDansUneVie
        AddHandler uneVie.PlacerDansDossierSante, AddressOf unDS.PlacerDansDossierSante
        AddHandler uneVie.PlacerDansDossierSanteAprox, AddressOf unDS.PlacerDansDossierSanteAprox
        AddHandler uneVie.PlacerDansDossierProd, AddressOf lesProd.PlacerDansDossierPROD
        ' Moving over the background or over the labels hides the labels that a point showed.
        AddHandler uneVie.MouseMove, AddressOf uneVie.Interne_MouseMove
        Dim etiquette As Label
        For Each etiquette In New Label() {uneVie.LB_flot, uneVie.LB_dateF, uneVie.LB_flotProd, uneVie.LB_dateFProd}
            AddHandler etiquette.MouseMove, AddressOf uneVie.Interne_LB_flot_MouseMove
        Next

        ' Ranid is what a right-click on a point hands to Form_Zone.
        ClassVie.Ranid = vaani
        Button3.Text = ClassVie.gPoint.ToString
        Button5.Text = ClassVie.TypeDonnProd.ToString
        uneVie.ChargerLesInfos(Me, vaani)
        uneVie.AfficheGraphique(, ClassVie.gPoint, , Year(Today) - 2)
        unInfo.ChargerLesInfos(vaani)
        unDS.Faire_Dossier(vaani, ClassEvenementSante.TYPE_DOSSIER.EVENEMENT_SANTE)
        lesProd.Faire_Dossier(vaani, ClassEvenementSante.TYPE_DOSSIER.DONNEES_PRODUCTION)
        unDS.Focus()
    End Sub

#Region "Declaration"

    ''' <summary>
    ''' Steps the shared data type forward and wraps it: a value of 4 becomes 5, which the test
    ''' turns back into LAIT.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ClassVie.TypeDonnProd += 1

        If ClassVie.TypeDonnProd >= 5 Then ClassVie.TypeDonnProd = ClassVie.DONNEE_PROD.LAIT

        ' Copies the setting to ClassDonneesProd by numeric cast, so the two enums must keep
        ' matching values for the panel and the graph to show the same data.
        ClassDonneesProd.TypeDonnProd = CType(ClassVie.TypeDonnProd, ClassDonneesProd.DONNEE_PROD)

        Button5.Text = ClassVie.TypeDonnProd.ToString
        lesProd.Refresh()
        ' Redraws with the current point size and start year, so only the data type changes.
        uneVie.AfficheGraphique(, ClassVie.gPoint, , ClassVie.AnDepart)
        unDS.Focus()


    End Sub
    ''' <summary>
    ''' The three panel buttons each leave exactly one of lesProd, codeInfo and unInfo visible.
    ''' </summary>
    Private Sub BT_ID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_ID.Click
        lesProd.Visible = True
        codeInfo.Visible = False
        unInfo.Visible = False
        unDS.Focus()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        lesProd.Visible = False
        codeInfo.Visible = True
        unInfo.Visible = False
        unDS.Focus()
    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        lesProd.Visible = False
        codeInfo.Visible = False
        unInfo.Visible = True
        unDS.Focus()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtPasse.Click
        ' Passes "Moins" and no start year, so AfficheGraphique moves the graph from its own
        ' state; btFutur does the same with "Plus".
        uneVie.AfficheGraphique(, ClassVie.gPoint, "Moins")
        unDS.Focus()
    End Sub
    Private Sub btFutur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFutur.Click
        uneVie.AfficheGraphique(, ClassVie.gPoint, "Plus")
        unDS.Focus()
    End Sub
    Private Sub FormZ_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Draws through a Graphics taken from the window handle, not e.Graphics, and the rectangle
        ' runs 100 pixels past the form height.
        Using g As Graphics = Graphics.FromHwnd(Me.Handle)
            Dim rect As New Rectangle(0, 0, Me.Width, Me.Height + 100)
            Using p As New Pen(Color.Black)
                g.DrawRectangle(p, rect)
            End Using
            Using lgBrush As New System.Drawing.Drawing2D.LinearGradientBrush(rect, cool, Color.SteelBlue, System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal)
                g.FillRectangle(lgBrush, rect)
            End Using
        End Using
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Point size steps by 2 and wraps once past 10: 10 becomes 12, which resets to TresPetit.
        ClassVie.gPoint += 2
        If ClassVie.gPoint > 10 Then ClassVie.gPoint = ClassVie.TypeG_Point.TresPetit

        Button3.Text = ClassVie.gPoint.ToString
        uneVie.AfficheGraphique(, ClassVie.gPoint, , ClassVie.AnDepart)
        unDS.Focus()


    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' Toggles only between LAIT and CCS, and any other data type also goes to LAIT.
        If ClassVie.TypeDonnProd = ClassVie.DONNEE_PROD.LAIT Then
            ClassVie.TypeDonnProd = ClassVie.DONNEE_PROD.CCS
        Else
            ClassVie.TypeDonnProd = ClassVie.DONNEE_PROD.LAIT
        End If
        ClassDonneesProd.TypeDonnProd = CType(ClassVie.TypeDonnProd, ClassDonneesProd.DONNEE_PROD)

        ' Button5 gets the new label too, so both buttons show the same data type.
        Button5.Text = ClassVie.TypeDonnProd.ToString
        lesProd.Refresh()
        uneVie.AfficheGraphique(, ClassVie.gPoint, , ClassVie.AnDepart)
        unDS.Focus()

    End Sub

#End Region

#Region "Class"
    ''' <summary>
    ''' Small fixed tool window that draws one animal's lactation milk graph while it is being
    ''' built.
    ''' </summary>
    Public Class opac
        Inherits System.Windows.Forms.Form
        Public pan As New System.Windows.Forms.Panel
        Public GP As New RentaRen.DSAGraphProd

        Public Sub New(ByVal vaani As String, ByVal ChoixLactation As Short)
            MyBase.New()
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Width = 310 : Me.Height = 217
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.MaximizeBox = False
            Me.MinimizeBox = False

            GP.Width = 305 : GP.Height = 192
            GP.Top = 0 : GP.Left = 0
            GP.Parent = Me
            ' Fills the data path only when the graph has none. A failure while building it is
            ' shown in a message box, and drawing below is then skipped if the path is still
            ' empty.
            If GP.CheminDSA = "" Then
                Try
                    GP.CheminDSA = "C:\DORVAVEX\DB\" & LeTroup
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
            ' vaani must hold an integer, because CInt throws on other text.
            GP.NumeroAnimal = CInt(vaani)
            GP.afficherLegende = False
            GP.afficherTitres = False
            GP.Serie = 1
            GP.RegroupementLactationnel = 2
            GP.ChoixLactation = ChoixLactation
            GP.SujetLait = True
            If GP.CheminDSA <> "" Then
                Try
                    ' Errors from drawing are swallowed, so the window still opens.
                    GP.afficher()
                Catch ex1 As Exception

                End Try
            End If
            ' The window shows itself from the constructor, so callers need not call Show.
            Me.Visible = True

        End Sub
    End Class
#End Region

End Class
