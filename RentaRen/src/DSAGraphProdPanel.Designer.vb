<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DSAGraphProdPanel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents PanelOptions As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBoxLactation As System.Windows.Forms.ListBox
    Friend WithEvents LabelLactation As System.Windows.Forms.Label
    Friend WithEvents ListBoxGroupementLactationnel As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonMensuel As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLactationnel As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonIndividuel As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTroupeau As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxMATURE As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxUREE As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxL2S As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCCS As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxGRAS As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLAIT As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPROTEINE As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxIndividuel As System.Windows.Forms.GroupBox
    Friend WithEvents LabelAnimal As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBoxPeriode As System.Windows.Forms.ListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckBoxAfficherMoyenneTroupeau As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelOptions = New System.Windows.Forms.Panel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ListBoxPeriode = New System.Windows.Forms.ListBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBoxMATURE = New System.Windows.Forms.CheckBox
        Me.CheckBoxUREE = New System.Windows.Forms.CheckBox
        Me.CheckBoxL2S = New System.Windows.Forms.CheckBox
        Me.CheckBoxCCS = New System.Windows.Forms.CheckBox
        Me.CheckBoxGRAS = New System.Windows.Forms.CheckBox
        Me.CheckBoxLAIT = New System.Windows.Forms.CheckBox
        Me.CheckBoxPROTEINE = New System.Windows.Forms.CheckBox
        Me.GroupBoxIndividuel = New System.Windows.Forms.GroupBox
        Me.CheckBoxAfficherMoyenneTroupeau = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.LabelAnimal = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ListBoxLactation = New System.Windows.Forms.ListBox
        Me.LabelLactation = New System.Windows.Forms.Label
        Me.ListBoxGroupementLactationnel = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.RadioButtonMensuel = New System.Windows.Forms.RadioButton
        Me.RadioButtonLactationnel = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioButtonIndividuel = New System.Windows.Forms.RadioButton
        Me.RadioButtonTroupeau = New System.Windows.Forms.RadioButton
        Me.PanelOptions.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxIndividuel.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelOptions
        '
        Me.PanelOptions.Controls.Add(Me.GroupBox4)
        Me.PanelOptions.Controls.Add(Me.GroupBox1)
        Me.PanelOptions.Controls.Add(Me.GroupBoxIndividuel)
        Me.PanelOptions.Controls.Add(Me.GroupBox3)
        Me.PanelOptions.Controls.Add(Me.GroupBox2)
        Me.PanelOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelOptions.Location = New System.Drawing.Point(0, 0)
        Me.PanelOptions.Name = "PanelOptions"
        Me.PanelOptions.Size = New System.Drawing.Size(536, 152)
        Me.PanelOptions.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ListBoxPeriode)
        Me.GroupBox4.Location = New System.Drawing.Point(184, 1)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(72, 144)
        Me.GroupBox4.TabIndex = 9
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Période"
        '
        'ListBoxPeriode
        '
        Me.ListBoxPeriode.Items.AddRange(New Object() {"1 mois", "2 mois", "3 mois", "6 mois", "9 mois", "1 an", "2 ans", "3 ans", "5 ans"})
        Me.ListBoxPeriode.Location = New System.Drawing.Point(8, 16)
        Me.ListBoxPeriode.Name = "ListBoxPeriode"
        Me.ListBoxPeriode.Size = New System.Drawing.Size(56, 121)
        Me.ListBoxPeriode.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBoxMATURE)
        Me.GroupBox1.Controls.Add(Me.CheckBoxUREE)
        Me.GroupBox1.Controls.Add(Me.CheckBoxL2S)
        Me.GroupBox1.Controls.Add(Me.CheckBoxCCS)
        Me.GroupBox1.Controls.Add(Me.CheckBoxGRAS)
        Me.GroupBox1.Controls.Add(Me.CheckBoxLAIT)
        Me.GroupBox1.Controls.Add(Me.CheckBoxPROTEINE)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(184, 72)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sujets"
        '
        'CheckBoxMATURE
        '
        Me.CheckBoxMATURE.Location = New System.Drawing.Point(56, 32)
        Me.CheckBoxMATURE.Name = "CheckBoxMATURE"
        Me.CheckBoxMATURE.Size = New System.Drawing.Size(64, 16)
        Me.CheckBoxMATURE.TabIndex = 6
        Me.CheckBoxMATURE.Text = "Mature"
        '
        'CheckBoxUREE
        '
        Me.CheckBoxUREE.Location = New System.Drawing.Point(8, 48)
        Me.CheckBoxUREE.Name = "CheckBoxUREE"
        Me.CheckBoxUREE.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxUREE.TabIndex = 5
        Me.CheckBoxUREE.Text = "Urée"
        '
        'CheckBoxL2S
        '
        Me.CheckBoxL2S.Location = New System.Drawing.Point(128, 32)
        Me.CheckBoxL2S.Name = "CheckBoxL2S"
        Me.CheckBoxL2S.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxL2S.TabIndex = 4
        Me.CheckBoxL2S.Text = "L2S"
        '
        'CheckBoxCCS
        '
        Me.CheckBoxCCS.Location = New System.Drawing.Point(128, 16)
        Me.CheckBoxCCS.Name = "CheckBoxCCS"
        Me.CheckBoxCCS.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxCCS.TabIndex = 3
        Me.CheckBoxCCS.Text = "CCS"
        '
        'CheckBoxGRAS
        '
        Me.CheckBoxGRAS.Location = New System.Drawing.Point(8, 32)
        Me.CheckBoxGRAS.Name = "CheckBoxGRAS"
        Me.CheckBoxGRAS.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxGRAS.TabIndex = 2
        Me.CheckBoxGRAS.Text = "Gras"
        '
        'CheckBoxLAIT
        '
        Me.CheckBoxLAIT.Location = New System.Drawing.Point(8, 16)
        Me.CheckBoxLAIT.Name = "CheckBoxLAIT"
        Me.CheckBoxLAIT.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxLAIT.TabIndex = 1
        Me.CheckBoxLAIT.Text = "Lait"
        '
        'CheckBoxPROTEINE
        '
        Me.CheckBoxPROTEINE.Location = New System.Drawing.Point(56, 16)
        Me.CheckBoxPROTEINE.Name = "CheckBoxPROTEINE"
        Me.CheckBoxPROTEINE.Size = New System.Drawing.Size(72, 16)
        Me.CheckBoxPROTEINE.TabIndex = 0
        Me.CheckBoxPROTEINE.Text = "Protéines"
        '
        'GroupBoxIndividuel
        '
        Me.GroupBoxIndividuel.Controls.Add(Me.CheckBoxAfficherMoyenneTroupeau)
        Me.GroupBoxIndividuel.Controls.Add(Me.Button1)
        Me.GroupBoxIndividuel.Controls.Add(Me.LabelAnimal)
        Me.GroupBoxIndividuel.Enabled = False
        Me.GroupBoxIndividuel.Location = New System.Drawing.Point(0, 73)
        Me.GroupBoxIndividuel.Name = "GroupBoxIndividuel"
        Me.GroupBoxIndividuel.Size = New System.Drawing.Size(184, 72)
        Me.GroupBoxIndividuel.TabIndex = 8
        Me.GroupBoxIndividuel.TabStop = False
        Me.GroupBoxIndividuel.Text = "Options série individuelle"
        '
        'CheckBoxAfficherMoyenneTroupeau
        '
        Me.CheckBoxAfficherMoyenneTroupeau.Location = New System.Drawing.Point(8, 22)
        Me.CheckBoxAfficherMoyenneTroupeau.Name = "CheckBoxAfficherMoyenneTroupeau"
        Me.CheckBoxAfficherMoyenneTroupeau.Size = New System.Drawing.Size(168, 40)
        Me.CheckBoxAfficherMoyenneTroupeau.TabIndex = 13
        Me.CheckBoxAfficherMoyenneTroupeau.Text = "Voir la moyenne du troupeau pour toutes les lactations"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(280, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(56, 24)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Choisir"
        '
        'LabelAnimal
        '
        Me.LabelAnimal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelAnimal.Location = New System.Drawing.Point(288, 16)
        Me.LabelAnimal.Name = "LabelAnimal"
        Me.LabelAnimal.Size = New System.Drawing.Size(104, 24)
        Me.LabelAnimal.TabIndex = 11
        Me.LabelAnimal.Text = "Choisir un animal"
        Me.LabelAnimal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ListBoxLactation)
        Me.GroupBox3.Controls.Add(Me.LabelLactation)
        Me.GroupBox3.Controls.Add(Me.ListBoxGroupementLactationnel)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.RadioButtonMensuel)
        Me.GroupBox3.Controls.Add(Me.RadioButtonLactationnel)
        Me.GroupBox3.Location = New System.Drawing.Point(256, 1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(168, 144)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Catégorie"
        '
        'ListBoxLactation
        '
        Me.ListBoxLactation.Enabled = False
        Me.ListBoxLactation.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.ListBoxLactation.Location = New System.Drawing.Point(102, 30)
        Me.ListBoxLactation.Name = "ListBoxLactation"
        Me.ListBoxLactation.Size = New System.Drawing.Size(59, 108)
        Me.ListBoxLactation.TabIndex = 5
        '
        'LabelLactation
        '
        Me.LabelLactation.Enabled = False
        Me.LabelLactation.Location = New System.Drawing.Point(101, 13)
        Me.LabelLactation.Name = "LabelLactation"
        Me.LabelLactation.Size = New System.Drawing.Size(56, 16)
        Me.LabelLactation.TabIndex = 4
        Me.LabelLactation.Text = "Lactation"
        '
        'ListBoxGroupementLactationnel
        '
        Me.ListBoxGroupementLactationnel.Items.AddRange(New Object() {"Tous groupés", "Trois lactations", "Choisir lactation"})
        Me.ListBoxGroupementLactationnel.Location = New System.Drawing.Point(6, 94)
        Me.ListBoxGroupementLactationnel.Name = "ListBoxGroupementLactationnel"
        Me.ListBoxGroupementLactationnel.Size = New System.Drawing.Size(90, 43)
        Me.ListBoxGroupementLactationnel.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 32)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Groupement lactationnel"
        '
        'RadioButtonMensuel
        '
        Me.RadioButtonMensuel.Location = New System.Drawing.Point(8, 31)
        Me.RadioButtonMensuel.Name = "RadioButtonMensuel"
        Me.RadioButtonMensuel.Size = New System.Drawing.Size(68, 16)
        Me.RadioButtonMensuel.TabIndex = 1
        Me.RadioButtonMensuel.Text = "Mensuel"
        '
        'RadioButtonLactationnel
        '
        Me.RadioButtonLactationnel.Checked = True
        Me.RadioButtonLactationnel.Location = New System.Drawing.Point(8, 16)
        Me.RadioButtonLactationnel.Name = "RadioButtonLactationnel"
        Me.RadioButtonLactationnel.Size = New System.Drawing.Size(88, 16)
        Me.RadioButtonLactationnel.TabIndex = 0
        Me.RadioButtonLactationnel.TabStop = True
        Me.RadioButtonLactationnel.Text = "Lactationnel"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButtonIndividuel)
        Me.GroupBox2.Controls.Add(Me.RadioButtonTroupeau)
        Me.GroupBox2.Location = New System.Drawing.Point(72, 160)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(88, 72)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Série"
        Me.GroupBox2.Visible = False
        '
        'RadioButtonIndividuel
        '
        Me.RadioButtonIndividuel.Location = New System.Drawing.Point(8, 32)
        Me.RadioButtonIndividuel.Name = "RadioButtonIndividuel"
        Me.RadioButtonIndividuel.Size = New System.Drawing.Size(70, 16)
        Me.RadioButtonIndividuel.TabIndex = 1
        Me.RadioButtonIndividuel.Text = "Individuel"
        '
        'RadioButtonTroupeau
        '
        Me.RadioButtonTroupeau.Checked = True
        Me.RadioButtonTroupeau.Location = New System.Drawing.Point(8, 16)
        Me.RadioButtonTroupeau.Name = "RadioButtonTroupeau"
        Me.RadioButtonTroupeau.Size = New System.Drawing.Size(72, 16)
        Me.RadioButtonTroupeau.TabIndex = 0
        Me.RadioButtonTroupeau.TabStop = True
        Me.RadioButtonTroupeau.Text = "Troupeau"
        '
        'DSAGraphProdPanel
        '
        Me.Controls.Add(Me.PanelOptions)
        Me.Name = "DSAGraphProdPanel"
        Me.Size = New System.Drawing.Size(536, 160)
        Me.PanelOptions.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBoxIndividuel.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
