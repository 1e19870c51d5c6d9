<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Mammaire
    Inherits System.Windows.Forms.Form

    'La méthode substituée Dispose du formulaire pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TBDate As System.Windows.Forms.TextBox
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_Annuler As System.Windows.Forms.Button
    Friend WithEvents LB_COM As System.Windows.Forms.Label
    Friend WithEvents LB_date As System.Windows.Forms.Label
    Friend WithEvents LB_REF As System.Windows.Forms.Label
    Friend WithEvents CB_INFM As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents clbQuartier As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxMedi As System.Windows.Forms.GroupBox
    Friend WithEvents CBvoie3 As System.Windows.Forms.ComboBox
    Friend WithEvents CBProd3 As System.Windows.Forms.ComboBox
    Friend WithEvents TBdose3 As System.Windows.Forms.TextBox
    Friend WithEvents CBvoie2 As System.Windows.Forms.ComboBox
    Friend WithEvents CBProd2 As System.Windows.Forms.ComboBox
    Friend WithEvents TBdose2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CBvoie1 As System.Windows.Forms.ComboBox
    Friend WithEvents CBProd1 As System.Windows.Forms.ComboBox
    Friend WithEvents TBdose1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox2 As System.Windows.Forms.CheckedListBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CBcom As System.Windows.Forms.ComboBox
    Friend WithEvents GBCMT As System.Windows.Forms.GroupBox
    Friend WithEvents CBcmtQ1 As System.Windows.Forms.ComboBox
    Friend WithEvents CBcmtQ2 As System.Windows.Forms.ComboBox
    Friend WithEvents CBcmtQ3 As System.Windows.Forms.ComboBox
    Friend WithEvents CBcmtQ4 As System.Windows.Forms.ComboBox
    Friend WithEvents Lbq1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_Mammaire))
        Me.TBDate = New System.Windows.Forms.TextBox()
        Me.BT_OK = New System.Windows.Forms.Button()
        Me.BT_Annuler = New System.Windows.Forms.Button()
        Me.LB_COM = New System.Windows.Forms.Label()
        Me.LB_date = New System.Windows.Forms.Label()
        Me.LB_REF = New System.Windows.Forms.Label()
        Me.CB_INFM = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.clbQuartier = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBoxMedi = New System.Windows.Forms.GroupBox()
        Me.CBvoie3 = New System.Windows.Forms.ComboBox()
        Me.CBProd3 = New System.Windows.Forms.ComboBox()
        Me.TBdose3 = New System.Windows.Forms.TextBox()
        Me.CBvoie2 = New System.Windows.Forms.ComboBox()
        Me.CBProd2 = New System.Windows.Forms.ComboBox()
        Me.TBdose2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CBvoie1 = New System.Windows.Forms.ComboBox()
        Me.CBProd1 = New System.Windows.Forms.ComboBox()
        Me.TBdose1 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckedListBox2 = New System.Windows.Forms.CheckedListBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.CBcom = New System.Windows.Forms.ComboBox()
        Me.GBCMT = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CBcmtQ4 = New System.Windows.Forms.ComboBox()
        Me.CBcmtQ3 = New System.Windows.Forms.ComboBox()
        Me.CBcmtQ2 = New System.Windows.Forms.ComboBox()
        Me.CBcmtQ1 = New System.Windows.Forms.ComboBox()
        Me.Lbq1 = New System.Windows.Forms.Label()
        Me.GroupBoxMedi.SuspendLayout()
        Me.GBCMT.SuspendLayout()
        Me.SuspendLayout()
        '
        'TBDate
        '
        Me.TBDate.Location = New System.Drawing.Point(69, 8)
        Me.TBDate.MaxLength = 10
        Me.TBDate.Name = "TBDate"
        Me.TBDate.Size = New System.Drawing.Size(72, 20)
        Me.TBDate.TabIndex = 0
        Me.TBDate.Text = ""
        '
        'BT_OK
        '
        Me.BT_OK.BackColor = System.Drawing.Color.Transparent
        Me.BT_OK.Location = New System.Drawing.Point(100, 470)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.TabIndex = 8
        Me.BT_OK.Text = "&OK"
        '
        'BT_Annuler
        '
        Me.BT_Annuler.BackColor = System.Drawing.Color.Transparent
        Me.BT_Annuler.Location = New System.Drawing.Point(188, 470)
        Me.BT_Annuler.Name = "BT_Annuler"
        Me.BT_Annuler.TabIndex = 9
        Me.BT_Annuler.Text = "&Annuler"
        '
        'LB_COM
        '
        Me.LB_COM.BackColor = System.Drawing.Color.Transparent
        Me.LB_COM.Location = New System.Drawing.Point(29, 431)
        Me.LB_COM.Name = "LB_COM"
        Me.LB_COM.Size = New System.Drawing.Size(80, 16)
        Me.LB_COM.TabIndex = 5
        Me.LB_COM.Text = "Commentaire:"
        '
        'LB_date
        '
        Me.LB_date.BackColor = System.Drawing.Color.Transparent
        Me.LB_date.Location = New System.Drawing.Point(22, 11)
        Me.LB_date.Name = "LB_date"
        Me.LB_date.Size = New System.Drawing.Size(40, 16)
        Me.LB_date.TabIndex = 6
        Me.LB_date.Text = "Date"
        '
        'LB_REF
        '
        Me.LB_REF.BackColor = System.Drawing.Color.Transparent
        Me.LB_REF.Location = New System.Drawing.Point(21, 91)
        Me.LB_REF.Name = "LB_REF"
        Me.LB_REF.Size = New System.Drawing.Size(136, 16)
        Me.LB_REF.TabIndex = 8
        Me.LB_REF.Text = "Problème mammaire"
        '
        'CB_INFM
        '
        Me.CB_INFM.Location = New System.Drawing.Point(125, 276)
        Me.CB_INFM.MaxDropDownItems = 25
        Me.CB_INFM.Name = "CB_INFM"
        Me.CB_INFM.Size = New System.Drawing.Size(184, 21)
        Me.CB_INFM.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(21, 280)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Infusion mammaire:"
        '
        'clbQuartier
        '
        Me.clbQuartier.CheckOnClick = True
        Me.clbQuartier.Items.AddRange(New Object() {"Q1 Avant gauche", "Q2 Arrière gauche", "Q3 Avant droit", "Q4 Arrière droit"})
        Me.clbQuartier.Location = New System.Drawing.Point(189, 112)
        Me.clbQuartier.Name = "clbQuartier"
        Me.clbQuartier.Size = New System.Drawing.Size(120, 64)
        Me.clbQuartier.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(189, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 16)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Quartier"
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
        Me.GroupBoxMedi.Controls.Add(Me.Label5)
        Me.GroupBoxMedi.Controls.Add(Me.CBvoie1)
        Me.GroupBoxMedi.Controls.Add(Me.CBProd1)
        Me.GroupBoxMedi.Controls.Add(Me.TBdose1)
        Me.GroupBoxMedi.Location = New System.Drawing.Point(20, 310)
        Me.GroupBoxMedi.Name = "GroupBoxMedi"
        Me.GroupBoxMedi.Size = New System.Drawing.Size(328, 104)
        Me.GroupBoxMedi.TabIndex = 6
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
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Produit"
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
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(21, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(136, 16)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Mammite"
        '
        'CheckedListBox2
        '
        Me.CheckedListBox2.CheckOnClick = True
        Me.CheckedListBox2.Items.AddRange(New Object() {"Échantillon prélevé", "Œdème mammaire", "Sang dans le lait", "Trauma Trayon", "Quartier tari", "Trayon supplémentaire"})
        Me.CheckedListBox2.Location = New System.Drawing.Point(21, 112)
        Me.CheckedListBox2.Name = "CheckedListBox2"
        Me.CheckedListBox2.Size = New System.Drawing.Size(136, 94)
        Me.CheckedListBox2.TabIndex = 2
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Items.AddRange(New Object() {"", "Stade 1 (lait anormal seulement)", "Stade 2 (quartier enflé et lait anormal)", "Stade 3 (quartier enflé, lait anormal et animal visiblement malade)"})
        Me.ComboBox1.Location = New System.Drawing.Point(21, 57)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(325, 21)
        Me.ComboBox1.TabIndex = 20
        '
        'CBcom
        '
        Me.CBcom.DropDownWidth = 348
        Me.CBcom.Location = New System.Drawing.Point(104, 429)
        Me.CBcom.MaxDropDownItems = 25
        Me.CBcom.Name = "CBcom"
        Me.CBcom.Size = New System.Drawing.Size(244, 21)
        Me.CBcom.TabIndex = 7
        '
        'GBCMT
        '
        Me.GBCMT.Controls.Add(Me.Label8)
        Me.GBCMT.Controls.Add(Me.Label7)
        Me.GBCMT.Controls.Add(Me.Label6)
        Me.GBCMT.Controls.Add(Me.CBcmtQ4)
        Me.GBCMT.Controls.Add(Me.CBcmtQ3)
        Me.GBCMT.Controls.Add(Me.CBcmtQ2)
        Me.GBCMT.Controls.Add(Me.CBcmtQ1)
        Me.GBCMT.Controls.Add(Me.Lbq1)
        Me.GBCMT.Location = New System.Drawing.Point(19, 213)
        Me.GBCMT.Name = "GBCMT"
        Me.GBCMT.Size = New System.Drawing.Size(328, 48)
        Me.GBCMT.TabIndex = 5
        Me.GBCMT.TabStop = False
        Me.GBCMT.Text = "CMT"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(249, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Q4"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(168, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 15)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Q3"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(86, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 14)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Q2"
        '
        'CBcmtQ4
        '
        Me.CBcmtQ4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBcmtQ4.DropDownWidth = 150
        Me.CBcmtQ4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBcmtQ4.Items.AddRange(New Object() {"", "N  =négatif", "T  =trace", "1  =faiblement positif", "2  =positif", "3  =très positif", "+  =alcalin", "Y  =acide"})
        Me.CBcmtQ4.Location = New System.Drawing.Point(273, 18)
        Me.CBcmtQ4.Name = "CBcmtQ4"
        Me.CBcmtQ4.Size = New System.Drawing.Size(40, 24)
        Me.CBcmtQ4.TabIndex = 3
        '
        'CBcmtQ3
        '
        Me.CBcmtQ3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBcmtQ3.DropDownWidth = 150
        Me.CBcmtQ3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBcmtQ3.Items.AddRange(New Object() {"", "N  =négatif", "T  =trace", "1  =faiblement positif", "2  =positif", "3  =très positif", "+  =alcalin", "Y  =acide"})
        Me.CBcmtQ3.Location = New System.Drawing.Point(193, 18)
        Me.CBcmtQ3.Name = "CBcmtQ3"
        Me.CBcmtQ3.Size = New System.Drawing.Size(40, 24)
        Me.CBcmtQ3.TabIndex = 2
        '
        'CBcmtQ2
        '
        Me.CBcmtQ2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBcmtQ2.DropDownWidth = 150
        Me.CBcmtQ2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBcmtQ2.Items.AddRange(New Object() {"", "N  =négatif", "T  =trace", "1  =faiblement positif", "2  =positif", "3  =très positif", "+  =alcalin", "Y  =acide"})
        Me.CBcmtQ2.Location = New System.Drawing.Point(111, 18)
        Me.CBcmtQ2.Name = "CBcmtQ2"
        Me.CBcmtQ2.Size = New System.Drawing.Size(40, 24)
        Me.CBcmtQ2.TabIndex = 1
        '
        'CBcmtQ1
        '
        Me.CBcmtQ1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBcmtQ1.DropDownWidth = 150
        Me.CBcmtQ1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBcmtQ1.Items.AddRange(New Object() {"", "N  =négatif", "T  =trace", "1  =faiblement positif", "2  =positif", "3  =très positif", "+  =alcalin", "Y  =acide"})
        Me.CBcmtQ1.Location = New System.Drawing.Point(29, 18)
        Me.CBcmtQ1.Name = "CBcmtQ1"
        Me.CBcmtQ1.Size = New System.Drawing.Size(40, 24)
        Me.CBcmtQ1.TabIndex = 0
        '
        'Lbq1
        '
        Me.Lbq1.Location = New System.Drawing.Point(7, 23)
        Me.Lbq1.Name = "Lbq1"
        Me.Lbq1.Size = New System.Drawing.Size(24, 16)
        Me.Lbq1.TabIndex = 4
        Me.Lbq1.Text = "Q1"
        '
        'Form_Mammaire
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(362, 512)
        Me.Controls.Add(Me.GBCMT)
        Me.Controls.Add(Me.CBcom)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.CheckedListBox2)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.GroupBoxMedi)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.clbQuartier)
        Me.Controls.Add(Me.CB_INFM)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LB_REF)
        Me.Controls.Add(Me.LB_date)
        Me.Controls.Add(Me.LB_COM)
        Me.Controls.Add(Me.BT_Annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.TBDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Mammaire"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrés des problèmes mammaires"
        Me.GroupBoxMedi.ResumeLayout(False)
        Me.GBCMT.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
