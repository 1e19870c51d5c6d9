Imports Microsoft.VisualBasic.Compatibility.Data
Imports ClasseDSA.ConnecteurDB
Imports ClasseDSA.ServerDSA.ModGlobal

Partial Public Class Form_EntreesMultiple
    Inherits System.Windows.Forms.Form

#Region "Déclaration des variables"

#End Region

#Region "Déclaration des variables"

#End Region

End Class
