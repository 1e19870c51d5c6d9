' Every form's resources: what the designer code reads is in the program and loads under Mono.
Imports System.Collections
Imports System.Globalization
Imports System.Resources

Public Class RessourcesTests

    <Fact>
    Public Sub Les_ressources_de_chaque_fenetre_se_chargent()
        Dim programme As Reflection.Assembly = GetType(Form1).Assembly
        Dim noms As New List(Of String)
        For Each nom As String In programme.GetManifestResourceNames()
            ' Stripping the suffix gives the base name that ResourceManager expects; for example,
            ' "DorvaVex.Form1.resources" becomes "DorvaVex.Form1".
            If nom.EndsWith(".resources") Then noms.Add(nom.Substring(0, nom.Length - ".resources".Length))
        Next
        For Each fenetre As String In New String() {"Form1", "FormOuvrir", "Form1_Conteneur", "FormZ", "Form__Exporter", "Form_Respiratoire"}
            Assert.Contains("DorvaVex." & fenetre, noms)
        Next
        For Each nom As String In noms
            Dim lues As Integer = 0
            ' The invariant culture selects the neutral resources embedded in the program itself,
            ' with createIfNotExists and tryParents both True.
            For Each valeur As DictionaryEntry In New ResourceManager(nom, programme).GetResourceSet(CultureInfo.InvariantCulture, True, True)
                Assert.NotNull(valeur.Value)
                lues += 1
            Next
            ' A resource set with no entries fails the test, and the message names the base name.
            Assert.True(lues > 0, nom)
        Next
    End Sub
End Class
