Option Strict Off
Option Explicit On
Partial Class FormRapp
    Inherits System.Windows.Forms.Form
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
	Friend WithEvents PARapp As System.Windows.Forms.Panel
	Friend WithEvents PaRappClient As System.Windows.Forms.Panel
    Friend WithEvents PBRApp As System.Windows.Forms.PictureBox
    Friend WithEvents SplitterRapp As System.Windows.Forms.Splitter
    Friend WithEvents PaRAppTop As System.Windows.Forms.Panel
    Friend WithEvents BT_XML As System.Windows.Forms.Button
    Friend WithEvents GBDate As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents DTDateRapp As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTDateRapFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents PBRappTitre As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents BTImpRapp As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CBPagesRAPP As System.Windows.Forms.ComboBox
    Friend WithEvents LBRapp As System.Windows.Forms.ListBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
#End Region
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormRapp))
        Me.PARapp = New System.Windows.Forms.Panel
        Me.PaRappClient = New System.Windows.Forms.Panel
        Me.PBRApp = New System.Windows.Forms.PictureBox
        Me.SplitterRapp = New System.Windows.Forms.Splitter
        Me.PaRAppTop = New System.Windows.Forms.Panel
        Me.BT_XML = New System.Windows.Forms.Button
        Me.GBDate = New System.Windows.Forms.GroupBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.DTDateRapp = New System.Windows.Forms.DateTimePicker
        Me.DTDateRapFin = New System.Windows.Forms.DateTimePicker
        Me.Label26 = New System.Windows.Forms.Label
        Me.PBRappTitre = New System.Windows.Forms.PictureBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.BTImpRapp = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.CBPagesRAPP = New System.Windows.Forms.ComboBox
        Me.LBRapp = New System.Windows.Forms.ListBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.PARapp.SuspendLayout()
        Me.PaRappClient.SuspendLayout()
        Me.PaRAppTop.SuspendLayout()
        Me.GBDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'PARapp
        '
        Me.PARapp.BackColor = System.Drawing.Color.Transparent
        Me.PARapp.Controls.Add(Me.PaRappClient)
        Me.PARapp.Controls.Add(Me.SplitterRapp)
        Me.PARapp.Controls.Add(Me.PaRAppTop)
        Me.PARapp.Location = New System.Drawing.Point(8, 24)
        Me.PARapp.Name = "PARapp"
        Me.PARapp.Size = New System.Drawing.Size(696, 320)
        Me.PARapp.TabIndex = 1
        '
        'PaRappClient
        '
        Me.PaRappClient.AutoScroll = True
        Me.PaRappClient.AutoScrollMargin = New System.Drawing.Size(8, 8)
        Me.PaRappClient.BackColor = System.Drawing.Color.Silver
        Me.PaRappClient.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PaRappClient.Controls.Add(Me.PBRApp)
        Me.PaRappClient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpKeyword(Me.PaRappClient, "Rapports")
        Me.HelpProvider1.SetHelpNavigator(Me.PaRappClient, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.PaRappClient, "Rapports")
        Me.PaRappClient.Location = New System.Drawing.Point(0, 133)
        Me.PaRappClient.Name = "PaRappClient"
        Me.HelpProvider1.SetShowHelp(Me.PaRappClient, True)
        Me.PaRappClient.Size = New System.Drawing.Size(696, 187)
        Me.PaRappClient.TabIndex = 3
        '
        'PBRApp
        '
        Me.PBRApp.BackColor = System.Drawing.Color.White
        Me.PBRApp.Image = CType(resources.GetObject("PBRApp.Image"), System.Drawing.Image)
        Me.PBRApp.Location = New System.Drawing.Point(8, 8)
        Me.PBRApp.Name = "PBRApp"
        Me.PBRApp.Size = New System.Drawing.Size(748, 1010)
        Me.PBRApp.TabIndex = 0
        Me.PBRApp.TabStop = False
        '
        'SplitterRapp
        '
        Me.SplitterRapp.BackColor = System.Drawing.Color.SteelBlue
        Me.SplitterRapp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitterRapp.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitterRapp.Location = New System.Drawing.Point(0, 128)
        Me.SplitterRapp.Name = "SplitterRapp"
        Me.SplitterRapp.Size = New System.Drawing.Size(696, 5)
        Me.SplitterRapp.TabIndex = 2
        Me.SplitterRapp.TabStop = False
        '
        'PaRAppTop
        '
        Me.PaRAppTop.BackColor = System.Drawing.Color.Transparent
        Me.PaRAppTop.Controls.Add(Me.BT_XML)
        Me.PaRAppTop.Controls.Add(Me.GBDate)
        Me.PaRAppTop.Controls.Add(Me.PBRappTitre)
        Me.PaRAppTop.Controls.Add(Me.Label11)
        Me.PaRAppTop.Controls.Add(Me.BTImpRapp)
        Me.PaRAppTop.Controls.Add(Me.Label9)
        Me.PaRAppTop.Controls.Add(Me.CBPagesRAPP)
        Me.PaRAppTop.Controls.Add(Me.LBRapp)
        Me.PaRAppTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.HelpProvider1.SetHelpKeyword(Me.PaRAppTop, "Rapports")
        Me.HelpProvider1.SetHelpNavigator(Me.PaRAppTop, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.PaRAppTop, "Rapports")
        Me.PaRAppTop.Location = New System.Drawing.Point(0, 0)
        Me.PaRAppTop.Name = "PaRAppTop"
        Me.HelpProvider1.SetShowHelp(Me.PaRAppTop, True)
        Me.PaRAppTop.Size = New System.Drawing.Size(696, 128)
        Me.PaRAppTop.TabIndex = 1
        '
        'BT_XML
        '
        Me.BT_XML.BackColor = System.Drawing.Color.White
        Me.BT_XML.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.BT_XML, "REGISTRE_VALACTA")
        Me.HelpProvider1.SetHelpNavigator(Me.BT_XML, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BT_XML, "REGISTRE_VALACTA")
        Me.BT_XML.Location = New System.Drawing.Point(584, 32)
        Me.BT_XML.Name = "BT_XML"
        Me.HelpProvider1.SetShowHelp(Me.BT_XML, True)
        Me.BT_XML.Size = New System.Drawing.Size(100, 22)
        Me.BT_XML.TabIndex = 22
        Me.BT_XML.Text = "Format XML"
        '
        'GBDate
        '
        Me.GBDate.Controls.Add(Me.Label25)
        Me.GBDate.Controls.Add(Me.DTDateRapp)
        Me.GBDate.Controls.Add(Me.DTDateRapFin)
        Me.GBDate.Controls.Add(Me.Label26)
        Me.GBDate.Location = New System.Drawing.Point(391, 45)
        Me.GBDate.Name = "GBDate"
        Me.GBDate.Size = New System.Drawing.Size(176, 56)
        Me.GBDate.TabIndex = 21
        Me.GBDate.TabStop = False
        Me.GBDate.Visible = False
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(3, 11)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(72, 16)
        Me.Label25.TabIndex = 18
        Me.Label25.Text = "Date debut"
        '
        'DTDateRapp
        '
        Me.DTDateRapp.CustomFormat = "dd-MM-yyyy"
        Me.DTDateRapp.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HelpProvider1.SetHelpKeyword(Me.DTDateRapp, "REGISTRE_VALACTA")
        Me.HelpProvider1.SetHelpNavigator(Me.DTDateRapp, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.DTDateRapp, "Date pour REGISTRE VALACTA")
        Me.DTDateRapp.Location = New System.Drawing.Point(5, 28)
        Me.DTDateRapp.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
        Me.DTDateRapp.Name = "DTDateRapp"
        Me.HelpProvider1.SetShowHelp(Me.DTDateRapp, True)
        Me.DTDateRapp.Size = New System.Drawing.Size(80, 20)
        Me.DTDateRapp.TabIndex = 17
        '
        'DTDateRapFin
        '
        Me.DTDateRapFin.CustomFormat = "dd-MM-yyyy"
        Me.DTDateRapFin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HelpProvider1.SetHelpKeyword(Me.DTDateRapFin, "REGISTRE_VALACTA")
        Me.HelpProvider1.SetHelpString(Me.DTDateRapFin, "REGISTRE_VALACTA")
        Me.DTDateRapFin.Location = New System.Drawing.Point(89, 27)
        Me.DTDateRapFin.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
        Me.DTDateRapFin.Name = "DTDateRapFin"
        Me.HelpProvider1.SetShowHelp(Me.DTDateRapFin, True)
        Me.DTDateRapFin.Size = New System.Drawing.Size(80, 20)
        Me.DTDateRapFin.TabIndex = 19
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(90, 9)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 16)
        Me.Label26.TabIndex = 20
        Me.Label26.Text = "Date fin"
        '
        'PBRappTitre
        '
        Me.PBRappTitre.BackColor = System.Drawing.Color.White
        Me.PBRappTitre.Image = CType(resources.GetObject("PBRappTitre.Image"), System.Drawing.Image)
        Me.PBRappTitre.Location = New System.Drawing.Point(10, 108)
        Me.PBRappTitre.Name = "PBRappTitre"
        Me.PBRappTitre.Size = New System.Drawing.Size(748, 15)
        Me.PBRappTitre.TabIndex = 16
        Me.PBRappTitre.TabStop = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(192, 13)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Liste des rapports"
        '
        'BTImpRapp
        '
        Me.BTImpRapp.BackColor = System.Drawing.Color.White
        Me.BTImpRapp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.BTImpRapp, "Rapports")
        Me.HelpProvider1.SetHelpNavigator(Me.BTImpRapp, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BTImpRapp, "Rapports")
        Me.BTImpRapp.Location = New System.Drawing.Point(528, 16)
        Me.BTImpRapp.Name = "BTImpRapp"
        Me.HelpProvider1.SetShowHelp(Me.BTImpRapp, True)
        Me.BTImpRapp.Size = New System.Drawing.Size(100, 22)
        Me.BTImpRapp.TabIndex = 12
        Me.BTImpRapp.Text = "Imprimer"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(392, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 16)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Page "
        '
        'CBPagesRAPP
        '
        Me.CBPagesRAPP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBPagesRAPP.Enabled = False
        Me.HelpProvider1.SetHelpKeyword(Me.CBPagesRAPP, "Rapports")
        Me.HelpProvider1.SetHelpNavigator(Me.CBPagesRAPP, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.CBPagesRAPP, "Rapports")
        Me.CBPagesRAPP.Items.AddRange(New Object() {"0"})
        Me.CBPagesRAPP.Location = New System.Drawing.Point(392, 24)
        Me.CBPagesRAPP.MaxDropDownItems = 25
        Me.CBPagesRAPP.Name = "CBPagesRAPP"
        Me.HelpProvider1.SetShowHelp(Me.CBPagesRAPP, True)
        Me.CBPagesRAPP.Size = New System.Drawing.Size(96, 21)
        Me.CBPagesRAPP.TabIndex = 10
        '
        'LBRapp
        '
        Me.LBRapp.BackColor = System.Drawing.Color.Silver
        Me.LBRapp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBRapp.ForeColor = System.Drawing.Color.SteelBlue
        Me.HelpProvider1.SetHelpKeyword(Me.LBRapp, "Rapports")
        Me.HelpProvider1.SetHelpNavigator(Me.LBRapp, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.LBRapp, "Rapports")
        Me.LBRapp.Items.AddRange(New Object() {"CalendrierChaleurTaure", "CalendrierChaleurVache", "Registre Valacta", "Tous les animaux", "Animaux éliminés", "Animaux actifs"})
        Me.LBRapp.Location = New System.Drawing.Point(8, 18)
        Me.LBRapp.Name = "LBRapp"
        Me.HelpProvider1.SetShowHelp(Me.LBRapp, True)
        Me.LBRapp.Size = New System.Drawing.Size(376, 82)
        Me.LBRapp.TabIndex = 9
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\DorvaVex\aide\aide.chm"
        '
        'FormRapp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(719, 368)
        Me.Controls.Add(Me.PARapp)
        Me.Name = "FormRapp"
        Me.Text = "FormRapp"
        Me.PARapp.ResumeLayout(False)
        Me.PaRappClient.ResumeLayout(False)
        Me.PaRAppTop.ResumeLayout(False)
        Me.GBDate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
