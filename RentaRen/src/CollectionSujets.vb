Imports System.Xml

''' <summary>
''' Typed list of SujetProduction that round-trips through XML: one constructor rebuilds it from a
''' Sujets element, and genererXML writes it back under a new Sujets child.
''' </summary>
Public Class CollectionSujets
    Inherits CollectionBase

    Public Sub New()
    End Sub

    Public Sub New(ByRef nodeSujets As XmlElement)
        ' GetElementsByTagName searches all descendants, so nested Sujet elements are also picked
        ' up.
        Dim list As XmlNodeList = nodeSujets.GetElementsByTagName("Sujet")
        Dim node As XmlElement
        For Each node In list
            Me.Add(New SujetProduction(node))
        Next
    End Sub

    Public Sub Add(ByVal sujet As SujetProduction)
        List.Add(sujet)
    End Sub

    Public Sub genererXML(ByRef doc As XmlDocument, ByRef out As XmlElement)
        Dim nodeSujets As XmlElement = doc.CreateElement("Sujets")
        out.AppendChild(nodeSujets)

        Dim sujet As SujetProduction
        For Each sujet In Me
            sujet.genererXml(doc, nodeSujets)
        Next
    End Sub

End Class
