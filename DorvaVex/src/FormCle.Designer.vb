Partial Class FormCle

    'La méthode substituée Dispose du formulaire pour nettoyer la liste des composants.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form. 
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TB1 As System.Windows.Forms.TextBox
    Friend WithEvents TB2 As System.Windows.Forms.TextBox
    Friend WithEvents TB3 As System.Windows.Forms.TextBox
    Friend WithEvents TB4 As System.Windows.Forms.TextBox
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_annuler As System.Windows.Forms.Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormCle))
        Me.TB1 = New System.Windows.Forms.TextBox
        Me.TB2 = New System.Windows.Forms.TextBox
        Me.TB3 = New System.Windows.Forms.TextBox
        Me.TB4 = New System.Windows.Forms.TextBox
        Me.BT_OK = New System.Windows.Forms.Button
        Me.BT_annuler = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'TB1
        '
        Me.TB1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB1.Location = New System.Drawing.Point(32, 43)
        Me.TB1.MaxLength = 3
        Me.TB1.Name = "TB1"
        Me.TB1.Size = New System.Drawing.Size(30, 22)
        Me.TB1.TabIndex = 0
        Me.TB1.Text = ""
        '
        'TB2
        '
        Me.TB2.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB2.Location = New System.Drawing.Point(80, 43)
        Me.TB2.MaxLength = 3
        Me.TB2.Name = "TB2"
        Me.TB2.Size = New System.Drawing.Size(30, 22)
        Me.TB2.TabIndex = 1
        Me.TB2.Text = ""
        '
        'TB3
        '
        Me.TB3.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB3.Location = New System.Drawing.Point(128, 43)
        Me.TB3.MaxLength = 3
        Me.TB3.Name = "TB3"
        Me.TB3.Size = New System.Drawing.Size(30, 22)
        Me.TB3.TabIndex = 2
        Me.TB3.Text = ""
        '
        'TB4
        '
        Me.TB4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TB4.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB4.Location = New System.Drawing.Point(176, 43)
        Me.TB4.MaxLength = 3
        Me.TB4.Name = "TB4"
        Me.TB4.Size = New System.Drawing.Size(30, 22)
        Me.TB4.TabIndex = 3
        Me.TB4.Text = ""
        '
        'BT_OK
        '
        Me.BT_OK.Location = New System.Drawing.Point(224, 43)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.Size = New System.Drawing.Size(72, 24)
        Me.BT_OK.TabIndex = 4
        Me.BT_OK.Text = "OK"
        '
        'BT_annuler
        '
        Me.BT_annuler.Location = New System.Drawing.Point(225, 160)
        Me.BT_annuler.Name = "BT_annuler"
        Me.BT_annuler.Size = New System.Drawing.Size(72, 24)
        Me.BT_annuler.TabIndex = 5
        Me.BT_annuler.Text = "Sans clé"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(31, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Tapez la clé d'enregistrement"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.RichTextBox1.Location = New System.Drawing.Point(32, 136)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(176, 72)
        Me.RichTextBox1.TabIndex = 7
        Me.RichTextBox1.TabStop = False
        Me.RichTextBox1.Text = "Vous pouvez utiliser le logiciel sans clé d'enregistrement pendant 90 jours à part" & _
        "ir de la date d'installation."
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel1.Location = New System.Drawing.Point(16, 92)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(288, 3)
        Me.Panel1.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 216)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(264, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Label2"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(264, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Période d'évaluation"
        '
        'FormCle
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(322, 239)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BT_annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.TB4)
        Me.Controls.Add(Me.TB3)
        Me.Controls.Add(Me.TB2)
        Me.Controls.Add(Me.TB1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormCle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Saisie de la clé d'enregistrement"
        Me.ResumeLayout(False)

    End Sub

End Class
