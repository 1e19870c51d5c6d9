' Stand-in for the Internet Explorer ActiveX control AxSHDocVw.AxWebBrowser, a renderer that is not
' to be had here: a plain panel that keeps the address it was sent to, shows it, and keeps the
' history that GoBack and GoForward walk (both throw at either end, as the control does).
Imports System.Collections.Generic
Imports System.Windows.Forms

Namespace Global.AxSHDocVw
    Public Class AxWebBrowser
        Inherits Panel
        Implements System.ComponentModel.ISupportInitialize

        Private historique As New List(Of String)
        Private position As Integer = -1
        Private etiquette As New Label

        Public Sub New()
            etiquette.Dock = DockStyle.Fill
            Controls.Add(etiquette)
        End Sub

        Public Property ContainingControl() As ContainerControl
        Public Property OcxState() As AxHost.State

        Public ReadOnly Property LocationURL() As String
            Get
                If position < 0 Then Return ""
                Return historique(position)
            End Get
        End Property

        Public Sub Navigate(ByVal URL As String)
            historique.RemoveRange(position + 1, historique.Count - position - 1)
            historique.Add(URL)
            position = historique.Count - 1
            Refresh()
        End Sub

        Public Sub GoBack()
            If position <= 0 Then Throw New InvalidOperationException("Début de l'historique")
            position -= 1
            Refresh()
        End Sub

        Public Sub GoForward()
            If position >= historique.Count - 1 Then Throw New InvalidOperationException("Fin de l'historique")
            position += 1
            Refresh()
        End Sub

        Public Overrides Sub Refresh()
            etiquette.Text = LocationURL
            MyBase.Refresh()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
