Partial Class Form_ProtocolCreer
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Bt_apercu As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents CB_nbjours As System.Windows.Forms.ComboBox
    Friend WithEvents CB_detail As System.Windows.Forms.ComboBox
    Friend WithEvents BT_Inclure2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CB_Arret As System.Windows.Forms.CheckBox
    Friend WithEvents BTHaut As System.Windows.Forms.Button
    Friend WithEvents BTBas As System.Windows.Forms.Button
    Friend WithEvents BT_exclure As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents BT_modif As System.Windows.Forms.Button
    Friend WithEvents Bt_futur As System.Windows.Forms.Button
    Friend WithEvents bt_passe As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TB_titre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tb_desc As System.Windows.Forms.TextBox
    Private components As System.ComponentModel.IContainer

    'La méthode substituée Dispose du formumlaire pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    ' Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    ' Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_ProtocolCreer))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Bt_apercu = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tb_desc = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TB_titre = New System.Windows.Forms.TextBox()
        Me.bt_passe = New System.Windows.Forms.Button()
        Me.Bt_futur = New System.Windows.Forms.Button()
        Me.CB_Arret = New System.Windows.Forms.CheckBox()
        Me.BTHaut = New System.Windows.Forms.Button()
        Me.BTBas = New System.Windows.Forms.Button()
        Me.BT_exclure = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.BT_modif = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.CB_nbjours = New System.Windows.Forms.ComboBox()
        Me.CB_detail = New System.Windows.Forms.ComboBox()
        Me.BT_Inclure2 = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(488, 529)
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "OK"
        '
        'Bt_apercu
        '
        Me.Bt_apercu.Location = New System.Drawing.Point(435, 223)
        Me.Bt_apercu.Name = "Bt_apercu"
        Me.Bt_apercu.Size = New System.Drawing.Size(285, 25)
        Me.Bt_apercu.TabIndex = 0
        Me.Bt_apercu.TabStop = False
        Me.Bt_apercu.Text = "Aperçu du protocole sur la ligne de temps"
        Me.Bt_apercu.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(568, 529)
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Annuler"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.tb_desc)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.TB_titre)
        Me.GroupBox2.Controls.Add(Me.bt_passe)
        Me.GroupBox2.Controls.Add(Me.Bt_futur)
        Me.GroupBox2.Controls.Add(Me.CB_Arret)
        Me.GroupBox2.Controls.Add(Me.BTHaut)
        Me.GroupBox2.Controls.Add(Me.BTBas)
        Me.GroupBox2.Controls.Add(Me.BT_exclure)
        Me.GroupBox2.Controls.Add(Me.ListBox1)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(7, 347)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(417, 210)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Protocole en construction"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 20)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Description :"
        '
        'tb_desc
        '
        Me.tb_desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_desc.Location = New System.Drawing.Point(80, 48)
        Me.tb_desc.MaxLength = 75
        Me.tb_desc.Name = "tb_desc"
        Me.tb_desc.Size = New System.Drawing.Size(253, 19)
        Me.tb_desc.TabIndex = 8
        Me.tb_desc.Text = "Inscrivez la description du protocole"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 20)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Nom :"
        '
        'TB_titre
        '
        Me.TB_titre.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_titre.Location = New System.Drawing.Point(60, 21)
        Me.TB_titre.MaxLength = 50
        Me.TB_titre.Name = "TB_titre"
        Me.TB_titre.Size = New System.Drawing.Size(273, 19)
        Me.TB_titre.TabIndex = 7
        Me.TB_titre.Text = "Inscrivez le nom du protocole"
        '
        'bt_passe
        '
        Me.bt_passe.BackColor = System.Drawing.Color.White
        Me.bt_passe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_passe.Location = New System.Drawing.Point(351, 154)
        Me.bt_passe.Name = "bt_passe"
        Me.bt_passe.Size = New System.Drawing.Size(16, 22)
        Me.bt_passe.TabIndex = 14
        Me.bt_passe.Text = "<"
        Me.bt_passe.Visible = False
        '
        'Bt_futur
        '
        Me.Bt_futur.BackColor = System.Drawing.Color.White
        Me.Bt_futur.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bt_futur.Location = New System.Drawing.Point(376, 154)
        Me.Bt_futur.Name = "Bt_futur"
        Me.Bt_futur.Size = New System.Drawing.Size(16, 22)
        Me.Bt_futur.TabIndex = 15
        Me.Bt_futur.Text = ">"
        Me.Bt_futur.Visible = False
        '
        'CB_Arret
        '
        Me.CB_Arret.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_Arret.Location = New System.Drawing.Point(10, 187)
        Me.CB_Arret.Name = "CB_Arret"
        Me.CB_Arret.Size = New System.Drawing.Size(300, 20)
        Me.CB_Arret.TabIndex = 13
        Me.CB_Arret.Text = "Arrêter le protocole si la vache est saillie"
        '
        'BTHaut
        '
        Me.BTHaut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTHaut.Location = New System.Drawing.Point(340, 24)
        Me.BTHaut.Name = "BTHaut"
        Me.BTHaut.Size = New System.Drawing.Size(64, 24)
        Me.BTHaut.TabIndex = 10
        Me.BTHaut.Text = "Plus haut"
        '
        'BTBas
        '
        Me.BTBas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTBas.Location = New System.Drawing.Point(340, 56)
        Me.BTBas.Name = "BTBas"
        Me.BTBas.Size = New System.Drawing.Size(64, 25)
        Me.BTBas.TabIndex = 11
        Me.BTBas.Text = "Plus bas"
        '
        'BT_exclure
        '
        Me.BT_exclure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BT_exclure.Location = New System.Drawing.Point(340, 104)
        Me.BT_exclure.Name = "BT_exclure"
        Me.BT_exclure.Size = New System.Drawing.Size(64, 24)
        Me.BT_exclure.TabIndex = 12
        Me.BT_exclure.Text = "Exclure"
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.Items.AddRange(New Object() {"COM|Blabla1", "RVET|(Recommendation)2", "RVET|(Recommendation)3", "RVET|(Recommendation)4", "RVET|(Recommendation)5", "RVET|(Recommendation)6", "RVET|(Recommendation)7", "RVET|(Recommendation)8", "RVET|(Recommendation)9", "RVET|(Recommendation)10", "RVET|(Recommendation)11"})
        Me.ListBox1.Location = New System.Drawing.Point(7, 73)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(326, 108)
        Me.ListBox1.TabIndex = 9
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BT_modif)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.ListBox2)
        Me.GroupBox3.Controls.Add(Me.CB_nbjours)
        Me.GroupBox3.Controls.Add(Me.CB_detail)
        Me.GroupBox3.Controls.Add(Me.BT_Inclure2)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(7, 217)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(416, 130)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Liste des codes disponibles pour les protocoles"
        '
        'BT_modif
        '
        Me.BT_modif.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BT_modif.Location = New System.Drawing.Point(256, 96)
        Me.BT_modif.Name = "BT_modif"
        Me.BT_modif.Size = New System.Drawing.Size(64, 24)
        Me.BT_modif.TabIndex = 4
        Me.BT_modif.Text = "Modifier"
        Me.BT_modif.Visible = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(180, 69)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(140, 21)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "Dans combien de jours"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(181, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 14)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "Detail"
        '
        'ListBox2
        '
        Me.ListBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox2.Items.AddRange(New Object() {"RVET (Recommendation)", "GNRH", "PF2A", "X      (pour x jours)", "BID   (deux fois par jours)", "COM (Commentaire)"})
        Me.ListBox2.Location = New System.Drawing.Point(13, 21)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(154, 82)
        Me.ListBox2.TabIndex = 0
        '
        'CB_nbjours
        '
        Me.CB_nbjours.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_nbjours.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_nbjours.Items.AddRange(New Object() {"", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45"})
        Me.CB_nbjours.Location = New System.Drawing.Point(333, 66)
        Me.CB_nbjours.MaxDropDownItems = 20
        Me.CB_nbjours.Name = "CB_nbjours"
        Me.CB_nbjours.Size = New System.Drawing.Size(74, 21)
        Me.CB_nbjours.TabIndex = 2
        '
        'CB_detail
        '
        Me.CB_detail.DropDownWidth = 371
        Me.CB_detail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CB_detail.Items.AddRange(New Object() {"LUTALYSE", "Ne pas saillir", "FACTREL", "IA", "FERTAGYL", "CYSTORELIN"})
        Me.CB_detail.Location = New System.Drawing.Point(181, 40)
        Me.CB_detail.MaxDropDownItems = 20
        Me.CB_detail.MaxLength = 150
        Me.CB_detail.Name = "CB_detail"
        Me.CB_detail.Size = New System.Drawing.Size(226, 21)
        Me.CB_detail.TabIndex = 1
        '
        'BT_Inclure2
        '
        Me.BT_Inclure2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BT_Inclure2.Location = New System.Drawing.Point(181, 96)
        Me.BT_Inclure2.Name = "BT_Inclure2"
        Me.BT_Inclure2.Size = New System.Drawing.Size(64, 24)
        Me.BT_Inclure2.TabIndex = 3
        Me.BT_Inclure2.Text = "Inclure"
        '
        'Form_ProtocolCreer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(729, 562)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Bt_apercu)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.DockPadding.Top = 2
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(700, 500)
        Me.Name = "Form_ProtocolCreer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Édition de protocole"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
