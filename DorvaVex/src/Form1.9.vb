Imports VB = Microsoft.VisualBasic
Imports ClasseDSA
Imports AxVISMLib.AxVista
Imports ClassText.Text
Imports Util.FileManagement
Imports RentaRen
Imports AbaleZipLibrary
Imports System.Data.OleDb
Imports System.Math
Imports System.Threading.Thread
Imports RentaRen.Util

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        '
        'CBElimines
        '
        Me.CBElimines.Size = New System.Drawing.Size(192, 16)
        Me.CBElimines.TabIndex = 2
        Me.CBElimines.Text = "Afficher tous les éliminés."
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Panel14)
        Me.Panel10.Controls.Add(Me.Label3)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(150, 48)
        Me.Panel10.TabIndex = 5
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.Color.Transparent
        Me.Panel14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel14.Controls.Add(Me.CBLookFor)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel14.Location = New System.Drawing.Point(0, 0)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(150, 30)
        Me.Panel14.TabIndex = 2
        '
        'CBLookFor
        '
        Me.CBLookFor.BackColor = System.Drawing.SystemColors.Info
        Me.CBLookFor.ContextMenu = Me.ContextMenu1
        Me.CBLookFor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CBLookFor.DropDownWidth = 150
        Me.CBLookFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpKeyword(Me.CBLookFor, "Roulette de regie")
        Me.HelpProvider1.SetHelpNavigator(Me.CBLookFor, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me.CBLookFor, "Roulette de regie")
        Me.CBLookFor.Location = New System.Drawing.Point(0, 0)
        Me.CBLookFor.MaxDropDownItems = 35
        Me.CBLookFor.Name = "CBLookFor"
        Me.HelpProvider1.SetShowHelp(Me.CBLookFor, True)
        Me.CBLookFor.Size = New System.Drawing.Size(148, 21)
        Me.CBLookFor.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label3.Location = New System.Drawing.Point(0, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 18)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Liste des animaux"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.Splitter2)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(85, 28)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(835, 624)
        Me.Panel3.TabIndex = 7
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.TabControl1)
        Me.Panel6.Controls.Add(Me.LabelAucunAnimalSelectionne)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.DockPadding.All = 5
        Me.Panel6.Location = New System.Drawing.Point(155, 24)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(680, 600)
        Me.Panel6.TabIndex = 3
        '
        'LabelAucunAnimalSelectionne
        '
        Me.LabelAucunAnimalSelectionne.BackColor = System.Drawing.Color.White
        Me.LabelAucunAnimalSelectionne.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelAucunAnimalSelectionne.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAucunAnimalSelectionne.ForeColor = System.Drawing.Color.Red
        Me.LabelAucunAnimalSelectionne.Location = New System.Drawing.Point(40, 24)
        Me.LabelAucunAnimalSelectionne.Name = "LabelAucunAnimalSelectionne"
        Me.LabelAucunAnimalSelectionne.Size = New System.Drawing.Size(256, 32)
        Me.LabelAucunAnimalSelectionne.TabIndex = 7
        Me.LabelAucunAnimalSelectionne.Text = "Aucun animal n'est sélectionné."
        Me.LabelAucunAnimalSelectionne.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelAucunAnimalSelectionne.Visible = False
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.Color.SteelBlue
        Me.Splitter2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter2.Location = New System.Drawing.Point(150, 24)
        Me.Splitter2.MinExtra = 400
        Me.Splitter2.MinSize = 30
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(5, 600)
        Me.Splitter2.TabIndex = 2
        Me.Splitter2.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.DockPadding.All = 3
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(835, 24)
        Me.Panel4.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.SteelBlue
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.Window
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(829, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Écran"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\DorvaVex\aide\aide.chm"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(920, 652)
        Me.ContextMenu = Me.ContextMenu1
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.HelpButton = True
        Me.HelpProvider1.SetHelpKeyword(Me, "DSA Laitier Producteur")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpString(Me, "DSA Laitier Producteur")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "DSA-Laitier producteur"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TPRegie.ResumeLayout(False)
        Me.TCRegie.ResumeLayout(False)
        Me.TPRoulette.ResumeLayout(False)
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TPGrille.ResumeLayout(False)
        Me.PAGrille_Regie_TOP.ResumeLayout(False)
        Me.PA_GrilleRegie_top.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GBRegieStat.ResumeLayout(False)
        Me.GBRegie.ResumeLayout(False)
        Me.TPEntree.ResumeLayout(False)
        Me.PAEntre.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        Me.Panel18.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        CType(Me.DGProduction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel12.ResumeLayout(False)
        Me.PanelGraphIndividuel.ResumeLayout(False)
        Me.TPInven.ResumeLayout(False)
        Me.PAInven.ResumeLayout(False)
        Me.PaInvenClient.ResumeLayout(False)
        CType(Me.DGInven, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PAInvenTop.ResumeLayout(False)
        Me.GBInven.ResumeLayout(False)
        Me.TPGraph.ResumeLayout(False)
        Me.PAgraph.ResumeLayout(False)
        Me.TPRecher.ResumeLayout(False)
        Me.PARecher.ResumeLayout(False)
        Me.PARecherClient.ResumeLayout(False)
        CType(Me.DGRecherche, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PARecherTop.ResumeLayout(False)
        Me.GBfiltreREcher.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GBTexteRecherche.ResumeLayout(False)
        Me.GBDateDeRecherche.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.DGAnimaux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.PanelSousDGanimaux.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
