<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Digestif
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TBDate As System.Windows.Forms.TextBox
    Friend WithEvents LB_COM As System.Windows.Forms.Label
    Friend WithEvents LB_date As System.Windows.Forms.Label
    Friend WithEvents LB_REF As System.Windows.Forms.Label
    Friend WithEvents GroupBoxMedi As System.Windows.Forms.GroupBox
    Friend WithEvents CBvoie3 As System.Windows.Forms.ComboBox
    Friend WithEvents CBProd3 As System.Windows.Forms.ComboBox
    Friend WithEvents TBdose3 As System.Windows.Forms.TextBox
    Friend WithEvents CBvoie2 As System.Windows.Forms.ComboBox
    Friend WithEvents CBProd2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BT_Annuler As System.Windows.Forms.Button
    Friend WithEvents TBdose2 As System.Windows.Forms.TextBox
    Friend WithEvents CBvoie1 As System.Windows.Forms.ComboBox
    Friend WithEvents CBProd1 As System.Windows.Forms.ComboBox
    Friend WithEvents TBdose1 As System.Windows.Forms.TextBox
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents ChB_digestif As System.Windows.Forms.CheckedListBox
    Friend WithEvents ChB_fumier As System.Windows.Forms.CheckedListBox
    Friend WithEvents CBcom As System.Windows.Forms.ComboBox

    'Requis par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_Digestif))
        Me.TBDate = New System.Windows.Forms.TextBox
        Me.BT_OK = New System.Windows.Forms.Button
        Me.BT_Annuler = New System.Windows.Forms.Button
        Me.LB_COM = New System.Windows.Forms.Label
        Me.LB_date = New System.Windows.Forms.Label
        Me.ChB_digestif = New System.Windows.Forms.CheckedListBox
        Me.LB_REF = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ChB_fumier = New System.Windows.Forms.CheckedListBox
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
        Me.CBcom = New System.Windows.Forms.ComboBox
        Me.GroupBoxMedi.SuspendLayout()
        Me.SuspendLayout()
        '
        'TBDate
        '
        Me.TBDate.Location = New System.Drawing.Point(67, 8)
        Me.TBDate.MaxLength = 10
        Me.TBDate.Name = "TBDate"
        Me.TBDate.Size = New System.Drawing.Size(72, 20)
        Me.TBDate.TabIndex = 0
        Me.TBDate.Text = ""
        '
        'BT_OK
        '
        Me.BT_OK.BackColor = System.Drawing.Color.Transparent
        Me.BT_OK.Location = New System.Drawing.Point(96, 344)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.TabIndex = 5
        Me.BT_OK.Text = "&OK"
        '
        'BT_Annuler
        '
        Me.BT_Annuler.BackColor = System.Drawing.Color.Transparent
        Me.BT_Annuler.Location = New System.Drawing.Point(184, 344)
        Me.BT_Annuler.Name = "BT_Annuler"
        Me.BT_Annuler.TabIndex = 6
        Me.BT_Annuler.Text = "&Annuler"
        '
        'LB_COM
        '
        Me.LB_COM.BackColor = System.Drawing.Color.Transparent
        Me.LB_COM.Location = New System.Drawing.Point(16, 309)
        Me.LB_COM.Name = "LB_COM"
        Me.LB_COM.Size = New System.Drawing.Size(78, 16)
        Me.LB_COM.TabIndex = 5
        Me.LB_COM.Text = "Commentaire:"
        '
        'LB_date
        '
        Me.LB_date.BackColor = System.Drawing.Color.Transparent
        Me.LB_date.Location = New System.Drawing.Point(20, 11)
        Me.LB_date.Name = "LB_date"
        Me.LB_date.Size = New System.Drawing.Size(40, 16)
        Me.LB_date.TabIndex = 6
        Me.LB_date.Text = "Date"
        '
        'ChB_digestif
        '
        Me.ChB_digestif.CheckOnClick = True
        Me.ChB_digestif.Items.AddRange(New Object() {"Ne mange pas", "Mange peu", "Masse mâchoire", "Diarrhée", "Ballonnement", "Constipation"})
        Me.ChB_digestif.Location = New System.Drawing.Point(20, 69)
        Me.ChB_digestif.Name = "ChB_digestif"
        Me.ChB_digestif.Size = New System.Drawing.Size(144, 94)
        Me.ChB_digestif.TabIndex = 1
        '
        'LB_REF
        '
        Me.LB_REF.BackColor = System.Drawing.Color.Transparent
        Me.LB_REF.Location = New System.Drawing.Point(20, 48)
        Me.LB_REF.Name = "LB_REF"
        Me.LB_REF.Size = New System.Drawing.Size(136, 16)
        Me.LB_REF.TabIndex = 8
        Me.LB_REF.Text = "Signes digestifs"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(188, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Problème de fumier"
        '
        'ChB_fumier
        '
        Me.ChB_fumier.CheckOnClick = True
        Me.ChB_fumier.Items.AddRange(New Object() {"Diarrhée molle", "Diarrhée liquide", "Peu de fumier", "Fumier  sec", "            sang", "            mucus", "            noir"})
        Me.ChB_fumier.Location = New System.Drawing.Point(188, 69)
        Me.ChB_fumier.Name = "ChB_fumier"
        Me.ChB_fumier.Size = New System.Drawing.Size(144, 109)
        Me.ChB_fumier.TabIndex = 2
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
        Me.GroupBoxMedi.Location = New System.Drawing.Point(16, 191)
        Me.GroupBoxMedi.Name = "GroupBoxMedi"
        Me.GroupBoxMedi.Size = New System.Drawing.Size(328, 104)
        Me.GroupBoxMedi.TabIndex = 3
        Me.GroupBoxMedi.TabStop = False
        Me.GroupBoxMedi.Text = "Médicament"
        '
        'CBvoie3
        '
        Me.CBvoie3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBvoie3.Items.AddRange(New Object() {"", "Intra musculaire", "Sous cutané", "Intra veineux", "Per os (Oral)", "Topic"})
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
        Me.CBvoie2.Items.AddRange(New Object() {"", "Intra musculaire", "Sous cutané", "Intra veineux", "Per os (Oral)", "Topic"})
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
        Me.CBvoie1.Items.AddRange(New Object() {"", "Intra musculaire", "Sous cutané", "Intra veineux", "Per os (Oral)", "Topic"})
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
        'CBcom
        '
        Me.CBcom.DropDownWidth = 348
        Me.CBcom.Location = New System.Drawing.Point(86, 306)
        Me.CBcom.MaxDropDownItems = 25
        Me.CBcom.Name = "CBcom"
        Me.CBcom.Size = New System.Drawing.Size(258, 21)
        Me.CBcom.TabIndex = 4
        '
        'Form_Digestif
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(362, 375)
        Me.Controls.Add(Me.CBcom)
        Me.Controls.Add(Me.GroupBoxMedi)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ChB_fumier)
        Me.Controls.Add(Me.LB_REF)
        Me.Controls.Add(Me.ChB_digestif)
        Me.Controls.Add(Me.LB_date)
        Me.Controls.Add(Me.BT_Annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.TBDate)
        Me.Controls.Add(Me.LB_COM)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Digestif"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrée des signes digestifs et problèmes de fumier"
        Me.GroupBoxMedi.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
