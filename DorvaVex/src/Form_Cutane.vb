''' <summary>
''' Collects one skin-problem entry, encodes it as a backslash-delimited code string and submits it
''' through ecverif. On load the date box is filled with today's date, and the product and comment
''' lists are populated. Keystroke handlers limit what the date, dose and comment fields accept.
''' Enter moves focus along a fixed chain: date, problem list, product/dose/route rows 1 to 3,
''' comment, then OK. Escape jumps to Annuler. BT_OK converts the date, gets the treatment segment
''' from LigneTX, puts a code for each checked problem before it, appends the comment and passes
''' everything with vaani to ecverif; a reply starting with "0" closes the form.
''' </summary>
Public Class Form_Cutane
  Inherits System.Windows.Forms.Form
  ''' <summary>
  ''' Never assigned in this class; whatever the caller stores here is passed unchanged as the last
  ''' argument of ecverif.
  ''' </summary>
  Public vaani As String

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
    ' KeyValue 46 is the code of the Delete key (Keys.Delete), not of the period character, so
    ' this marks Delete as handled.
    If e.KeyValue = Asc(".") Then
      e.Handled = True
    End If
    ' 13 is Enter and 27 is Escape; the same two codes drive focus in every KeyDown handler below.
    If e.KeyValue = 13 Then ChB_cutane.Focus()
    If e.KeyValue = 27 Then BT_Annuler.Focus()
  End Sub
  Private Sub TBDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
    ' Backspace is swallowed.
    If Asc(e.KeyChar) = 8 Then
      e.Handled = True
      Exit Sub
    End If
    Dim TextArray As Char()
    TextArray = TBDate.Text.ToCharArray() ' on transforme TBDate.Text en tableau de Char
    Select Case e.KeyChar
      Case "0" To "9", CStr(27) 'uniquement les chiffres
        ' SetFromatDate receives the box, caret, key and current text, and returns the caret
        ' position to restore.
        TBDate.SelectionStart = SetFromatDate(TBDate, TBDate.SelectionStart, e.KeyChar, TBDate.Text)
      Case Else
        e.Handled = True
    End Select
    ' Marked handled in every case, so the TextBox never inserts the typed character itself; any
    ' change to TBDate comes from SetFromatDate.
    e.Handled = True
  End Sub

  Private Sub Form_Cutane_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.BackColor = cool

    ' F1 on the form opens the help file NomFichierAide at its keyword index.
    With New System.Windows.Forms.HelpProvider
      .HelpNamespace = NomFichierAide
      .SetHelpKeyword(Me, "Assistant d'entree de donnees")
      .SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
      .SetHelpString(Me, "Assistant d'entree de donnees")
    End With

    ' Ten characters in dd-MM-yyyy, matching MaxLength 10 and the format given to DateToJulien for
    ' today in BT_OK.
    TBDate.Text = Format$(Date.Today, "dd-MM-yyyy")
    TBDate.Focus()
    TBDate.SelectionStart = 0
    TBDate.SelectionLength = 0

    ' When Barre is set the entry can only be cancelled.
    If Barre Then BT_OK.Enabled = False
    ' All three product boxes get the same list; LigneTX reads field 2 of each item's
    ' Chr(1)-separated text.
    LOV.MEDIC(ClassListeDeChoix.TYPE_MEDIC.POUR_CUTANE_AVEC_VERM, CBProd1, CBProd2, CBProd3)
    LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.CUTANE, CBcom)
  End Sub

  Private Sub BT_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_OK.Click
    Dim Argus As String
    Dim date1 As Integer
    Dim date2 As Integer
    Dim Justif_C As String
    Dim T As String

    date2 = ClassDSADate.DateToJulien(Format$(Date.Today, "dd-MM-yyyy"))

    Try
      ' A date DateToJulien cannot convert lands in Catch: message, caret back to the start of the
      ' date, nothing submitted.
      date1 = ClassDSADate.DateToJulien(TBDate.Text)
    Catch
      Me.Cursor = Cursors.Default
      MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
      TBDate.Focus()
      TBDate.SelectionStart = 0
      TBDate.SelectionLength = 0
      Exit Sub
    End Try

    T = LigneTX()
    ' LigneTX has already shown its message and focused the bad dose box, so this only stops the
    ' submission.
    If T = "ERR" Then Exit Sub
    Me.Cursor = Cursors.WaitCursor
    Dim i As Object, targ As String
    ' CheckedItems come in list order, and each code ends with "\" so the codes chain. Example:
    ' Poux and Gale checked give "PRSE|POUX\SX\GALE\".
    For Each i In ChB_cutane.CheckedItems
      targ = i.ToString
      Select Case targ
        Case "Plaie\lacération"
          Argus = Argus & "ACC\LACE\"
        Case "Se gratte (prurit)"
          Argus = Argus & "SX\PEAU|PRURIT\"
        Case "Absence de poil"
          Argus = Argus & "SX\PEAU|PAS DE POIL\"
        Case "Poux"
          Argus = Argus & "PRSE|POUX\"
        Case "Teigne"
          Argus = Argus & "PRSE|TEIGNE\"
        Case "Gale"
          Argus = Argus & "SX\GALE\"
        Case "Parasites autres"
          Argus = Argus & "PRST\PRSE\"

      End Select
    Next
    ' Example: Poux checked, product field "ABC", dose 5, route Intra musculaire gives
    ' "PRSE|POUX\ABC| 5\IM\".
    Argus = Argus & T
    If CBcom.Text <> "" Then Argus = Argus & "\COM" & "|" & CBcom.Text

    ' Two empty strings fill the middle arguments; the date goes as the Julian number in text
    ' form.
    Justif_C = ecverif(Argus, "", "", date1.ToString(), vaani)
    If Justif_C.StartsWith("0") Then
      Me.Close()
    Else
      ' The first character is a status flag; the message after it is shown.
      MsgBox(Justif_C.Substring(1), MsgBoxStyle.Critical)
    End If
    Me.Cursor = Cursors.Default

  End Sub

  Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
    If e.KeyValue = 27 Then Me.Close()
  End Sub

  Private Sub BT_Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
    Me.Close()
  End Sub

  Private Sub ChB_ELIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    If e.KeyValue = 27 Then BT_Annuler.Focus()
    If e.KeyValue = 13 Then CBcom.Focus()
  End Sub

  Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
    If e.KeyValue = 27 Then BT_Annuler.Focus()
  End Sub

  Private Sub ChB_cutane_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChB_cutane.KeyDown
    If e.KeyValue = 27 Then BT_Annuler.Focus()
    If e.KeyValue = 13 Then CBProd1.Focus()
  End Sub

  Private Sub CBCom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyDown
    If e.KeyValue = 27 Then BT_Annuler.Focus()
    If e.KeyValue = 13 Then BT_OK.Focus()
  End Sub

  Private Sub CBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBcom.KeyPress
    Select Case e.KeyChar 'on interdit certains caracteres dans le commentaire
      ' "\" and "|" are the separators of the string built in BT_OK; the other listed characters
      ' are refused as well.
      Case "@"c, "^"c, "\"c, "'"c, ControlChars.Quote, "`"c, "|"c, ":"c, ","c
        e.Handled = True
    End Select
  End Sub


  ''' <summary>
  ''' One handler for all nine treatment controls. Enter walks product, dose, route across each row,
  ''' and the last route leads to the comment. Focus changes don't change sender, so only one test
  ''' matches.
  ''' </summary>
  Private Sub CBProd1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBProd2.KeyDown, CBvoie1.KeyDown, TBdose3.KeyDown, CBProd1.KeyDown, TBdose1.KeyDown, TBdose2.KeyDown, CBvoie2.KeyDown, CBProd3.KeyDown, CBvoie3.KeyDown
    If e.KeyValue = 27 Then BT_Annuler.Focus()
    If e.KeyValue = 13 Then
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

  ''' <summary>
  ''' Only digits and Backspace are kept. With MaxLength 6, a typed dose is at most 999999.
  ''' </summary>
  Private Sub TBdose1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBdose3.KeyPress, TBdose2.KeyPress, TBdose1.KeyPress
    'Effacer
    If Asc(e.KeyChar) = 8 Then
      e.Handled = False
      Exit Sub
    End If
    'chiffres
    Select Case e.KeyChar
      Case "0" To "9", CStr(27) 'uniquement les chiffres  
        e.Handled = False
      Case Else
        e.Handled = True
    End Select
  End Sub

  Public Function LigneTX() As String
    Dim Produit_avant As String
    Dim T As String = ""
    Dim x As Integer
    ' Assigning the text to the Integer x throws for anything non-numeric, for example pasted
    ' letters. The first failing box stops the check and makes the function return "ERR".
    If TBdose1.Text <> "" Then
      Try
        x = TBdose1.Text
      Catch ex As Exception
        T = "ERR"
        MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
        TBdose1.Focus()
        Return T
      End Try
    End If
    If TBdose2.Text <> "" Then
      Try
        x = TBdose2.Text
      Catch ex As Exception
        T = "ERR"
        MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
        TBdose2.Focus()
        Return T
      End Try
    End If
    If TBdose3.Text <> "" Then
      Try
        x = TBdose3.Text
      Catch ex As Exception
        T = "ERR"
        MsgBox("L'information inscrite dans la case dose n'est pas valide", MsgBoxStyle.Exclamation)
        TBdose3.Focus()
        Return T
      End Try
    End If

    ' Extraire(text, Chr(1), 2) takes the second Chr(1)-separated field of the chosen item.
    If CBProd1.Text <> "" Then 'on extrait le code du produit pour affichage sur le journal de transactions
      Produit_avant += Extraire(CBProd1.Text, Chr(1), 2)
      If TBdose1.Text <> "" Then
        ' A "|" is added only when the product code lacks one, so the dose is always preceded by a
        ' "|" and a space.
        If InStr(Extraire(CBProd1.Text, Chr(1), 2), "|") = 0 Then Produit_avant += "|"
        Produit_avant += " " & TBdose1.Text
      End If

      Produit_avant += "\"
      Select Case CBvoie1.Text
        Case "Intra musculaire" : Produit_avant += "IM\"
        Case "Sous cutané" : Produit_avant += "SC\"
        Case "Intra veineux" : Produit_avant += "IV\"
        Case "Per os (Oral)" : Produit_avant += "PO\"
        ' Topic, like an empty route, adds no route code, so the row ends right after the
        ' product's "\".
        Case "Topic" : Produit_avant += ""
      End Select
    End If

    If CBProd2.Text <> "" Then 'on extrait le code du produit pour affichage sur le journal de transactions
      Produit_avant += Extraire(CBProd2.Text, Chr(1), 2)
      If TBdose2.Text <> "" Then
        If InStr(Extraire(CBProd2.Text, Chr(1), 2), "|") = 0 Then Produit_avant += "|"
        Produit_avant += " " & TBdose2.Text
      End If
      Produit_avant += "\"
      Select Case CBvoie2.Text
        Case "Intra musculaire" : Produit_avant += "IM\"
        Case "Sous cutané" : Produit_avant += "SC\"
        Case "Intra veineux" : Produit_avant += "IV\"
        Case "Per os (Oral)" : Produit_avant += "PO\"
        Case "Topic" : Produit_avant += ""
      End Select
    End If

    If CBProd3.Text <> "" Then 'on extrait le code du produit pour affichage sur le journal de transactions
      Produit_avant += Extraire(CBProd3.Text, Chr(1), 2)
      If TBdose3.Text <> "" Then
        If InStr(Extraire(CBProd3.Text, Chr(1), 2), "|") = 0 Then Produit_avant += "|"
        Produit_avant += " " & TBdose3.Text
      End If
      Produit_avant += "\"
      Select Case CBvoie3.Text
        Case "Intra musculaire" : Produit_avant += "IM\"
        Case "Sous cutané" : Produit_avant += "SC\"
        Case "Intra veineux" : Produit_avant += "IV\"
        Case "Per os (Oral)" : Produit_avant += "PO\"
        Case "Topic" : Produit_avant += ""
      End Select
    End If
    ' With no product chosen in any row, Produit_avant is never assigned, so this returns Nothing
    ' and BT_OK appends no treatment text.
    T = Produit_avant

    Return T

  End Function

  Private Sub CBCom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyUp
    Dim Curseur As Integer
    Curseur = sender.SelectionStart
    ' Cleans the whole text after each key with SansLesInterdits, covering text that arrives
    ' without a KeyPress, such as a paste. The caret is clamped because the cleaned text can be
    ' shorter.
    sender.Text = SansLesInterdits(sender.Text, True)
    If Curseur > Len(sender.Text) Then Curseur = Len(sender.Text)
    sender.SelectionStart = Curseur
  End Sub

End Class
