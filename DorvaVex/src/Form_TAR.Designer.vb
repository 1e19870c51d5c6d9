<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_TAR

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_TAR))
        Me.CB_TAR = New System.Windows.Forms.CheckBox
        Me.BT_OK = New System.Windows.Forms.Button
        Me.BT_Annuler = New System.Windows.Forms.Button
        Me.LB_COM = New System.Windows.Forms.Label
        Me.LB_date = New System.Windows.Forms.Label
        Me.DTDate = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.CB_INFM = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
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
        Me.Label5 = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.CBcom = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CB_TAR
        '
        Me.CB_TAR.Checked = True
        Me.CB_TAR.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.CB_TAR.Enabled = False
        Me.CB_TAR.Location = New System.Drawing.Point(16, 48)
        Me.CB_TAR.Name = "CB_TAR"
        Me.CB_TAR.Size = New System.Drawing.Size(128, 24)
        Me.CB_TAR.TabIndex = 1
        '
        'BT_OK
        '
        Me.BT_OK.BackColor = System.Drawing.Color.Transparent
        Me.BT_OK.Location = New System.Drawing.Point(100, 296)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.TabIndex = 4
        Me.BT_OK.Text = "&OK"
        '
        'BT_Annuler
        '
        Me.BT_Annuler.BackColor = System.Drawing.Color.Transparent
        Me.BT_Annuler.Location = New System.Drawing.Point(188, 296)
        Me.BT_Annuler.Name = "BT_Annuler"
        Me.BT_Annuler.TabIndex = 5
        Me.BT_Annuler.Text = "&Annuler"
        '
        'LB_COM
        '
        Me.LB_COM.BackColor = System.Drawing.Color.Transparent
        Me.LB_COM.Location = New System.Drawing.Point(16, 256)
        Me.LB_COM.Name = "LB_COM"
        Me.LB_COM.Size = New System.Drawing.Size(80, 16)
        Me.LB_COM.TabIndex = 5
        Me.LB_COM.Text = "Commentaire:"
        '
        'LB_date
        '
        Me.LB_date.BackColor = System.Drawing.Color.Transparent
        Me.LB_date.Location = New System.Drawing.Point(14, 11)
        Me.LB_date.Name = "LB_date"
        Me.LB_date.Size = New System.Drawing.Size(40, 16)
        Me.LB_date.TabIndex = 6
        Me.LB_date.Text = "Date"
        '
        'DTDate
        '
        Me.DTDate.CustomFormat = "dd-MM-yyyy"
        Me.DTDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTDate.Location = New System.Drawing.Point(45, 8)
        Me.DTDate.Name = "DTDate"
        Me.DTDate.Size = New System.Drawing.Size(80, 20)
        Me.DTDate.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(16, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Infusion mammaire:"
        '
        'CB_INFM
        '
        Me.CB_INFM.Location = New System.Drawing.Point(119, 83)
        Me.CB_INFM.MaxDropDownItems = 25
        Me.CB_INFM.Name = "CB_INFM"
        Me.CB_INFM.Size = New System.Drawing.Size(184, 21)
        Me.CB_INFM.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.CBvoie3)
        Me.GroupBox1.Controls.Add(Me.CBProd3)
        Me.GroupBox1.Controls.Add(Me.TBdose3)
        Me.GroupBox1.Controls.Add(Me.CBvoie2)
        Me.GroupBox1.Controls.Add(Me.CBProd2)
        Me.GroupBox1.Controls.Add(Me.TBdose2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.CBvoie1)
        Me.GroupBox1.Controls.Add(Me.CBProd1)
        Me.GroupBox1.Controls.Add(Me.TBdose1)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 125)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(328, 104)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Médicament"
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
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(32, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Tarissement"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\DorvaVex\aide\HTMLHELP\SOURCE\aideDorvaVexLaitier.chm"
        '
        'CBcom
        '
        Me.CBcom.DropDownWidth = 248
        Me.CBcom.Location = New System.Drawing.Point(96, 252)
        Me.CBcom.MaxDropDownItems = 25
        Me.CBcom.Name = "CBcom"
        Me.CBcom.Size = New System.Drawing.Size(248, 21)
        Me.CBcom.TabIndex = 3
        '
        'Form_TAR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(362, 335)
        Me.Controls.Add(Me.CBcom)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CB_INFM)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DTDate)
        Me.Controls.Add(Me.LB_date)
        Me.Controls.Add(Me.LB_COM)
        Me.Controls.Add(Me.BT_Annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.CB_TAR)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_TAR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrée d'un tarissement"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents CB_TAR As System.Windows.Forms.CheckBox
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_Annuler As System.Windows.Forms.Button
    Friend WithEvents LB_COM As System.Windows.Forms.Label
    Friend WithEvents LB_date As System.Windows.Forms.Label
    Friend WithEvents DTDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CB_INFM As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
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
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents CBcom As System.Windows.Forms.ComboBox
End Class
