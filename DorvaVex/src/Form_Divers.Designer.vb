<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Divers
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_Divers))
        Me.TBDate = New System.Windows.Forms.TextBox
        Me.BT_OK = New System.Windows.Forms.Button
        Me.BT_Annuler = New System.Windows.Forms.Button
        Me.LB_COM = New System.Windows.Forms.Label
        Me.LB_date = New System.Windows.Forms.Label
        Me.ChB_repro = New System.Windows.Forms.CheckedListBox
        Me.LB_REF = New System.Windows.Forms.Label
        Me.CB_temp = New System.Windows.Forms.ComboBox
        Me.CB_chair = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.CBcom = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'TBDate
        '
        Me.TBDate.Location = New System.Drawing.Point(71, 8)
        Me.TBDate.MaxLength = 10
        Me.TBDate.Name = "TBDate"
        Me.TBDate.Size = New System.Drawing.Size(72, 20)
        Me.TBDate.TabIndex = 0
        Me.TBDate.Text = ""
        '
        'BT_OK
        '
        Me.BT_OK.BackColor = System.Drawing.Color.Transparent
        Me.BT_OK.Location = New System.Drawing.Point(127, 221)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.TabIndex = 5
        Me.BT_OK.Text = "&OK"
        '
        'BT_Annuler
        '
        Me.BT_Annuler.BackColor = System.Drawing.Color.Transparent
        Me.BT_Annuler.Location = New System.Drawing.Point(215, 221)
        Me.BT_Annuler.Name = "BT_Annuler"
        Me.BT_Annuler.TabIndex = 6
        Me.BT_Annuler.Text = "&Annuler"
        '
        'LB_COM
        '
        Me.LB_COM.BackColor = System.Drawing.Color.Transparent
        Me.LB_COM.Location = New System.Drawing.Point(40, 183)
        Me.LB_COM.Name = "LB_COM"
        Me.LB_COM.Size = New System.Drawing.Size(80, 16)
        Me.LB_COM.TabIndex = 5
        Me.LB_COM.Text = "Commentaire:"
        '
        'LB_date
        '
        Me.LB_date.BackColor = System.Drawing.Color.Transparent
        Me.LB_date.Location = New System.Drawing.Point(24, 11)
        Me.LB_date.Name = "LB_date"
        Me.LB_date.Size = New System.Drawing.Size(40, 16)
        Me.LB_date.TabIndex = 6
        Me.LB_date.Text = "Date"
        '
        'ChB_repro
        '
        Me.ChB_repro.CheckOnClick = True
        Me.ChB_repro.Items.AddRange(New Object() {"Abattement\Ne file pas", "Dos arrondi", "Ne se lève pas", "Couché et pédale", "Comportement anormal", "Fièvre vitulaire"})
        Me.ChB_repro.Location = New System.Drawing.Point(24, 69)
        Me.ChB_repro.Name = "ChB_repro"
        Me.ChB_repro.Size = New System.Drawing.Size(144, 94)
        Me.ChB_repro.TabIndex = 1
        '
        'LB_REF
        '
        Me.LB_REF.BackColor = System.Drawing.Color.Transparent
        Me.LB_REF.Location = New System.Drawing.Point(24, 48)
        Me.LB_REF.Name = "LB_REF"
        Me.LB_REF.Size = New System.Drawing.Size(136, 16)
        Me.LB_REF.TabIndex = 8
        Me.LB_REF.Text = "Problèmes divers"
        '
        'CB_temp
        '
        Me.CB_temp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_temp.Items.AddRange(New Object() {"", "36.0  96.8", "36.5  97.7", "37.0  98.6", "37.5  99.5", "38.0  100.4", "38.5  101.3", "39.0  102.2", "39.5  103.1", "40.0  104", "40.5  104.9", "41.0  105.8", "41.5  106.7", "42.0  107.6"})
        Me.CB_temp.Location = New System.Drawing.Point(192, 88)
        Me.CB_temp.Name = "CB_temp"
        Me.CB_temp.Size = New System.Drawing.Size(120, 21)
        Me.CB_temp.TabIndex = 2
        '
        'CB_chair
        '
        Me.CB_chair.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CB_chair.Items.AddRange(New Object() {"", "   1/5  ou  1/9", "1.5/5  ou  2/9", "   2/5  ou  3/9", "2.5/5  ou  4/9", "   3/5  ou  5/9", "3.5/5  ou  6/9", "   4/5  ou  7/9", "4.5/5  ou  8/9", "   5/5  ou  9/9"})
        Me.CB_chair.Location = New System.Drawing.Point(191, 137)
        Me.CB_chair.Name = "CB_chair"
        Me.CB_chair.Size = New System.Drawing.Size(120, 21)
        Me.CB_chair.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(190, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Température:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(189, 117)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 19)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Condition corporelle :"
        '
        'CBcom
        '
        Me.CBcom.DropDownWidth = 348
        Me.CBcom.Location = New System.Drawing.Point(119, 179)
        Me.CBcom.MaxDropDownItems = 25
        Me.CBcom.Name = "CBcom"
        Me.CBcom.Size = New System.Drawing.Size(275, 21)
        Me.CBcom.TabIndex = 4
        '
        'Form_Divers
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 255)
        Me.Controls.Add(Me.CBcom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CB_chair)
        Me.Controls.Add(Me.CB_temp)
        Me.Controls.Add(Me.LB_REF)
        Me.Controls.Add(Me.ChB_repro)
        Me.Controls.Add(Me.LB_date)
        Me.Controls.Add(Me.LB_COM)
        Me.Controls.Add(Me.BT_Annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.TBDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Divers"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entrés des problèmes divers"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TBDate As System.Windows.Forms.TextBox
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_Annuler As System.Windows.Forms.Button
    Friend WithEvents LB_COM As System.Windows.Forms.Label
    Friend WithEvents LB_date As System.Windows.Forms.Label
    Friend WithEvents LB_REF As System.Windows.Forms.Label
    Friend WithEvents ChB_repro As System.Windows.Forms.CheckedListBox
    Friend WithEvents CB_temp As System.Windows.Forms.ComboBox
    Friend WithEvents CB_chair As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CBcom As System.Windows.Forms.ComboBox

End Class
