Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class Form_EntreesMultiple
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that its events can be handled with Handles clauses on this form; the
    ''' constructor creates it with vertical orientation and an age-in-days setting.
    ''' </summary>
    Public WithEvents unInfo As ClassInfoAnimal

    ''' <summary>
    ''' Created with no select command or connection, so both must be set before any Fill or Update
    ''' call on it.
    ''' </summary>
    Public dap1 As OleDbDataAdapter = New OleDbDataAdapter
    Public das1 As DataSet = New DataSet
    ''' <summary>
    ''' Never assigned in this code, so it stays Nothing until something else gives it a connection;
    ''' any command built on it before then has no connection to open.
    ''' </summary>
    Public cnn1 As OleDbConnection
    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Public FlagToutCocher As Boolean = False
    ''' <summary>
    ''' Named "TableMultiple" but created with no columns, so columns must be added before any row
    ''' can hold values.
    ''' </summary>
    Public TableMultiple As DataTable = New DataTable("TableMultiple")
    Public myCheckBoxCol As Integer = 1
    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Public flagLignesEnERR As Boolean = False

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Builds unInfo before InitializeComponent runs, so designer code that touches unInfo finds an
    ''' instance rather than Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Created here rather than in InitializeComponent, so it stays in place if the designer
        ' regenerates that method.
        Me.unInfo = New ClassInfoAnimal(ClassInfoAnimal.Orientation.Verticale, ClassInfoAnimal.Info5.AgeEnJours)
        'Add any initialization after the InitializeComponent() call

        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call; when the finalizer
        ' runs, disposing is False and they are left alone.
        If disposing Then
            ' Stays Nothing when the designer added no components that need disposal, so the check
            ' prevents a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Always runs, whatever disposing is, so the base form releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Uses the older Windows Forms DataGrid control rather than DataGridView.
    ''' </summary>
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Also a DataGrid, so any code that reads or writes cells on one grid must be written the same
    ''' way for the other.
    ''' </summary>
    Friend WithEvents DataGrid2 As System.Windows.Forms.DataGrid
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ListBox control that holds the folders the user can pick from.
    ''' </summary>
    Friend WithEvents LBDossier As System.Windows.Forms.ListBox
    ''' <summary>
    ''' TBAge1 and TBAge2 are read as text, so any code using them as numbers has to convert them
    ''' and deal with empty or non-numeric input.
    ''' </summary>
    Friend WithEvents TBAge1 As System.Windows.Forms.TextBox
    Friend WithEvents TBAge2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' TBJEL1 and TBJEL2 are a second pair of text boxes with the same need for conversion.
    ''' </summary>
    Friend WithEvents TBJEL1 As System.Windows.Forms.TextBox
    Friend WithEvents TBJEL2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TBDate As System.Windows.Forms.TextBox
    Friend WithEvents TBEnter As System.Windows.Forms.TextBox
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents GBVERM As System.Windows.Forms.GroupBox
    Friend WithEvents CBVitam As System.Windows.Forms.ComboBox
    Friend WithEvents GBVitam As System.Windows.Forms.GroupBox
    Friend WithEvents RB_vitam As System.Windows.Forms.RadioButton
    Friend WithEvents GBCond As System.Windows.Forms.GroupBox
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Bt_trouver As System.Windows.Forms.Button
    Friend WithEvents GBProtocoles As System.Windows.Forms.GroupBox
    Friend WithEvents CBprotocoles As System.Windows.Forms.ComboBox
    Friend WithEvents RB_Protocoles As System.Windows.Forms.RadioButton
    Friend WithEvents BT_vuProtocole As System.Windows.Forms.Button
    ''' <summary>
    ''' PanelVisible and PanelInvisible are both Panel controls.
    ''' </summary>
    Friend WithEvents PanelVisible As System.Windows.Forms.Panel
    Friend WithEvents BTOK As System.Windows.Forms.Button
    Friend WithEvents PanelInvisible As System.Windows.Forms.Panel
    Friend WithEvents BTAnnuler As System.Windows.Forms.Button
    Friend WithEvents CB_INFM As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A CheckBox control with no handler shown here.
    ''' </summary>
    Friend WithEvents CBALL As System.Windows.Forms.CheckBox
    Friend WithEvents GBVacc As System.Windows.Forms.GroupBox
    Friend WithEvents CBVacc As System.Windows.Forms.ComboBox
    Friend WithEvents CBVerm As System.Windows.Forms.ComboBox
    Friend WithEvents RB_Ecornage As System.Windows.Forms.RadioButton
    Friend WithEvents CBCond As System.Windows.Forms.ComboBox
    Friend WithEvents TB_Detail As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RB_Parage As System.Windows.Forms.RadioButton
    Friend WithEvents RB_VERM As System.Windows.Forms.RadioButton
    Friend WithEvents RB_VACC As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' BtREstart and BTFiltre are buttons whose Click handlers are not part of this declaration.
    ''' </summary>
    Friend WithEvents BtREstart As System.Windows.Forms.Button
    Friend WithEvents BTFiltre As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GBTar As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' RBTar and RBCond are RadioButton controls; radio buttons that share one parent container
    ''' clear each other when one is checked.
    ''' </summary>
    Friend WithEvents RBTar As System.Windows.Forms.RadioButton
    Friend WithEvents RBCond As System.Windows.Forms.RadioButton

#End Region

End Class
