<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Creation_Inven
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.ListBox1 = New System.Windows.Forms.ListBox()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.Button1 = New System.Windows.Forms.Button()
		Me.CBCodeP = New System.Windows.Forms.ComboBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.CBCodeS = New System.Windows.Forms.ComboBox()
		Me.CheckBox1 = New System.Windows.Forms.CheckBox()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.Button3 = New System.Windows.Forms.Button()
		Me.LBCOLS = New System.Windows.Forms.ListBox()
		Me.TBDesc = New System.Windows.Forms.TextBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.CBTriNumero = New System.Windows.Forms.CheckBox()
		Me.BTHaut = New System.Windows.Forms.Button()
		Me.BTBas = New System.Windows.Forms.Button()
		Me.Button4 = New System.Windows.Forms.Button()
		Me.BTInclure = New System.Windows.Forms.Button()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.LBDescCol = New System.Windows.Forms.Label()
		Me.GroupBox4 = New System.Windows.Forms.GroupBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.CBTri = New System.Windows.Forms.ComboBox()
		Me.BTOK = New System.Windows.Forms.Button()
		Me.BTannuler = New System.Windows.Forms.Button()
		Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.LB_Limite = New System.Windows.Forms.Label()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.SuspendLayout()
		'
		'ListBox1
		'
		Me.ListBox1.Location = New System.Drawing.Point(10, 21)
		Me.ListBox1.Name = "ListBox1"
		Me.ListBox1.Size = New System.Drawing.Size(224, 225)
		Me.ListBox1.TabIndex = 1
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.Button1)
		Me.GroupBox1.Controls.Add(Me.CBCodeP)
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Location = New System.Drawing.Point(194, 198)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(206, 80)
		Me.GroupBox1.TabIndex = 2
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Codes principaux"
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(120, 48)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(64, 24)
		Me.Button1.TabIndex = 2
		Me.Button1.Text = "Inclure"
		'
		'CBCodeP
		'
		Me.CBCodeP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CBCodeP.Items.AddRange(New Object() {"", "VELA", "SAIL"})
		Me.CBCodeP.Location = New System.Drawing.Point(16, 48)
		Me.CBCodeP.MaxDropDownItems = 35
		Me.CBCodeP.Name = "CBCodeP"
		Me.CBCodeP.Size = New System.Drawing.Size(96, 21)
		Me.CBCodeP.TabIndex = 1
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(13, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(136, 16)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Date du dernier code "
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(10, 26)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(123, 16)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "Date du dernier code"
		'
		'CBCodeS
		'
		Me.CBCodeS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CBCodeS.Items.AddRange(New Object() {"", "MESS", "VDIV"})
		Me.CBCodeS.Location = New System.Drawing.Point(120, 23)
		Me.CBCodeS.MaxDropDownItems = 35
		Me.CBCodeS.Name = "CBCodeS"
		Me.CBCodeS.Size = New System.Drawing.Size(79, 21)
		Me.CBCodeS.TabIndex = 1
		'
		'CheckBox1
		'
		Me.CheckBox1.Location = New System.Drawing.Point(14, 44)
		Me.CheckBox1.Name = "CheckBox1"
		Me.CheckBox1.Size = New System.Drawing.Size(112, 16)
		Me.CheckBox1.TabIndex = 2
		Me.CheckBox1.Text = "avec son détail"
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.Button3)
		Me.GroupBox2.Controls.Add(Me.CBCodeS)
		Me.GroupBox2.Controls.Add(Me.CheckBox1)
		Me.GroupBox2.Controls.Add(Me.Label2)
		Me.GroupBox2.Location = New System.Drawing.Point(193, 287)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(207, 104)
		Me.GroupBox2.TabIndex = 3
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Codes secondaires"
		'
		'Button3
		'
		Me.Button3.Location = New System.Drawing.Point(120, 68)
		Me.Button3.Name = "Button3"
		Me.Button3.Size = New System.Drawing.Size(64, 24)
		Me.Button3.TabIndex = 3
		Me.Button3.Text = "Inclure"
		'
		'LBCOLS
		'
		Me.LBCOLS.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
		Me.LBCOLS.Items.AddRange(New Object() {"Nom", "Numero", "Controle", "ATQ", "ATQ Complet", "Naissance", "Age", "Age Jours", "Achat", "Lactation", "Statut", "CCS", "Lait", "JEL", "JDS", "Nbr Sailles", "Premiere Saillie", "Derniere Saillie", "Dernier Velage", "Velage prevu", "TAR prevu", "JAV", "IVV 1", "IVV 2", "IVV 3", "IVV 4", "IVV 5", "IVV 6", "IVV 7", "IVV 8", "IVV 9", "IVV 10", "IVV 11", "IVV 12", "IVV 13", "IVV 14"})
		Me.LBCOLS.Location = New System.Drawing.Point(11, 22)
		Me.LBCOLS.Name = "LBCOLS"
		Me.LBCOLS.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.LBCOLS.Size = New System.Drawing.Size(157, 329)
		Me.LBCOLS.TabIndex = 1
		'
		'TBDesc
		'
		Me.TBDesc.Location = New System.Drawing.Point(417, 392)
		Me.TBDesc.MaxLength = 250
		Me.TBDesc.Name = "TBDesc"
		Me.TBDesc.Size = New System.Drawing.Size(333, 20)
		Me.TBDesc.TabIndex = 5
		Me.TBDesc.Text = "Inventaire personnalise"
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(416, 376)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(140, 16)
		Me.Label5.TabIndex = 11
		Me.Label5.Text = "Description de l'inventaire"
		'
		'CBTriNumero
		'
		Me.CBTriNumero.Checked = True
		Me.CBTriNumero.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CBTriNumero.Location = New System.Drawing.Point(12, 253)
		Me.CBTriNumero.Name = "CBTriNumero"
		Me.CBTriNumero.Size = New System.Drawing.Size(192, 16)
		Me.CBTriNumero.TabIndex = 5
		Me.CBTriNumero.Text = "Inclure la colonne TriNuméro"
		'
		'BTHaut
		'
		Me.BTHaut.Location = New System.Drawing.Point(254, 32)
		Me.BTHaut.Name = "BTHaut"
		Me.BTHaut.Size = New System.Drawing.Size(64, 24)
		Me.BTHaut.TabIndex = 2
		Me.BTHaut.Text = "Plus haut"
		'
		'BTBas
		'
		Me.BTBas.Location = New System.Drawing.Point(254, 64)
		Me.BTBas.Name = "BTBas"
		Me.BTBas.Size = New System.Drawing.Size(64, 24)
		Me.BTBas.TabIndex = 2
		Me.BTBas.Text = "Plus bas"
		'
		'Button4
		'
		Me.Button4.Location = New System.Drawing.Point(254, 120)
		Me.Button4.Name = "Button4"
		Me.Button4.Size = New System.Drawing.Size(64, 24)
		Me.Button4.TabIndex = 4
		Me.Button4.Text = "Exclure"
		'
		'BTInclure
		'
		Me.BTInclure.Location = New System.Drawing.Point(180, 34)
		Me.BTInclure.Name = "BTInclure"
		Me.BTInclure.Size = New System.Drawing.Size(64, 24)
		Me.BTInclure.TabIndex = 2
		Me.BTInclure.Text = "Inclure"
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.LBDescCol)
		Me.GroupBox3.Controls.Add(Me.LBCOLS)
		Me.GroupBox3.Controls.Add(Me.BTInclure)
		Me.GroupBox3.Location = New System.Drawing.Point(16, 40)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(392, 376)
		Me.GroupBox3.TabIndex = 1
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Colonnes disponibles"
		'
		'LBDescCol
		'
		Me.LBDescCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LBDescCol.ForeColor = System.Drawing.Color.Black
		Me.LBDescCol.Location = New System.Drawing.Point(11, 356)
		Me.LBDescCol.Name = "LBDescCol"
		Me.LBDescCol.Size = New System.Drawing.Size(360, 16)
		Me.LBDescCol.TabIndex = 23
		Me.LBDescCol.Text = "Cliquez sur un élément de la liste pour voir sa description"
		'
		'GroupBox4
		'
		Me.GroupBox4.Controls.Add(Me.Label3)
		Me.GroupBox4.Controls.Add(Me.ListBox1)
		Me.GroupBox4.Controls.Add(Me.BTHaut)
		Me.GroupBox4.Controls.Add(Me.BTBas)
		Me.GroupBox4.Controls.Add(Me.Button4)
		Me.GroupBox4.Controls.Add(Me.CBTriNumero)
		Me.GroupBox4.Controls.Add(Me.CBTri)
		Me.GroupBox4.Location = New System.Drawing.Point(416, 40)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(336, 334)
		Me.GroupBox4.TabIndex = 4
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Text = "Colonnes incluses dans l'inventaire"
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(13, 287)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(112, 16)
		Me.Label3.TabIndex = 20
		Me.Label3.Text = "Trier sur la colonne :"
		'
		'CBTri
		'
		Me.CBTri.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CBTri.Location = New System.Drawing.Point(13, 304)
		Me.CBTri.Name = "CBTri"
		Me.CBTri.Size = New System.Drawing.Size(224, 21)
		Me.CBTri.TabIndex = 19
		'
		'BTOK
		'
		Me.BTOK.Location = New System.Drawing.Point(300, 455)
		Me.BTOK.Name = "BTOK"
		Me.BTOK.Size = New System.Drawing.Size(73, 24)
		Me.BTOK.TabIndex = 6
		Me.BTOK.Text = "Enregistrer"
		'
		'BTannuler
		'
		Me.BTannuler.Location = New System.Drawing.Point(388, 455)
		Me.BTannuler.Name = "BTannuler"
		Me.BTannuler.Size = New System.Drawing.Size(73, 24)
		Me.BTannuler.TabIndex = 7
		Me.BTannuler.Text = "Fermer"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.SteelBlue
		Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.Color.White
		Me.Label4.Location = New System.Drawing.Point(2, 4)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(758, 23)
		Me.Label4.TabIndex = 18
		Me.Label4.Text = "Création d'inventaire"
		'
		'LB_Limite
		'
		Me.LB_Limite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LB_Limite.ForeColor = System.Drawing.Color.Black
		Me.LB_Limite.Location = New System.Drawing.Point(16, 424)
		Me.LB_Limite.Name = "LB_Limite"
		Me.LB_Limite.Size = New System.Drawing.Size(728, 16)
		Me.LB_Limite.TabIndex = 22
		Me.LB_Limite.Text = "Portrait"
		Me.LB_Limite.Visible = False
		'
		'Form_Creation_Inven
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(762, 496)
		Me.Controls.Add(Me.LB_Limite)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.BTannuler)
		Me.Controls.Add(Me.BTOK)
		Me.Controls.Add(Me.GroupBox4)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.TBDesc)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.GroupBox3)
		Me.DockPadding.Bottom = 2
		Me.DockPadding.Left = 2
		Me.DockPadding.Right = 2
		Me.DockPadding.Top = 4
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Form_Creation_Inven"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Création d'inventaires personnalisés"
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox4.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TBDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CBCodeP As System.Windows.Forms.ComboBox
    Friend WithEvents CBCodeS As System.Windows.Forms.ComboBox
    Friend WithEvents CBTriNumero As System.Windows.Forms.CheckBox
    Friend WithEvents BTHaut As System.Windows.Forms.Button
    Friend WithEvents BTBas As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents LBCOLS As System.Windows.Forms.ListBox
    Friend WithEvents BTInclure As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents BTannuler As System.Windows.Forms.Button
    Friend WithEvents BTOK As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CBTri As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LB_Limite As System.Windows.Forms.Label
    Friend WithEvents LBDescCol As System.Windows.Forms.Label
#End Region

End Class
