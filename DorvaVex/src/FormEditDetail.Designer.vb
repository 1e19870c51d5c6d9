Option Strict Off
Option Explicit On
Partial Class FormEditDetail
	Inherits System.Windows.Forms.Form
	
#Region " Windows Form Designer generated code "
	
	'Form remplace la méthode Dispose pour nettoyer la liste des composants.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	'Requise par le Concepteur Windows Form
	Private components As System.ComponentModel.IContainer
	Friend WithEvents TbEditDetail As System.Windows.Forms.TextBox
	Friend WithEvents BTok As System.Windows.Forms.Button
	Friend WithEvents BTannuler As System.Windows.Forms.Button
	'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
	'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
	'Ne la modifiez pas à l'aide de l'éditeur de code.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim FormEditDetail_OldSort As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormEditDetail))
		Me.TbEditDetail = New System.Windows.Forms.TextBox
		Me.BTok = New System.Windows.Forms.Button
		Me.BTannuler = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'TbEditDetail
		'
		Me.TbEditDetail.Location = New System.Drawing.Point(40, 40)
		Me.TbEditDetail.Name = "TbEditDetail"
		Me.TbEditDetail.Size = New System.Drawing.Size(464, 20)
		Me.TbEditDetail.TabIndex = 0
		Me.TbEditDetail.Text = ""
		'
		'BTok
		'
		Me.BTok.Location = New System.Drawing.Point(192, 88)
		Me.BTok.Name = "BTok"
		Me.BTok.Size = New System.Drawing.Size(72, 24)
		Me.BTok.TabIndex = 1
		Me.BTok.Text = "&OK"
		'
		'BTannuler
		'
		Me.BTannuler.Location = New System.Drawing.Point(280, 88)
		Me.BTannuler.Name = "BTannuler"
		Me.BTannuler.Size = New System.Drawing.Size(72, 24)
		Me.BTannuler.TabIndex = 2
		Me.BTannuler.Text = "&Annuler"
		'
		'FormEditDetail
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(546, 135)
		Me.Controls.Add(Me.BTannuler)
		Me.Controls.Add(Me.BTok)
		Me.Controls.Add(Me.TbEditDetail)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(FormEditDetail_OldSort.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FormEditDetail"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Modification du détail"
		Me.ResumeLayout(False)
	End Sub
	
#End Region
	
End Class
