Public Class FormApropos
    Public xx, yy As Integer
    Public cachette As Boolean = False
    Public cachatteNB As Integer = 0
    Public verBD As String = "Info version .dsa :  Pas disponible"

    Public Sub New()
        MyBase.New()

        'REMARQUE : l'appel de procédure est requis par le Concepteur Windows Form
        '
        InitializeComponent()

        'Ajoutez le code d'initialisation après l'appel InitializeComponent
        '
    End Sub

	Private Sub FormApropos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			Me.Text = "À propos de DSA-Laitier" & " producteur"
			' Needs the form shown with an owner; without one this throws, and the catch skips
			' every later step, leaving the designer texts in the labels.
			Me.Icon = Me.Owner.Icon
			Dim objAssemblyInfo As New AssemblyInfo
			lblTitle.Text = objAssemblyInfo.Title
			lblVersion.Text = String.Format("Version {0}", objAssemblyInfo.Version) & "  "
			lblCopyright.Text = objAssemblyInfo.Copyright
			lblDescription.Text = objAssemblyInfo.Description
			lblCodebase.Text = objAssemblyInfo.CodeBase
			LaSiteweb.Text = objAssemblyInfo.Product
			' Labels with a transparent background show their parent, so moving them onto
			' PictureBox1 lets the picture appear behind their text.
			lblTitle.Parent = Me.PictureBox1
			lblVersion.Parent = Me.PictureBox1
			lblCopyright.Parent = Me.PictureBox1
			lblDescription.Parent = Me.PictureBox1
			lblCodebase.Parent = Me.PictureBox1
			cmdOK.Parent = Me.PictureBox1
			If ClassProtocole.TableEXISTE("Version") = True Then
				' The query builds one text from the single row with the highest Numero; verBD
				' keeps its default when the table is missing.
				verBD = "Info version .dsa : " & FetchUneLigne("Select top 1 'Numéro:'& Numero &'   Date:'& DateVer &'    Info:'& Info From version order by numero desc")
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub LaSiteweb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LaSiteweb.Click
		Try
			Me.Cursor = Cursors.WaitCursor
			' The label holds the assembly's Product value, which the shell opens with its default
			' handler, the browser for a web address.
			OuvrirDansSonProgramme(LaSiteweb.Text)
		    Me.Cursor = Cursors.Default
		Catch ex As Exception
			Me.Cursor = Cursors.Default
			MessageBox.Show(ex.Message)
		End Try
	End Sub
    Private Sub lblCopyright_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCopyright.Click
        If TypeVersion <> "Producteur" Then
            cachatteNB += 1
            If cachatteNB = 4 Then
                cachette = True
                lblCopyright.ForeColor = Color.SteelBlue
            End If
        End If
    End Sub
    ''' <summary>
    ''' The designer gives this button DialogResult OK, which closes the form when it is shown
    ''' modally.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

    End Sub
    Private Sub lblVersion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVersion.Click
        MsgBox(verBD)
    End Sub
End Class
