Imports System.Drawing.Color

Public Class FormCle
    Inherits System.Windows.Forms.Form

    Public LaCleESTOK As Boolean = False

    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Ajoutez une initialisation quelconque après l'appel à InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs when OK is clicked. A key is accepted only if every check below passes; any failure
    ''' falls through to the error message at the end, which also clears all four boxes.
    ''' </summary>
    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        ' The first three boxes must be numeric and the fourth must not be. All four must be
        ' exactly three characters long.
        If Not (Not IsNumeric(TB1.Text) Or Not IsNumeric(TB2.Text) Or Not IsNumeric(TB3.Text) Or IsNumeric(TB4.Text)) AndAlso Not (Not (Len(TB1.Text) = 3) Or Not (Len(TB2.Text) = 3) Or Not (Len(TB3.Text) = 3) Or Not (Len(TB4.Text) = 3)) Then

            Dim Origine As String
            Dim CleW, Codage, Lettre1, Lettre2, Lettre3 As String
            Dim N1, N2, N3 As Integer
            Dim LeCalcul, Max1, Max2 As Integer
            Origine = "MCEFGIJKLBZOPQTUVWXYNDSAHR"
            N1 = CInt(TB1.Text)
            N2 = CInt(TB2.Text)
            N3 = CInt(TB3.Text)
            CleW = TB4.Text
            ' Max1 is N1 + N2, capped at 999, and Max2 is the smaller of N1 and N2. For example,
            ' N1 = 124 and N2 = 301 give Max1 = 425 and Max2 = 124.
            Max1 = N1 + N2
            If Max1 > 999 Then Max1 = 999
            Max2 = N1
            If N2 < Max2 Then Max2 = N2

            ' N1 must be even, N2 must be odd, and N3 must lie between Max2 and Max1 inclusive.
            ' With the values above, N3 must be in 124..425.
            If N1 Mod 2 = 0 AndAlso N2 Mod 2 <> 0 AndAlso Not (N3 < Max2 Or N3 > Max1) Then

                ' LeCalcul is the digit sum of the first group. For 124 it is 1 + 2 + 4 = 7.
                LeCalcul = (CInt(Mid(TB1.Text, 1, 1)) + CInt(Mid(TB1.Text, 2, 1)) + CInt(Mid(TB1.Text, 3, 1)))
                ' Continuing the example with N3 = 200: Codage = 425 + 200 + 70 = "695". Only its
                ' first three characters are read below.
                Codage = CStr(Max1 + N3 + LeCalcul * 10)
                If CInt(Codage) < 10 Then Codage = "00" & Codage
                ' Each letter's 1-based position in Origine is its Codage digit plus Index3, where
                ' Index3 is the first digit + 2. For "695", Index3 = 8 and the positions are 14,
                ' 17 and 13. Because every digit is 0..9, positions stay within 2..20 of the
                ' 26-letter string.
                Dim Index3 As Integer = CInt(CDbl(Mid(Codage.ToString, 1, 1)) + 2)
                Lettre1 = Mid(Origine, CInt(CDbl(Mid(Codage, 1, 1)) + Index3), 1)
                Lettre2 = Mid(Origine, CInt(CDbl(Mid(Codage, 2, 1)) + Index3), 1)
                Lettre3 = Mid(Origine, CInt(CDbl(Mid(Codage, 3, 1)) + Index3), 1)


                ' TB4 is set to upper case by the designer, so letters typed in lower case still
                ' match.
                If Not (Not (Mid(CleW, 1, 1) = Lettre1) Or Not (Mid(CleW, 2, 1) = Lettre2) Or Not (Mid(CleW, 3, 1) = Lettre3)) Then
                    EcrireRegistre("Software\\WELRIMEX\\MILEVEX\\", "CLE", N1 & "-" & N2 & "-" & N3 & "-" & CleW)
                    CleEnregistrement = N1 & "-" & N2 & "-" & N3 & "-" & CleW
                    LaCleESTOK = True
                    ' Exit Sub is needed here; without it, control would fall through to the
                    ' rejection message.
                    Me.Close()
                    Exit Sub
                End If
            End If
        End If

        ' 0 + 16 shows an OK-only box with the critical icon.
        MsgBox("Cette clé n'est pas conforme.", 0 + 16)
        TB1.Text = ""
        TB2.Text = ""
        TB3.Text = ""
        TB4.Text = ""

    End Sub
    ''' <summary>
    ''' Applies the same rule as BT_OK_Click to a stored "N1-N2-N3-LLL" string split by Extraire. On
    ''' success it sets LaCleESTOK to True, but it never sets it back to False.
    ''' </summary>
    Function Valid(ByVal cle As String) As Boolean
        Dim CleN1, CleN2, CleN3, CleEnc As String
        Dim Origine, Lettre1, Lettre2, Lettre3 As String
        Dim Codage As String
        Dim LeCalcul, Max1, Max2 As Integer
        Dim Verifie As Boolean = False
        Origine = "MCEFGIJKLBZOPQTUVWXYNDSAHR"
        CleN1 = CStr(Extraire(cle, "-", 1))
        CleN2 = CStr(Extraire(cle, "-", 2))
        CleN3 = CStr(Extraire(cle, "-", 3))
        CleEnc = CStr(Extraire(cle, "-", 4))
        If Not (Not IsNumeric(CleN1) Or Not IsNumeric(CleN2) Or Not IsNumeric(CleN3) Or IsNumeric(CleEnc)) AndAlso Not (Not (Len(CleN1) = 3) Or Not (Len(CleN2) = 3) Or Not (Len(CleN3) = 3) Or Not (Len(CleEnc) = 3)) AndAlso CDbl(CleN1) Mod 2 = 0 AndAlso CDbl(CleN2) Mod 2 <> 0 Then

            Max1 = CInt(CleN1) + CInt(CleN2)
            If Max1 > 999 Then Max1 = 999
            Max2 = CInt(CleN1)
            If CDbl(CleN2) < Max2 Then Max2 = CInt(CleN2)

            If Not (CDbl(CleN3) < Max2 Or CDbl(CleN3) > Max1) Then

                LeCalcul = (CInt(Mid(CleN1, 1, 1)) + CInt(Mid(CleN1, 2, 1)) + CInt(Mid(CleN1, 3, 1)))
                Codage = CStr(Max1 + CDbl(CleN3) + LeCalcul * 10)
                If CInt(Codage) < 10 Then Codage = "00" & Codage
                Dim Index3 As Integer = CInt(CDbl(Mid(Codage.ToString, 1, 1)) + 2)
                Lettre1 = Mid(Origine, CInt(CDbl(Mid(Codage, 1, 1)) + Index3), 1)
                Lettre2 = Mid(Origine, CInt(CDbl(Mid(Codage, 2, 1)) + Index3), 1)
                Lettre3 = Mid(Origine, CInt(CDbl(Mid(Codage, 3, 1)) + Index3), 1)


                If Not (Not (Mid(CleEnc, 1, 1) = Lettre1) Or Not (Mid(CleEnc, 2, 1) = Lettre2) Or Not (Mid(CleEnc, 3, 1) = Lettre3)) Then
                    Verifie = True
                    LaCleESTOK = True
                End If
            End If

        End If

        Valid = Verifie
    End Function

    ''' <summary>
    ''' Computes the three control letters from three numeric strings, using the same arithmetic as
    ''' the checks above. It skips the parity and N3 range tests. Any conversion error returns "".
    ''' </summary>
    Function TroisLettres(ByVal N1 As String, ByVal N2 As String, ByVal N3 As String) As String
        Try
            Dim Origine, Codage As String
            Dim Lettre1, Lettre2, Lettre3 As String
            Dim Max1, LeCalcul As Integer

            Max1 = CInt(N1) + CInt(N2)
            If Max1 > 999 Then Max1 = 999
            Origine = "MCEFGIJKLBZOPQTUVWXYNDSAHR"
            LeCalcul = (CInt(Mid(N1, 1, 1)) + CInt(Mid(N1, 2, 1)) + CInt(Mid(N1, 3, 1)))
            Codage = CStr(Max1 + CDbl(N3) + LeCalcul * 10)
            If CInt(Codage) < 10 Then Codage = "00" & Codage
            Dim Index3 As Integer = CInt(CDbl(Mid(Codage.ToString, 1, 1)) + 2)
            Lettre1 = Mid(Origine, CInt(CDbl(Mid(Codage, 1, 1)) + Index3), 1)
            Lettre2 = Mid(Origine, CInt(CDbl(Mid(Codage, 2, 1)) + Index3), 1)
            Lettre3 = Mid(Origine, CInt(CDbl(Mid(Codage, 3, 1)) + Index3), 1)
            TroisLettres = Lettre1 & Lettre2 & Lettre3
        Catch
            TroisLettres = ""

        End Try
    End Function

    ''' <summary>
    ''' Only digits and backspace reach the first three boxes; every other key is swallowed. The
    ''' length is read before the key is applied, so a length of 2 means this key is the third one,
    ''' and focus then jumps to the next box. A backspace at that length jumps as well.
    ''' </summary>
    Private Sub TB1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB1.KeyPress, TB2.KeyPress, TB3.KeyPress
        Select Case e.KeyChar

            Case "0"c To "9"c, Chr(8)

                If sender Is TB1 Then

                    If Len(TB1.Text) = 2 Then TB2.Focus()

                End If

                If sender Is TB2 Then
                    If Len(TB2.Text) = 2 Then TB3.Focus()

                End If

                If sender Is TB3 Then

                    If Len(TB3.Text) = 2 Then TB4.Focus()

                End If


            Case Else

                e.Handled = True

        End Select

    End Sub


    ''' <summary>
    ''' With an evaluation allowed, the form closes with the placeholder key "000-000-000".
    ''' Otherwise End stops the whole application at once.
    ''' </summary>
    Private Sub BT_annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_annuler.Click
        If VersionEvaluation() = True Then
            FlagEvaluation = True
            CleEnregistrement = "000-000-000"
            LaCleESTOK = True
            Me.Close()
        Else
            LaCleESTOK = False
            End

        End If
    End Sub

    ''' <summary>
    ''' Escape (27) moves focus to the no-key button. Enter (13) steps through the boxes in order
    ''' and then to OK.
    ''' </summary>
    Private Sub TB1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles TB1.KeyDown, TB2.KeyDown, TB3.KeyDown, TB4.KeyDown
        If e.KeyValue = 27 Then BT_annuler.Focus()
        If e.KeyValue = 13 Then
            If sender Is TB1 Then TB2.Focus()
            If sender Is TB2 Then TB3.Focus()

            If sender Is TB3 Then TB4.Focus()
            If sender Is TB4 Then BT_OK.Focus()

        End If
    End Sub

    Private Sub TB4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB4.TextChanged

    End Sub

    ''' <summary>
    ''' TB4 has no character filter; its third keystroke sends focus to OK.
    ''' </summary>
    Private Sub TB4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB4.KeyPress
        If Len(TB4.Text) = 2 Then BT_OK.Focus()
    End Sub

    ''' <summary>
    ''' Today becomes a day number through LocalDateToJulien; any failure leaves it at 0.
    ''' </summary>
    Private Sub FormCle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            DateDuJourEnJuline = CInt(LocalDateToJulien(Format(DateTime.Today, "dd-MM-yyyy")))
        Catch
            DateDuJourEnJuline = 0
        End Try

        'Compte et affiche le temps restant d'essai ---------------------------------------------------------------------
        DateInstallation = CInt(LireRegistre("Software\\WELRIMEX\\DSALP\\", "KeysExist", "0"))
        ' The install day is read from the "KeysExist" value, defaulting to "0". For example,
        ' install day 1000 and today 1030 give 60 days left.
        Dim TempsRestant As Integer = DateInstallation + 90 - DateDuJourEnJuline
        ' A remainder above 91 means the stored day is later than today allows. The install day is
        ' then rewritten to today − 88, leaving 2 days. For example, today 1000 with a stored 1010
        ' gives 100, so 912 is stored.
        If TempsRestant > 91 Then
            DateInstallation = DateDuJourEnJuline - 88
            EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "KeysExist", DateInstallation.ToString)
            TempsRestant = 2
        End If
        ' Once the period has run out, the no-key button is disabled and the message is shown in
        ' bold red with a beep.
        If TempsRestant < 1 Then
            BT_annuler.Enabled = False
            Label2.Text = "La période d'évaluation est terminée!"
            Label2.Font = New System.Drawing.Font(Label2.Font.FontFamily, Label2.Font.Size, FontStyle.Bold)
            Beep()
            Label2.ForeColor = Color.Red
        Else
            Label2.Text = "Il reste " & TempsRestant.ToString & " jours à la période d'évaluation."
        End If
    End Sub

End Class
