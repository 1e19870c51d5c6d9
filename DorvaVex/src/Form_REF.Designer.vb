Option Strict Off
Option Explicit On
Partial Class Form_REF
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents TBDate As System.Windows.Forms.TextBox
	Friend WithEvents BT_OK As System.Windows.Forms.Button
	Friend WithEvents BT_Annuler As System.Windows.Forms.Button
	Friend WithEvents LB_COM As System.Windows.Forms.Label
	Friend WithEvents LB_date As System.Windows.Forms.Label
	Friend WithEvents ChB_REF As System.Windows.Forms.CheckedListBox
	Friend WithEvents LB_REF As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents ChB_ELIM As System.Windows.Forms.CheckedListBox
	Friend WithEvents CBPATLQ As System.Windows.Forms.ComboBox
	Friend WithEvents LB_ELIM As System.Windows.Forms.Label
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CBModifNum As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents CBcom As System.Windows.Forms.ComboBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_REF))
        Me.TBDate = New System.Windows.Forms.TextBox()
        Me.BT_OK = New System.Windows.Forms.Button()
        Me.BT_Annuler = New System.Windows.Forms.Button()
        Me.LB_COM = New System.Windows.Forms.Label()
        Me.LB_date = New System.Windows.Forms.Label()
        Me.ChB_REF = New System.Windows.Forms.CheckedListBox()
        Me.LB_REF = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LB_ELIM = New System.Windows.Forms.Label()
        Me.CBPATLQ = New System.Windows.Forms.ComboBox()
        Me.ChB_ELIM = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CBModifNum = New System.Windows.Forms.CheckBox()
        Me.CBcom = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TBDate
        '
        Me.TBDate.Location = New System.Drawing.Point(65, 9)
        Me.TBDate.MaxLength = 10
        Me.TBDate.Name = "TBDate"
        Me.TBDate.Size = New System.Drawing.Size(72, 20)
        Me.TBDate.TabIndex = 0
        Me.TBDate.Text = ""
        '
        'BT_OK
        '
        Me.BT_OK.BackColor = System.Drawing.Color.Transparent
        Me.BT_OK.Location = New System.Drawing.Point(114, 331)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.TabIndex = 7
        Me.BT_OK.Text = "&OK"
        '
        'BT_Annuler
        '
        Me.BT_Annuler.BackColor = System.Drawing.Color.Transparent
        Me.BT_Annuler.Location = New System.Drawing.Point(202, 331)
        Me.BT_Annuler.Name = "BT_Annuler"
        Me.BT_Annuler.TabIndex = 8
        Me.BT_Annuler.Text = "&Annuler"
        '
        'LB_COM
        '
        Me.LB_COM.BackColor = System.Drawing.Color.Transparent
        Me.LB_COM.Location = New System.Drawing.Point(23, 289)
        Me.LB_COM.Name = "LB_COM"
        Me.LB_COM.Size = New System.Drawing.Size(80, 16)
        Me.LB_COM.TabIndex = 5
        Me.LB_COM.Text = "Commentaire:"
        '
        'LB_date
        '
        Me.LB_date.BackColor = System.Drawing.Color.Transparent
        Me.LB_date.Location = New System.Drawing.Point(18, 12)
        Me.LB_date.Name = "LB_date"
        Me.LB_date.Size = New System.Drawing.Size(40, 16)
        Me.LB_date.TabIndex = 6
        Me.LB_date.Text = "Date"
        '
        'ChB_REF
        '
        Me.ChB_REF.CheckOnClick = True
        Me.ChB_REF.Items.AddRange(New Object() {"Reproduction", "Mammite", "Traite difficile", "Faible production", "Âge", "Problème locomoteur", "Conformation", "Autre"})
        Me.ChB_REF.Location = New System.Drawing.Point(19, 141)
        Me.ChB_REF.Name = "ChB_REF"
        Me.ChB_REF.Size = New System.Drawing.Size(144, 124)
        Me.ChB_REF.TabIndex = 2
        '
        'LB_REF
        '
        Me.LB_REF.BackColor = System.Drawing.Color.Transparent
        Me.LB_REF.Location = New System.Drawing.Point(19, 120)
        Me.LB_REF.Name = "LB_REF"
        Me.LB_REF.Size = New System.Drawing.Size(136, 16)
        Me.LB_REF.TabIndex = 8
        Me.LB_REF.Text = "Décision de réforme"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LB_ELIM)
        Me.GroupBox1.Controls.Add(Me.CBPATLQ)
        Me.GroupBox1.Controls.Add(Me.ChB_ELIM)
        Me.GroupBox1.Location = New System.Drawing.Point(177, 122)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 142)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Élimination"
        '
        'LB_ELIM
        '
        Me.LB_ELIM.BackColor = System.Drawing.Color.Transparent
        Me.LB_ELIM.Location = New System.Drawing.Point(12, 97)
        Me.LB_ELIM.Name = "LB_ELIM"
        Me.LB_ELIM.Size = New System.Drawing.Size(168, 16)
        Me.LB_ELIM.TabIndex = 11
        Me.LB_ELIM.Text = "Codes d'élimination Valacta"
        '
        'CBPATLQ
        '
        Me.CBPATLQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBPATLQ.Items.AddRange(New Object() {"", "01 Exportation", "02 Production de lait", "03 Louée à", "04 Faible en lait", "05 Faible en gras", "06 Mauvais tempérament", "07 Lente à traite", "08 Mammite / haut CCS", "09 Pis descendu", "10 Pieds et membres", "11 Maladie", "12 Blessure", "13 Vieillesse", "14 Autre", "15 Fièvre vitulaire", "16 Déplacement de caillette", "17 Météorisatoin (Ballonnement)", "18 Empoisonnement", "19 Électrocution", "20 Faible en protéine", "21 Inconnu", "24 Reproduction", "25 Conformation", "26 Vêlage difficile", "27 Arthrite", "28 Péritonite", "29 Pneumonie", "30 Blessure au pis, aux trayons", "31 Staph Aureus", "32 Leucose", "33 Paratuberculose"})
        Me.CBPATLQ.Location = New System.Drawing.Point(11, 113)
        Me.CBPATLQ.MaxDropDownItems = 25
        Me.CBPATLQ.Name = "CBPATLQ"
        Me.CBPATLQ.Size = New System.Drawing.Size(180, 21)
        Me.CBPATLQ.TabIndex = 5
        '
        'ChB_ELIM
        '
        Me.ChB_ELIM.CheckOnClick = True
        Me.ChB_ELIM.Items.AddRange(New Object() {"Mort", "Abattoir", "Vente (lait)", "Équarissage"})
        Me.ChB_ELIM.Location = New System.Drawing.Point(12, 19)
        Me.ChB_ELIM.Name = "ChB_ELIM"
        Me.ChB_ELIM.Size = New System.Drawing.Size(144, 64)
        Me.ChB_ELIM.TabIndex = 4
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.CBModifNum)
        Me.GroupBox2.Location = New System.Drawing.Point(19, 43)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(358, 63)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(111, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(241, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Label4"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(111, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(241, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Label3"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 18)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "sera remplacé par : "
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Le numéro : "
        '
        'CBModifNum
        '
        Me.CBModifNum.Checked = True
        Me.CBModifNum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CBModifNum.Location = New System.Drawing.Point(9, -6)
        Me.CBModifNum.Name = "CBModifNum"
        Me.CBModifNum.Size = New System.Drawing.Size(327, 24)
        Me.CBModifNum.TabIndex = 1
        Me.CBModifNum.Text = "Activer la modification automatique du numéro à l'élimination"
        '
        'CBcom
        '
        Me.CBcom.DropDownWidth = 348
        Me.CBcom.Location = New System.Drawing.Point(103, 287)
        Me.CBcom.MaxDropDownItems = 25
        Me.CBcom.Name = "CBcom"
        Me.CBcom.Size = New System.Drawing.Size(273, 21)
        Me.CBcom.TabIndex = 6
        '
        'Form_REF
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(394, 368)
        Me.Controls.Add(Me.CBcom)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LB_REF)
        Me.Controls.Add(Me.ChB_REF)
        Me.Controls.Add(Me.LB_date)
        Me.Controls.Add(Me.LB_COM)
        Me.Controls.Add(Me.BT_Annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.TBDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_REF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrée d'une réforme ou d'une élimination"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
