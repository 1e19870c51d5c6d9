Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Messaging
Imports System.ServiceProcess
Imports System.Math
Imports System.DirectoryServices
Imports System.Data.SqlClient
Imports System.Web.Mail
Imports System.Net.Mail
Imports ClassText.ClassTexte
Imports VB = Microsoft.VisualBasic
Imports System.Xml
Imports System.Security
Imports System.ComponentModel
Imports System.Web
Imports System.Security.Permissions
Imports Microsoft.StdFormat

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public dap1 As New System.Data.OleDb.OleDbDataAdapter
    Public das1 As New System.Data.DataSet
    Public ColDeRechercher As Integer = 1
    Public Gpoint As Integer = 12
    Public flagMOVE As Boolean = False
    Public flagSommaireActif As Boolean = False
    Public MemoireSommaireActif As String = "#"


    ''' <summary>
    ''' Created as an instance field initializer, so it exists before the constructor body runs.
    ''' </summary>
    Public infocode As New ClassInfoCodes
    ''' <summary>
    ''' WithEvents lets this form's handlers attach to the events of this ClassInfoAnimal instance.
    ''' VB runs field initializers right after the base constructor call, so the object is built
    ''' with vertical orientation and the VelaPrevu option before InitializeComponent runs.
    ''' </summary>
    Public WithEvents unInfo As ClassInfoAnimal = New ClassInfoAnimal(ClassInfoAnimal.Orientation.Verticale, ClassInfoAnimal.Info5.VelaPrevu)


