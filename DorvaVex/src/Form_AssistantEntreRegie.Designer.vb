Partial Class Form_AssistantEntreRegie
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BTAnuler As System.Windows.Forms.Button
    Friend WithEvents BT_enregistrer As System.Windows.Forms.Button
    Friend WithEvents CLB_Combine As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents Tab As System.Windows.Forms.TabPage
    Friend WithEvents RE As System.Windows.Forms.TabPage
    Friend WithEvents PanelCH As System.Windows.Forms.Panel
    Friend WithEvents PanelRE As System.Windows.Forms.Panel
    Friend WithEvents RadioButton_SPO As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton_CHAL As System.Windows.Forms.RadioButton
    Friend WithEvents GBChal As System.Windows.Forms.GroupBox
    Friend WithEvents Ckbpus As System.Windows.Forms.CheckBox
    Friend WithEvents CkBECMU As System.Windows.Forms.CheckBox
    Friend WithEvents TBSPO As System.Windows.Forms.TextBox
    Friend WithEvents CkBSPO As System.Windows.Forms.CheckBox
    Friend WithEvents CB_DateChal As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TBDate As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TB_CodeAentrer As System.Windows.Forms.TextBox
    Friend WithEvents TB_detail As System.Windows.Forms.TextBox
    Friend WithEvents LaBelDAte As System.Windows.Forms.Label
    Friend WithEvents CheckBox_RX_Annuler As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox_REGIE As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GBTaureaux As System.Windows.Forms.GroupBox
    Friend WithEvents RBInsimination As System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label4 = New System.Windows.Forms.Label
        Me.BTAnuler = New System.Windows.Forms.Button
        Me.BT_enregistrer = New System.Windows.Forms.Button
        Me.CLB_Combine = New System.Windows.Forms.CheckedListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.RE = New System.Windows.Forms.TabPage
        Me.PanelRE = New System.Windows.Forms.Panel
        Me.CheckBox_RX_Annuler = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TB_detail = New System.Windows.Forms.TextBox
        Me.TB_CodeAentrer = New System.Windows.Forms.TextBox
        Me.LaBelDAte = New System.Windows.Forms.Label
        Me.TBDate = New System.Windows.Forms.TextBox
        Me.Tab = New System.Windows.Forms.TabPage
        Me.PanelCH = New System.Windows.Forms.Panel
        Me.RBInsimination = New System.Windows.Forms.RadioButton
        Me.GBTaureaux = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CB_DateChal = New System.Windows.Forms.ComboBox
        Me.RadioButton_CHAL = New System.Windows.Forms.RadioButton
        Me.RadioButton_SPO = New System.Windows.Forms.RadioButton
        Me.GBChal = New System.Windows.Forms.GroupBox
        Me.Ckbpus = New System.Windows.Forms.CheckBox
        Me.CkBECMU = New System.Windows.Forms.CheckBox
        Me.TBSPO = New System.Windows.Forms.TextBox
        Me.CkBSPO = New System.Windows.Forms.CheckBox
        Me.GroupBox_REGIE = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TabControl.SuspendLayout()
        Me.RE.SuspendLayout()
        Me.PanelRE.SuspendLayout()
        Me.Tab.SuspendLayout()
        Me.PanelCH.SuspendLayout()
        Me.GBChal.SuspendLayout()
        Me.GroupBox_REGIE.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.SteelBlue
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(1, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(592, 23)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Entrée de régie pour :  "
        '
        'BTAnuler
        '
        Me.BTAnuler.Location = New System.Drawing.Point(300, 483)
        Me.BTAnuler.Name = "BTAnuler"
        Me.BTAnuler.Size = New System.Drawing.Size(80, 24)
        Me.BTAnuler.TabIndex = 4
        Me.BTAnuler.Text = "Annuler"
        '
        'BT_enregistrer
        '
        Me.BT_enregistrer.Location = New System.Drawing.Point(209, 483)
        Me.BT_enregistrer.Name = "BT_enregistrer"
        Me.BT_enregistrer.Size = New System.Drawing.Size(80, 24)
        Me.BT_enregistrer.TabIndex = 3
        Me.BT_enregistrer.Text = "Enregistrer"
        '
        'CLB_Combine
        '
        Me.CLB_Combine.CheckOnClick = True
        Me.CLB_Combine.Location = New System.Drawing.Point(8, 82)
        Me.CLB_Combine.Name = "CLB_Combine"
        Me.CLB_Combine.Size = New System.Drawing.Size(216, 139)
        Me.CLB_Combine.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 40)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Le traitement sera enregistré pour tous les animaux cochés de la liste ci-dessous " & _
        ": "
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel2.Location = New System.Drawing.Point(3, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(346, 413)
        Me.Panel2.TabIndex = 34
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.RE)
        Me.TabControl.Controls.Add(Me.Tab)
        Me.TabControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl.Location = New System.Drawing.Point(608, 112)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(448, 312)
        Me.TabControl.TabIndex = 35
        Me.TabControl.TabStop = False
        Me.TabControl.Visible = False
        '
        'RE
        '
        Me.RE.Controls.Add(Me.PanelRE)
        Me.RE.Location = New System.Drawing.Point(4, 22)
        Me.RE.Name = "RE"
        Me.RE.Size = New System.Drawing.Size(440, 286)
        Me.RE.TabIndex = 1
        Me.RE.Text = "Objets communs"
        '
        'PanelRE
        '
        Me.PanelRE.Controls.Add(Me.CheckBox_RX_Annuler)
        Me.PanelRE.Controls.Add(Me.Label5)
        Me.PanelRE.Controls.Add(Me.Label3)
        Me.PanelRE.Controls.Add(Me.TB_detail)
        Me.PanelRE.Controls.Add(Me.TB_CodeAentrer)
        Me.PanelRE.Controls.Add(Me.LaBelDAte)
        Me.PanelRE.Controls.Add(Me.TBDate)
        Me.PanelRE.Location = New System.Drawing.Point(8, 8)
        Me.PanelRE.Name = "PanelRE"
        Me.PanelRE.Size = New System.Drawing.Size(352, 192)
        Me.PanelRE.TabIndex = 0
        '
        'CheckBox_RX_Annuler
        '
        Me.CheckBox_RX_Annuler.Location = New System.Drawing.Point(24, 104)
        Me.CheckBox_RX_Annuler.Name = "CheckBox_RX_Annuler"
        Me.CheckBox_RX_Annuler.Size = New System.Drawing.Size(128, 16)
        Me.CheckBox_RX_Annuler.TabIndex = 16
        Me.CheckBox_RX_Annuler.Text = "Annuler le traitement"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Code qui sera entré"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(143, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Ajoutez un détail ou un résultat"
        '
        'TB_detail
        '
        Me.TB_detail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_detail.Location = New System.Drawing.Point(143, 64)
        Me.TB_detail.Name = "TB_detail"
        Me.TB_detail.Size = New System.Drawing.Size(190, 22)
        Me.TB_detail.TabIndex = 4
        Me.TB_detail.Text = ""
        '
        'TB_CodeAentrer
        '
        Me.TB_CodeAentrer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_CodeAentrer.Location = New System.Drawing.Point(5, 64)
        Me.TB_CodeAentrer.Name = "TB_CodeAentrer"
        Me.TB_CodeAentrer.ReadOnly = True
        Me.TB_CodeAentrer.Size = New System.Drawing.Size(131, 22)
        Me.TB_CodeAentrer.TabIndex = 3
        Me.TB_CodeAentrer.TabStop = False
        Me.TB_CodeAentrer.Text = ""
        '
        'LaBelDAte
        '
        Me.LaBelDAte.Location = New System.Drawing.Point(5, 0)
        Me.LaBelDAte.Name = "LaBelDAte"
        Me.LaBelDAte.Size = New System.Drawing.Size(72, 16)
        Me.LaBelDAte.TabIndex = 2
        Me.LaBelDAte.Text = "Date"
        '
        'TBDate
        '
        Me.TBDate.Location = New System.Drawing.Point(5, 16)
        Me.TBDate.Name = "TBDate"
        Me.TBDate.ReadOnly = True
        Me.TBDate.Size = New System.Drawing.Size(72, 20)
        Me.TBDate.TabIndex = 1
        Me.TBDate.TabStop = False
        Me.TBDate.Text = ""
        '
        'Tab
        '
        Me.Tab.Controls.Add(Me.PanelCH)
        Me.Tab.Location = New System.Drawing.Point(4, 22)
        Me.Tab.Name = "Tab"
        Me.Tab.Size = New System.Drawing.Size(440, 286)
        Me.Tab.TabIndex = 0
        Me.Tab.Text = "Object pour CH"
        '
        'PanelCH
        '
        Me.PanelCH.Controls.Add(Me.RBInsimination)
        Me.PanelCH.Controls.Add(Me.GBTaureaux)
        Me.PanelCH.Controls.Add(Me.Label1)
        Me.PanelCH.Controls.Add(Me.CB_DateChal)
        Me.PanelCH.Controls.Add(Me.RadioButton_CHAL)
        Me.PanelCH.Controls.Add(Me.RadioButton_SPO)
        Me.PanelCH.Controls.Add(Me.GBChal)
        Me.PanelCH.Location = New System.Drawing.Point(7, 10)
        Me.PanelCH.Name = "PanelCH"
        Me.PanelCH.Size = New System.Drawing.Size(337, 262)
        Me.PanelCH.TabIndex = 0
        '
        'RBInsimination
        '
        Me.RBInsimination.Location = New System.Drawing.Point(9, 196)
        Me.RBInsimination.Name = "RBInsimination"
        Me.RBInsimination.Size = New System.Drawing.Size(88, 24)
        Me.RBInsimination.TabIndex = 14
        Me.RBInsimination.Text = "Insémination"
        '
        'GBTaureaux
        '
        Me.GBTaureaux.Location = New System.Drawing.Point(0, 200)
        Me.GBTaureaux.Name = "GBTaureaux"
        Me.GBTaureaux.Size = New System.Drawing.Size(328, 56)
        Me.GBTaureaux.TabIndex = 13
        Me.GBTaureaux.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Date"
        '
        'CB_DateChal
        '
        Me.CB_DateChal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_DateChal.Location = New System.Drawing.Point(0, 16)
        Me.CB_DateChal.Name = "CB_DateChal"
        Me.CB_DateChal.Size = New System.Drawing.Size(88, 21)
        Me.CB_DateChal.TabIndex = 0
        '
        'RadioButton_CHAL
        '
        Me.RadioButton_CHAL.Checked = True
        Me.RadioButton_CHAL.Location = New System.Drawing.Point(8, 82)
        Me.RadioButton_CHAL.Name = "RadioButton_CHAL"
        Me.RadioButton_CHAL.Size = New System.Drawing.Size(64, 24)
        Me.RadioButton_CHAL.TabIndex = 2
        Me.RadioButton_CHAL.TabStop = True
        Me.RadioButton_CHAL.Text = "Chaleur"
        '
        'RadioButton_SPO
        '
        Me.RadioButton_SPO.Location = New System.Drawing.Point(8, 48)
        Me.RadioButton_SPO.Name = "RadioButton_SPO"
        Me.RadioButton_SPO.Size = New System.Drawing.Size(192, 24)
        Me.RadioButton_SPO.TabIndex = 1
        Me.RadioButton_SPO.Text = "Aucune observation de chaleur"
        '
        'GBChal
        '
        Me.GBChal.BackColor = System.Drawing.Color.Transparent
        Me.GBChal.Controls.Add(Me.Ckbpus)
        Me.GBChal.Controls.Add(Me.CkBECMU)
        Me.GBChal.Controls.Add(Me.TBSPO)
        Me.GBChal.Controls.Add(Me.CkBSPO)
        Me.GBChal.Location = New System.Drawing.Point(0, 88)
        Me.GBChal.Name = "GBChal"
        Me.GBChal.Size = New System.Drawing.Size(328, 104)
        Me.GBChal.TabIndex = 3
        Me.GBChal.TabStop = False
        Me.GBChal.Text = "Chaleur"
        '
        'Ckbpus
        '
        Me.Ckbpus.BackColor = System.Drawing.Color.Transparent
        Me.Ckbpus.Location = New System.Drawing.Point(8, 72)
        Me.Ckbpus.Name = "Ckbpus"
        Me.Ckbpus.Size = New System.Drawing.Size(136, 16)
        Me.Ckbpus.TabIndex = 4
        Me.Ckbpus.Text = "Écoulement de pus"
        '
        'CkBECMU
        '
        Me.CkBECMU.BackColor = System.Drawing.Color.Transparent
        Me.CkBECMU.Location = New System.Drawing.Point(8, 51)
        Me.CkBECMU.Name = "CkBECMU"
        Me.CkBECMU.Size = New System.Drawing.Size(136, 16)
        Me.CkBECMU.TabIndex = 3
        Me.CkBECMU.Text = "Écoulement de mucus"
        '
        'TBSPO
        '
        Me.TBSPO.Location = New System.Drawing.Point(130, 26)
        Me.TBSPO.Name = "TBSPO"
        Me.TBSPO.Size = New System.Drawing.Size(150, 20)
        Me.TBSPO.TabIndex = 2
        Me.TBSPO.Text = ""
        '
        'CkBSPO
        '
        Me.CkBSPO.BackColor = System.Drawing.Color.Transparent
        Me.CkBSPO.Location = New System.Drawing.Point(8, 28)
        Me.CkBSPO.Name = "CkBSPO"
        Me.CkBSPO.Size = New System.Drawing.Size(152, 16)
        Me.CkBSPO.TabIndex = 1
        Me.CkBSPO.Text = "Écoulement de sang "
        '
        'GroupBox_REGIE
        '
        Me.GroupBox_REGIE.Controls.Add(Me.Panel2)
        Me.GroupBox_REGIE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_REGIE.Location = New System.Drawing.Point(233, 40)
        Me.GroupBox_REGIE.Name = "GroupBox_REGIE"
        Me.GroupBox_REGIE.Size = New System.Drawing.Size(352, 432)
        Me.GroupBox_REGIE.TabIndex = 2
        Me.GroupBox_REGIE.TabStop = False
        Me.GroupBox_REGIE.Text = "Section pour l'entrée de données "
        '
        'GroupBox1
        '
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(9, 256)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(215, 216)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Identification"
        '
        'Form_AssistantEntreRegie
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(594, 514)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox_REGIE)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CLB_Combine)
        Me.Controls.Add(Me.BT_enregistrer)
        Me.Controls.Add(Me.BTAnuler)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TabControl)
        Me.DockPadding.Bottom = 1
        Me.DockPadding.Left = 1
        Me.DockPadding.Right = 1
        Me.DockPadding.Top = 3
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_AssistantEntreRegie"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Assistant à l'entrée de régie"
        Me.TabControl.ResumeLayout(False)
        Me.RE.ResumeLayout(False)
        Me.PanelRE.ResumeLayout(False)
        Me.Tab.ResumeLayout(False)
        Me.PanelCH.ResumeLayout(False)
        Me.GBChal.ResumeLayout(False)
        Me.GroupBox_REGIE.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
