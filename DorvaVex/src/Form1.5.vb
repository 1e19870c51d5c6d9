Imports System.Drawing.Printing
Imports System.Drawing.Bitmap
Imports System.IO ' pour les fichiers
Imports Microsoft.StdFormat
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility.Data
Imports System.Drawing
Imports System.Drawing.Graphics
Imports Outils.database
Imports Outils

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Code généré par le Concepteur Windows Form "

#End Region

End Class
