Partial Class Form_SAIL
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requis par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_SAIL))
        Me.TBDate = New System.Windows.Forms.TextBox()
        Me.BT_OK = New System.Windows.Forms.Button()
        Me.BT_Annuler = New System.Windows.Forms.Button()
        Me.LB_COM = New System.Windows.Forms.Label()
        Me.LB_date = New System.Windows.Forms.Label()
        Me.LB_Taureaux = New System.Windows.Forms.Label()
        Me.LB_MD = New System.Windows.Forms.Label()
        Me.CB_TAureaux = New System.Windows.Forms.ComboBox()
        Me.TB_meredonn = New System.Windows.Forms.TextBox()
        Me.RB_insemination = New System.Windows.Forms.RadioButton()
        Me.RB_sailleNaT = New System.Windows.Forms.RadioButton()
        Me.RB_embryom = New System.Windows.Forms.RadioButton()
        Me.GBChal = New System.Windows.Forms.GroupBox()
        Me.Ckbpus = New System.Windows.Forms.CheckBox()
        Me.CkBECMU = New System.Windows.Forms.CheckBox()
        Me.TBSPO = New System.Windows.Forms.TextBox()
        Me.CkBSPO = New System.Windows.Forms.CheckBox()
        Me.GBSaillie = New System.Windows.Forms.GroupBox()
        Me.CBSaillie = New System.Windows.Forms.CheckBox()
        Me.CBChaleur = New System.Windows.Forms.CheckBox()
        Me.CBcom = New System.Windows.Forms.ComboBox()
        Me.GBChal.SuspendLayout()
        Me.GBSaillie.SuspendLayout()
        Me.SuspendLayout()
        '
        'TBDate
        '
        Me.TBDate.Location = New System.Drawing.Point(56, 8)
        Me.TBDate.MaxLength = 10
        Me.TBDate.Name = "TBDate"
        Me.TBDate.Size = New System.Drawing.Size(72, 20)
        Me.TBDate.TabIndex = 0
        Me.TBDate.Text = ""
        '
        'BT_OK
        '
        Me.BT_OK.BackColor = System.Drawing.Color.Transparent
        Me.BT_OK.Location = New System.Drawing.Point(120, 367)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.TabIndex = 9
        Me.BT_OK.Text = "&OK"
        '
        'BT_Annuler
        '
        Me.BT_Annuler.BackColor = System.Drawing.Color.Transparent
        Me.BT_Annuler.Location = New System.Drawing.Point(208, 367)
        Me.BT_Annuler.Name = "BT_Annuler"
        Me.BT_Annuler.TabIndex = 10
        Me.BT_Annuler.Text = "&Annuler"
        '
        'LB_COM
        '
        Me.LB_COM.BackColor = System.Drawing.Color.Transparent
        Me.LB_COM.Location = New System.Drawing.Point(24, 328)
        Me.LB_COM.Name = "LB_COM"
        Me.LB_COM.Size = New System.Drawing.Size(80, 16)
        Me.LB_COM.TabIndex = 5
        Me.LB_COM.Text = "Commentaire:"
        '
        'LB_date
        '
        Me.LB_date.BackColor = System.Drawing.Color.Transparent
        Me.LB_date.Location = New System.Drawing.Point(16, 11)
        Me.LB_date.Name = "LB_date"
        Me.LB_date.Size = New System.Drawing.Size(40, 16)
        Me.LB_date.TabIndex = 6
        Me.LB_date.Text = "Date"
        '
        'LB_Taureaux
        '
        Me.LB_Taureaux.BackColor = System.Drawing.Color.Transparent
        Me.LB_Taureaux.Location = New System.Drawing.Point(8, 24)
        Me.LB_Taureaux.Name = "LB_Taureaux"
        Me.LB_Taureaux.Size = New System.Drawing.Size(136, 16)
        Me.LB_Taureaux.TabIndex = 8
        Me.LB_Taureaux.Text = "Taureau"
        '
        'LB_MD
        '
        Me.LB_MD.BackColor = System.Drawing.Color.Transparent
        Me.LB_MD.Location = New System.Drawing.Point(206, 17)
        Me.LB_MD.Name = "LB_MD"
        Me.LB_MD.Size = New System.Drawing.Size(136, 16)
        Me.LB_MD.TabIndex = 10
        Me.LB_MD.Text = "Mère donneuse"
        Me.LB_MD.Visible = False
        '
        'CB_TAureaux
        '
        Me.CB_TAureaux.Enabled = False
        Me.CB_TAureaux.Location = New System.Drawing.Point(8, 43)
        Me.CB_TAureaux.MaxDropDownItems = 25
        Me.CB_TAureaux.Name = "CB_TAureaux"
        Me.CB_TAureaux.Size = New System.Drawing.Size(184, 21)
        Me.CB_TAureaux.TabIndex = 1
        '
        'TB_meredonn
        '
        Me.TB_meredonn.Enabled = False
        Me.TB_meredonn.Location = New System.Drawing.Point(200, 42)
        Me.TB_meredonn.Name = "TB_meredonn"
        Me.TB_meredonn.Size = New System.Drawing.Size(168, 20)
        Me.TB_meredonn.TabIndex = 2
        Me.TB_meredonn.Text = ""
        Me.TB_meredonn.Visible = False
        '
        'RB_insemination
        '
        Me.RB_insemination.BackColor = System.Drawing.Color.Transparent
        Me.RB_insemination.Checked = True
        Me.RB_insemination.Enabled = False
        Me.RB_insemination.Location = New System.Drawing.Point(11, 74)
        Me.RB_insemination.Name = "RB_insemination"
        Me.RB_insemination.Size = New System.Drawing.Size(184, 16)
        Me.RB_insemination.TabIndex = 3
        Me.RB_insemination.TabStop = True
        Me.RB_insemination.Text = "Insémination artificielle"
        '
        'RB_sailleNaT
        '
        Me.RB_sailleNaT.BackColor = System.Drawing.Color.Transparent
        Me.RB_sailleNaT.Enabled = False
        Me.RB_sailleNaT.Location = New System.Drawing.Point(10, 95)
        Me.RB_sailleNaT.Name = "RB_sailleNaT"
        Me.RB_sailleNaT.Size = New System.Drawing.Size(112, 16)
        Me.RB_sailleNaT.TabIndex = 4
        Me.RB_sailleNaT.Text = "Saillie naturelle"
        '
        'RB_embryom
        '
        Me.RB_embryom.BackColor = System.Drawing.Color.Transparent
        Me.RB_embryom.Enabled = False
        Me.RB_embryom.Location = New System.Drawing.Point(10, 117)
        Me.RB_embryom.Name = "RB_embryom"
        Me.RB_embryom.Size = New System.Drawing.Size(176, 16)
        Me.RB_embryom.TabIndex = 5
        Me.RB_embryom.Text = "Implantation d'un embryon"
        '
        'GBChal
        '
        Me.GBChal.BackColor = System.Drawing.Color.Transparent
        Me.GBChal.Controls.Add(Me.Ckbpus)
        Me.GBChal.Controls.Add(Me.CkBECMU)
        Me.GBChal.Controls.Add(Me.TBSPO)
        Me.GBChal.Controls.Add(Me.CkBSPO)
        Me.GBChal.Enabled = False
        Me.GBChal.Location = New System.Drawing.Point(18, 208)
        Me.GBChal.Name = "GBChal"
        Me.GBChal.Size = New System.Drawing.Size(374, 104)
        Me.GBChal.TabIndex = 7
        Me.GBChal.TabStop = False
        '
        'Ckbpus
        '
        Me.Ckbpus.BackColor = System.Drawing.Color.Transparent
        Me.Ckbpus.Location = New System.Drawing.Point(8, 72)
        Me.Ckbpus.Name = "Ckbpus"
        Me.Ckbpus.Size = New System.Drawing.Size(136, 16)
        Me.Ckbpus.TabIndex = 4
        Me.Ckbpus.Text = "Écoulement de pus"
        '
        'CkBECMU
        '
        Me.CkBECMU.BackColor = System.Drawing.Color.Transparent
        Me.CkBECMU.Location = New System.Drawing.Point(8, 51)
        Me.CkBECMU.Name = "CkBECMU"
        Me.CkBECMU.Size = New System.Drawing.Size(136, 16)
        Me.CkBECMU.TabIndex = 3
        Me.CkBECMU.Text = "Écoulement de mucus"
        '
        'TBSPO
        '
        Me.TBSPO.Location = New System.Drawing.Point(130, 26)
        Me.TBSPO.Name = "TBSPO"
        Me.TBSPO.Size = New System.Drawing.Size(150, 20)
        Me.TBSPO.TabIndex = 2
        Me.TBSPO.Text = ""
        '
        'CkBSPO
        '
        Me.CkBSPO.BackColor = System.Drawing.Color.Transparent
        Me.CkBSPO.Location = New System.Drawing.Point(8, 28)
        Me.CkBSPO.Name = "CkBSPO"
        Me.CkBSPO.Size = New System.Drawing.Size(152, 16)
        Me.CkBSPO.TabIndex = 1
        Me.CkBSPO.Text = "Écoulement de sang "
        '
        'GBSaillie
        '
        Me.GBSaillie.Controls.Add(Me.CB_TAureaux)
        Me.GBSaillie.Controls.Add(Me.LB_Taureaux)
        Me.GBSaillie.Controls.Add(Me.LB_MD)
        Me.GBSaillie.Controls.Add(Me.TB_meredonn)
        Me.GBSaillie.Controls.Add(Me.RB_sailleNaT)
        Me.GBSaillie.Controls.Add(Me.RB_insemination)
        Me.GBSaillie.Controls.Add(Me.RB_embryom)
        Me.GBSaillie.Location = New System.Drawing.Point(16, 40)
        Me.GBSaillie.Name = "GBSaillie"
        Me.GBSaillie.Size = New System.Drawing.Size(376, 144)
        Me.GBSaillie.TabIndex = 11
        Me.GBSaillie.TabStop = False
        '
        'CBSaillie
        '
        Me.CBSaillie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBSaillie.Location = New System.Drawing.Point(26, 35)
        Me.CBSaillie.Name = "CBSaillie"
        Me.CBSaillie.Size = New System.Drawing.Size(64, 24)
        Me.CBSaillie.TabIndex = 12
        Me.CBSaillie.Text = "Saillie"
        '
        'CBChaleur
        '
        Me.CBChaleur.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBChaleur.Location = New System.Drawing.Point(27, 201)
        Me.CBChaleur.Name = "CBChaleur"
        Me.CBChaleur.Size = New System.Drawing.Size(75, 24)
        Me.CBChaleur.TabIndex = 13
        Me.CBChaleur.Text = "Chaleur"
        '
        'CBcom
        '
        Me.CBcom.DropDownWidth = 288
        Me.CBcom.Location = New System.Drawing.Point(104, 324)
        Me.CBcom.MaxDropDownItems = 25
        Me.CBcom.Name = "CBcom"
        Me.CBcom.Size = New System.Drawing.Size(288, 21)
        Me.CBcom.TabIndex = 8
        '
        'Form_SAIL
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(410, 400)
        Me.Controls.Add(Me.CBcom)
        Me.Controls.Add(Me.CBChaleur)
        Me.Controls.Add(Me.CBSaillie)
        Me.Controls.Add(Me.GBSaillie)
        Me.Controls.Add(Me.GBChal)
        Me.Controls.Add(Me.LB_date)
        Me.Controls.Add(Me.LB_COM)
        Me.Controls.Add(Me.BT_Annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.TBDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_SAIL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrée d'une saillie ou d'une chaleur"
        Me.GBChal.ResumeLayout(False)
        Me.GBSaillie.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TBDate As System.Windows.Forms.TextBox
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_Annuler As System.Windows.Forms.Button
    Friend WithEvents LB_COM As System.Windows.Forms.Label
    Friend WithEvents LB_date As System.Windows.Forms.Label
    Friend WithEvents LB_Taureaux As System.Windows.Forms.Label
    Friend WithEvents CB_TAureaux As System.Windows.Forms.ComboBox
    Friend WithEvents TB_meredonn As System.Windows.Forms.TextBox
    Friend WithEvents RB_insemination As System.Windows.Forms.RadioButton
    Friend WithEvents RB_sailleNaT As System.Windows.Forms.RadioButton
    Friend WithEvents RB_embryom As System.Windows.Forms.RadioButton
    Friend WithEvents LB_MD As System.Windows.Forms.Label
    Friend WithEvents TBSPO As System.Windows.Forms.TextBox
    Friend WithEvents CkBSPO As System.Windows.Forms.CheckBox
    Friend WithEvents CkBECMU As System.Windows.Forms.CheckBox
    Friend WithEvents GBChal As System.Windows.Forms.GroupBox
    Friend WithEvents Ckbpus As System.Windows.Forms.CheckBox
    Friend WithEvents GBSaillie As System.Windows.Forms.GroupBox
    Friend WithEvents CBChaleur As System.Windows.Forms.CheckBox
    Friend WithEvents CBSaillie As System.Windows.Forms.CheckBox
    Friend WithEvents CBcom As System.Windows.Forms.ComboBox
End Class