#Region " Code généré par le Concepteur Windows Form "

    ''' <summary>
    ''' The startup steps below run in a fixed order: instance check, FormOuvrir dialog,
    ''' Module1.start, registry write, connection from LeTroup, table maintenance, then layout
    ''' adjustments. Each later step reads state that the earlier ones leave behind.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' The form stays hidden during the modal dialog and the data setup that follow, so only
        ' the dialog is visible while the constructor works.
        Me.Visible = False

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


        'Add any initialization after the InitializeComponent() call
        Dim s() As Process
        ' GetProcessesByName returns every process with this executable's name, including the
        ' current one. With one copy already running the array holds two entries, UBound is 1, and
        ' the check below trips. Any unrelated process that happens to share the name is counted
        ' too.
        s = Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)
        ' End stops the whole application at once, so none of the later setup runs for the second
        ' copy.
        If VB.UBound(s) > 0 Then
            MsgBox("L'application est déjà ouverte.")
            End
        End If


        ' ShowDialog blocks the constructor until FormOuvrir closes, so the dialog finishes before
        ' Module1.start runs and before LeTroup is read further down.
        Dim frmOuvrir_t As New FormOuvrir
        frmOuvrir_t.ShowDialog()

        Module1.start()

        ' remplace l'inven par l'Inventaire dans le XML 
        listeDESInventaireXML(ListView1)


        ' Stores the current LeTroup value under the name FT before the connection is opened with
        ' that same value.
        EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "FT", LeTroup)

        ' cnn1 is assigned here from LeTroup, ahead of the table-maintenance calls that follow.
        cnn1 = ClassDSAConnextion.ConnectFichierTroupeauDSA(Module1.LeTroup)


        ' Synchronisation entries are cleared first, then missing tables are created. The
        ' independent-table reintegration runs only when its flag is exactly True.
        EffaceSynchro()
        CreerTableManquantes()
        If FaireLaReintegrationDesTablesIndependantes = True Then
            ReintegrerTableIndependantes(LeTroup)
        End If

        ' Changing Parent makes Left and Top relative to PictureBox1 rather than to the previous
        ' container. Subtracting the picture box offset keeps the label at the same on-screen
        ' spot, provided both controls shared one container before. Example: label Left 150,
        ' PictureBox1 Left 100, so the new Left is 50 inside the picture box.
        LBVelage.Parent = PictureBox1
        LBVelage.Left = LBVelage.Left - PictureBox1.Left
        LBVelage.Top = LBVelage.Top - PictureBox1.Top

        LBSaillie.Parent = PictureBox1
        LBSaillie.Left = LBSaillie.Left - PictureBox1.Left
        LBSaillie.Top = LBSaillie.Top - PictureBox1.Top

        LBTar.Parent = PictureBox1
        LBTar.Left = LBTar.Left - PictureBox1.Left
        LBTar.Top = LBTar.Top - PictureBox1.Top

        LBref.Parent = PictureBox1
        LBref.Left = LBref.Left - PictureBox1.Left
        LBref.Top = LBref.Top - PictureBox1.Top

        ' Value must lie within the track bar's Minimum and Maximum, or
        ' ArgumentOutOfRangeException is thrown. A change of value raises ValueChanged during
        ' construction.
        TrackBar1.Value = 5

        '***********************************

        LinkLabelDigestif.Parent = PictureBox1
        ' Each link label below is moved onto PictureBox1 with the same offset subtraction, so it
        ' keeps its position over the picture.
        LinkLabelDigestif.Left = LinkLabelDigestif.Left - PictureBox1.Left
        LinkLabelDigestif.Top = LinkLabelDigestif.Top - PictureBox1.Top

        LinkLabelReproduction.Parent = PictureBox1
        LinkLabelReproduction.Left = LinkLabelReproduction.Left - PictureBox1.Left
        LinkLabelReproduction.Top = LinkLabelReproduction.Top - PictureBox1.Top

        LinkLabelDivers.Parent = PictureBox1
        LinkLabelDivers.Left = LinkLabelDivers.Left - PictureBox1.Left
        LinkLabelDivers.Top = LinkLabelDivers.Top - PictureBox1.Top

        LinkLabelCutane.Parent = PictureBox1
        LinkLabelCutane.Left = LinkLabelCutane.Left - PictureBox1.Left
        LinkLabelCutane.Top = LinkLabelCutane.Top - PictureBox1.Top

        LinkLabelOcculaire.Parent = PictureBox1
        LinkLabelOcculaire.Left = LinkLabelOcculaire.Left - PictureBox1.Left
        LinkLabelOcculaire.Top = LinkLabelOcculaire.Top - PictureBox1.Top

        LinkLabelRespiratoire.Parent = PictureBox1
        LinkLabelRespiratoire.Left = LinkLabelRespiratoire.Left - PictureBox1.Left
        LinkLabelRespiratoire.Top = LinkLabelRespiratoire.Top - PictureBox1.Top

        LinkLabelLocomoteur.Parent = PictureBox1
        LinkLabelLocomoteur.Left = LinkLabelLocomoteur.Left - PictureBox1.Left
        LinkLabelLocomoteur.Top = LinkLabelLocomoteur.Top - PictureBox1.Top

        LinkLabelNombril.Parent = PictureBox1
        LinkLabelNombril.Left = LinkLabelNombril.Left - PictureBox1.Left
        LinkLabelNombril.Top = LinkLabelNombril.Top - PictureBox1.Top

        LinkLabelMammaire.Parent = PictureBox1
        LinkLabelMammaire.Left = LinkLabelMammaire.Left - PictureBox1.Left
        LinkLabelMammaire.Top = LinkLabelMammaire.Top - PictureBox1.Top

        LinkLabelFumier.Parent = PictureBox1
        LinkLabelFumier.Left = LinkLabelFumier.Left - PictureBox1.Left
        LinkLabelFumier.Top = LinkLabelFumier.Top - PictureBox1.Top

        LinkLabelRegie.Parent = PictureBox1
        LinkLabelRegie.Left = LinkLabelRegie.Left - PictureBox1.Left
        LinkLabelRegie.Top = LinkLabelRegie.Top - PictureBox1.Top


        ' Height is forced here at run time and replaces whatever height the control had before.
        TabControl2.Height = 30

        ' Date.Today carries a midnight time component, so the end date starts at the beginning of
        ' the current day.
        DTfin.Value = Date.Today


        ' Runs last, after the connection, the table setup and the control layout are all in
        ' place.
        load_Mcode()

    End Sub

    'La méthode Dispose du formulaire remplace la méthode Dispose de la classe de base
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True when Dispose is called from code and False when called from a
        ' finalizer. Only the first case releases the designer components container.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class is always called, whatever the value of disposing.
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form

#End Region


End Class
