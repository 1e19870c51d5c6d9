Partial Class FormZ

    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents BtPasse As System.Windows.Forms.Button
    Friend WithEvents btFutur As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents BT_ID As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormZ))
        Me.BtPasse = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btFutur = New System.Windows.Forms.Button()
        Me.BT_ID = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'BtPasse
        '
        Me.BtPasse.BackColor = System.Drawing.Color.Transparent
        Me.BtPasse.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtPasse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtPasse.Font = New System.Drawing.Font("Arial", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtPasse.Image = CType(resources.GetObject("BtPasse.Image"), System.Drawing.Image)
        Me.BtPasse.Location = New System.Drawing.Point(10, 234)
        Me.BtPasse.Name = "BtPasse"
        Me.BtPasse.Size = New System.Drawing.Size(40, 16)
        Me.BtPasse.TabIndex = 1
        Me.BtPasse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth4Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 14)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'btFutur
        '
        Me.btFutur.BackColor = System.Drawing.Color.Transparent
        Me.btFutur.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btFutur.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btFutur.Font = New System.Drawing.Font("Arial", 5.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFutur.Image = CType(resources.GetObject("btFutur.Image"), System.Drawing.Image)
        Me.btFutur.Location = New System.Drawing.Point(58, 234)
        Me.btFutur.Name = "btFutur"
        Me.btFutur.Size = New System.Drawing.Size(40, 16)
        Me.btFutur.TabIndex = 2
        Me.btFutur.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BT_ID
        '
        Me.BT_ID.BackColor = System.Drawing.Color.Transparent
        Me.BT_ID.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BT_ID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BT_ID.Font = New System.Drawing.Font("MS Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BT_ID.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BT_ID.Location = New System.Drawing.Point(528, 241)
        Me.BT_ID.Name = "BT_ID"
        Me.BT_ID.Size = New System.Drawing.Size(46, 18)
        Me.BT_ID.TabIndex = 3
        Me.BT_ID.Text = "Prod."
        Me.BT_ID.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Transparent
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("BatangChe", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(676, 234)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(64, 16)
        Me.Button5.TabIndex = 9
        Me.Button5.Text = "LAIT"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("MS Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.Location = New System.Drawing.Point(422, 241)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 18)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Codes"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("MS Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.Location = New System.Drawing.Point(475, 241)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(48, 18)
        Me.Button2.TabIndex = 11
        Me.Button2.Text = "Iden."
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("BatangChe", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(608, 234)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(64, 16)
        Me.Button3.TabIndex = 12
        Me.Button3.Text = "Petit"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("BatangChe", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(679, 236)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(10, 12)
        Me.Button4.TabIndex = 13
        '
        'FormZ
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(783, 470)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.BT_ID)
        Me.Controls.Add(Me.btFutur)
        Me.Controls.Add(Me.BtPasse)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormZ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dossier "
        Me.ResumeLayout(False)

    End Sub

End Class
