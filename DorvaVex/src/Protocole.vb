Option Strict Off
Option Explicit On 
Imports ClasseDSA
Public Class Form_Protocol

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent()

    End Sub

    ''' <summary>
    ''' A Form_Zone instance serves as the drawing engine: its PictureBox1 is moved onto this form
    ''' and ApercuPROTOCOL draws into it, while the Form_Zone itself is not displayed by this code.
    ''' </summary>
    Public frm As New Form_Zone
    Dim infocode As ClassInfoCodes

    Private Sub Form_Protocol_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.BackColor = cool
        Dim hlp As New System.Windows.Forms.HelpProvider
        hlp.HelpNamespace = NomFichierAide
        hlp.SetHelpKeyword(Me, "LISTE_DES_PROTOCOLES")
        hlp.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        hlp.SetHelpString(Me, "LISTE_DES_PROTOCOLES")

        ' Without the Protocole table the form closes before the grid is created, so no later
        ' handler can reach DGProtocole on this path.
        If ClassProtocole.TableEXISTE("Protocole") = False Then
            MsgBox("Cette fonction n'est pas accessible, car la liste des protocoles n'existe pas dans votre fichier de base de données." & vbCr & "Contactez le soutien technique pour savoir comment mettre votre programme à jour.", MsgBoxStyle.Exclamation)
            Me.Close()
            Exit Sub
        End If

        ' The grid is created in code, placed from Panel1's top and height and BTUpdate's left
        ' edge, then loaded, styled and parented.
        DGProtocole = New ClassGrilleProtocol("Liste des protocoles", Panel1.Top, 13, BTUpdate.Left - 23, Panel1.Height)

        DGProtocole.ChargerLaTable()
        DGProtocole.UnStyle()
        DGProtocole.Parent = Me

        ' Every change of current cell refreshes both the graphic preview and the breakdown panel.
        AddHandler DGProtocole.CurrentCellChanged, AddressOf DataGrid1_CurrentCellChanged
        DGProtocole.CaptionBackColor = cool
        DGProtocole.HeaderBackColor = cool

        ' The breakdown panel is laid exactly over Panel1 and brought to front so it covers the
        ' empty designer panel.
        infocode = New ClassInfoCodes(Panel1.Width, Panel1.Height, Me.BackColor, "Découpage du protocole")
        infocode.Parent = Me
        infocode.BringToFront()
        infocode.Top = Panel1.Top
        infocode.Left = Panel1.Left


        frm.appel = "proto"
        frm.vaani = ""
        frm.ligne = ""
        ' The preview needs a date, and today's date in dd-MM-yyyy format is used on this screen.
        frm.TextBox2.Text = Format(Today, "dd-MM-yyyy")

        frm.PictureBox1.Parent = Me
        ' The picture fills the band between the title label and the grid, leaving a 20-pixel gap
        ' below the label.
        frm.PictureBox1.Height = (DGProtocole.Top - (Label4.Top + Label4.Height + 20))
        frm.PictureBox1.Top = Label4.Height + 2

        ' Drawing with an empty protocol gives a blank layout until a row is selected.
        frm.ApercuPROTOCOL("")
        frm.PictureBox1.Refresh()
        frm.PictureBox1.Enabled = False

        Me.Width = 735

        ' Width ends at Panel1's right edge plus 20, which is 496 + 216 + 20 = 732 with the
        ' designer layout.
        Me.Width = Panel1.Left + Panel1.Width + 20


        ' When Barre is true the screen is view-only: add, edit and delete are disabled, and only
        ' closing remains.
        If Barre Then
            BTDelete.Enabled = False
            BTInsert.Enabled = False
            BTUpdate.Enabled = False
        End If

    End Sub
    Private Sub DataGrid1_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' GetCleActuel refreshes the current-row values before ProtocoleActuel is read.
        DGProtocole.GetCleActuel()
        frm.ligne = DGProtocole.ProtocoleActuel
        frm.ApercuPROTOCOL(DGProtocole.ProtocoleActuel)
        frm.PictureBox1.Refresh()
        infocode.AffichierInfoCode(DGProtocole.ProtocoleActuel)
    End Sub

    Private Sub BTFermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTFermer.Click
        Me.Close()

    End Sub

    Private Sub BTUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTUpdate.Click

        DGProtocole.GetCleActuel()
        ' The row index and key are saved before the dialog, so the same row can be reselected
        ' after the reload and the same record updated.
        Dim i As Integer = DGProtocole.CurrentRowIndex
        If DGProtocole.cleActuel = "" Then Exit Sub
        Dim cle As String = DGProtocole.cleActuel
        Dim newform As Form_ProtocolCreer = New Form_ProtocolCreer

        newform.typeAppel = "MODIF"


        newform.ProtoaLoader = DGProtocole.ProtocoleActuel

        newform.TB_titre.Text = DGProtocole.NomProtocoleActuel
        newform.tb_desc.Text = DGProtocole.descriptionActuel
        newform.indProto = DGProtocole.cleActuel


        newform.ShowDialog()

        ' Nothing is written unless the edit dialog reports OK.
        If newform.signal = "OK" Then

            If DGProtocole.cleActuel = "" Then Exit Sub


            Dim donnee As String
            Dim description As String
            Dim newligne As String
            Dim actif As String

            ' The values are passed as parameters, so a title O'Neil is passed as typed.
            donnee = newform.TB_titre.Text
            description = newform.tb_desc.Text
            newligne = newform.LigneProtocol
            actif = "x"

            ClassProtocole.modifierUnEnregistrement(donnee, description, newligne, cle, actif)

            DGProtocole.ChargerLaTable()

            ' Reloading the table resets the selection, so the saved index i is used to reselect
            ' the edited row.
            DGProtocole.UnSelect(i)

            DGProtocole.CurrentRowIndex = i
            DGProtocole.Select(i)
            DGProtocole.Focus()
            DGProtocole.Refresh()

            ' The preview refresh is repeated here by hand, matching the CurrentCellChanged
            ' handler.
            DGProtocole.GetCleActuel()
            frm.ligne = DGProtocole.ProtocoleActuel
            frm.ApercuPROTOCOL(DGProtocole.ProtocoleActuel)
            frm.PictureBox1.Refresh()
            infocode.AffichierInfoCode(DGProtocole.ProtocoleActuel)


        End If

    End Sub

    Private Sub BTDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTDelete.Click

        DGProtocole.GetCleActuel()
        If DGProtocole.cleActuel = "" Then Exit Sub

        ' The record is deleted only after a Yes, but the grid reloads and the breakdown panel
        ' clears either way.
        If MsgBox("Voulez-vous vraiment effacer cet enregistrement ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmation") = MsgBoxResult.Yes Then
            DGProtocole.supprimerUnEnregistrement()

        End If


        DGProtocole.ChargerLaTable()
        infocode.AffichierInfoCode("")

    End Sub

    ''' <summary>
    ''' Being Public, this handler can also be called from outside the form to open the add dialog.
    ''' </summary>
    Public Sub BTInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTInsert.Click

        DGProtocole.GetCleActuel()
        Dim newform As Form_ProtocolCreer = New Form_ProtocolCreer
        newform.typeAppel = "AJOUT"
        newform.ProtoaLoader = ""
        newform.ShowDialog()


        If newform.signal = "OK" Then

            Dim donnee As String
            Dim description As String
            Dim newligne As String
            Dim actif As String

            donnee = newform.TB_titre.Text
            description = newform.tb_desc.Text
            newligne = newform.LigneProtocol
            actif = "x"

            ClassProtocole.ajouterUnEnregistrement(donnee, description, newligne, actif)

            DGProtocole.ChargerLaTable()
            infocode.AffichierInfoCode("")

        End If

    End Sub
End Class

''' <summary>
''' Read-only preview: the caller sets LigneProtocol and optionally dateEntre before showing the
''' form, and Load reads them once.
''' </summary>
Public Class Form_ProtocoelVoir

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel InitializeComponent()

    End Sub

    Public frm As New Form_Zone
    Dim infocode As ClassInfoCodes
    Public LigneProtocol As String
    Public dateEntre As String

    Private Sub Form_ProtocoelVoir_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool
        Dim hlp As New System.Windows.Forms.HelpProvider
        hlp.HelpNamespace = NomFichierAide
        hlp.SetHelpKeyword(Me, "LISTE_DES_PROTOCOLES")
        hlp.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        hlp.SetHelpString(Me, "LISTE_DES_PROTOCOLES")


        frm.appel = "proto"
        frm.vaani = ""
        frm.ligne = LigneProtocol
        ' An empty dateEntre falls back to today's date in dd-MM-yyyy format.
        If dateEntre = "" Then
            frm.TextBox2.Text = Format(Today, "dd-MM-yyyy")
        Else
            frm.TextBox2.Text = dateEntre
        End If

        ' The picture stays hidden while it is reparented, resized and drawn, and is shown only
        ' once drawing is done.
        frm.PictureBox1.Visible = False

        frm.PictureBox1.Parent = Me
        frm.PictureBox1.Height = Me.Height - 45
        frm.PictureBox1.Enabled = False

        ' This overload receives the date text as well, so the layout is drawn for that date.
        frm.ApercuPROTOCOL(LigneProtocol, frm.TextBox2.Text)

        frm.PictureBox1.Visible = True


        infocode = New ClassInfoCodes(200, Me.Height - 50, Me.BackColor, "Découpage du protocole")
        infocode.Parent = Me
        infocode.BringToFront()
        infocode.Top = 10
        ' The breakdown panel sits at a fixed left of 720, to the right of the preview, and the
        ' form is then widened to its right edge plus 20.
        infocode.Left = 720


        infocode.AffichierInfoCode(LigneProtocol)
        Me.Width = infocode.Left + infocode.Width + 20
    End Sub
End Class
