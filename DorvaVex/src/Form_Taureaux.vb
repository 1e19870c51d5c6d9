''' <summary>
''' Manages a list of priority bulls held by DGTaureaux, which this form drives through that
''' object's key and record methods. Insert and update open a Form_Taureaux_Edition dialog. Only
''' when the dialog's signal comes back "OK" are the fields turned into quoted literals and passed
''' to DGTaureaux, after which ChargerLaTable reloads the list. Update and delete first call
''' GetCleActuel and stop when cleActuel is empty, so they act only on a current record. Escape on a
''' command button moves focus to Fermer, and a second Escape there closes the form.
''' </summary>
Public Class Form_Taureaux
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler MyBase.Load, AddressOf Form_Taureaux_Load
    End Sub

    ''' <summary>
    ''' Creates DGTaureaux where its parameterless constructor puts it, left of the buttons, loads
    ''' and styles it, and joins its mouse (row selection) and keys (Deplacement).
    ''' </summary>
    Private Sub Form_Taureaux_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        DGTaureaux = New ClassGrilleTaureaux
        DGTaureaux.ChargerLaTable()
        DGTaureaux.UnStyle()
        DGTaureaux.Parent = Me
        AddHandler DGTaureaux.MouseUp, AddressOf DGTaureaux.TaureauxMouseUp
        AddHandler DGTaureaux.KeyDown, AddressOf Deplacement
    End Sub

    Private Sub BTFermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTFermer.Click
        Me.Close()
    End Sub
    Private Sub BTInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTInsert.Click
        Dim leForm As New Form_Taureaux_Edition
        leForm.ShowDialog()

        If leForm.signal = "OK" Then

            Dim flagAEnregistrer As String
            If leForm.CBFlag.Checked = True Then
                ' The flag is passed as x when checked and as the empty text otherwise, and the
                ' update path builds it the same way.
                flagAEnregistrer = "x"
            Else
                flagAEnregistrer = ""
            End If
            ' ajouterUnEnregistrement passes the texts as parameters, so O'Neil is passed as typed.
            Dim descAEnregistrer As String = leForm.TBDesc.Text
            Dim IDTaureauAEnregistrer As String = leForm.TB_IDTaureau.Text

            DGTaureaux.ajouterUnEnregistrement(IDTaureauAEnregistrer, descAEnregistrer, flagAEnregistrer)


            DGTaureaux.ChargerLaTable()

        End If
        ' The dialog is disposed once read: under Mono, a message box it showed keeps it as owner,
        ' and the box's finalizer, run after the dialog's font is freed, ends the program.
        leForm.Dispose()

    End Sub
    Private Sub BTDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTDelete.Click
        ' GetCleActuel must run first so that cleActuel reflects the selected row, and an empty
        ' key ends the handler without asking anything.
        DGTaureaux.GetCleActuel()

        'L'enregistrement actuel de la table existe bien on le supprime
        If DGTaureaux.cleActuel = "" Then Exit Sub

        If MsgBox("Voulez-vous vraiment effacer cet enregistrement ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirmation") = MsgBoxResult.Yes Then

            DGTaureaux.supprimerUnEnregistrement()

        End If

        ' The list is reloaded whether or not the user confirmed the deletion.
        DGTaureaux.ChargerLaTable()


    End Sub

    Private Sub DGTaureaux_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub BTUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTUpdate.Click

        DGTaureaux.GetCleActuel()

        'L'enregistrement actuel de la table existe bien on le modifie 
        If DGTaureaux.cleActuel = "" Then Exit Sub

        Dim leForm As New Form_Taureaux_Edition
        ' The dialog is prefilled from the current-row fields read by GetCleActuel, and if the
        ' dialog is not confirmed with "OK" nothing is saved.
        leForm.TB_IDTaureau.Text = DGTaureaux.IDTaureauActuel
        leForm.TBDesc.Text = DGTaureaux.descriptionActuel
        leForm.CBFlag.Checked = DGTaureaux.flagActuel

        leForm.ShowDialog()

        If leForm.signal = "OK" Then

            'L'enregistrement actuel de la table existe bien on le modifie 
            If DGTaureaux.cleActuel = "" Then Exit Sub

            Dim descAEnregistrer As String = leForm.TBDesc.Text

            Dim flagAEnregistrer As String
            Dim IDTaureauAEnregistrer As String = leForm.TB_IDTaureau.Text

            If leForm.CBFlag.Checked = True Then
                flagAEnregistrer = "x"
            Else
                flagAEnregistrer = ""
            End If

            ' modifierUnEnregistrement takes no key argument, so it relies on the row that was
            ' current when GetCleActuel ran.
            DGTaureaux.modifierUnEnregistrement(IDTaureauAEnregistrer, descAEnregistrer, flagAEnregistrer)
            DGTaureaux.ChargerLaTable()

        End If
        leForm.Dispose()


    End Sub

    Private Sub Deplacement(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BTUpdate.KeyDown, BTDelete.KeyDown, BTInsert.KeyDown
        ' Escape on Modifier, Supprimer or Ajouter only moves focus to Fermer, whose own KeyDown
        ' closes the form on the next Escape.
        If e.KeyValue = CStr(Keys.Escape) Then
            BTFermer.Focus()
        End If
        If e.KeyValue = CStr(Keys.Enter) Then
            If sender Is DGTaureaux Then
                BTUpdate.Focus()
            End If

        End If

    End Sub

    Private Sub BTFermer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BTFermer.KeyDown
        If e.KeyValue = CStr(Keys.Escape) Then
            Me.Close()
        End If

    End Sub
End Class
