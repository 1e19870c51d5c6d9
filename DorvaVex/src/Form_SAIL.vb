Option Strict Off
Option Explicit On

''' <summary>
''' Collects one breeding and/or heat entry for an animal, turns it into a single
''' backslash-separated description string and passes it, with the date as a Julian value and the
''' caller-set vaani, to ecverif, closing only when that call reports success. Load fills the bull
''' and comment lists and sets today's date; the Saillie and Chaleur check boxes enable their own
''' groups of fields, and the three breeding radio buttons re-check Saillie, show or hide the
''' donor-mother box and clear the heat signs. Enter moves focus along a fixed chain of fields, and
''' Esc moves focus to Annuler, where a second Esc closes the window.
''' </summary>
Public Class Form_SAIL
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Nothing in this class assigns it, so the caller must set it before OK is pressed; it is
    ''' passed unchanged as the last argument of ecverif.
    ''' </summary>
    Public vaani As String

    ''' <summary>
    ''' InitializeComponent builds the controls only; lists, date and check-box states are filled in
    ''' later by Form_SAIL_Load.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Key codes: 46 is Delete, 13 is Enter, 27 is Esc. Delete is marked handled; Enter moves to
    ''' the bull list, and Esc only moves focus to Annuler.
    ''' </summary>
    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
        If e.KeyValue = 46 Then
            e.Handled = True
        End If
        If e.KeyValue = 13 Then
            Me.CB_TAureaux.Focus()
        End If
        If e.KeyValue = 27 Then
            Me.BT_Annuler.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Backspace (8) is swallowed, and every other key is marked handled at the end, so the text
    ''' box never inserts a typed character itself. Digits are handed to SetFromatDate with the box,
    ''' caret and current text, and the caret is moved to the position it returns; any text change
    ''' comes only from that call.
    ''' </summary>
    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
        Dim CtrlV As String
        Dim DASCII As Short
        DASCII = Asc(e.KeyChar)
        If DASCII = 8 Then
            e.Handled = True
            Exit Sub
        End If
        CtrlV = Me.TBDate.Text
        CtrlV.ToCharArray()
        Select Case e.KeyChar
            Case "0" To "9", CStr(27)
                TBDate.SelectionStart = SetFromatDate(TBDate, TBDate.SelectionStart, e.KeyChar, TBDate.Text)
            Case Else
                e.Handled = True
        End Select
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Today's date is shown as dd-MM-yyyy, the same format that BT_OK_Click later feeds to
    ''' ClassDSADate.DateToJulien.
    ''' </summary>
    Private Sub Form_SAIL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool
        Dim hlp As New HelpProvider
        hlp.HelpNamespace = NomFichierAide
        hlp.SetHelpKeyword(Me, "Entree d'une saillie ou d'une chaleur")
        hlp.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        hlp.SetHelpString(Me, "Entree d'une saillie ou d'une chaleur")
        TBDate.Text = Format(DateTime.Today, "dd-MM-yyyy")
        TBDate.Focus()
        TBDate.SelectionStart = 0
        TBDate.SelectionLength = 0
        Call LOV.TAUREAUX_IA(CB_TAureaux)
        Call LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.SAIL_CHAL, CBcom)
        ' When the global Barre is set, the window can still be filled in, but it can never be
        ' submitted.
        If Barre Then Me.BT_OK.Enabled = False
        ' The designer's checked insemination button has already checked Saillie through
        ' RB_insemination_CheckedChanged; unchecking it here runs CBSaillie_CheckedChanged, so the
        ' breeding fields open disabled.
        CBSaillie.Checked = False
        CBChaleur.Checked = False
    End Sub

    ''' <summary>
    ''' Validation runs in this order: at least one of the two boxes is checked, the date converts,
    ''' then bull checks that the user may override. Only after that is the description built and
    ''' sent to ecverif.
    ''' </summary>
    Private Sub BT_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        Dim Lignesail As String
        Dim descript As String
        Dim Vabs As Integer
        Dim Vabs_Auj As Integer
        Dim Verif As String
        If Not CBSaillie.Checked And Not CBChaleur.Checked Then
            MsgBox("Vous devez cocher la case 'Saillie' pour entre une Saillie et/ou la case 'Chaleur' pour entrer une chaleur.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly)
            Exit Sub
        End If
        Vabs_Auj = ClassDSADate.DateToJulien(Format(DateTime.Today(), "dd-MM-yyyy"))
        Try
            ' Any exception from the conversion is treated as a bad date; the user is sent back to
            ' the start of the date box and nothing is submitted.
            Vabs = ClassDSADate.DateToJulien(TBDate.Text)
        Catch
            Me.Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "Date erronée")
            TBDate.Focus()
            TBDate.SelectionStart = 0
            TBDate.SelectionLength = 0
            Exit Sub
        End Try
        If CBSaillie.Checked Then
            If CB_TAureaux.Text = "" And (RB_insemination.Checked Or RB_sailleNaT.Checked Or RB_embryom.Checked) Then
                ' Answering No keeps going with no bull; Yes returns to the list without
                ' submitting.
                If MsgBox("La case Taureau est vide, voulez-vous la remplir?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then CB_TAureaux.Focus() : Exit Sub
            End If
            If CB_TAureaux.Text <> "" Then
                If Not ValidNoTaureau(CB_TAureaux.Text) Then
                    ' Only No aborts; Yes keeps the non-conforming identifier in the description.
                    If MsgBox("Le format de l'identification du taureau n'est pas valide. Voulez-vous l'enregistrer quand même ? ", MsgBoxStyle.YesNo) = MsgBoxResult.No Then CB_TAureaux.Focus() : Me.Cursor = Cursors.Default : Exit Sub
                End If
            End If
        End If
        Me.Cursor = Cursors.WaitCursor
        descript = ""
        ' The heat part comes first. Example: blood with text "abc" plus mucus gives
        ' "\CHAL\SPO|abc\ECMU". The TBSPO text is ignored unless blood is ticked.
        If Me.CBChaleur.Checked Then
            descript = "\CHAL"
            If Me.CkBSPO.Checked Then
                descript = "\CHAL\SPO"
                If Me.TBSPO.Text <> "" Then descript = "\CHAL\SPO|" & Me.TBSPO.Text
            End If
            If Me.CkBECMU.Checked Then descript = descript & "\ECMU"
            If Me.Ckbpus.Checked Then descript = descript & "\ECPU"
        End If
        ' The breeding part is appended after any heat part. Example: heat only, then insemination
        ' with bull "X", gives "\CHAL\SAIL\IA|X".
        If Me.CBSaillie.Checked Then
            If Me.RB_insemination.Checked Then
                If Me.CB_TAureaux.Text <> "" Then
                    descript = descript & "\SAIL\IA|" & Me.CB_TAureaux.Text
                Else
                    descript = descript & "\SAIL\IA"
                End If
            End If
            If Me.RB_sailleNaT.Checked Then
                If Me.CB_TAureaux.Text <> "" Then
                    descript = descript & "\SAIL\SN|" & Me.CB_TAureaux.Text
                Else
                    descript = descript & "\SAIL\SN"
                End If
            End If
            If Me.RB_embryom.Checked Then
                If Me.CB_TAureaux.Text <> "" Then
                    ' For embryo transfer the donor text is always written, even when empty, so
                    ' "\SAIL\ET|" can end with nothing after the bar. When a bull is given, it
                    ' follows as "\IA|bull".
                    descript = descript & "\SAIL\ET|" & Me.TB_meredonn.Text & "\IA|" & Me.CB_TAureaux.Text
                Else
                    descript = descript & "\SAIL\ET|" & Me.TB_meredonn.Text
                End If
            End If
        End If
        ' Backslash and bar act as separators; typed input in the comment box and in TBSPO cannot
        ' contain them because TBCom_KeyPress blocks those keys.
        If Me.CBcom.Text <> "" Then descript = descript & "\COM|" & Me.CBcom.Text
        ' The first character of the result is a status: "0" means accepted and the window closes.
        ' Otherwise the rest of the string is shown as the error, and the window stays open for
        ' correction.
        Verif = ecverif(descript, "", "", Vabs.ToString(), vaani)
        If Verif.StartsWith("0") Then
            Me.Close()
        Else
            MsgBox(Verif.Substring(1), MsgBoxStyle.OKOnly + MsgBoxStyle.Critical)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Esc in the other fields only moves focus here, so Esc pressed twice closes the window.
    ''' </summary>
    Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown

        If e.KeyValue = 27 Then Me.Close() 'Fermeture de la fenêtre si on appuie sur Esc

    End Sub

    ''' <summary>
    ''' Replacing Text resets the caret, so the old position is restored, clamped to the cleaned
    ''' length. Example: caret 5 with text cleaned to 3 characters puts the caret at 3.
    ''' </summary>
    Private Sub TBCom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyUp
        Dim w As Integer = CBcom.SelectionStart
        CBcom.Text = SansLesInterdits(CBcom.Text, True)
        If w > Len(CBcom.Text) Then w = Len(CBcom.Text)
        Me.CBcom.SelectionStart = w
    End Sub

    Private Sub TBCom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyDown
        If e.KeyValue = 27 Then Me.BT_Annuler.Focus()
        If e.KeyValue = 13 Then Me.BT_OK.Focus()

    End Sub

    Private Sub BT_Annuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click

        Me.Close()

    End Sub
    Private Sub ChB_REF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyValue = 27 Then
            Me.BT_Annuler.Focus()
        End If

    End Sub
    Private Sub ChB_ELIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = 27 Then
            Me.BT_Annuler.Focus()
        End If
        If e.KeyValue = 13 Then
            Me.CBcom.Focus()
        End If
    End Sub


    Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        If e.KeyValue = 27 Then
            Me.BT_Annuler.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Any change of this button clears the blood text and the blood and mucus boxes, so heat signs
    ''' entered before choosing a breeding type are lost. Showing the donor box happens only here;
    ''' hiding it is left to the other two buttons' handlers.
    ''' </summary>
    Private Sub RB_embryom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_embryom.CheckedChanged

        'Sub déclencher lorsque l'on coche la case mère donneuse. La case à côté du texte 'Mère donneuse' s'affiche
        'Si la case mère donneuse est cochée, indirectement la saillie est cochée également.
        Me.TBSPO.Text = ""
        Me.CkBSPO.Checked = False
        Me.CkBECMU.Checked = False
        ' Checking Saillie fires CBSaillie_CheckedChanged, which enables the breeding fields.
        If Me.RB_embryom.Checked Then
            Me.TB_meredonn.Visible = Me.RB_embryom.Checked
            Me.LB_MD.Visible = Me.RB_embryom.Checked
            Me.CBSaillie.Checked = True
        End If
        If Me.LB_MD.Visible() Then
            Me.TB_meredonn.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter goes to the donor box when it is shown; otherwise it goes to whichever breeding button
    ''' is checked.
    ''' </summary>
    Private Sub CB_TAureaux_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CB_TAureaux.KeyDown
        If e.KeyValue = 13 Then
            If Me.TB_meredonn.Visible Then
                Me.TB_meredonn.Focus()
            Else
                If Me.RB_insemination.Checked Then
                    Me.RB_insemination.Focus()
                End If
                If Me.RB_embryom.Checked Then Me.RB_embryom.Focus()
                If Me.RB_sailleNaT.Checked Then Me.RB_sailleNaT.Focus()
            End If
        End If

        If e.KeyValue = 27 Then Me.BT_Annuler.Focus()

    End Sub

    Private Sub TB_meredonn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_meredonn.KeyDown
        If e.KeyValue = 13 Then
            Me.CBcom.Focus()
        End If
        If e.KeyValue = 27 Then Me.BT_Annuler.Focus()


    End Sub

    ''' <summary>
    ''' One handler serves all three breeding buttons: Enter jumps to the comment box.
    ''' </summary>
    Private Sub RB_insemination_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RB_insemination.KeyDown, RB_sailleNaT.KeyDown, RB_embryom.KeyDown
        If e.KeyValue = 13 Then
            Me.CBcom.Focus()
        End If
        If e.KeyValue = 27 Then Me.BT_Annuler.Focus()

    End Sub

    Private Sub TB_meredonn_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_meredonn.KeyUp
        Dim w As Integer = Me.TB_meredonn.SelectionStart
        Me.TB_meredonn.Text = SansLesInterdits(Me.TB_meredonn.Text, True)
        If w > Len(Me.TB_meredonn.Text) Then w = Len(Me.TB_meredonn.Text)
        Me.TB_meredonn.SelectionStart = w
    End Sub

    Private Sub CB_TAureaux_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CB_TAureaux.KeyUp
        Dim y As Integer = CB_TAureaux.SelectionStart
        CB_TAureaux.Text = SansLesInterdits(CB_TAureaux.Text, True)
        If y > Len(CB_TAureaux.Text) Then y = Len(CB_TAureaux.Text)
        CB_TAureaux.SelectionStart = y
    End Sub
    Private Sub TBSPO_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBSPO.KeyUp
        Dim w As Integer = Me.TBSPO.SelectionStart
        Me.TBSPO.Text = SansLesInterdits(Me.TBSPO.Text, True)
        If w > Len(Me.TBSPO.Text) Then w = Len(Me.TBSPO.Text)
        Me.TBSPO.SelectionStart = w
    End Sub
    ''' <summary>
    ''' Shared by the comment box and the blood text; it blocks typed separator and quote
    ''' characters, including the backslash and bar that BT_OK_Click uses to build the description.
    ''' </summary>
    Private Sub TBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBcom.KeyPress, TBSPO.KeyPress
        Select Case e.KeyChar
            Case "^", "\", "'", "|", ":", ",", "`", """", "@"
                e.Handled = True
        End Select
    End Sub

    Private Sub RBGChal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyValue = 13 Then
            Me.CkBSPO.Focus()
        End If
        If e.KeyValue = 27 Then Me.BT_Annuler.Focus()

    End Sub

    Private Sub CkBSPO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CkBSPO.KeyDown

        If e.KeyValue = 13 Then
            Me.TBSPO.Focus()
        End If
        If e.KeyValue = 27 Then Me.BT_Annuler.Focus()

    End Sub

    Private Sub TBSPO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBSPO.KeyDown

        If e.KeyValue = 13 Then
            Me.CkBECMU.Focus()
        End If
        If e.KeyValue = 27 Then Me.BT_Annuler.Focus()

    End Sub

    ''' <summary>
    ''' One handler serves both discharge boxes, so sender decides where Enter goes: mucus to pus,
    ''' pus to the comment box.
    ''' </summary>
    Private Sub CkBECMU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CkBECMU.KeyDown, Ckbpus.KeyDown

        If e.KeyValue = 13 Then
            If sender Is CkBECMU Then Me.Ckbpus.Focus()
            If sender Is Ckbpus Then Me.CBcom.Focus()
        End If
        If e.KeyValue = 27 Then Me.BT_Annuler.Focus()

    End Sub


    ''' <summary>
    ''' Like the other breeding buttons, it forces Saillie on and wipes all heat signs. Donor
    ''' visibility follows RB_embryom, so leaving embryo transfer hides the donor box.
    ''' </summary>
    Private Sub RB_sailleNaT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_sailleNaT.CheckedChanged

        If Me.RB_sailleNaT.Checked Then Me.CBSaillie.Checked = True
        Me.TBSPO.Text = ""
        Me.CkBSPO.Checked = False
        Me.CkBECMU.Checked = False
        Me.Ckbpus.Checked = False
        Me.TB_meredonn.Visible = Me.RB_embryom.Checked
        Me.LB_MD.Visible = Me.RB_embryom.Checked

    End Sub
    Private Sub RB_insemination_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_insemination.CheckedChanged

        If Me.RB_insemination.Checked Then Me.CBSaillie.Checked = True
        Me.TBSPO.Text = ""
        Me.CkBSPO.Checked = False
        Me.CkBECMU.Checked = False
        Me.Ckbpus.Checked = False
        Me.TB_meredonn.Visible = Me.RB_embryom.Checked
        Me.LB_MD.Visible = Me.RB_embryom.Checked

    End Sub

    ''' <summary>
    ''' The donor box is enabled along with the others even while it is hidden; only the embryo
    ''' button makes it visible.
    ''' </summary>
    Private Sub CBSaillie_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBSaillie.CheckedChanged
        If Me.CBSaillie.Checked = False Then
            Me.RB_insemination.Enabled = False
            Me.RB_embryom.Enabled = False
            Me.RB_sailleNaT.Enabled = False
            Me.CB_TAureaux.Enabled = False
            Me.TB_meredonn.Enabled = False
        End If
        If Me.CBSaillie.Checked = True Then
            Me.RB_insemination.Enabled = True
            Me.RB_embryom.Enabled = True
            Me.RB_sailleNaT.Enabled = True
            Me.CB_TAureaux.Enabled = True
            Me.TB_meredonn.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Enabling the group also enables or disables every heat-sign control inside it.
    ''' </summary>
    Private Sub CBChaleur_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBChaleur.CheckedChanged
        Me.GBChal.Enabled = Me.CBChaleur.Checked
    End Sub
    Private Sub CBSaillie_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBSaillie.KeyDown
        If e.KeyValue = 27 Then Me.BT_Annuler.Focus()
    End Sub


    Private Sub CBChaleur_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBChaleur.KeyDown
        If e.KeyValue = 27 Then Me.BT_Annuler.Focus()
    End Sub
End Class
