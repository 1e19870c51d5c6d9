Option Strict Off
Option Explicit On

Imports ClasseDSA.ConversionDateVB6
Imports VB = Microsoft.VisualBasic

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region "Membres Windows Form Designer"

#End Region

End Class
