Option Strict Off
Option Explicit On
Public Class FormEditDetail
	Inherits System.Windows.Forms.Form
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	
	Private Sub BTannuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTannuler.Click
		' Cancel closes without assigning tmp, so tmp keeps whatever value it held before.
		Me.Close()
	End Sub
	
	''' <summary>
	''' Confirming stores the edited text in tmp, then overwrites it with the result of
	''' SansLesInterdits, so tmp holds the processed text when the form closes.
	''' </summary>
	Private Sub BTok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTok.Click
		tmp = TbEditDetail.Text
		tmp = SansLesInterdits(tmp, True)
		Me.Close()
	End Sub	
	
	
	Private Sub TbEditDetail_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TbEditDetail.KeyPress
		Select Case e.KeyChar
			Case "\"c, ","c, "@"c, "^"c, ":"c, "|"c, "`"c, "'"c, ControlChars.Quote
				' Marking the key handled drops the typed character before it reaches the text
				' box.
				e.Handled = True
		End Select
	End Sub
	Private Sub TbEditDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TbEditDetail.KeyDown
		' Escape and Enter only move focus here, so a second Escape on BTannuler closes the form
		' and Enter on the focused BTok clicks it.
		If e.KeyValue = 27 Then
			BTannuler.Focus()
		End If
		If e.KeyValue = 13 Then
			BTok.Focus()
		End If
	End Sub	
	
	Private Sub BTannuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BTannuler.KeyDown
		If e.KeyValue = 27 Then
			Me.Close()
		End If
	End Sub
	
	Private Sub FormEditDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' With Barre true, OK is disabled, so the text cannot be confirmed.
		If Barre Then BTok.Enabled = False
	End Sub
	
End Class
