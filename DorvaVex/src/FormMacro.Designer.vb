Partial Public Class FormMacro
    Inherits System.Windows.Forms.Form

    Friend WithEvents DGMacro As System.Windows.Forms.DataGrid
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents BTOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Btanuler As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button

    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormMacro))
        Me.DGMacro = New System.Windows.Forms.DataGrid()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.BTOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Btanuler = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.DGMacro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGMacro
        '
        Me.DGMacro.BackgroundColor = System.Drawing.Color.Silver
        Me.DGMacro.CaptionBackColor = System.Drawing.SystemColors.Control
        Me.DGMacro.CaptionForeColor = System.Drawing.Color.Black
        Me.DGMacro.CaptionText = "Liste des macros"
        Me.DGMacro.DataMember = ""
        Me.DGMacro.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DGMacro.Location = New System.Drawing.Point(10, 42)
        Me.DGMacro.Name = "DGMacro"
        Me.DGMacro.Size = New System.Drawing.Size(520, 328)
        Me.DGMacro.TabIndex = 3
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(144, 375)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(640, 20)
        Me.TextBox1.TabIndex = 5
        Me.TextBox1.Text = ""
        '
        'BTOK
        '
        Me.BTOK.BackColor = System.Drawing.Color.Transparent
        Me.BTOK.Location = New System.Drawing.Point(304, 412)
        Me.BTOK.Name = "BTOK"
        Me.BTOK.Size = New System.Drawing.Size(88, 24)
        Me.BTOK.TabIndex = 7
        Me.BTOK.Text = "&OK"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(18, 377)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 23)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Testez les macros ici"
        '
        'Btanuler
        '
        Me.Btanuler.BackColor = System.Drawing.Color.Transparent
        Me.Btanuler.Location = New System.Drawing.Point(400, 412)
        Me.Btanuler.Name = "Btanuler"
        Me.Btanuler.Size = New System.Drawing.Size(88, 24)
        Me.Btanuler.TabIndex = 9
        Me.Btanuler.Text = "&Annuler"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.SteelBlue
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(1, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(792, 23)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Liste des macros"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(552, 408)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(232, 24)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "Exporter cette macro vers les protocoles"
        Me.Button1.Visible = False
        '
        'FormMacro
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(794, 450)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Btanuler)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BTOK)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.DGMacro)
        Me.DockPadding.Bottom = 1
        Me.DockPadding.Left = 1
        Me.DockPadding.Right = 1
        Me.DockPadding.Top = 3
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMacro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Macros"
        CType(Me.DGMacro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
