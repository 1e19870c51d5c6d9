#Region " Imports "
Imports System.Drawing.Printing
Imports System.ServiceProcess
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions ' déclaration pour mettre une expression régulière

#End Region

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
