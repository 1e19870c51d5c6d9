Partial Class DSAGraphProd
    Inherits System.Windows.Forms.UserControl

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents PictureBoxGraphique As System.Windows.Forms.PictureBox
    Friend WithEvents PrintCharte As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocumentCharte As System.Drawing.Printing.PrintDocument
    Friend WithEvents OpenFileCharte As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTipInfoPoint As System.Windows.Forms.ToolTip
    Friend WithEvents SaveFileCharte As System.Windows.Forms.SaveFileDialog
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.PictureBoxGraphique = New System.Windows.Forms.PictureBox
        Me.OpenFileCharte = New System.Windows.Forms.OpenFileDialog
        Me.PrintCharte = New System.Windows.Forms.PrintDialog
        Me.PrintDocumentCharte = New System.Drawing.Printing.PrintDocument
        Me.SaveFileCharte = New System.Windows.Forms.SaveFileDialog
        Me.ToolTipInfoPoint = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'PictureBoxGraphique
        '
        Me.PictureBoxGraphique.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PictureBoxGraphique.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBoxGraphique.Location = New System.Drawing.Point(0, 0)
        Me.PictureBoxGraphique.Name = "PictureBoxGraphique"
        Me.PictureBoxGraphique.Size = New System.Drawing.Size(144, 104)
        Me.PictureBoxGraphique.TabIndex = 1
        Me.PictureBoxGraphique.TabStop = False
        '
        'OpenFileCharte
        '
        Me.OpenFileCharte.Filter = "Fichier graphique DSA (*.dsg)|*.dsg"
        '
        'PrintCharte
        '
        Me.PrintCharte.Document = Me.PrintDocumentCharte
        '
        'PrintDocumentCharte
        '
        '
        'SaveFileCharte
        '
        Me.SaveFileCharte.FileName = "DSACharte"
        Me.SaveFileCharte.Filter = "Charte (*.dsg)|*.dsg|Image GIF|*.gif|Image JPEG|*.jpg|Exporter les donnees (*.csv)" & _
            "|*.csv"
        Me.SaveFileCharte.RestoreDirectory = True
        Me.SaveFileCharte.Title = "Exporter un graphique"
        '
        'ToolTipInfoPoint
        '
        Me.ToolTipInfoPoint.AutomaticDelay = 100
        Me.ToolTipInfoPoint.AutoPopDelay = 5000
        Me.ToolTipInfoPoint.InitialDelay = 100
        Me.ToolTipInfoPoint.ReshowDelay = 20
        '
        'DSAGraphProd
        '
        Me.Controls.Add(Me.PictureBoxGraphique)
        Me.Name = "DSAGraphProd"
        Me.Size = New System.Drawing.Size(144, 104)
        Me.ResumeLayout(False)

    End Sub

End Class
