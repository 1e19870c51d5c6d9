''' <summary>
''' Window over the personal medication list held by DGMedic. Add and Modifier open
''' Form_Medic_Edition modally and act only if its signal is "OK". They then build a quoted name and
''' a quoted category|name value from the dialog fields, pass them to DGMedic and reload the table.
''' Delete and Modifier first call GetCleActuel and do nothing when cleActuel comes back empty.
''' </summary>
Public Class Form_Medic
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler MyBase.Load, AddressOf Form_Medic_Load
    End Sub

    ''' <summary>
    ''' Creates DGMedic where its parameterless constructor puts it, left of the buttons, loads
    ''' and styles it, and joins its mouse (row selection) and keys (Deplacement).
    ''' </summary>
    Private Sub Form_Medic_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        DGMedic = New ClassGrilleMEDIC
        DGMedic.ChargerLaTable()
        DGMedic.UnStyle()
        DGMedic.Parent = Me
        AddHandler DGMedic.MouseUp, AddressOf DGMedic.MedicMouseUp
        AddHandler DGMedic.KeyDown, AddressOf Deplacement
    End Sub

    Private Sub BTInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTInsert.Click
        Dim f As New Form_Medic_Edition
        Dim m As String
        f.ShowDialog()
        ' The category value is cut from the chosen combo text using the "[" and "]" delimiters,
        ' joined to the name with "|".
        If f.signal = "OK" Then
            m = Extraire(f.CB_Desc.Text, "[", 2)
            m = Extraire(m, "]", 1) & "|" & f.TB_medicament.Text
            Dim n As String
            n = f.TB_medicament.Text
            DGMedic.ajouterUnEnregistrement(n, m)
            DGMedic.ChargerLaTable()
        End If
        ' The dialog is disposed once read: under Mono, a message box it showed keeps it as owner,
        ' and the box's finalizer, run after the dialog's font is freed, ends the program.
        f.Dispose()
    End Sub

    Private Sub BTDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTDelete.Click
        DGMedic.GetCleActuel()
        If DGMedic.cleActuel = "" Then Exit Sub
        ' The table is reloaded whichever button is pressed.
        If MsgBox("Voulez-vous vraiment effacer cet enregistrement ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirmation") = MsgBoxResult.Yes Then
            DGMedic.supprimerUnEnregistrement()
        End If
        DGMedic.ChargerLaTable()
    End Sub

    Private Sub BTUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTUpdate.Click
        DGMedic.GetCleActuel()
        If DGMedic.cleActuel = "" Then Exit Sub
        Dim fm As New Form_Medic_Edition
        Dim m As String
        Dim i As Integer
        ' The dialog is filled before it is shown, so the user edits the current name and
        ' category.
        fm.TB_medicament.Text = DGMedic.medicamentActuel
        m = "[" & Extraire(DGMedic.descriptionActuel, "|", 1) & "]"
        ' The first combo entry containing the bracketed part of the stored description is
        ' selected. If none matches, the combo stays empty and the dialog will insist on a choice.
        For i = 0 To fm.CB_Desc.Items.Count - 1
            If InStr(fm.CB_Desc.Items.Item(i), m) > 0 Then
                fm.CB_Desc.SelectedIndex = i
                Exit For
            End If
        Next
        fm.CB_Desc.Text = DGMedic.descriptionActuel
        fm.ShowDialog()
        If fm.signal = "OK" Then
            If DGMedic.cleActuel = "" Then Exit Sub
            Dim m1, m2 As String
            m1 = Extraire(fm.CB_Desc.Text, "[", 2)
            m1 = Extraire(m1, "]", 1) & "|" & fm.TB_medicament.Text
            m2 = fm.TB_medicament.Text
            DGMedic.modifierUnEnregistrement(m2, m1)
            DGMedic.ChargerLaTable()
        End If
        fm.Dispose()
    End Sub

    Private Sub BTFermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTFermer.Click
        Me.Close()
    End Sub

    Private Sub Deplacement(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BTDelete.KeyDown, BTInsert.KeyDown, BTUpdate.KeyDown
        ' Escape moves focus to Fermer, where a second Escape closes the window.
        If e.KeyValue = CStr(ConsoleKey.Escape) Then Me.BTFermer.Focus()
        If e.KeyValue = CStr(ConsoleKey.Enter) Then
            If sender Is DGMedic Then Me.BTUpdate.Focus()
        End If
    End Sub


    Private Sub BTFermer_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BTFermer.KeyDown
        If e.KeyValue = CStr(ConsoleKey.Escape) Then Me.Close()
    End Sub


End Class
