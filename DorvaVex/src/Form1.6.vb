Imports ClassePRIVIVAN
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.ServiceProcess
Imports RentaRen
Imports System.Net.Sockets
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Drawing.Image
Imports System.Web

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


End Class
