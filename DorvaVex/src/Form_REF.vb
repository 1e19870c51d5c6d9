Option Strict Off
Option Explicit On
Partial Public Class Form_REF
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the animal's ID. BT_OK_Click passes it to ecverif and uses it in the WHERE clause of
    ''' the renumbering UPDATE.
    ''' </summary>
    Public vaani As String
    ''' <summary>
    ''' The animal's current number. Form_REF_Load reads it to show it and build the renamed number,
    ''' so it must be set before the form loads. After a successful rename it holds the new number,
    ''' so the caller can read it back.
    ''' </summary>
    Public NumeroAvantElim As String
    ''' <summary>
    ''' Value 64 means "no letter suffix". Each collision found by ValidUniciteNumero raises it by
    ''' one, so Chr gives "A" (65), then "B" (66), and so on. ValidUniciteNumero always puts it back
    ''' to 64 before returning.
    ''' </summary>
    Dim sectionNUM As Integer = 64

	Private Sub TBDate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
		' Delete (46) is swallowed so the formatted date cannot lose characters out of place.
		' Enter (13) and Escape (27) only move the focus.
		If e.KeyValue = 46 Then
			e.Handled = True
		ElseIf e.KeyValue = 13 Then ' lorsqu'on fait retour, focus va à la liste réforme
			ChB_REF.Focus()
		ElseIf e.KeyValue = 27 Then
			BT_Annuler.Focus()
        End If
    End Sub

	Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
        ' Backspace is blocked outright, so the date can only be edited by typing over it.
        If Asc(e.KeyChar) = 8 Then
            e.Handled = True
            Exit Sub
        End If

        Dim TBTmp As String

        TBTmp = TBDate.Text

        'TbDate ajouter 0 automatiquement devant le premier jour, le premier mois et dans la première partie de l'année.
        Dim LePoint As String
        Dim DD As Integer
        Dim MM As String
        Dim LeTBTmpDate As String

        LePoint = "-"
        LeTBTmpDate = TBDate.Text

        Dim tabchar() As Char

        tabchar = TBTmp.ToCharArray

        ' Only digits and the Escape character go to SetFromatDate, whose return value becomes the
        ' new caret position. Every key is then marked handled, so the TextBox never inserts a
        ' typed character by itself.
        Select Case e.KeyChar
            Case "0" To "9", CStr(27)
                TBDate.SelectionStart = SetFromatDate(TBDate, TBDate.SelectionStart, e.KeyChar, TBDate.Text)
            Case Else
                e.Handled = True
        End Select
        e.Handled = True

        ' gestion de la saisie du numéro à l'élimination '14 07 2010

        If CBModifNum.Checked = True Then
            Label1.Visible = True
            Label2.Visible = True
            Label3.Text = NumeroAvantElim
            ValidUniciteNumero()
        Else
            Label1.Visible = False
            Label2.Visible = False
            Label3.Text = ""
            Label4.Text = ""
        End If
    End Sub

	Private Sub Form_REF_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        BackColor = cool
        Dim HlpEvnts As New System.Windows.Forms.HelpProvider
        Dim strFichierAide As String
        Dim Texte As String

        HlpEvnts.HelpNamespace = NomFichierAide
        HlpEvnts.SetHelpKeyword(Me, "Entree d'une reforme ou d'une elimination")
        HlpEvnts.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        HlpEvnts.SetHelpString(Me, "Entree d'une reforme ou d'une elimination")

        ' The dd-MM-yyyy format matters. ValidUniciteNumero takes the year's last two digits from
        ' character 9 on, and BT_OK_Click parses this text with DateToJulien.
        TBDate.Text = Format(Today, "dd-MM-yyyy")
        TBDate.Focus()

        TBDate.SelectionStart = 0
        TBDate.SelectionLength = 0

        ' When Barre is True the dialog can be viewed but not saved.
        If Barre = True Then
            BT_OK.Enabled = False
        End If

        ' The rename choice is kept in the registry under MODIFnumELIM and defaults to "TRUE". Any
        ' other stored text turns it off.
        Texte = LireRegistre("Software\\WELRIMEX\\DSALP\\", "MODIFnumELIM", "TRUE")
        If Texte = "TRUE" Then
            CBModifNum.Checked = True
        Else : CBModifNum.Checked = False
        End If

        ' The checkbox starts checked from the designer, so setting it to True fires no
        ' CheckedChanged. This block therefore builds the preview itself instead of relying on the
        ' handler.
        If CBModifNum.Checked = True Then
            Label1.Visible = True
            Label2.Visible = True
            Label3.Text = NumeroAvantElim
            ValidUniciteNumero()
        Else
            Label1.Visible = False
            Label2.Visible = False
            Label3.Text = ""
            Label4.Text = ""
        End If
       

        ' Fills the comment combo with the choices of the REFORME comment type.
        LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.REFORME, Me.CBcom)

    End Sub

    ''' <summary>
    ''' Builds the renamed number as the current number, "-R", the year's two last digits and an
    ''' optional letter. For example, "1234" on "14-07-2010" gives "1234-R10". If that number
    ''' already exists in Animal, it calls itself with the next letter ("1234-R10A", then
    ''' "1234-R10B") until it finds a free number. Each call writes its candidate to Label4, so the
    ''' innermost call leaves the first free number there.
    ''' </summary>
    Function ValidUniciteNumero() As Boolean

        Dim NumTmp1 As String, SQL As String
        Dim b As Boolean


        b = False

        If SectionNUM = 64 Then
            NumTmp1 = Trim(NumeroAvantElim) + "-R" + Mid(TBDate.Text, 9)
        Else
            NumTmp1 = Trim(NumeroAvantElim) + "-R" + Mid(TBDate.Text, 9) + Chr(SectionNUM)
        End If

        ' Quotes are doubled so a number containing an apostrophe does not break the literal. A
        ' non-empty FetchUneLigne result is taken to mean the number is already used.
        SQL = "SELECT numero FROM Animal WHERE Numero='" + Replace(NumTmp1, "'", "''") + "' "
        Label4.Text = NumTmp1

        If FetchUneLigne(SQL) <> "" Then
            SectionNUM = SectionNUM + 1
            ValidUniciteNumero()
        End If

        ' Resetting here, after any recursive call, means the next preview starts again without a
        ' letter.
        SectionNUM = 64
        b = True
        Return b
    End Function

	Private Sub BT_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BT_OK.Click
        Dim Reformes As String
        Dim Elimine As String

        '-----------------------------------------------------------------------
        'On teste la date

        Dim RetVal As Integer
        Dim Today As Integer

        ' This local Today hides the VB Today function for the rest of the method.
        Today = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))

        Try
            ' An unparsable date ends the click here, before the registry is written or anything
            ' is saved.
            RetVal = ClassDSADate.DateToJulien(TBDate.Text)
        Catch ex As Exception

            Me.Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", vbCritical, "Date erronée")
            TBDate.Focus()
            TBDate.SelectionStart = 0
            TBDate.SelectionLength = 0
            Exit Sub
        End Try


        Dim ItemX As Object
        Dim Texte As String

        Dim TmpModif As String
        TmpModif = "FALSE"
        If CBModifNum.Checked = True Then TmpModif = "TRUE"
        ' The checkbox state is saved as soon as the date parses, even if ecverif later rejects
        ' the entry.
        EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "MODIFnumELIM", TmpModif)

        For Each ItemX In ChB_REF.CheckedItems
            Texte = ItemX.ToString()
            If Texte = "Reproduction" Then Reformes = Reformes & "\REP"
            If Texte = "Âge" Then Reformes = Reformes & "\AGE"
            If Texte = "Autre" Then Reformes = Reformes & "\AUTR"
            If Texte = "Faible production" Then Reformes = Reformes & "\FPRO"
            If Texte = "Conformation" Then Reformes = Reformes & "\CON"
            If Texte = "Mammite" Then Reformes = Reformes & "\MAMM"
            If Texte = "Traite difficile" Then Reformes = Reformes & "\TDIF"
            If Texte = "Problème locomoteur" Then Reformes = Reformes & "\RLOC"
        Next ItemX
        If Reformes <> "" Then Reformes = "REF" & Reformes

        For Each ItemX In ChB_ELIM.CheckedItems
            Texte = ItemX.ToString()
            If Texte = "Mort" Then Elimine = Elimine & "\MORT"
            If Texte = "Abattoir" Then Elimine = Elimine & "\VABA"
            If Texte = "Vente (lait)" Then Elimine = Elimine & "\VLAI"
            If Texte = "Équarissage" Then Elimine = Elimine & "\EQUA"
        Next ItemX
        Dim Codevalacta As String
        ' The code is matched on its full display text. The blank first item matches nothing and
        ' adds nothing. Some codes add a detail after "|" and several reason codes, and every code
        ' adds "\COM|CodePatlq nn". A code chosen with no box checked still produces an ELIM
        ' section.
        Codevalacta = CBPATLQ.Text

        If Codevalacta = "01 Exportation" Then
            Elimine = Elimine & "\VLAI|exportation\COM|CodePatlq 01"
        ElseIf Codevalacta = "02 Production de lait" Then
            Elimine = Elimine & "\VLAI\COM|CodePatlq 02"
        ElseIf Codevalacta = "03 Louée à" Then
            Elimine = Elimine & "\VLAI|louee\COM|CodePatlq 03"
        ElseIf Codevalacta = "04 Faible en lait" Then
            Elimine = Elimine & "\FPRO|Lait\COM|CodePatlq 04"
        ElseIf Codevalacta = "05 Faible en gras" Then
            Elimine = Elimine & "\FPRO|Gras\COM|CodePatlq 05"
        ElseIf Codevalacta = "06 Mauvais tempérament" Then
            Elimine = Elimine & "\AUTR|Temperament\COM|CodePatlq 06"
        ElseIf Codevalacta = "07 Lente à traite" Then
            Elimine = Elimine & "\TDIF\COM|CodePatlq 07"
        ElseIf Codevalacta = "08 Mammite / haut CCS" Then
            Elimine = Elimine & "\MAMM\COM|CodePatlq 08"
        ElseIf Codevalacta = "09 Pis descendu" Then
            Elimine = Elimine & "\CON|pis\COM|CodePatlq 09"
        ElseIf Codevalacta = "10 Pieds et membres" Then
            Elimine = Elimine & "\RLOC\COM|CodePatlq 10"
        ElseIf Codevalacta = "11 Maladie" Then
            Elimine = Elimine & "\AUTR|maladie\COM|CodePatlq 11"
        ElseIf Codevalacta = "12 Blessure" Then
            Elimine = Elimine & "\AUTR|blessure\COM|CodePatlq 12"
        ElseIf Codevalacta = "13 Vieillesse" Then
            Elimine = Elimine & "\AGE\COM|CodePatlq 13"
        ElseIf Codevalacta = "14 Autre" Then
            Elimine = Elimine & "\AUTR\COM|CodePatlq 14"
        ElseIf Codevalacta = "15 Fièvre vitulaire" Then
            Elimine = Elimine & "\AUTR|FV\COM|CodePatlq 15"
        ElseIf Codevalacta = "16 Déplacement de caillette" Then
            Elimine = Elimine & "\AUTR|DC\COM|CodePatlq 16"
        ElseIf Codevalacta = "17 Météorisatoin (Ballonnement)" Then
            Elimine = Elimine & "\AUTR|Meteorisation\COM|CodePatlq 17"
        ElseIf Codevalacta = "18 Empoisonnement" Then
            Elimine = Elimine & "\AUTR|Empoisonnement\COM|CodePatlq 18"
        ElseIf Codevalacta = "19 Électrocution" Then
            Elimine = Elimine & "\AUTR|Electrocution\COM|CodePatlq 19"
        ElseIf Codevalacta = "20 Faible en protéine" Then
            Elimine = Elimine & "\FPRO|proteine\COM|CodePatlq 20"
        ElseIf Codevalacta = "21 Inconnu" Then
            Elimine = Elimine & "\INC\COM|CodePatlq 21"
        ElseIf Codevalacta = "24 Reproduction" Then
            Elimine = Elimine & "\REP\COM|CodePatlq 24"
        ElseIf Codevalacta = "25 Conformation" Then
            Elimine = Elimine & "\CON\COM|CodePatlq 25"
        ElseIf Codevalacta = "26 Vêlage difficile" Then
            Elimine = Elimine & "\AUTR|velage difficile\COM|CodePatlq 26"
        ElseIf Codevalacta = "27 Arthrite" Then
            Elimine = Elimine & "\RLOC\AUTR|arthrite\COM|CodePatlq 27"
        ElseIf Codevalacta = "28 Péritonite" Then
            Elimine = Elimine & "\AUTR|peritonite\COM|CodePatlq 28"
        ElseIf Codevalacta = "29 Pneumonie" Then
            Elimine = Elimine & "\AUTR|pneumonie\COM|CodePatlq 29"
        ElseIf Codevalacta = "30 Blessure au pis, aux trayons" Then
            Elimine = Elimine & "\MAMM\AUTR|blessure au pis; aux trayons\COM|CodePatlq 30"
        ElseIf Codevalacta = "31 Staph Aureus" Then
            Elimine = Elimine & "\MAMM\AUTR|Staph aureus\COM|CodePatlq 31"
        ElseIf Codevalacta = "32 Leucose" Then
            Elimine = Elimine & "\AUTR|leucose\COM|CodePatlq 32"
        ElseIf Codevalacta = "33 Paratuberculose" Then
            Elimine = Elimine & "\AUTR|paratuberculose\COM|CodePatlq 33"
        End If


        If Elimine <> "" Then Elimine = "ELIM" & Elimine
        Dim TXReforme As String

        If Elimine <> "" Then 'Il y a des éliminations cochée
            If Reformes = "" Then
                TXReforme = Elimine
            Else
                TXReforme = Reformes & "\" & Elimine
            End If
        Else
            TXReforme = Reformes
        End If


        ' The free comment is appended as its own "\COM|" section. That is why CBCom_KeyPress
        ' blocks "\" and "|" in it: they would be read as separators.
        If CBcom.Text <> "" Then
            TXReforme = TXReforme + "\COM|" + CBcom.Text
        End If

        Dim ErrMsg As String
        ' ecverif returns text whose first character is "0" on success. Otherwise the text after
        ' the first character is the message shown to the user.
        ErrMsg = ecverif(TXReforme, "", "", RetVal.ToString, vaani)
        If ErrMsg.StartsWith("0") Then
            'modif du numéro 
            If Elimine <> "" And CBModifNum.Checked = True And Label4.Text <> "" Then
                Dim WDSAConnexionTroupeau As OleDb.OleDbConnection = ClassDSAConnextion.ConnectToTroupeau
                Dim cmd As New OleDb.OleDbCommand
                WDSAConnexionTroupeau.Open()
                cmd.Connection = WDSAConnexionTroupeau

                Dim requete As String
                requete = "UPDATE animal "
                requete += "Set Numero=? "
                requete += "Where (AnID=" & vaani & ")"
                cmd.CommandText = requete
                ' OLE DB binds parameters by position to the "?" marker, so the name given here is
                ' not used for matching.
                cmd.Parameters.AddWithValue("@Numero", Label4.Text)

                Try
                    cmd.ExecuteNonQuery()
                    NumeroAvantElim = Label4.Text
                Catch ex As OleDb.OleDbException
                    MsgBox(ex.Message + ex.Source + " Mauvaise modification du numéro après élimination.", MsgBoxStyle.Critical, "Erreur")
                    ClasseDSA.Outils.ErrorLOG(ex.Message + ex.Source + " Mauvaise modification du numéro après élimination : Table animal SQL:" + requete)
                Finally
                    ' Closed in Finally, so the connection is released whether the UPDATE succeeds
                    ' or fails.
                    WDSAConnexionTroupeau.Close()
                End Try
            End If
            Me.Close()
        Else
            MsgBox(ErrMsg.Substring(1), MsgBoxStyle.Critical)
        End If

    End Sub

	Private Sub BT_Annuler_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000

		' Escape on the cancel button closes the dialog without saving.
		If KeyCode = 27 Then
			' Annule
			Me.Close()
		End If
	End Sub

	Private Sub CBCom_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyUp
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
        ' 05/08/2010 pour supprimer certains symboles dans commentaire
        Dim Position As Integer = CBcom.SelectionStart
        ' KeyPress cannot stop pasted text, so the whole comment is filtered again after each key.
        ' The caret is then limited to the new length because the text may have shrunk. For
        ' example, a caret at 10 in text cut to 8 characters moves to 8.
        CBcom.Text = SansLesInterdits(CBcom.Text, True)
        If Position > Len(CBcom.Text) Then Position = Len(CBcom.Text)
        CBcom.SelectionStart = Position

    End Sub

    Private Sub CBCom_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' Escape moves focus to Annuler and Enter moves it to OK. Neither key closes or saves by
        ' itself.
        If KeyCode = 27 Then ' Esc
            BT_Annuler.Focus()
        End If
        If KeyCode = 13 Then ' Retour
            BT_OK.Focus()
        End If

    End Sub

    Private Sub BT_Annuler_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BT_Annuler.Click
        Me.Close()
    End Sub
    Private Sub ChB_REF_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChB_REF.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        If KeyCode = 27 Then
            BT_Annuler.Focus()
        End If
        ' Enter moves through the form in order: reasons, then elimination list, then comment.
        If KeyCode = 13 Then ' lorsqu'on fait retour, focus va à la liste élimination
            ChB_ELIM.Focus()
        End If
    End Sub


    Private Sub ChB_ELIM_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChB_ELIM.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode = 27 Then
            BT_Annuler.Focus()
        End If
        If KeyCode = 13 Then ' lorsqu'on fait retour, focus va au commentaire
            CBcom.Focus()
        End If
    End Sub

    Private Sub BT_OK_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode = 27 Then
            BT_Annuler.Focus()
        End If
    End Sub


    Private Sub CBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBcom.KeyPress
        Select Case e.KeyChar
            ' Blocks characters that would clash with the separators of the reform string or with
            ' quoting. CBCom_KeyUp catches any that arrive another way.
            Case "@", "^", """", "'", "\", "`", "|", ",", ":"
                e.Handled = True
        End Select
    End Sub

    Private Sub TBDate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBDate.TextChanged

    End Sub

    Private Sub CBPATLQ_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBPATLQ.SelectedIndexChanged

    End Sub

    Private Sub CBPATLQ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBPATLQ.KeyDown

        ' Escape and Enter only move the focus, as in the other lists.
        If e.KeyValue = 27 Then ' annulation de la réforme
            BT_Annuler.Focus()
        ElseIf e.KeyValue = 13 Then ' va au commentaire
            CBcom.Focus()
        End If
    End Sub

    Private Sub ChB_ELIM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChB_ELIM.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Turning the option on shows the current number and a fresh unique candidate. Turning it off
    ''' clears Label4, which BT_OK_Click checks before renaming.
    ''' </summary>
    Private Sub CBModifNum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBModifNum.CheckedChanged
        If CBModifNum.Checked = True Then
            Label1.Visible = True
            Label2.Visible = True
            Label3.Text = NumeroAvantElim
            ValidUniciteNumero()
        Else
            Label1.Visible = False
            Label2.Visible = False
            Label3.Text = ""
            Label4.Text = ""
        End If
    End Sub

    Private Sub CBModifNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBModifNum.KeyDown

        If e.KeyValue = 27 Then
            BT_Annuler.Focus()
        End If
        ' Enter skips to the comment box.
        If e.KeyValue = 13 Then ' lorsqu'on fait retour, focus va au commentaire
            CBcom.Focus()
        End If
    End Sub
End Class
