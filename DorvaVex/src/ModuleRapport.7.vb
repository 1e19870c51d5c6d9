Imports System.Drawing.Printing
Imports ClassText

Partial Module ModuleRapport

#Region "Impression d'un rapport (texte)"
    '---------------------------------------------------------------------[ Chaleur_PrintPage_OLD ]---
    '-------------------------------------------------------------------------------------------------
    Public Sub Chaleur_PrintPage_OLD(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
    End Sub

#End Region

End Module
