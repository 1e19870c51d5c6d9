Partial Class Form_CreerAnimal
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents TBCom As System.Windows.Forms.TextBox
    Friend WithEvents TBDate As System.Windows.Forms.TextBox
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_Annuler As System.Windows.Forms.Button
    Friend WithEvents LB_COM As System.Windows.Forms.Label
    Friend WithEvents LB_date As System.Windows.Forms.Label
    Friend WithEvents GBVeau1 As System.Windows.Forms.GroupBox
    Friend WithEvents TBNum1 As System.Windows.Forms.TextBox
    Friend WithEvents LBnum As System.Windows.Forms.Label
    Friend WithEvents TBNom1 As System.Windows.Forms.TextBox
    Friend WithEvents CBDateAchat As System.Windows.Forms.CheckBox
    Friend WithEvents TBcontrol As System.Windows.Forms.TextBox
    Friend WithEvents TBdateACH As System.Windows.Forms.TextBox
    Friend WithEvents LBATQ As System.Windows.Forms.Label
    Friend WithEvents TBATQ1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Lbnom1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TB_nomcomplet As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_CreerAnimal))
        Me.TBCom = New System.Windows.Forms.TextBox
        Me.TBDate = New System.Windows.Forms.TextBox
        Me.BT_OK = New System.Windows.Forms.Button
        Me.BT_Annuler = New System.Windows.Forms.Button
        Me.LB_COM = New System.Windows.Forms.Label
        Me.LB_date = New System.Windows.Forms.Label
        Me.GBVeau1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TB_nomcomplet = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TBcontrol = New System.Windows.Forms.TextBox
        Me.LBATQ = New System.Windows.Forms.Label
        Me.TBATQ1 = New System.Windows.Forms.TextBox
        Me.Lbnom1 = New System.Windows.Forms.Label
        Me.TBNom1 = New System.Windows.Forms.TextBox
        Me.LBnum = New System.Windows.Forms.Label
        Me.TBNum1 = New System.Windows.Forms.TextBox
        Me.TBdateACH = New System.Windows.Forms.TextBox
        Me.CBDateAchat = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GBVeau1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TBCom
        '
        Me.TBCom.Location = New System.Drawing.Point(122, 299)
        Me.TBCom.Name = "TBCom"
        Me.TBCom.Size = New System.Drawing.Size(319, 22)
        Me.TBCom.TabIndex = 5
        Me.TBCom.Text = ""
        '
        'TBDate
        '
        Me.TBDate.Location = New System.Drawing.Point(134, 9)
        Me.TBDate.MaxLength = 10
        Me.TBDate.Name = "TBDate"
        Me.TBDate.Size = New System.Drawing.Size(87, 22)
        Me.TBDate.TabIndex = 0
        Me.TBDate.Text = ""
        '
        'BT_OK
        '
        Me.BT_OK.BackColor = System.Drawing.Color.Transparent
        Me.BT_OK.Location = New System.Drawing.Point(130, 336)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.Size = New System.Drawing.Size(90, 26)
        Me.BT_OK.TabIndex = 6
        Me.BT_OK.Text = "&OK"
        '
        'BT_Annuler
        '
        Me.BT_Annuler.BackColor = System.Drawing.Color.Transparent
        Me.BT_Annuler.Location = New System.Drawing.Point(235, 336)
        Me.BT_Annuler.Name = "BT_Annuler"
        Me.BT_Annuler.Size = New System.Drawing.Size(90, 26)
        Me.BT_Annuler.TabIndex = 7
        Me.BT_Annuler.Text = "&Annuler"
        '
        'LB_COM
        '
        Me.LB_COM.BackColor = System.Drawing.Color.Transparent
        Me.LB_COM.Location = New System.Drawing.Point(17, 301)
        Me.LB_COM.Name = "LB_COM"
        Me.LB_COM.Size = New System.Drawing.Size(96, 19)
        Me.LB_COM.TabIndex = 5
        Me.LB_COM.Text = "Commentaire:"
        '
        'LB_date
        '
        Me.LB_date.BackColor = System.Drawing.Color.Transparent
        Me.LB_date.Location = New System.Drawing.Point(11, 13)
        Me.LB_date.Name = "LB_date"
        Me.LB_date.Size = New System.Drawing.Size(123, 18)
        Me.LB_date.TabIndex = 6
        Me.LB_date.Text = "Date de Naissance"
        '
        'GBVeau1
        '
        Me.GBVeau1.BackColor = System.Drawing.Color.Transparent
        Me.GBVeau1.Controls.Add(Me.Label5)
        Me.GBVeau1.Controls.Add(Me.TB_nomcomplet)
        Me.GBVeau1.Controls.Add(Me.Label1)
        Me.GBVeau1.Controls.Add(Me.TBcontrol)
        Me.GBVeau1.Controls.Add(Me.LBATQ)
        Me.GBVeau1.Controls.Add(Me.TBATQ1)
        Me.GBVeau1.Controls.Add(Me.Lbnom1)
        Me.GBVeau1.Controls.Add(Me.TBNom1)
        Me.GBVeau1.Controls.Add(Me.LBnum)
        Me.GBVeau1.Controls.Add(Me.TBNum1)
        Me.GBVeau1.Location = New System.Drawing.Point(19, 111)
        Me.GBVeau1.Name = "GBVeau1"
        Me.GBVeau1.Size = New System.Drawing.Size(325, 177)
        Me.GBVeau1.TabIndex = 4
        Me.GBVeau1.TabStop = False
        Me.GBVeau1.Text = "Identifications"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 19)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Nom long"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TB_nomcomplet
        '
        Me.TB_nomcomplet.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TB_nomcomplet.Location = New System.Drawing.Point(110, 140)
        Me.TB_nomcomplet.MaxLength = 50
        Me.TB_nomcomplet.Name = "TB_nomcomplet"
        Me.TB_nomcomplet.Size = New System.Drawing.Size(183, 22)
        Me.TB_nomcomplet.TabIndex = 4
        Me.TB_nomcomplet.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(11, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 19)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Contrôle"
        '
        'TBcontrol
        '
        Me.TBcontrol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBcontrol.Location = New System.Drawing.Point(110, 83)
        Me.TBcontrol.MaxLength = 6
        Me.TBcontrol.Name = "TBcontrol"
        Me.TBcontrol.Size = New System.Drawing.Size(183, 22)
        Me.TBcontrol.TabIndex = 2
        Me.TBcontrol.Text = ""
        '
        'LBATQ
        '
        Me.LBATQ.Location = New System.Drawing.Point(12, 115)
        Me.LBATQ.Name = "LBATQ"
        Me.LBATQ.Size = New System.Drawing.Size(67, 19)
        Me.LBATQ.TabIndex = 7
        Me.LBATQ.Text = "ATQ"
        '
        'TBATQ1
        '
        Me.TBATQ1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBATQ1.Location = New System.Drawing.Point(110, 111)
        Me.TBATQ1.MaxLength = 21
        Me.TBATQ1.Name = "TBATQ1"
        Me.TBATQ1.Size = New System.Drawing.Size(183, 22)
        Me.TBATQ1.TabIndex = 3
        Me.TBATQ1.Text = ""
        '
        'Lbnom1
        '
        Me.Lbnom1.Location = New System.Drawing.Point(12, 58)
        Me.Lbnom1.Name = "Lbnom1"
        Me.Lbnom1.Size = New System.Drawing.Size(67, 18)
        Me.Lbnom1.TabIndex = 3
        Me.Lbnom1.Text = "Nom"
        '
        'TBNom1
        '
        Me.TBNom1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBNom1.Location = New System.Drawing.Point(110, 55)
        Me.TBNom1.MaxLength = 50
        Me.TBNom1.Name = "TBNom1"
        Me.TBNom1.Size = New System.Drawing.Size(183, 22)
        Me.TBNom1.TabIndex = 1
        Me.TBNom1.Text = ""
        '
        'LBnum
        '
        Me.LBnum.Location = New System.Drawing.Point(12, 31)
        Me.LBnum.Name = "LBnum"
        Me.LBnum.Size = New System.Drawing.Size(67, 19)
        Me.LBnum.TabIndex = 1
        Me.LBnum.Text = "Numéro"
        '
        'TBNum1
        '
        Me.TBNum1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TBNum1.Location = New System.Drawing.Point(110, 28)
        Me.TBNum1.MaxLength = 20
        Me.TBNum1.Name = "TBNum1"
        Me.TBNum1.Size = New System.Drawing.Size(183, 22)
        Me.TBNum1.TabIndex = 0
        Me.TBNum1.Text = ""
        '
        'TBdateACH
        '
        Me.TBdateACH.Location = New System.Drawing.Point(107, 25)
        Me.TBdateACH.MaxLength = 10
        Me.TBdateACH.Name = "TBdateACH"
        Me.TBdateACH.Size = New System.Drawing.Size(86, 22)
        Me.TBdateACH.TabIndex = 3
        Me.TBdateACH.Text = ""
        Me.TBdateACH.Visible = False
        '
        'CBDateAchat
        '
        Me.CBDateAchat.Location = New System.Drawing.Point(10, 0)
        Me.CBDateAchat.Name = "CBDateAchat"
        Me.CBDateAchat.Size = New System.Drawing.Size(182, 18)
        Me.CBDateAchat.TabIndex = 2
        Me.CBDateAchat.Text = "Inscrire une date d'achat"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TBdateACH)
        Me.GroupBox1.Controls.Add(Me.CBDateAchat)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 46)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(231, 56)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(10, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 18)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Date d'achat"
        Me.Label2.Visible = False
        '
        'Form_CreerAnimal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(453, 373)
        Me.Controls.Add(Me.GBVeau1)
        Me.Controls.Add(Me.LB_date)
        Me.Controls.Add(Me.LB_COM)
        Me.Controls.Add(Me.BT_Annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.TBDate)
        Me.Controls.Add(Me.TBCom)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_CreerAnimal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Création d'un nouveau dossier d'animal  (achat)"
        Me.GBVeau1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
