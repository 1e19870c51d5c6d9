<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSelecteurs
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TPTroupeau As System.Windows.Forms.TabPage
    Friend WithEvents TPReproduction As System.Windows.Forms.TabPage
    Friend WithEvents TPMaladies As System.Windows.Forms.TabPage
    Friend WithEvents BT_OK As System.Windows.Forms.Button
    Friend WithEvents BT_Annuler As System.Windows.Forms.Button
    Friend WithEvents CBControleLaitier, CBStabulation, CBSelection As System.Windows.Forms.ComboBox
    Friend WithEvents CKControleMaladie, CKControleMammite, CKPurSang, CKCreationAutoVeau As System.Windows.Forms.CheckBox
    Friend WithEvents CKAvortement, CKCycleAnormal, CKProbleme, CKExmMammaire, CKExmLocomoteur As System.Windows.Forms.CheckBox
    Friend WithEvents TBPostPartum, TBRetardVelage, TBAnoestrusTaure, TBAnoestrusTaureSans, TBAnoestrusVache, TBAnoestrusVacheSans As System.Windows.Forms.TextBox
    Friend WithEvents TBGestation, TBSailliesRepetees, TBVerificationGst, TBConfirmationGst, TBExmPreSaillie As System.Windows.Forms.TextBox
    Friend WithEvents TBPeriodeAttenteVache, TBPeriodeAttentePrimipare, TBPeriodeAttenteTaure, TBChaleurVache, TBChaleurTaure As System.Windows.Forms.TextBox
    Friend WithEvents TBCCSMinimum, TBCCSAugmentation, TBCCSMaximum As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    ' The fields are only created here; Load places them on their page, row by row, with their
    ' captions.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TPTroupeau = New System.Windows.Forms.TabPage
        Me.TPReproduction = New System.Windows.Forms.TabPage
        Me.TPMaladies = New System.Windows.Forms.TabPage
        Me.BT_OK = New System.Windows.Forms.Button
        Me.BT_Annuler = New System.Windows.Forms.Button
        Me.CBControleLaitier = New System.Windows.Forms.ComboBox
        Me.CBStabulation = New System.Windows.Forms.ComboBox
        Me.CBSelection = New System.Windows.Forms.ComboBox
        Me.CKControleMaladie = New System.Windows.Forms.CheckBox
        Me.CKControleMammite = New System.Windows.Forms.CheckBox
        Me.CKPurSang = New System.Windows.Forms.CheckBox
        Me.CKCreationAutoVeau = New System.Windows.Forms.CheckBox
        Me.CKAvortement = New System.Windows.Forms.CheckBox
        Me.CKCycleAnormal = New System.Windows.Forms.CheckBox
        Me.CKProbleme = New System.Windows.Forms.CheckBox
        Me.CKExmMammaire = New System.Windows.Forms.CheckBox
        Me.CKExmLocomoteur = New System.Windows.Forms.CheckBox
        Me.TBPostPartum = New System.Windows.Forms.TextBox
        Me.TBRetardVelage = New System.Windows.Forms.TextBox
        Me.TBAnoestrusTaure = New System.Windows.Forms.TextBox
        Me.TBAnoestrusTaureSans = New System.Windows.Forms.TextBox
        Me.TBAnoestrusVache = New System.Windows.Forms.TextBox
        Me.TBAnoestrusVacheSans = New System.Windows.Forms.TextBox
        Me.TBGestation = New System.Windows.Forms.TextBox
        Me.TBSailliesRepetees = New System.Windows.Forms.TextBox
        Me.TBVerificationGst = New System.Windows.Forms.TextBox
        Me.TBConfirmationGst = New System.Windows.Forms.TextBox
        Me.TBExmPreSaillie = New System.Windows.Forms.TextBox
        Me.TBPeriodeAttenteVache = New System.Windows.Forms.TextBox
        Me.TBPeriodeAttentePrimipare = New System.Windows.Forms.TextBox
        Me.TBPeriodeAttenteTaure = New System.Windows.Forms.TextBox
        Me.TBChaleurVache = New System.Windows.Forms.TextBox
        Me.TBChaleurTaure = New System.Windows.Forms.TextBox
        Me.TBCCSMinimum = New System.Windows.Forms.TextBox
        Me.TBCCSAugmentation = New System.Windows.Forms.TextBox
        Me.TBCCSMaximum = New System.Windows.Forms.TextBox
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TPTroupeau)
        Me.TabControl1.Controls.Add(Me.TPReproduction)
        Me.TabControl1.Controls.Add(Me.TPMaladies)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(660, 510)
        Me.TabControl1.TabIndex = 0
        '
        'BT_OK
        '
        Me.BT_OK.Location = New System.Drawing.Point(250, 528)
        Me.BT_OK.Name = "BT_OK"
        Me.BT_OK.Size = New System.Drawing.Size(80, 24)
        Me.BT_OK.TabIndex = 1
        '
        'BT_Annuler
        '
        Me.BT_Annuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BT_Annuler.Location = New System.Drawing.Point(346, 528)
        Me.BT_Annuler.Name = "BT_Annuler"
        Me.BT_Annuler.Size = New System.Drawing.Size(80, 24)
        Me.BT_Annuler.TabIndex = 2
        '
        'CBControleLaitier, CBStabulation, CBSelection
        '
        Me.CBControleLaitier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBStabulation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'FormSelecteurs
        '
        Me.AcceptButton = Me.BT_OK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BT_Annuler
        Me.ClientSize = New System.Drawing.Size(676, 562)
        Me.Controls.Add(Me.BT_Annuler)
        Me.Controls.Add(Me.BT_OK)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSelecteurs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
