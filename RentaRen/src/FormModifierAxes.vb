Imports Microsoft.Win32

''' <summary>
''' Lets the user edit the maximum, minimum, main step and secondary step of the vertical axes held
''' in a CollectionAxes. The constructor stores the collection and calls initialiser, which copies
''' the axis at position 1 into the left group and the axis at position 2 into the right group,
''' showing that group. OK runs validerToutesLesCases, which combines the per-box checks from
''' valider with the min/max and step cross checks. Only when all of them pass does
''' conserverChangements write the parsed text back to the same axis objects. Each box is also
''' checked when it loses focus, and Load tints the form from a per-user registry value.
''' </summary>
Public Class FormModifierAxes
    ''' <summary>
    ''' Set by the second constructor; initialiser reads from it and conserverChangements writes
    ''' through it, so both work on the same collection.
    ''' </summary>
    Private axes As CollectionAxes

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Me.New runs InitializeComponent first, so the text boxes exist before initialiser fills
    ''' them.
    ''' </summary>
    Public Sub New(ByRef axes As CollectionAxes)
        Me.New()

        'Add any initialization after the InitializeComponent() call
        Me.axes = axes
        ' Must come after axes is assigned, because initialiser walks that collection.
        Me.initialiser()
    End Sub

#Region "Handles"

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' The result is set and the axes are updated only after every box and every cross rule
        ' passes; on failure the dialog stays open with the entries untouched.
        If validerToutesLesCases() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.conserverChangements()
            Me.Close()

        Else
            Dim messageErreur As String = "Certaines cases contiennent des valeurs invalides. Voici les raisons possibles : " + vbCrLf + vbCrLf
            ' Str writes the sample numbers with a period as the decimal separator, the same form
            ' valider expects.
            messageErreur = messageErreur + " - Les cases doivent contenir des nombres comme " + Str(60) + " ou " + Str(28.4) + "." + vbCrLf
            messageErreur = messageErreur + " - Les cases pour les pas peuvent seulement contenir des nombres positifs." + vbCrLf
            messageErreur = messageErreur + " - Le minimum d'un axe doit être inférieur au maximum de ce même axe." + vbCrLf
            messageErreur = messageErreur + " - Le pas principal d'un axe doit être supérieur ou égal au pas secondaire de ce même axe."

            MsgBox(messageErreur)
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

    Private Sub initialiser()
        Dim axe As AxeY
        For Each axe In axes.Values
            ' An axis whose position is neither 1 nor 2 is ignored, and if several axes share a
            ' position, the last one enumerated fills the boxes. Without a position 2 axis, the
            ' right group stays hidden and its boxes stay empty.
            If axe.getPositionRelativeCharte = 1 Then
                ' Trim drops the leading space that Str reserves for the sign, so the text matches
                ' what valider's round trip rebuilds.
                TextBoxY1Max.Text = Trim(Str(axe.getMaximum))
                TextBoxY1Min.Text = Trim(Str(axe.getMinimum))
                TextBoxY1PasPrincipal.Text = Trim(Str(axe.getPasPrincipal))
                TextBoxY1PasSecondaire.Text = Trim(Str(axe.getPasSecondaire))

            ElseIf axe.getPositionRelativeCharte = 2 Then
                GroupBoxAxeY2.Visible = True
                TextBoxY2Max.Text = Trim(Str(axe.getMaximum))
                TextBoxY2Min.Text = Trim(Str(axe.getMinimum))
                TextBoxY2PasPrincipal.Text = Trim(Str(axe.getPasPrincipal))
                TextBoxY2PasSecondaire.Text = Trim(Str(axe.getPasSecondaire))
            End If
        Next
    End Sub
    Private Sub conserverChangements()
        Dim axe As AxeY
        For Each axe In axes.Values
            If axe.getPositionRelativeCharte = 1 Then
                ' Val reads only the leading numeric part and gives 0 for an empty box, so a
                ' cleared box is saved as 0.
                axe.setMaximum(Val(TextBoxY1Max.Text))
                axe.setMinimum(Val(TextBoxY1Min.Text))
                axe.setPasPrincipal(Val(TextBoxY1PasPrincipal.Text))
                axe.setPasSecondaire(Val(TextBoxY1PasSecondaire.Text))

            ElseIf axe.getPositionRelativeCharte = 2 Then
                axe.setMaximum(Val(TextBoxY2Max.Text))
                axe.setMinimum(Val(TextBoxY2Min.Text))
                axe.setPasPrincipal(Val(TextBoxY2PasPrincipal.Text))
                axe.setPasSecondaire(Val(TextBoxY2PasSecondaire.Text))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Accepts an empty string; otherwise the text must survive a round trip through Val, rounding
    ''' to four places, and Str. For example, "28.4" rebuilds as "28.4" and passes, while "28,4"
    ''' parses as 28, "060" rebuilds as "60" and "1.23456" rounds to "1.2346", so all three fail.
    ''' </summary>
    Private Function valider(ByVal texte As String, ByVal seulementPositif As Boolean) As Boolean
        Dim b As Boolean = True
        If texte <> "" Then
            Try
                Dim valeur As Double = Val(texte)
                Dim reconstruit As String = Trim(Str(Math.Round(valeur, 4)))
                Dim avecZero As String = reconstruit
                If reconstruit.StartsWith(".") Then
                    avecZero = "0" & reconstruit
                ElseIf reconstruit.StartsWith("-.") Then
                    avecZero = "-0" & Mid(reconstruit, 2)
                End If
                If reconstruit <> Trim(texte) And avecZero <> Trim(texte) Then
                    b = False
                ElseIf seulementPositif And valeur < 0 Then
                    b = False
                End If

            Catch
                b = False
            End Try
        End If
        Return b
    End Function

    Private Function validerToutesLesCases() As Boolean
        Dim valide As Boolean = True


        ' And does not short-circuit, so every box is checked even after a failure; the hidden
        ' right boxes are empty and therefore pass.
        valide = valide And valider(TextBoxY1Max.Text, False)
        valide = valide And valider(TextBoxY1Min.Text, False)
        valide = valide And valider(TextBoxY1PasPrincipal.Text, True)
        valide = valide And valider(TextBoxY1PasSecondaire.Text, True)

        valide = valide And valider(TextBoxY2Max.Text, False)
        valide = valide And valider(TextBoxY2Min.Text, False)
        valide = valide And valider(TextBoxY2PasPrincipal.Text, True)
        valide = valide And valider(TextBoxY2PasSecondaire.Text, True)

        ' These cross-field rules are applied on top of the per-box results.
        valide = valide And minMaxRespecte()
        valide = valide And pasPrincipalSecondaireRespecte()

        Return valide
    End Function

    ''' <summary>
    ''' Puts focus back on the box after the message; an empty box passes here because valider
    ''' accepts it.
    ''' </summary>
    Private Sub TextBoxY1Max_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxY1Max.Leave
        If Not valider(TextBoxY1Max.Text, False) Then
            MsgBox("Vous avez saisi un nombre invalide")
            TextBoxY1Max.Focus()
            TextBoxY1Max.Select()
        End If
    End Sub

    Private Sub TextBoxY1Min_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxY1Min.Leave
        If Not valider(TextBoxY1Min.Text, False) Then
            MsgBox("Vous avez saisi un nombre invalide")
            TextBoxY1Min.Focus()
            TextBoxY1Min.Select()
        End If
    End Sub

    Private Sub TextBoxY1PasSecondaire_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxY1PasSecondaire.Leave
        If Not valider(TextBoxY1PasSecondaire.Text, True) Then
            MsgBox("Vous avez saisi un nombre invalide")
            TextBoxY1PasSecondaire.Focus()
            TextBoxY1PasSecondaire.Select()
        End If
    End Sub

    Private Sub TextBoxY1PasPrincipal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxY1PasPrincipal.Leave
        If Not valider(TextBoxY1PasPrincipal.Text, True) Then
            MsgBox("Vous avez saisi un nombre invalide")
            TextBoxY1PasPrincipal.Focus()
            TextBoxY1PasPrincipal.Select()
        End If
    End Sub

    Private Sub TextBoxY2Min_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxY2Min.Leave
        If Not valider(TextBoxY2Min.Text, False) Then
            MsgBox("Vous avez saisi un nombre invalide")
            TextBoxY2Min.Focus()
            TextBoxY2Min.Select()
        End If
    End Sub

    Private Sub TextBoxY2Max_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxY2Max.Leave
        If Not valider(TextBoxY2Max.Text, False) Then
            MsgBox("Vous avez saisi un nombre invalide")
            TextBoxY2Max.Focus()
            TextBoxY2Max.Select()
        End If
    End Sub

    Private Sub TextBoxY2PasPrincipal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxY2PasPrincipal.Leave
        If Not valider(TextBoxY2PasPrincipal.Text, True) Then
            MsgBox("Vous avez saisi un nombre invalide")
            TextBoxY2PasPrincipal.Focus()
            TextBoxY2PasPrincipal.Select()
        End If
    End Sub

    Private Sub TextBoxY2PasSecondaire_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxY2PasSecondaire.Leave
        If Not valider(TextBoxY2PasSecondaire.Text, True) Then
            MsgBox("Vous avez saisi un nombre invalide")
            TextBoxY2PasSecondaire.Focus()
            TextBoxY2PasSecondaire.Select()
        End If
    End Sub

    Private Function minMaxRespecte() As Boolean
        Dim valide As Boolean = True
        ' Equal bounds fail, so a maximum of 10 with a minimum of 10 is rejected, and an empty box
        ' counts as 0. The right axis is tested only when its group is visible.
        If Val(TextBoxY1Max.Text) <= Val(TextBoxY1Min.Text) Then
            valide = False

        ElseIf GroupBoxAxeY2.Visible And Val(TextBoxY2Max.Text) <= Val(TextBoxY2Min.Text) Then
            valide = False
        End If
        Return valide
    End Function

    Private Function pasPrincipalSecondaireRespecte() As Boolean
        Dim valide As Boolean = True
        ' Equal steps pass: a main step of 5 with a secondary step of 5 is accepted, while a main
        ' step of 2 with a secondary step of 5 is not.
        If Val(TextBoxY1PasPrincipal.Text) < Val(TextBoxY1PasSecondaire.Text) Then
            valide = False

        ElseIf GroupBoxAxeY2.Visible And Val(TextBoxY2PasPrincipal.Text) < Val(TextBoxY2PasSecondaire.Text) Then
            valide = False
        End If
        Return valide
    End Function

    ''' <summary>
    ''' Opens the subkey under the current user as read-only and returns DEFAUT when either the key
    ''' or the named value is missing.
    ''' </summary>
    Public Function LireRegistre(ByVal CHEMIN As String, ByVal CLE As String, ByVal DEFAUT As Object) As Object
        Dim RegKey As RegistryKey = Registry.CurrentUser.OpenSubKey(CHEMIN, False)
        Dim SureturnValue As Object
        If Not RegKey Is Nothing Then
            SureturnValue = RegKey.GetValue(CLE, DEFAUT)
            RegKey.Close()
        Else
            SureturnValue = DEFAUT
        End If
        Return SureturnValue
    End Function

    Private Sub FormModifierAxes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The designer colour stays in place as the fallback when anything below fails.
        Dim CouleurFenetre As System.Drawing.Color = BackColor
        Try
            Dim SkinType As String
            Dim CouleurFenetreFonce As System.Drawing.Color
            SkinType = LireRegistre("Software\\WELRIMEX\\MILEVEX\\", "Skin", "")
            ' Any exception in this block, such as one from an empty or unparsable registry
            ' string, is swallowed; BackColor changes only once the skin colour has been read.
            CouleurFenetre = ColorTranslator.FromHtml(SkinType)
            BackColor = CouleurFenetre
            CouleurFenetreFonce = ColorTranslator.FromHtml(CDbl(SkinType) + 25)
        Catch
        End Try
    End Sub
End Class
