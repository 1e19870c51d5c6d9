Namespace DataGridTextBoxCombo

    Public Class NoKeyUpCombo


        Inherits System.Windows.Forms.ComboBox

        Private WM_KEYUP As Integer = &H101

        ''' <summary>
        ''' Key-up messages (WM_KEYUP, &amp;H101) are dropped before the ComboBox sees them; all
        ''' other messages go to the base handler.
        ''' </summary>
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

            If m.Msg = WM_KEYUP Then

                Return

            Else

                MyBase.WndProc(m)

            End If

        End Sub

    End Class

End Namespace
