' RentaRen's save and read-back of a chart's settings (the Parametres element of a .dsg file).
Imports System.Xml
Imports RentaRen

Public Class RentaRenTests

    <Fact>
    Public Sub Les_parametres_d_une_charte_se_relisent_tels_qu_ils_ont_ete_sauves()
        Dim p As New ParametresPersonnalises
        ' The flags alternate between True and False, so a read-back that swaps neighbouring flags
        ' or falls back to one default fails.
        p.setAfficherTitres(True)
        p.setAfficherLegende(False)
        p.setAfficherGrilleX(True)
        p.setAfficherGrilleY1(False)
        p.setAfficherGrilleY2(True)

        Dim doc As New XmlDocument
        Dim racine As XmlElement = doc.CreateElement("DSACharte")
        doc.AppendChild(racine)
        ' genererXML adds its element under the root it is given, and the read-back below then
        ' finds that element by its tag name.
        p.genererXML(doc, racine)

        ' Item(0) is Nothing when no Parametres element was written.
        Dim relu As New ParametresPersonnalises(racine.GetElementsByTagName("Parametres").Item(0))
        Assert.True(relu.getAfficherTitres)
        Assert.False(relu.getAfficherLegende)
        Assert.True(relu.getAfficherGrilleX)
        Assert.False(relu.getAfficherGrilleY1)
        Assert.True(relu.getAfficherGrilleY2)
    End Sub
End Class
