<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_REGIE
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_REGIE))
        Me.CB_Ecornage = New System.Windows.Forms.CheckBox
        Me.BT_OK = New System.Windows.Forms.Button
        Me.BT_Annuler = New System.Windows.Forms.Button
        Me.LB_COM = New System.Windows.Forms.Label
        Me.LB_date = New System.Windows.Forms.Label
        Me.DTDate = New System.Windows.Forms.DateTimePicker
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
        Me.CB_parage = New System.Windows.Forms.CheckBox
        Me.GBVacc = New System.Windows.Forms.GroupBox
        Me.CBVacc = New System.Windows.Forms.ComboBox
        Me.GBVERM = New System.Windows.Forms.GroupBox
        Me.CBVerm = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CBVitam = New System.Windows.Forms.ComboBox
        Me.CBcom = New System.Windows.Forms.ComboBox
        Me.GBProtocoles = New System.Windows.Forms.GroupBox
        Me.BT_vuProtocole = New System.Windows.Forms.Button
        Me.CBprotocoles = New System.Windows.Forms.ComboBox
        Me.GroupBoxMedi.SuspendLayout()
        Me.GBVacc.SuspendLayout()
        Me.GBVERM.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GBProtocoles.SuspendLayout()
        Me.SuspendLayout()
        '
        'CB_Ecornage
        '
        Me.CB_Ecornage.BackColor = System.Drawing.Color.Transparent
        Me.CB_Ecornage.Location = New System.Drawing.Point(19, 48)
        Me.CB_Ecornage.Name = "CB_Ecornage"
        Me.CB_Ecornage.Size = New System.Drawing.Size(96, 28)
        Me.CB_Ecornage.TabIndex = 1
        Me.CB_Ecornage.Text = "Écornage"
        '
        'BT_OK
        '
        Me.BT_OK.BackColor = System.Drawing.Color.Transparent
        Me.BT_OK.Location = New System.Drawing.Point(312, 376)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.Size = New System.Drawing.Size(90, 27)
        Me.BT_OK.TabIndex = 9
        Me.BT_OK.Text = "&OK"
        '
        'BT_Annuler
        '
        Me.BT_Annuler.BackColor = System.Drawing.Color.Transparent
        Me.BT_Annuler.Location = New System.Drawing.Point(418, 376)
        Me.BT_Annuler.Name = "BT_Annuler"
        Me.BT_Annuler.Size = New System.Drawing.Size(90, 27)
        Me.BT_Annuler.TabIndex = 10
        Me.BT_Annuler.Text = "&Annuler"
        '
        'LB_COM
        '
        Me.LB_COM.BackColor = System.Drawing.Color.Transparent
        Me.LB_COM.Location = New System.Drawing.Point(421, 306)
        Me.LB_COM.Name = "LB_COM"
        Me.LB_COM.Size = New System.Drawing.Size(96, 18)
        Me.LB_COM.TabIndex = 5
        Me.LB_COM.Text = "Commentaire:"
        '
        'LB_date
        '
        Me.LB_date.BackColor = System.Drawing.Color.Transparent
        Me.LB_date.Location = New System.Drawing.Point(11, 13)
        Me.LB_date.Name = "LB_date"
        Me.LB_date.Size = New System.Drawing.Size(48, 18)
        Me.LB_date.TabIndex = 6
        Me.LB_date.Text = "Date"
        '
        'DTDate
        '
        Me.DTDate.CustomFormat = "dd-MM-yyyy"
        Me.DTDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTDate.Location = New System.Drawing.Point(48, 9)
        Me.DTDate.Name = "DTDate"
        Me.DTDate.Size = New System.Drawing.Size(96, 22)
        Me.DTDate.TabIndex = 0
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
        Me.GroupBoxMedi.Location = New System.Drawing.Point(7, 235)
        Me.GroupBoxMedi.Name = "GroupBoxMedi"
        Me.GroupBoxMedi.Size = New System.Drawing.Size(394, 120)
        Me.GroupBoxMedi.TabIndex = 7
        Me.GroupBoxMedi.TabStop = False
        Me.GroupBoxMedi.Text = "Médicament"
        '
        'CBvoie3
        '
        Me.CBvoie3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBvoie3.Items.AddRange(New Object() {"", "Intra musculaire", "Sous cutané", "Intra veineux", "Per os (Oral)", "Topic"})
        Me.CBvoie3.Location = New System.Drawing.Point(278, 84)
        Me.CBvoie3.Name = "CBvoie3"
        Me.CBvoie3.Size = New System.Drawing.Size(106, 24)
        Me.CBvoie3.TabIndex = 8
        '
        'CBProd3
        '
        Me.CBProd3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBProd3.DropDownWidth = 252
        Me.CBProd3.Location = New System.Drawing.Point(13, 83)
        Me.CBProd3.MaxDropDownItems = 25
        Me.CBProd3.Name = "CBProd3"
        Me.CBProd3.Size = New System.Drawing.Size(183, 24)
        Me.CBProd3.TabIndex = 6
        '
        'TBdose3
        '
        Me.TBdose3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBdose3.Location = New System.Drawing.Point(202, 84)
        Me.TBdose3.MaxLength = 6
        Me.TBdose3.Name = "TBdose3"
        Me.TBdose3.Size = New System.Drawing.Size(67, 22)
        Me.TBdose3.TabIndex = 7
        Me.TBdose3.Text = ""
        '
        'CBvoie2
        '
        Me.CBvoie2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBvoie2.Items.AddRange(New Object() {"", "Intra musculaire", "Sous cutané", "Intra veineux", "Per os (Oral)", "Topic"})
        Me.CBvoie2.Location = New System.Drawing.Point(278, 61)
        Me.CBvoie2.Name = "CBvoie2"
        Me.CBvoie2.Size = New System.Drawing.Size(106, 24)
        Me.CBvoie2.TabIndex = 5
        '
        'CBProd2
        '
        Me.CBProd2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBProd2.DropDownWidth = 252
        Me.CBProd2.Location = New System.Drawing.Point(13, 62)
        Me.CBProd2.MaxDropDownItems = 25
        Me.CBProd2.Name = "CBProd2"
        Me.CBProd2.Size = New System.Drawing.Size(183, 24)
        Me.CBProd2.TabIndex = 3
        '
        'TBdose2
        '
        Me.TBdose2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBdose2.Location = New System.Drawing.Point(202, 62)
        Me.TBdose2.MaxLength = 6
        Me.TBdose2.Name = "TBdose2"
        Me.TBdose2.Size = New System.Drawing.Size(67, 22)
        Me.TBdose2.TabIndex = 4
        Me.TBdose2.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(280, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 18)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Voie"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(202, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 18)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Dose (cc)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(134, 18)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Produit"
        '
        'CBvoie1
        '
        Me.CBvoie1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBvoie1.Items.AddRange(New Object() {"", "Intra musculaire", "Sous cutané", "Intra veineux", "Per os (Oral)", "Topic"})
        Me.CBvoie1.Location = New System.Drawing.Point(278, 39)
        Me.CBvoie1.Name = "CBvoie1"
        Me.CBvoie1.Size = New System.Drawing.Size(106, 24)
        Me.CBvoie1.TabIndex = 2
        '
        'CBProd1
        '
        Me.CBProd1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBProd1.DropDownWidth = 252
        Me.CBProd1.Location = New System.Drawing.Point(13, 40)
        Me.CBProd1.MaxDropDownItems = 25
        Me.CBProd1.Name = "CBProd1"
        Me.CBProd1.Size = New System.Drawing.Size(183, 24)
        Me.CBProd1.TabIndex = 0
        '
        'TBdose1
        '
        Me.TBdose1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TBdose1.Location = New System.Drawing.Point(202, 40)
        Me.TBdose1.MaxLength = 6
        Me.TBdose1.Name = "TBdose1"
        Me.TBdose1.Size = New System.Drawing.Size(67, 22)
        Me.TBdose1.TabIndex = 1
        Me.TBdose1.Text = ""
        '
        'CB_parage
        '
        Me.CB_parage.BackColor = System.Drawing.Color.Transparent
        Me.CB_parage.Location = New System.Drawing.Point(144, 48)
        Me.CB_parage.Name = "CB_parage"
        Me.CB_parage.Size = New System.Drawing.Size(134, 28)
        Me.CB_parage.TabIndex = 2
        Me.CB_parage.Text = "Parage d'onglons"
        '
        'GBVacc
        '
        Me.GBVacc.BackColor = System.Drawing.Color.Transparent
        Me.GBVacc.Controls.Add(Me.CBVacc)
        Me.GBVacc.Location = New System.Drawing.Point(7, 163)
        Me.GBVacc.Name = "GBVacc"
        Me.GBVacc.Size = New System.Drawing.Size(394, 64)
        Me.GBVacc.TabIndex = 5
        Me.GBVacc.TabStop = False
        Me.GBVacc.Text = "Vaccination"
        '
        'CBVacc
        '
        Me.CBVacc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBVacc.Location = New System.Drawing.Point(13, 28)
        Me.CBVacc.MaxDropDownItems = 25
        Me.CBVacc.Name = "CBVacc"
        Me.CBVacc.Size = New System.Drawing.Size(361, 24)
        Me.CBVacc.TabIndex = 0
        '
        'GBVERM
        '
        Me.GBVERM.BackColor = System.Drawing.Color.Transparent
        Me.GBVERM.Controls.Add(Me.CBVerm)
        Me.GBVERM.Location = New System.Drawing.Point(412, 87)
        Me.GBVERM.Name = "GBVERM"
        Me.GBVERM.Size = New System.Drawing.Size(393, 64)
        Me.GBVERM.TabIndex = 4
        Me.GBVERM.TabStop = False
        Me.GBVERM.Text = "Vermifugation"
        '
        'CBVerm
        '
        Me.CBVerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBVerm.Location = New System.Drawing.Point(13, 27)
        Me.CBVerm.MaxDropDownItems = 25
        Me.CBVerm.Name = "CBVerm"
        Me.CBVerm.Size = New System.Drawing.Size(361, 24)
        Me.CBVerm.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.CBVitam)
        Me.GroupBox1.Location = New System.Drawing.Point(412, 162)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(393, 64)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Vitamines et suppléments"
        '
        'CBVitam
        '
        Me.CBVitam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBVitam.Location = New System.Drawing.Point(13, 28)
        Me.CBVitam.MaxDropDownItems = 25
        Me.CBVitam.Name = "CBVitam"
        Me.CBVitam.Size = New System.Drawing.Size(361, 24)
        Me.CBVitam.TabIndex = 0
        '
        'CBcom
        '
        Me.CBcom.DropDownWidth = 348
        Me.CBcom.Location = New System.Drawing.Point(420, 328)
        Me.CBcom.MaxDropDownItems = 25
        Me.CBcom.Name = "CBcom"
        Me.CBcom.Size = New System.Drawing.Size(374, 24)
        Me.CBcom.TabIndex = 8
        '
        'GBProtocoles
        '
        Me.GBProtocoles.BackColor = System.Drawing.Color.Transparent
        Me.GBProtocoles.Controls.Add(Me.BT_vuProtocole)
        Me.GBProtocoles.Controls.Add(Me.CBprotocoles)
        Me.GBProtocoles.Location = New System.Drawing.Point(7, 88)
        Me.GBProtocoles.Name = "GBProtocoles"
        Me.GBProtocoles.Size = New System.Drawing.Size(394, 64)
        Me.GBProtocoles.TabIndex = 3
        Me.GBProtocoles.TabStop = False
        Me.GBProtocoles.Text = "Protocoles"
        '
        'BT_vuProtocole
        '
        Me.BT_vuProtocole.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BT_vuProtocole.Image = CType(resources.GetObject("BT_vuProtocole.Image"), System.Drawing.Image)
        Me.BT_vuProtocole.Location = New System.Drawing.Point(346, 24)
        Me.BT_vuProtocole.Name = "BT_vuProtocole"
        Me.BT_vuProtocole.Size = New System.Drawing.Size(38, 28)
        Me.BT_vuProtocole.TabIndex = 1
        '
        'CBprotocoles
        '
        Me.CBprotocoles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBprotocoles.DropDownWidth = 310
        Me.CBprotocoles.Location = New System.Drawing.Point(10, 27)
        Me.CBprotocoles.MaxDropDownItems = 25
        Me.CBprotocoles.Name = "CBprotocoles"
        Me.CBprotocoles.Size = New System.Drawing.Size(326, 24)
        Me.CBprotocoles.TabIndex = 0
        '
        'Form_REGIE
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(818, 418)
        Me.Controls.Add(Me.GBProtocoles)
        Me.Controls.Add(Me.CBcom)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GBVERM)
        Me.Controls.Add(Me.GBVacc)
        Me.Controls.Add(Me.CB_parage)
        Me.Controls.Add(Me.GroupBoxMedi)
        Me.Controls.Add(Me.DTDate)
        Me.Controls.Add(Me.LB_date)
        Me.Controls.Add(Me.LB_COM)
        Me.Controls.Add(Me.BT_Annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.CB_Ecornage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_REGIE"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrée d'action de régie"
        Me.GroupBoxMedi.ResumeLayout(False)
        Me.GBVacc.ResumeLayout(False)
        Me.GBVERM.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GBProtocoles.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_Annuler As System.Windows.Forms.Button
    Friend WithEvents LB_COM As System.Windows.Forms.Label
    Friend WithEvents LB_date As System.Windows.Forms.Label
    Friend WithEvents DTDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents TBdose1 As System.Windows.Forms.TextBox
    Friend WithEvents CBProd1 As System.Windows.Forms.ComboBox
    Friend WithEvents CBvoie1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CBvoie2 As System.Windows.Forms.ComboBox
    Friend WithEvents CBProd2 As System.Windows.Forms.ComboBox
    Friend WithEvents TBdose2 As System.Windows.Forms.TextBox
    Friend WithEvents CBvoie3 As System.Windows.Forms.ComboBox
    Friend WithEvents CBProd3 As System.Windows.Forms.ComboBox
    Friend WithEvents TBdose3 As System.Windows.Forms.TextBox
    Friend WithEvents CB_Ecornage As System.Windows.Forms.CheckBox
    Friend WithEvents CB_parage As System.Windows.Forms.CheckBox
    Friend WithEvents GBVacc As System.Windows.Forms.GroupBox
    Friend WithEvents CBVacc As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxMedi As System.Windows.Forms.GroupBox
    Friend WithEvents GBVERM As System.Windows.Forms.GroupBox
    Friend WithEvents CBVerm As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CBVitam As System.Windows.Forms.ComboBox
    Friend WithEvents CBcom As System.Windows.Forms.ComboBox
    Friend WithEvents GBProtocoles As System.Windows.Forms.GroupBox
    Friend WithEvents BT_vuProtocole As System.Windows.Forms.Button
    Friend WithEvents CBprotocoles As System.Windows.Forms.ComboBox
End Class
