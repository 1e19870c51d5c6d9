Partial Class FormReservoir
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents LaDate As System.Windows.Forms.Label
    Friend WithEvents LaLait As System.Windows.Forms.Label
    Friend WithEvents LaGras As System.Windows.Forms.Label
    Friend WithEvents LaProt As System.Windows.Forms.Label
    Friend WithEvents Lalact As System.Windows.Forms.Label
    Friend WithEvents LaCCS As System.Windows.Forms.Label
    Friend WithEvents LaBact As System.Windows.Forms.Label
    Friend WithEvents LaCru As System.Windows.Forms.Label
    Friend WithEvents LaPast As System.Windows.Forms.Label
    Friend WithEvents LaEMCA As System.Windows.Forms.Label
    Friend WithEvents TBDate As System.Windows.Forms.TextBox
    Friend WithEvents TBLait As System.Windows.Forms.TextBox
    Friend WithEvents TBGras As System.Windows.Forms.TextBox
    Friend WithEvents TBProteine As System.Windows.Forms.TextBox
    Friend WithEvents TBLactose As System.Windows.Forms.TextBox
    Friend WithEvents TBCCS As System.Windows.Forms.TextBox
    Friend WithEvents TBBactCru As System.Windows.Forms.TextBox
    Friend WithEvents TBBactPast As System.Windows.Forms.TextBox
    Friend WithEvents TBEMCA As System.Windows.Forms.TextBox
    Friend WithEvents DGReservoir As System.Windows.Forms.DataGrid
    Friend WithEvents BTAnnuler As System.Windows.Forms.Button
    Friend WithEvents BTSupprimer As System.Windows.Forms.Button
    Friend WithEvents BTEnregistrer As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormReservoir))
        Me.LaDate = New System.Windows.Forms.Label
        Me.LaLait = New System.Windows.Forms.Label
        Me.LaGras = New System.Windows.Forms.Label
        Me.LaProt = New System.Windows.Forms.Label
        Me.Lalact = New System.Windows.Forms.Label
        Me.LaCCS = New System.Windows.Forms.Label
        Me.LaBact = New System.Windows.Forms.Label
        Me.LaCru = New System.Windows.Forms.Label
        Me.LaPast = New System.Windows.Forms.Label
        Me.LaEMCA = New System.Windows.Forms.Label
        Me.TBDate = New System.Windows.Forms.TextBox
        Me.TBLait = New System.Windows.Forms.TextBox
        Me.TBGras = New System.Windows.Forms.TextBox
        Me.TBProteine = New System.Windows.Forms.TextBox
        Me.TBLactose = New System.Windows.Forms.TextBox
        Me.TBCCS = New System.Windows.Forms.TextBox
        Me.TBBactCru = New System.Windows.Forms.TextBox
        Me.TBBactPast = New System.Windows.Forms.TextBox
        Me.TBEMCA = New System.Windows.Forms.TextBox
        Me.DGReservoir = New System.Windows.Forms.DataGrid
        Me.BTAnnuler = New System.Windows.Forms.Button
        Me.BTEnregistrer = New System.Windows.Forms.Button
        Me.BTSupprimer = New System.Windows.Forms.Button
        CType(Me.DGReservoir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LaDate
        '
        Me.LaDate.BackColor = System.Drawing.Color.Transparent
        Me.LaDate.Location = New System.Drawing.Point(8, 8)
        Me.LaDate.Name = "LaDate"
        Me.LaDate.Size = New System.Drawing.Size(48, 16)
        Me.LaDate.TabIndex = 0
        Me.LaDate.Text = "Date"
        '
        'LaLait
        '
        Me.LaLait.BackColor = System.Drawing.Color.Transparent
        Me.LaLait.Location = New System.Drawing.Point(72, 8)
        Me.LaLait.Name = "LaLait"
        Me.LaLait.Size = New System.Drawing.Size(48, 16)
        Me.LaLait.TabIndex = 1
        Me.LaLait.Text = "Lait (L)"
        '
        'LaGras
        '
        Me.LaGras.BackColor = System.Drawing.Color.Transparent
        Me.LaGras.Location = New System.Drawing.Point(128, 8)
        Me.LaGras.Name = "LaGras"
        Me.LaGras.Size = New System.Drawing.Size(48, 16)
        Me.LaGras.TabIndex = 2
        Me.LaGras.Text = "Gras(%)"
        '
        'LaProt
        '
        Me.LaProt.BackColor = System.Drawing.Color.Transparent
        Me.LaProt.Location = New System.Drawing.Point(184, 8)
        Me.LaProt.Name = "LaProt"
        Me.LaProt.Size = New System.Drawing.Size(56, 16)
        Me.LaProt.TabIndex = 3
        Me.LaProt.Text = "Prot.(%)"
        '
        'Lalact
        '
        Me.Lalact.BackColor = System.Drawing.Color.Transparent
        Me.Lalact.Location = New System.Drawing.Point(240, 8)
        Me.Lalact.Name = "Lalact"
        Me.Lalact.Size = New System.Drawing.Size(56, 24)
        Me.Lalact.TabIndex = 4
        Me.Lalact.Text = "Lact.(%)"
        '
        'LaCCS
        '
        Me.LaCCS.BackColor = System.Drawing.Color.Transparent
        Me.LaCCS.Location = New System.Drawing.Point(296, 8)
        Me.LaCCS.Name = "LaCCS"
        Me.LaCCS.Size = New System.Drawing.Size(72, 16)
        Me.LaCCS.TabIndex = 5
        Me.LaCCS.Text = "CCS (*1000)"
        '
        'LaBact
        '
        Me.LaBact.BackColor = System.Drawing.Color.Transparent
        Me.LaBact.Location = New System.Drawing.Point(379, 8)
        Me.LaBact.Name = "LaBact"
        Me.LaBact.Size = New System.Drawing.Size(96, 16)
        Me.LaBact.TabIndex = 6
        Me.LaBact.Text = "Bactéries (*1000)"
        '
        'LaCru
        '
        Me.LaCru.BackColor = System.Drawing.Color.Transparent
        Me.LaCru.Location = New System.Drawing.Point(378, 27)
        Me.LaCru.Name = "LaCru"
        Me.LaCru.Size = New System.Drawing.Size(32, 16)
        Me.LaCru.TabIndex = 7
        Me.LaCru.Text = "Cru"
        '
        'LaPast
        '
        Me.LaPast.BackColor = System.Drawing.Color.Transparent
        Me.LaPast.Location = New System.Drawing.Point(432, 27)
        Me.LaPast.Name = "LaPast"
        Me.LaPast.Size = New System.Drawing.Size(48, 16)
        Me.LaPast.TabIndex = 8
        Me.LaPast.Text = "SNG/G"
        '
        'LaEMCA
        '
        Me.LaEMCA.BackColor = System.Drawing.Color.Transparent
        Me.LaEMCA.Location = New System.Drawing.Point(494, 8)
        Me.LaEMCA.Name = "LaEMCA"
        Me.LaEMCA.Size = New System.Drawing.Size(40, 16)
        Me.LaEMCA.TabIndex = 9
        Me.LaEMCA.Text = "EMCA"
        '
        'TBDate
        '
        Me.TBDate.Location = New System.Drawing.Point(8, 45)
        Me.TBDate.MaxLength = 10
        Me.TBDate.Name = "TBDate"
        Me.TBDate.Size = New System.Drawing.Size(64, 20)
        Me.TBDate.TabIndex = 0
        Me.TBDate.Text = ""
        '
        'TBLait
        '
        Me.TBLait.Location = New System.Drawing.Point(72, 45)
        Me.TBLait.Name = "TBLait"
        Me.TBLait.Size = New System.Drawing.Size(55, 20)
        Me.TBLait.TabIndex = 1
        Me.TBLait.Text = ""
        '
        'TBGras
        '
        Me.TBGras.Location = New System.Drawing.Point(128, 45)
        Me.TBGras.Name = "TBGras"
        Me.TBGras.Size = New System.Drawing.Size(55, 20)
        Me.TBGras.TabIndex = 2
        Me.TBGras.Text = ""
        '
        'TBProteine
        '
        Me.TBProteine.Location = New System.Drawing.Point(184, 45)
        Me.TBProteine.Name = "TBProteine"
        Me.TBProteine.Size = New System.Drawing.Size(55, 20)
        Me.TBProteine.TabIndex = 3
        Me.TBProteine.Text = ""
        '
        'TBLactose
        '
        Me.TBLactose.Location = New System.Drawing.Point(240, 45)
        Me.TBLactose.Name = "TBLactose"
        Me.TBLactose.Size = New System.Drawing.Size(55, 20)
        Me.TBLactose.TabIndex = 4
        Me.TBLactose.Text = ""
        '
        'TBCCS
        '
        Me.TBCCS.Location = New System.Drawing.Point(296, 45)
        Me.TBCCS.Name = "TBCCS"
        Me.TBCCS.Size = New System.Drawing.Size(80, 20)
        Me.TBCCS.TabIndex = 5
        Me.TBCCS.Text = ""
        '
        'TBBactCru
        '
        Me.TBBactCru.Location = New System.Drawing.Point(377, 45)
        Me.TBBactCru.Name = "TBBactCru"
        Me.TBBactCru.Size = New System.Drawing.Size(55, 20)
        Me.TBBactCru.TabIndex = 6
        Me.TBBactCru.Text = ""
        '
        'TBBactPast
        '
        Me.TBBactPast.Location = New System.Drawing.Point(432, 45)
        Me.TBBactPast.Name = "TBBactPast"
        Me.TBBactPast.Size = New System.Drawing.Size(55, 20)
        Me.TBBactPast.TabIndex = 7
        Me.TBBactPast.Text = ""
        '
        'TBEMCA
        '
        Me.TBEMCA.Location = New System.Drawing.Point(487, 45)
        Me.TBEMCA.Name = "TBEMCA"
        Me.TBEMCA.Size = New System.Drawing.Size(55, 20)
        Me.TBEMCA.TabIndex = 8
        Me.TBEMCA.Text = ""
        '
        'DGReservoir
        '
        Me.DGReservoir.AllowNavigation = False
        Me.DGReservoir.AllowSorting = False
        Me.DGReservoir.BackgroundColor = System.Drawing.Color.Silver
        Me.DGReservoir.CaptionVisible = False
        Me.DGReservoir.DataMember = ""
        Me.DGReservoir.GridLineColor = System.Drawing.SystemColors.ControlText
        Me.DGReservoir.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DGReservoir.Location = New System.Drawing.Point(8, 69)
        Me.DGReservoir.Name = "DGReservoir"
        Me.DGReservoir.ReadOnly = True
        Me.DGReservoir.RowHeadersVisible = False
        Me.DGReservoir.SelectionBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.DGReservoir.Size = New System.Drawing.Size(616, 419)
        Me.DGReservoir.TabIndex = 11
        '
        'BTAnnuler
        '
        Me.BTAnnuler.BackColor = System.Drawing.Color.Transparent
        Me.BTAnnuler.Location = New System.Drawing.Point(320, 497)
        Me.BTAnnuler.Name = "BTAnnuler"
        Me.BTAnnuler.Size = New System.Drawing.Size(72, 24)
        Me.BTAnnuler.TabIndex = 10
        Me.BTAnnuler.Text = "Fermer"
        '
        'BTEnregistrer
        '
        Me.BTEnregistrer.BackColor = System.Drawing.Color.Transparent
        Me.BTEnregistrer.Location = New System.Drawing.Point(552, 42)
        Me.BTEnregistrer.Name = "BTEnregistrer"
        Me.BTEnregistrer.Size = New System.Drawing.Size(72, 24)
        Me.BTEnregistrer.TabIndex = 9
        Me.BTEnregistrer.Text = "Enregistrer"
        '
        'BTSupprimer
        '
        Me.BTSupprimer.BackColor = System.Drawing.Color.Transparent
        Me.BTSupprimer.Location = New System.Drawing.Point(633, 41)
        Me.BTSupprimer.Name = "BTSupprimer"
        Me.BTSupprimer.Size = New System.Drawing.Size(72, 24)
        Me.BTSupprimer.TabIndex = 12
        Me.BTSupprimer.Text = "Supprimer"
        '
        'FormReservoir
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(714, 530)
        Me.Controls.Add(Me.BTSupprimer)
        Me.Controls.Add(Me.BTEnregistrer)
        Me.Controls.Add(Me.BTAnnuler)
        Me.Controls.Add(Me.DGReservoir)
        Me.Controls.Add(Me.TBEMCA)
        Me.Controls.Add(Me.TBBactPast)
        Me.Controls.Add(Me.TBBactCru)
        Me.Controls.Add(Me.TBCCS)
        Me.Controls.Add(Me.TBLactose)
        Me.Controls.Add(Me.TBProteine)
        Me.Controls.Add(Me.TBGras)
        Me.Controls.Add(Me.TBLait)
        Me.Controls.Add(Me.TBDate)
        Me.Controls.Add(Me.LaEMCA)
        Me.Controls.Add(Me.LaPast)
        Me.Controls.Add(Me.LaCru)
        Me.Controls.Add(Me.LaBact)
        Me.Controls.Add(Me.LaCCS)
        Me.Controls.Add(Me.Lalact)
        Me.Controls.Add(Me.LaProt)
        Me.Controls.Add(Me.LaGras)
        Me.Controls.Add(Me.LaLait)
        Me.Controls.Add(Me.LaDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormReservoir"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrée du réservoir"
        CType(Me.DGReservoir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
