Option Strict Off
Option Explicit On
Imports System.Resources
Imports System.Windows.Forms


Public Class Form_Locomoteur
  Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Must be set by the caller before OK is pressed, because BT_OK_Click passes it unchanged as
    ''' the last argument to ecverif.
    ''' </summary>
    Public vaani As String

#Region "Mise en forme date"
  ''' <summary>
  ''' Enter moves to the problem list and Escape to the cancel button, which starts the keyboard
  ''' chain continued by the other KeyDown handlers: date, problems, location, product/dose/route
  ''' rows 1 to 3, comment, OK.
  ''' </summary>
  Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
    'interdit la touche Suppr
    If (e.KeyValue = Keys.Delete) _
    Then e.Handled = True

    'avec Enter
    If e.KeyValue = Keys.Enter Then
      ChB_loco.Focus()
    End If

    If e.KeyValue = Keys.Escape Then
      BT_Annuler.Focus()
    End If

  End Sub
  Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
    'fonction rappelée par un CHR(27)

    Dim ChT As String = TBDate.Text
    Dim NumT() As Char = ChT.ToCharArray
    Dim pos As Short
    Dim Decimal_Char As Char
    'recupere le TBDate.SelectionStart avant modification
    pos = TBDate.SelectionStart
    ' Backspace (code 8) is marked handled and skips SetFromatDate, as Delete is in
    ' TBDate_KeyDown.
    If Asc(e.KeyChar) = 8 Then e.Handled = True : Exit Sub

    Decimal_Char = e.KeyChar
    Select Case Decimal_Char
      Case "0"c To "9"c, CChar(CStr(Asc(Chr(Keys.Escape))))
        ' The caret position captured before any change is passed in, and whatever SetFromatDate
        ' returns becomes the new caret position.
        TBDate.SelectionStart = SetFromatDate(TBDate, pos, e.KeyChar, TBDate.Text)  'Tape un chiffre 
      Case Else : e.Handled() = True 'empeche tout autre caractere
    End Select

    ' Handled is always set, so the TextBox never inserts the key itself; any change to the date
    ' text comes from SetFromatDate.
    e.Handled() = True

  End Sub
#End Region

  Private Sub Form_REF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    BackColor = cool

    ' The HelpProvider opens NomFichierAide at its keyword index when F1 is pressed on the form.
    Dim help1 As New HelpProvider 'définit propriétés du Help
    help1.HelpNamespace = NomFichierAide
    help1.SetHelpKeyword(Me, "Assistant d'entree de donnees")
    help1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
    help1.SetHelpString(Me, "Assistant d'entree de donnees")


    ' The default is today's date in dd-MM-yyyy, the same layout BT_OK_Click formats for
    ' ClassDSADate.DateToJulien.
    TBDate.Text = Format(Date.Today, "dd-MM-yyyy")
    TBDate.Focus()
    TBDate.SelectionStart = 0
    TBDate.SelectionLength = 0

    ' When Barre is true, the form can be filled in but never submitted, since OK is the only path
    ' to ecverif.
    If Barre Then BT_OK.Enabled = False

    'recupere les medicaments
    LOV.MEDIC(ClassListeDeChoix.TYPE_MEDIC.POUR_LOCOMOTEUR_AVEC_DESI_BLOC_BDG, CBProd1, CBProd2, CBProd3)
    'recupere les commentaires 
    LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.LOCOM, CBcom)

  End Sub

#Region "OK"
  ''' <summary>
  ''' Validates the date, then builds champ in a fixed order: problem codes, location codes, the
  ''' treatment segment from LigneTX, then the optional comment. It sends champ to ecverif. Example:
  ''' Piétin and Onglon checked, no treatment or comment, gives "PLOC\SLOC|PIETIN\ONGL\".
  ''' </summary>
  Private Sub BT_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_OK.Click

    Dim num As Integer
    Dim DAT As Integer = CInt(ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy")))

    Dim res, e_res As String
    Dim obj As Object
    Dim champ As String
    Dim rep As String

    Try
      ' Any exception from DateToJulien or from CInt is reported as a bad date, and the caret goes
      ' back to the start of the date box.
      num = CInt(ClassDSADate.DateToJulien(TBDate.Text))
    Catch
      Cursor = Cursors.Default
      MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
      TBDate.Focus()
      TBDate.SelectionStart = 0
      TBDate.SelectionLength = 0
      Exit Sub
    End Try

    Dim LigneT As String = LigneTX()
    ' LigneTX has already shown its message and focused the bad dose box, so nothing more is
    ' reported here; the cursor has not yet been switched to WaitCursor.
    If LigneT = "ERR" Then Exit Sub

    Cursor = Cursors.WaitCursor

    ' CheckedItems comes in list order, so codes appear in the order of the designer items.
    ' Matching uses the exact display text, so renaming an item in the designer silently drops its
    ' code. champ starts as Nothing, which & treats as an empty string.
    For Each obj In ChB_loco.CheckedItems
      rep = obj.ToString
      If rep = "Boîterie" Then
        champ = champ & "PLOC\SLOC|BOITE\"
      ElseIf rep = "Fracture" Then
        champ = champ & "PLOC\SLOC|FRACTURE\"
      ElseIf rep = "Piétin d'Italie" Then
        champ = champ & "PLOC\SLOC|PIETIN ITALIE\"
      ElseIf rep = "Piétin" Then
        champ = champ & "PLOC\SLOC|PIETIN\"
      ElseIf rep = "Mauvaise conformation" Then
        champ = champ & "SX\SLOC|MAUVAIS MEMBRE\"
      ElseIf rep = "Onglon: Tire-Bouchon" Then
        champ = champ & "SX\SLOC|TIRE-BOUCHON\"
      ElseIf rep = "Onglon: Fissure" Then
        champ = champ & "SX\SLOC|FISSURE\"
      ElseIf rep = "Onglon long" Then
        champ = champ & "SX\SLOC|ONGLON LONG\"
      ElseIf rep = "Enflure" Then
        champ = champ & "PLOC\SLOC|ENFLURE\"
      ElseIf rep = "Plaie" Then
        champ = champ & "PLOC\SLOC|PLAIE\"
      End If

    Next

    Dim MEMBRE As String
    ' The limb strings include the leading spaces from the designer items and must match them
    ' character for character.
    For Each obj In CLBendroit.CheckedItems
      MEMBRE = obj.ToString
      If MEMBRE = "Membre:P1 Avant Gauche" Then
        champ = champ & "AVG\"
      ElseIf MEMBRE = "              P2 Arrière Gauche" Then
        champ = champ & "ARG\"
      ElseIf MEMBRE = "              P3 Avant Droit" Then
        champ = champ & "AVD\"
      ElseIf MEMBRE = "              P4 Arrière Droit" Then
        champ = champ & "ARD\"
      ElseIf MEMBRE = "Cuisse" Then
        champ = champ & "CUIS\"
      ElseIf MEMBRE = "Genou" Then
        champ = champ & "GEN\"
      ElseIf MEMBRE = "Jarret" Then
        champ = champ & "JART\"
      ElseIf MEMBRE = "Boulet" Then
        champ = champ & "BOUL\"
      ElseIf MEMBRE = "Talon" Then
        champ = champ & "TALN\"
      ElseIf MEMBRE = "Onglon" Then
        champ = champ & "ONGL\"
      End If

    Next

    ' LigneT is empty when no product was chosen, so champ then ends with the last location code.
    champ = champ & LigneT

    'commentaire	  
    If CBcom.Text <> "" Then
      ' CBCom_KeyPress rejects typed backslash and pipe, the separators used throughout champ.
      champ = champ & "\COM|" & CBcom.Text
    End If
    'Chaine de mise à niveau DSA
    res = ecverif(champ, "", "", num.ToString, vaani)
    ' A result starting with "0" closes the dialog. Any other result is shown without its first
    ' character; for example "1abc" displays "abc", and the form stays open for correction.
    If res.StartsWith("0") Then
      Me.Close()
    Else
      e_res = res.Substring(1)
      MsgBox(e_res, MsgBoxStyle.Critical, Nothing)
    End If
    ' The cursor is reset on both outcomes, including after Close.
    Cursor = Cursors.Default
  End Sub

  Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
    If e.KeyValue = Keys.Escape Then Me.Close()
  End Sub

  Private Sub BT_Annuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
    Me.Close()
  End Sub

  Private Sub ChB_ELIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    If e.KeyValue = Keys.Escape Then BT_Annuler.Focus()
    If e.KeyValue = Keys.Enter Then CBcom.Focus()
  End Sub

  Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
    If e.KeyValue = Keys.Escape Then BT_Annuler.Focus()
  End Sub
#End Region


  ''' <summary>
  ''' Handles ChB_loco; Enter moves on to the location list.
  ''' </summary>
  Private Sub ChB_digestif_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChB_loco.KeyDown
    If e.KeyValue = Keys.Escape Then BT_Annuler.Focus()
    If e.KeyValue = Keys.Enter Then CLBendroit.Focus()
  End Sub

  Private Sub CLBendroit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CLBendroit.KeyDown
    If e.KeyValue = Keys.Escape Then BT_Annuler.Focus()
    ' Enter leaves the location list for the first product combo, where CBProd1_KeyDown takes over
    ' the chain.
    If e.KeyValue = Keys.Enter Then CBProd1.Focus()
  End Sub

  Private Sub CBCom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyDown
    If e.KeyValue = Keys.Escape Then BT_Annuler.Focus()
    If e.KeyValue = Keys.Enter Then BT_OK.Focus()
  End Sub

  ''' <summary>
  ''' These characters are dropped as they are typed into the comment. CBCom_KeyUp then also passes
  ''' the whole text through SansLesInterdits.
  ''' </summary>
  Private Sub CBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBcom.KeyPress
    Select Case e.KeyChar
      Case "'"c, "@"c, "^"c, """"c, "\"c, ":"c, "`"c, "|"c, ","c
        e.Handled = True
    End Select
  End Sub

  ''' <summary>
  ''' One handler serves all nine treatment controls. It routes Enter across each row (product,
  ''' dose, route) and then down to the next row; the last route moves to the comment.
  ''' </summary>
  Private Sub CBProd1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBProd1.KeyDown, CBProd3.KeyDown, CBProd2.KeyDown, CBvoie1.KeyDown, CBvoie2.KeyDown, CBvoie3.KeyDown, TBdose1.KeyDown, TBdose2.KeyDown, TBdose3.KeyDown
    If e.KeyValue = Keys.Escape Then BT_Annuler.Focus()
    If e.KeyValue = Keys.Enter Then
      If sender Is CBProd1 Then TBdose1.Focus()
      If sender Is TBdose1 Then CBvoie1.Focus()
      If sender Is CBvoie1 Then CBProd2.Focus()
      If sender Is CBProd2 Then TBdose2.Focus()
      If sender Is TBdose2 Then CBvoie2.Focus()
      If sender Is CBvoie2 Then CBProd3.Focus()
      If sender Is CBProd3 Then TBdose3.Focus()
      If sender Is TBdose3 Then CBvoie3.Focus()
      If sender Is CBvoie3 Then CBcom.Focus()
    End If
  End Sub

  Private Sub TBdose1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBdose1.KeyPress, TBdose2.KeyPress, TBdose3.KeyPress
    'fonction rappelée par un CHR(27)
    Dim Decimal_Char As Char
    ' Unlike the date box, the dose boxes keep Backspace as normal editing.
    If Asc(e.KeyChar) = 8 Then e.Handled = CBool(False) : Exit Sub
    Decimal_Char = e.KeyChar
    ' Only digits are accepted, so a decimal dose cannot be typed. Pasted text still reaches
    ' LigneTX, whose CInt checks reject it.
    Select Case Decimal_Char
      Case "0"c To "9"c, CChar(CStr(Asc(Chr(27))))
        e.Handled = CBool(False)
      Case Else : e.Handled = CBool(True)
    End Select
  End Sub

#Region "ligneTX"

  ''' <summary>
  ''' All three doses are checked before any text is built, so either "ERR" or a complete segment is
  ''' returned, never a partial one. For each filled product row, it appends the second Chr(1) piece
  ''' of the product text, an optional "| dose", a backslash and the route code. Example: piece
  ''' "ABC", dose 5, Intra musculaire gives "ABC| 5\IM\". A dose without a product is checked but
  ''' otherwise ignored.
  ''' </summary>
  Function LigneTX() As String

    Dim ligne As String 'format DSA
    Dim a As Integer
    Dim Traitement As String

    ' bloc01: si l'utilisateur a défini 1 traitement mais pas la dose:refus
    If TBdose1.Text <> "" Then
      Try
        ' The converted value is discarded; the call only serves to make non-numeric text fail.
        a = CInt(TBdose1.Text) 'si la dose n'est pas numérique 
      Catch ex As Exception
        LigneTX = "ERR"
        MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
        TBdose1.Focus()
        Exit Function
      End Try
    End If

    If TBdose2.Text <> "" Then
      Try
        a = CInt(TBdose2.Text) 'si la dose n'est pas numérique 
      Catch ex As Exception
        LigneTX = "ERR"
        MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
        TBdose2.Focus()
        Exit Function
      End Try
    End If

    If TBdose3.Text <> "" Then
      Try
        a = CInt(TBdose3.Text) 'si la dose n'est pas numérique 
      Catch ex As Exception
        LigneTX = "ERR"
        MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
        TBdose3.Focus()
        Exit Function
      End Try
    End If

    ' bloc2: si l'utilisateur a défini 1 traitement: créé LT
    If CBProd1.Text <> "" Then
      ' The product combo text carries fields separated by Chr(1); only piece 2 goes into the
      ' coded line.
      ligne += Extraire(CBProd1.Text, Chr(1), 2)
      If TBdose1.Text <> "" Then
        ' A pipe is added only when the product piece has none. Example: piece "ABC|X" with dose 5
        ' gives "ABC|X 5", with no second pipe.
        If InStr(Extraire(CBProd1.Text, Chr(1), 2), "|") = 0 Then ligne += "|"
        ligne += " " & TBdose1.Text
      End If
      ligne += "\"
      Traitement = CBvoie1.Text
      If Traitement = "Intra musculaire" Then
        ligne += "IM\"   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie intramusculaire
      ElseIf Traitement = "Sous cutané" Then
        ligne += "SC\"   '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie sous cutané
      ElseIf Traitement = "Intra veineux" Then
        ligne += "IV\"   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie intraveineux
      ElseIf Traitement = "Per os (Oral)" Then
        ligne += "PO\"   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie per os
      ElseIf Traitement = "Topic" Then
        ' Topic, like a blank route, adds no route code, so the segment ends right after the
        ' product's backslash.
        ligne += ""    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie topic
      End If
    End If
    If CBProd2.Text <> "" Then
      ligne += Extraire(CBProd2.Text, Chr(1), 2)
      If TBdose2.Text <> "" Then
        If InStr(Extraire(CBProd2.Text, Chr(1), 2), "|") = 0 Then ligne += "|"
        ligne += " " & TBdose2.Text
      End If
      ligne += "\"
      Traitement = CBvoie2.Text
      If Traitement = "Intra musculaire" Then
        ligne += "IM\"   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie intramusculaire
      ElseIf Traitement = "Sous cutané" Then
        ligne += "SC\"   '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie sous cutané
      ElseIf Traitement = "Intra veineux" Then
        ligne += "IV\"   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie intraveineux
      ElseIf Traitement = "Per os (Oral)" Then
        ligne += "PO\"   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie per os
      ElseIf Traitement = "Topic" Then
        ligne += ""   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie topic
      End If
    End If
    If CBProd3.Text <> "" Then
      ligne += Extraire(CBProd3.Text, Chr(1), 2)
      If TBdose3.Text <> "" Then
        If InStr(Extraire(CBProd3.Text, Chr(1), 2), "|") = 0 Then ligne += "|"
        ligne += " " & TBdose3.Text
      End If
      ligne += "\"
      'bloc4: donne les voie d adm de ce traitement-à :(1:Int mu; 2:Sub ; 3:Int v ;4:Pe os;5:Pu;6:Generalise)
      Traitement = CBvoie3.Text
      If Traitement = "Intra musculaire" Then
        ligne += "IM\"   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie intramusculaire
      ElseIf Traitement = "Sous cutané" Then
        ligne += "SC\"   '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie sous cutané
      ElseIf Traitement = "Intra veineux" Then
        ligne += "IV\"   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie intraveineux
      ElseIf Traitement = "Per os (Oral)" Then
        ligne += "PO\"   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie per os
      ElseIf Traitement = "Topic" Then
        ligne += ""   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''voie topic
      End If
    End If

    ' When no product is selected, ligne was never assigned and the function returns Nothing.
    ' BT_OK_Click then appends it as an empty string, and it does not equal "ERR".
    LigneTX = ligne
  End Function
#End Region

  Private Sub CBCom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyUp
    ' The caret is saved because assigning Text moves it.
    Dim curs As Integer = sender.SelectionStart
    sender.Text = SansLesInterdits(sender.Text, True)
    ' SansLesInterdits can shorten the text, so the caret is clamped. For example, a caret at 10
    ' with a cleaned text of 8 characters is placed at 8.
    If curs > Len(sender.Text) Then curs = Len(sender.Text)
    sender.SelectionStart = curs
  End Sub

End Class
