Partial Public Class Form_reproduction
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_reproduction))
		Me.TBDate = New System.Windows.Forms.TextBox
		Me.BT_OK = New System.Windows.Forms.Button
		Me.BT_Annuler = New System.Windows.Forms.Button
		Me.LB_COM = New System.Windows.Forms.Label
		Me.LB_date = New System.Windows.Forms.Label
		Me.ChB_repro = New System.Windows.Forms.CheckedListBox
		Me.LB_REF = New System.Windows.Forms.Label
		Me.GroupBoxMedi = New System.Windows.Forms.GroupBox
		Me.CBvoie3 = New System.Windows.Forms.ComboBox
		Me.CBProd3 = New System.Windows.Forms.ComboBox
		Me.TBdose3 = New System.Windows.Forms.TextBox
		Me.CBvoie2 = New System.Windows.Forms.ComboBox
		Me.CBProd2 = New System.Windows.Forms.ComboBox
		Me.TBdose2 = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.CBvoie1 = New System.Windows.Forms.ComboBox
		Me.CBProd1 = New System.Windows.Forms.ComboBox
		Me.TBdose1 = New System.Windows.Forms.TextBox
		Me.CBDG29 = New System.Windows.Forms.CheckedListBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.CB_hormone = New System.Windows.Forms.ComboBox
		Me.CBcom = New System.Windows.Forms.ComboBox
		Me.GroupBoxMedi.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'TBDate
		'
		Me.TBDate.Location = New System.Drawing.Point(68, 9)
		Me.TBDate.MaxLength = 10
		Me.TBDate.Name = "TBDate"
		Me.TBDate.Size = New System.Drawing.Size(72, 20)
		Me.TBDate.TabIndex = 0
		Me.TBDate.Text = ""
		'
		'BT_OK
		'
		Me.BT_OK.BackColor = System.Drawing.Color.Transparent
		Me.BT_OK.Location = New System.Drawing.Point(104, 406)
		Me.BT_OK.Name = "BT_OK"
		Me.BT_OK.TabIndex = 5
		Me.BT_OK.Text = "&OK"
		'
		'BT_Annuler
		'
		Me.BT_Annuler.BackColor = System.Drawing.Color.Transparent
		Me.BT_Annuler.Location = New System.Drawing.Point(192, 406)
		Me.BT_Annuler.Name = "BT_Annuler"
		Me.BT_Annuler.TabIndex = 6
		Me.BT_Annuler.Text = "&Annuler"
		'
		'LB_COM
		'
		Me.LB_COM.BackColor = System.Drawing.Color.Transparent
		Me.LB_COM.Location = New System.Drawing.Point(23, 368)
		Me.LB_COM.Name = "LB_COM"
		Me.LB_COM.Size = New System.Drawing.Size(80, 16)
		Me.LB_COM.TabIndex = 5
		Me.LB_COM.Text = "Commentaire:"
		'
		'LB_date
		'
		Me.LB_date.BackColor = System.Drawing.Color.Transparent
		Me.LB_date.Location = New System.Drawing.Point(21, 12)
		Me.LB_date.Name = "LB_date"
		Me.LB_date.Size = New System.Drawing.Size(40, 16)
		Me.LB_date.TabIndex = 6
		Me.LB_date.Text = "Date"
		'
		'ChB_repro
		'
		Me.ChB_repro.CheckOnClick = True
		Me.ChB_repro.Items.AddRange(New Object() {"Écoulement muqueux", "Écoulement de pus", "Rétention placentaire", "Prolapsus utérin", "Prolapsus vaginal", "Déchirure", "Avortement", "Torsion utérine"})
		Me.ChB_repro.Location = New System.Drawing.Point(21, 69)
		Me.ChB_repro.Name = "ChB_repro"
		Me.ChB_repro.Size = New System.Drawing.Size(144, 124)
		Me.ChB_repro.TabIndex = 1
		'
		'LB_REF
		'
		Me.LB_REF.BackColor = System.Drawing.Color.Transparent
		Me.LB_REF.Location = New System.Drawing.Point(21, 48)
		Me.LB_REF.Name = "LB_REF"
		Me.LB_REF.Size = New System.Drawing.Size(136, 16)
		Me.LB_REF.TabIndex = 8
		Me.LB_REF.Text = "Problème reproducteur"
		'
		'GroupBoxMedi
		'
		Me.GroupBoxMedi.BackColor = System.Drawing.Color.Transparent
		Me.GroupBoxMedi.Controls.Add(Me.CBvoie3)
		Me.GroupBoxMedi.Controls.Add(Me.CBProd3)
		Me.GroupBoxMedi.Controls.Add(Me.TBdose3)
		Me.GroupBoxMedi.Controls.Add(Me.CBvoie2)
		Me.GroupBoxMedi.Controls.Add(Me.CBProd2)
		Me.GroupBoxMedi.Controls.Add(Me.TBdose2)
		Me.GroupBoxMedi.Controls.Add(Me.Label4)
		Me.GroupBoxMedi.Controls.Add(Me.Label3)
		Me.GroupBoxMedi.Controls.Add(Me.Label2)
		Me.GroupBoxMedi.Controls.Add(Me.CBvoie1)
		Me.GroupBoxMedi.Controls.Add(Me.CBProd1)
		Me.GroupBoxMedi.Controls.Add(Me.TBdose1)
		Me.GroupBoxMedi.Location = New System.Drawing.Point(21, 249)
		Me.GroupBoxMedi.Name = "GroupBoxMedi"
		Me.GroupBoxMedi.Size = New System.Drawing.Size(328, 104)
		Me.GroupBoxMedi.TabIndex = 3
		Me.GroupBoxMedi.TabStop = False
		Me.GroupBoxMedi.Text = "Médicament"
		'
		'CBvoie3
		'
		Me.CBvoie3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CBvoie3.Items.AddRange(New Object() {"", "Intra musculaire", "Sous cutané", "Intra veineux", "Per os (Oral)", "Topic", "Intra-utérin"})
		Me.CBvoie3.Location = New System.Drawing.Point(232, 73)
		Me.CBvoie3.Name = "CBvoie3"
		Me.CBvoie3.Size = New System.Drawing.Size(88, 21)
		Me.CBvoie3.TabIndex = 8
		'
		'CBProd3
		'
		Me.CBProd3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CBProd3.Location = New System.Drawing.Point(11, 72)
		Me.CBProd3.MaxDropDownItems = 25
		Me.CBProd3.Name = "CBProd3"
		Me.CBProd3.Size = New System.Drawing.Size(152, 21)
		Me.CBProd3.TabIndex = 6
		'
		'TBdose3
		'
		Me.TBdose3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.TBdose3.Location = New System.Drawing.Point(168, 73)
		Me.TBdose3.MaxLength = 6
		Me.TBdose3.Name = "TBdose3"
		Me.TBdose3.Size = New System.Drawing.Size(56, 20)
		Me.TBdose3.TabIndex = 7
		Me.TBdose3.Text = ""
		'
		'CBvoie2
		'
		Me.CBvoie2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CBvoie2.Items.AddRange(New Object() {"", "Intra musculaire", "Sous cutané", "Intra veineux", "Per os (Oral)", "Topic", "Intra-utérin"})
		Me.CBvoie2.Location = New System.Drawing.Point(232, 53)
		Me.CBvoie2.Name = "CBvoie2"
		Me.CBvoie2.Size = New System.Drawing.Size(88, 21)
		Me.CBvoie2.TabIndex = 5
		'
		'CBProd2
		'
		Me.CBProd2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CBProd2.Location = New System.Drawing.Point(11, 54)
		Me.CBProd2.MaxDropDownItems = 25
		Me.CBProd2.Name = "CBProd2"
		Me.CBProd2.Size = New System.Drawing.Size(152, 21)
		Me.CBProd2.TabIndex = 3
		'
		'TBdose2
		'
		Me.TBdose2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.TBdose2.Location = New System.Drawing.Point(168, 54)
		Me.TBdose2.MaxLength = 6
		Me.TBdose2.Name = "TBdose2"
		Me.TBdose2.Size = New System.Drawing.Size(56, 20)
		Me.TBdose2.TabIndex = 4
		Me.TBdose2.Text = ""
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(233, 18)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(32, 16)
		Me.Label4.TabIndex = 10
		Me.Label4.Text = "Voie"
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(168, 19)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(52, 16)
		Me.Label3.TabIndex = 9
		Me.Label3.Text = "Dose (cc)"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 19)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(112, 16)
		Me.Label2.TabIndex = 8
		Me.Label2.Text = "Produit"
		'
		'CBvoie1
		'
		Me.CBvoie1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CBvoie1.Items.AddRange(New Object() {"", "Intra musculaire", "Sous cutané", "Intra veineux", "Per os (Oral)", "Topic", "Intra-utérin"})
		Me.CBvoie1.Location = New System.Drawing.Point(232, 34)
		Me.CBvoie1.Name = "CBvoie1"
		Me.CBvoie1.Size = New System.Drawing.Size(88, 21)
		Me.CBvoie1.TabIndex = 2
		'
		'CBProd1
		'
		Me.CBProd1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CBProd1.Location = New System.Drawing.Point(11, 35)
		Me.CBProd1.MaxDropDownItems = 25
		Me.CBProd1.Name = "CBProd1"
		Me.CBProd1.Size = New System.Drawing.Size(152, 21)
		Me.CBProd1.TabIndex = 0
		'
		'TBdose1
		'
		Me.TBdose1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.TBdose1.Location = New System.Drawing.Point(168, 35)
		Me.TBdose1.MaxLength = 6
		Me.TBdose1.Name = "TBdose1"
		Me.TBdose1.Size = New System.Drawing.Size(56, 20)
		Me.TBdose1.TabIndex = 1
		Me.TBdose1.Text = ""
		'
		'CBDG29
		'
		Me.CBDG29.CheckOnClick = True
		Me.CBDG29.Items.AddRange(New Object() {"Positif", "Négatif"})
		Me.CBDG29.Location = New System.Drawing.Point(173, 69)
		Me.CBDG29.Name = "CBDG29"
		Me.CBDG29.Size = New System.Drawing.Size(144, 124)
		Me.CBDG29.TabIndex = 0
		Me.CBDG29.Visible = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Location = New System.Drawing.Point(173, 48)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(136, 16)
		Me.Label1.TabIndex = 10
		Me.Label1.Text = "Test DG29"
		Me.Label1.Visible = False
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.CB_hormone)
		Me.GroupBox1.Location = New System.Drawing.Point(21, 197)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(328, 50)
		Me.GroupBox1.TabIndex = 2
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Hormones"
		'
		'CB_hormone
		'
		Me.CB_hormone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CB_hormone.Location = New System.Drawing.Point(10, 19)
		Me.CB_hormone.MaxDropDownItems = 25
		Me.CB_hormone.Name = "CB_hormone"
		Me.CB_hormone.Size = New System.Drawing.Size(310, 21)
		Me.CB_hormone.TabIndex = 0
		'
		'CBcom
		'
		Me.CBcom.DropDownWidth = 348
		Me.CBcom.Location = New System.Drawing.Point(97, 365)
		Me.CBcom.MaxDropDownItems = 25
		Me.CBcom.Name = "CBcom"
		Me.CBcom.Size = New System.Drawing.Size(255, 21)
		Me.CBcom.TabIndex = 4
		'
		'Form_reproduction
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(370, 463)
		Me.Controls.Add(Me.CBcom)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.CBDG29)
		Me.Controls.Add(Me.GroupBoxMedi)
		Me.Controls.Add(Me.LB_REF)
		Me.Controls.Add(Me.ChB_repro)
		Me.Controls.Add(Me.LB_date)
		Me.Controls.Add(Me.LB_COM)
		Me.Controls.Add(Me.BT_Annuler)
		Me.Controls.Add(Me.BT_OK)
		Me.Controls.Add(Me.TBDate)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Form_reproduction"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Entrée des problèmes reproducteurs"
		Me.GroupBoxMedi.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
    Friend WithEvents TBDate As System.Windows.Forms.TextBox
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_Annuler As System.Windows.Forms.Button
    Friend WithEvents LB_COM As System.Windows.Forms.Label
    Friend WithEvents LB_date As System.Windows.Forms.Label
    Friend WithEvents LB_REF As System.Windows.Forms.Label
    Friend WithEvents ChB_repro As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBoxMedi As System.Windows.Forms.GroupBox
    Friend WithEvents CBvoie3 As System.Windows.Forms.ComboBox
    Friend WithEvents CBProd3 As System.Windows.Forms.ComboBox
    Friend WithEvents TBdose3 As System.Windows.Forms.TextBox
    Friend WithEvents CBvoie2 As System.Windows.Forms.ComboBox
    Friend WithEvents CBProd2 As System.Windows.Forms.ComboBox
    Friend WithEvents TBdose2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CBvoie1 As System.Windows.Forms.ComboBox
    Friend WithEvents CBProd1 As System.Windows.Forms.ComboBox
    Friend WithEvents TBdose1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CBDG29 As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CB_hormone As System.Windows.Forms.ComboBox
    Friend WithEvents CBcom As System.Windows.Forms.ComboBox
End Class
