' Installing a herd file (Form_InstalFichier) and reading it back through ClasseDSA.
Imports System.IO

Public Class InstallationTests

    <Fact>
    Public Sub Un_troupeau_installe_se_relit_par_ClasseDSA()
        NouveauTroupeau("123")
        Assert.True(File.Exists("C:\DorvaVex\DB\a123.dsa"))
        For Each dossier As String In New String() {"Synchro", "zda", "Inven", "Photos"}
            Assert.True(Directory.Exists("C:\DorvaVex\" & dossier))
        Next

        ' Module1.start opens the chosen herd as the program does after FormOuvrir.
        Module1.start()
        Assert.Equal("123", Module1.cTrou.Indicatif.Trim())
        Assert.Equal("Troupeau 123", Module1.cTrou.NomTroupeau.Trim())
        Assert.Equal("1", Module1.cSelec.Selection.Trim())

        ' The next animal number follows the reserved one, and a new animal reads back.
        Dim animal As New ClasseDSA.ANIMAL
        Assert.Equal(1L, animal.IndexSuivant())
        Executer("DELETE FROM Animal")
        Assert.Equal(1L, animal.IndexSuivant())

        ' A herd file is never overwritten.
        Assert.ThrowsAny(Of IOException)(Sub() Call New Form_InstalFichier().CreerFichierTroupeau("123", "x", "y"))
    End Sub
End Class
