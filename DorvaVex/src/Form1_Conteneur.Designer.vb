Option Strict Off
Option Explicit On
Partial Class Form1_Conteneur
#Region "Code généré par le Concepteur Windows Form "

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents WebPanel As System.Windows.Forms.Panel
    Friend WithEvents WebBrowser As AxSHDocVw.AxWebBrowser
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents BT_WEB_Next As System.Windows.Forms.Button
    Friend WithEvents Bt_Web_Prev As System.Windows.Forms.Button
    Friend WithEvents BT_web As System.Windows.Forms.Button
    Friend WithEvents TB_URL As System.Windows.Forms.TextBox
    Friend WithEvents CBwebRace As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents CB_SiteWeb As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents BTImpSommaire As System.Windows.Forms.Button
    Friend WithEvents PADossier As System.Windows.Forms.Panel
    Friend WithEvents PBDossier As System.Windows.Forms.PictureBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents IL_boutonsMenu As System.Windows.Forms.ImageList
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    Private components As System.ComponentModel.IContainer 'requis pour designer Win

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (components IsNot Nothing) Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)

    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1_Conteneur))
        Me.WebPanel = New System.Windows.Forms.Panel
        Me.WebBrowser = New AxSHDocVw.AxWebBrowser
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.BT_WEB_Next = New System.Windows.Forms.Button
        Me.Bt_Web_Prev = New System.Windows.Forms.Button
        Me.BT_web = New System.Windows.Forms.Button
        Me.TB_URL = New System.Windows.Forms.TextBox
        Me.CBwebRace = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.CB_SiteWeb = New System.Windows.Forms.ComboBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Panel20 = New System.Windows.Forms.Panel
        Me.BTImpSommaire = New System.Windows.Forms.Button
        Me.PADossier = New System.Windows.Forms.Panel
        Me.PBDossier = New System.Windows.Forms.PictureBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.IL_boutonsMenu = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.WebPanel.SuspendLayout()
        CType(Me.WebBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.PADossier.SuspendLayout()
        Me.SuspendLayout()
        '
        'WebPanel
        '
        Me.WebPanel.Controls.Add(Me.WebBrowser)
        Me.WebPanel.Controls.Add(Me.Panel7)
        Me.WebPanel.DockPadding.Bottom = 3
        Me.WebPanel.DockPadding.Left = 1
        Me.WebPanel.DockPadding.Right = 1
        Me.WebPanel.Location = New System.Drawing.Point(24, 16)
        Me.WebPanel.Name = "WebPanel"
        Me.WebPanel.Size = New System.Drawing.Size(560, 408)
        Me.WebPanel.TabIndex = 3
        '
        'WebBrowser
        '
        Me.WebBrowser.ContainingControl = Me
        Me.WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser.Enabled = True
        Me.HelpProvider1.SetHelpKeyword(Me.WebBrowser, "INTERNET")
        Me.HelpProvider1.SetHelpNavigator(Me.WebBrowser, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.WebBrowser, "INTERNET")
        Me.WebBrowser.Location = New System.Drawing.Point(1, 63)
        Me.WebBrowser.OcxState = CType(resources.GetObject("WebBrowser.OcxState"), System.Windows.Forms.AxHost.State)
        Me.HelpProvider1.SetShowHelp(Me.WebBrowser, True)
        Me.WebBrowser.Size = New System.Drawing.Size(558, 342)
        Me.WebBrowser.TabIndex = 3
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.BT_WEB_Next)
        Me.Panel7.Controls.Add(Me.Bt_Web_Prev)
        Me.Panel7.Controls.Add(Me.BT_web)
        Me.Panel7.Controls.Add(Me.TB_URL)
        Me.Panel7.Controls.Add(Me.CBwebRace)
        Me.Panel7.Controls.Add(Me.Label32)
        Me.Panel7.Controls.Add(Me.CB_SiteWeb)
        Me.Panel7.Controls.Add(Me.Label31)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.DockPadding.Bottom = 8
        Me.HelpProvider1.SetHelpKeyword(Me.Panel7, "INTERNET")
        Me.HelpProvider1.SetHelpNavigator(Me.Panel7, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.Panel7, "INTERNET")
        Me.Panel7.Location = New System.Drawing.Point(1, 0)
        Me.Panel7.Name = "Panel7"
        Me.HelpProvider1.SetShowHelp(Me.Panel7, True)
        Me.Panel7.Size = New System.Drawing.Size(558, 63)
        Me.Panel7.TabIndex = 2
        '
        'BT_WEB_Next
        '
        Me.BT_WEB_Next.BackColor = System.Drawing.Color.White
        Me.BT_WEB_Next.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.BT_WEB_Next, "INTERNET")
        Me.HelpProvider1.SetHelpNavigator(Me.BT_WEB_Next, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BT_WEB_Next, "INTERNET")
        Me.BT_WEB_Next.Location = New System.Drawing.Point(448, 8)
        Me.BT_WEB_Next.Name = "BT_WEB_Next"
        Me.HelpProvider1.SetShowHelp(Me.BT_WEB_Next, True)
        Me.BT_WEB_Next.Size = New System.Drawing.Size(100, 22)
        Me.BT_WEB_Next.TabIndex = 8
        Me.BT_WEB_Next.Text = "Suivant"
        '
        'Bt_Web_Prev
        '
        Me.Bt_Web_Prev.BackColor = System.Drawing.Color.White
        Me.Bt_Web_Prev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.Bt_Web_Prev, "INTERNET")
        Me.HelpProvider1.SetHelpNavigator(Me.Bt_Web_Prev, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.Bt_Web_Prev, "INTERNET")
        Me.Bt_Web_Prev.Location = New System.Drawing.Point(400, 0)
        Me.Bt_Web_Prev.Name = "Bt_Web_Prev"
        Me.HelpProvider1.SetShowHelp(Me.Bt_Web_Prev, True)
        Me.Bt_Web_Prev.Size = New System.Drawing.Size(100, 22)
        Me.Bt_Web_Prev.TabIndex = 7
        Me.Bt_Web_Prev.Text = "Précédent"
        '
        'BT_web
        '
        Me.BT_web.BackColor = System.Drawing.Color.White
        Me.BT_web.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpProvider1.SetHelpKeyword(Me.BT_web, "INTERNET")
        Me.HelpProvider1.SetHelpNavigator(Me.BT_web, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.BT_web, "INTERNET")
        Me.BT_web.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BT_web.Location = New System.Drawing.Point(368, 8)
        Me.BT_web.Name = "BT_web"
        Me.HelpProvider1.SetShowHelp(Me.BT_web, True)
        Me.BT_web.Size = New System.Drawing.Size(100, 22)
        Me.BT_web.TabIndex = 1
        Me.BT_web.Text = "Navigateur ext."
        '
        'TB_URL
        '
        Me.TB_URL.BackColor = System.Drawing.Color.White
        Me.TB_URL.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TB_URL.ForeColor = System.Drawing.Color.Black
        Me.HelpProvider1.SetHelpKeyword(Me.TB_URL, "INTERNET")
        Me.HelpProvider1.SetHelpNavigator(Me.TB_URL, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.TB_URL, "INTERNET")
        Me.TB_URL.Location = New System.Drawing.Point(0, 35)
        Me.TB_URL.Name = "TB_URL"
        Me.HelpProvider1.SetShowHelp(Me.TB_URL, True)
        Me.TB_URL.Size = New System.Drawing.Size(558, 20)
        Me.TB_URL.TabIndex = 6
        Me.TB_URL.Text = ""
        '
        'CBwebRace
        '
        Me.CBwebRace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider1.SetHelpKeyword(Me.CBwebRace, "INTERNET")
        Me.HelpProvider1.SetHelpNavigator(Me.CBwebRace, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.CBwebRace, "INTERNET")
        Me.CBwebRace.Items.AddRange(New Object() {"AY", "BS", "CN", "GU", "HO", "JE", "MS", "NR"})
        Me.CBwebRace.Location = New System.Drawing.Point(273, 6)
        Me.CBwebRace.Name = "CBwebRace"
        Me.HelpProvider1.SetShowHelp(Me.CBwebRace, True)
        Me.CBwebRace.Size = New System.Drawing.Size(56, 21)
        Me.CBwebRace.TabIndex = 4
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(235, 10)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(80, 16)
        Me.Label32.TabIndex = 5
        Me.Label32.Text = "Race"
        '
        'CB_SiteWeb
        '
        Me.CB_SiteWeb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider1.SetHelpKeyword(Me.CB_SiteWeb, "INTERNET")
        Me.HelpProvider1.SetHelpNavigator(Me.CB_SiteWeb, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.CB_SiteWeb, "INTERNET")
        Me.CB_SiteWeb.Items.AddRange(New Object() {"Réseau laitier canadien", "Holstein Canada", "Journal DSALP"})
        Me.CB_SiteWeb.Location = New System.Drawing.Point(66, 5)
        Me.CB_SiteWeb.Name = "CB_SiteWeb"
        Me.HelpProvider1.SetShowHelp(Me.CB_SiteWeb, True)
        Me.CB_SiteWeb.Size = New System.Drawing.Size(158, 21)
        Me.CB_SiteWeb.TabIndex = 2
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(0, 10)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(80, 16)
        Me.Label31.TabIndex = 3
        Me.Label31.Text = "Site Internet"
        '
        'Panel20
        '
        Me.Panel20.BackColor = System.Drawing.Color.Transparent
        Me.Panel20.Controls.Add(Me.BTImpSommaire)
        Me.Panel20.Controls.Add(Me.PADossier)
        Me.Panel20.Controls.Add(Me.Label19)
        Me.Panel20.DockPadding.All = 8
        Me.Panel20.Location = New System.Drawing.Point(608, 24)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(806, 140)
        Me.Panel20.TabIndex = 4
        '
        'BTImpSommaire
        '
        Me.BTImpSommaire.BackColor = System.Drawing.Color.White
        Me.BTImpSommaire.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTImpSommaire.Location = New System.Drawing.Point(184, 0)
        Me.BTImpSommaire.Name = "BTImpSommaire"
        Me.BTImpSommaire.Size = New System.Drawing.Size(100, 22)
        Me.BTImpSommaire.TabIndex = 2
        Me.BTImpSommaire.Text = "Imprimer"
        '
        'PADossier
        '
        Me.PADossier.AutoScroll = True
        Me.PADossier.BackColor = System.Drawing.Color.Silver
        Me.PADossier.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PADossier.Controls.Add(Me.PBDossier)
        Me.PADossier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PADossier.Location = New System.Drawing.Point(8, 23)
        Me.PADossier.Name = "PADossier"
        Me.PADossier.Size = New System.Drawing.Size(790, 109)
        Me.PADossier.TabIndex = 0
        '
        'PBDossier
        '
        Me.PBDossier.BackColor = System.Drawing.Color.White
        Me.PBDossier.Image = CType(resources.GetObject("PBDossier.Image"), System.Drawing.Image)
        Me.PBDossier.Location = New System.Drawing.Point(4, 4)
        Me.PBDossier.Name = "PBDossier"
        Me.PBDossier.Size = New System.Drawing.Size(748, 1010)
        Me.PBDossier.TabIndex = 7
        Me.PBDossier.TabStop = False
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.SteelBlue
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label19.Location = New System.Drawing.Point(8, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(790, 15)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Dossier général"
        '
        'IL_boutonsMenu
        '
        Me.IL_boutonsMenu.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.IL_boutonsMenu.ImageSize = New System.Drawing.Size(76, 76)
        Me.IL_boutonsMenu.ImageStream = CType(resources.GetObject("IL_boutonsMenu.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IL_boutonsMenu.TransparentColor = System.Drawing.Color.Transparent
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\DorvaVex\aide\aide.chm"
        '
        'Form1_Conteneur
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(959, 448)
        Me.Controls.Add(Me.Panel20)
        Me.Controls.Add(Me.WebPanel)
        Me.Name = "Form1_Conteneur"
        Me.Text = "Form1_Conteneur"
        Me.WebPanel.ResumeLayout(False)
        CType(Me.WebBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel20.ResumeLayout(False)
        Me.PADossier.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
