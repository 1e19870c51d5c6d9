' A dialog for editing a title, a subtitle and a producer name. The three-argument constructor
' fills the text boxes and makes Enter and Escape act as OK and Cancel. Callers check DialogResult
' and then read the edited values through the getters. On load, the form tries to take its
' background color from a string stored in the current user's registry.
Imports Microsoft.Win32

Partial Public Class FormModifierTitres

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Public Sub New(ByVal titre As String, ByVal sousTitre As String, ByVal nomProducteur As String)
        ' Calling Me.New() runs InitializeComponent first, so the text boxes exist before
        ' setTitres writes to them.
        Me.New()

        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonAnnuler

        setTitres(titre, sousTitre, nomProducteur)

    End Sub

    ''' <summary>
    ''' An empty argument leaves that box's designer text in place rather than clearing it.
    ''' </summary>
    Public Sub setTitres(ByVal titre As String, ByVal sousTitre As String, ByVal nomProducteur As String)
        If Not titre = "" Then TextBoxTitre.Text = titre
        If Not sousTitre = "" Then TextBoxSousTitre.Text = sousTitre
        If Not nomProducteur = "" Then TextBoxProducteur.Text = nomProducteur
    End Sub

    Public Function getTitre() As String
        Return TextBoxTitre.Text
    End Function

    Public Function getSousTitre() As String
        Return TextBoxSousTitre.Text
    End Function

    Public Function getNomProducteur() As String
        Return TextBoxProducteur.Text
    End Function

    Private Sub ButtonAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnnuler.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The key is opened read-only. If the subkey or the value is missing, the caller gets DEFAUT
    ''' back.
    ''' </summary>
    Public Function LireRegistre(ByVal CHEMIN As String, ByVal CLE As String, ByVal DEFAUT As Object) As Object
        ' Lit les valeurs correspondantes dans la base de registre
        Dim reg As RegistryKey = Registry.CurrentUser.OpenSubKey(CHEMIN, False)
        If Not reg Is Nothing Then
            LireRegistre = reg.GetValue(CLE, DEFAUT)
            reg.Close()
        Else
            LireRegistre = DEFAUT
        End If
        Return LireRegistre
    End Function

    Private Sub FormModifierTitres_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim couleurFond As Color = Me.BackColor
        Dim couleurTitre As Color
        Dim strCouleur As String

        ' Any exception silently stops the remaining steps, and the background keeps whatever
        ' color was last assigned.
        Try
            strCouleur = CStr(LireRegistre("Software\\WELRIMEX\\MILEVEX\\", "Skin", ""))
            couleurFond = ColorTranslator.FromHtml(strCouleur)
            Me.BackColor = couleurFond

            couleurTitre = ColorTranslator.FromHtml(CDbl(strCouleur) + 25)

        Catch

        End Try

    End Sub

End Class
