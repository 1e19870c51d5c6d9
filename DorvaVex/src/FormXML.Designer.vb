<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormXML
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BTannuler As System.Windows.Forms.Button
    Friend WithEvents BtOK As System.Windows.Forms.Button
    Friend WithEvents LB_VelaAvor As System.Windows.Forms.ListBox
    Friend WithEvents LB_IA As System.Windows.Forms.ListBox
    Friend WithEvents LB_Eve As System.Windows.Forms.ListBox
    Friend WithEvents LB_Males As System.Windows.Forms.ListBox
    Friend WithEvents LB_Females_Ranid As System.Windows.Forms.ListBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormXML))
        Me.LB_Eve = New System.Windows.Forms.ListBox
        Me.LB_IA = New System.Windows.Forms.ListBox
        Me.LB_VelaAvor = New System.Windows.Forms.ListBox
        Me.LB_Males = New System.Windows.Forms.ListBox
        Me.LB_Females_Ranid = New System.Windows.Forms.ListBox
        Me.BtOK = New System.Windows.Forms.Button
        Me.BTannuler = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LB_Eve
        '
        Me.LB_Eve.Location = New System.Drawing.Point(8, 368)
        Me.LB_Eve.Name = "LB_Eve"
        Me.LB_Eve.Size = New System.Drawing.Size(560, 82)
        Me.LB_Eve.TabIndex = 29
        Me.LB_Eve.TabStop = False
        '
        'LB_IA
        '
        Me.LB_IA.Location = New System.Drawing.Point(8, 246)
        Me.LB_IA.Name = "LB_IA"
        Me.LB_IA.Size = New System.Drawing.Size(384, 108)
        Me.LB_IA.TabIndex = 28
        Me.LB_IA.TabStop = False
        '
        'LB_VelaAvor
        '
        Me.LB_VelaAvor.HorizontalScrollbar = True
        Me.LB_VelaAvor.Location = New System.Drawing.Point(10, 149)
        Me.LB_VelaAvor.Name = "LB_VelaAvor"
        Me.LB_VelaAvor.ScrollAlwaysVisible = True
        Me.LB_VelaAvor.Size = New System.Drawing.Size(547, 82)
        Me.LB_VelaAvor.TabIndex = 27
        Me.LB_VelaAvor.TabStop = False
        '
        'LB_Males
        '
        Me.LB_Males.Location = New System.Drawing.Point(408, 246)
        Me.LB_Males.Name = "LB_Males"
        Me.LB_Males.Size = New System.Drawing.Size(154, 108)
        Me.LB_Males.TabIndex = 32
        Me.LB_Males.TabStop = False
        '
        'LB_Females_Ranid
        '
        Me.LB_Females_Ranid.Location = New System.Drawing.Point(576, 144)
        Me.LB_Females_Ranid.Name = "LB_Females_Ranid"
        Me.LB_Females_Ranid.Size = New System.Drawing.Size(104, 303)
        Me.LB_Females_Ranid.TabIndex = 31
        Me.LB_Females_Ranid.TabStop = False
        '
        'BtOK
        '
        Me.BtOK.Location = New System.Drawing.Point(88, 99)
        Me.BtOK.Name = "BtOK"
        Me.BtOK.Size = New System.Drawing.Size(88, 24)
        Me.BtOK.TabIndex = 0
        Me.BtOK.Text = "OK"
        '
        'BTannuler
        '
        Me.BTannuler.Location = New System.Drawing.Point(184, 99)
        Me.BTannuler.Name = "BTannuler"
        Me.BTannuler.Size = New System.Drawing.Size(80, 24)
        Me.BTannuler.TabIndex = 1
        Me.BTannuler.Text = "Annuler"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 56)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Cliquez OK pour produire le fichier XML du rapport Valacta. Le fichier sera placé" & _
            " dans le répertoire C:\DorvaVex\XML"
        '
        'FormXML
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(370, 139)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BTannuler)
        Me.Controls.Add(Me.BtOK)
        Me.Controls.Add(Me.LB_Males)
        Me.Controls.Add(Me.LB_Females_Ranid)
        Me.Controls.Add(Me.LB_Eve)
        Me.Controls.Add(Me.LB_IA)
        Me.Controls.Add(Me.LB_VelaAvor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormXML"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Création du rapport Valacta au format XML"
        Me.ResumeLayout(False)

    End Sub
End Class
