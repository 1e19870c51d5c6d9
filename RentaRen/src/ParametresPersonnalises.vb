''' <summary>
''' Holds a chart's display options (titles, legend and three grids) together with a collection of
''' remembered Y axes, and saves or reloads them through a Parametres XML element. Each display
''' setter stores its value and then raises optionsAffichagesModifiees, so listeners can redraw,
''' while loading from XML fills the fields directly and raises nothing. The parameterless
''' constructor starts with an empty axes collection and every flag False. genererXML writes the
''' flags as attributes and lets each axis append its own XML, and chargerXml rebuilds the axes from
''' the AxeY elements it finds.
''' </summary>
Public Class ParametresPersonnalises

    Public Event optionsAffichagesModifiees()

    Private axesMemorises As CollectionAxes

    ' options generales
    Private afficherTitres As Boolean
    Private afficherLegende As Boolean

    ' options des grilles
    Private afficherGrilleX As Boolean
    Private afficherGrilleY1 As Boolean
    Private afficherGrilleY2 As Boolean

    ' options de taille du graphique : le graphique est dessiné à 800 x 600, puis mis à l'échelle
    Private tailleRelativeFixe As Boolean
    ''' <summary>
    ''' Nothing in this class changes this size or tailleRelativeFixe, and neither is written to nor
    ''' read from XML, so both keep their defaults (800 x 600, False) after loading.
    ''' </summary>
    Private tailleRelative As Size = New Size(800, 600)

    Public Sub New()
        ' Only the axes collection is created here; the five flags keep the Boolean default,
        ' False.
        reset()
    End Sub

    ''' <summary>
    ''' Reads back the Parametres element that genererXML writes.
    ''' </summary>
    Public Sub New(ByVal parametreXML As Xml.XmlNode)
        chargerXml(CType(parametreXML, Xml.XmlElement))
    End Sub

    Public Sub ajouterAxe(ByRef axe As AxeY)
        axesMemorises.Add(axe)
    End Sub

    Public Function getAxe(ByVal sujet As SujetProduction) As AxeY
        Dim axe As AxeY = Nothing
        axe = axesMemorises.axeRepresenteSujet(sujet)
        Return axe
    End Function

    Public Sub reset()
        axesMemorises = New CollectionAxes
    End Sub

    ''' <summary>
    ''' Unlike reset, the remembered axes are kept and only each axis's own resetSujets runs.
    ''' </summary>
    Public Sub resetSujets()
        Dim axe As AxeY = Nothing
        For Each axe In axesMemorises.Values
            axe.resetSujets()
        Next
    End Sub

#Region "options d'affichage"

    ''' <summary>
    ''' The event is raised on every call, even when the new value equals the old one.
    ''' </summary>
    Public Sub setAfficherTitres(ByVal afficherTitres As Boolean)
        Me.afficherTitres = afficherTitres
        RaiseEvent optionsAffichagesModifiees()
    End Sub

    Public Sub setAfficherLegende(ByVal afficherLegende As Boolean)
        Me.afficherLegende = afficherLegende
        RaiseEvent optionsAffichagesModifiees()
    End Sub

    Public Function getAfficherTitres() As Boolean
        Return afficherTitres
    End Function

    Public Function getAfficherLegende() As Boolean
        Return afficherLegende
    End Function

#End Region


#Region "options du graphique"

    Public Sub setAfficherGrilleX(ByVal afficherGrilleX As Boolean)
        Me.afficherGrilleX = afficherGrilleX
        RaiseEvent optionsAffichagesModifiees()
    End Sub

    Public Sub setAfficherGrilleY1(ByVal afficherGrilleY1 As Boolean)
        Me.afficherGrilleY1 = afficherGrilleY1
        RaiseEvent optionsAffichagesModifiees()
    End Sub

    Public Sub setAfficherGrilleY2(ByVal afficherGrilleY2 As Boolean)
        Me.afficherGrilleY2 = afficherGrilleY2
        RaiseEvent optionsAffichagesModifiees()
    End Sub

    Public Function getAfficherGrilleX() As Boolean
        Return afficherGrilleX
    End Function

    Public Function getAfficherGrilleY1() As Boolean
        Return afficherGrilleY1
    End Function

    Public Function getAfficherGrilleY2() As Boolean
        Return afficherGrilleY2
    End Function

    ''' <summary>
    ''' Changing this flag raises no event.
    ''' </summary>
    Public Property barrerTailleRelative() As Boolean
        Get
            Return tailleRelativeFixe
        End Get

        Set(ByVal Value As Boolean)
            tailleRelativeFixe = Value
        End Set
    End Property

    Public Function getTailleRelative() As Size
        Return tailleRelative
    End Function

#End Region

#Region "chargement / export"

    Public Sub genererXML(ByRef doc As Xml.XmlDocument, ByRef out As Xml.XmlElement)
        Dim noeudParametresXML As Xml.XmlElement = doc.CreateElement("Parametres")
        out.AppendChild(noeudParametresXML)

        ' SetAttribute takes a string, so each Boolean is converted implicitly and stored as
        ' "True" or "False", which chargerXml converts back.
        noeudParametresXML.SetAttribute("afficherTitres", afficherTitres)
        noeudParametresXML.SetAttribute("afficherLegende", afficherLegende)
        noeudParametresXML.SetAttribute("afficherGrilleX", afficherGrilleX)
        noeudParametresXML.SetAttribute("afficherGrilleY1", afficherGrilleY1)
        noeudParametresXML.SetAttribute("afficherGrilleY2", afficherGrilleY2)

        Dim AxeY As AxeY
        For Each AxeY In axesMemorises.Values
            'save
            AxeY.genererXML(doc, noeudParametresXML)

        Next
    End Sub

    Private Sub chargerXml(ByRef parametreXML As Xml.XmlElement)
        ' A missing attribute gives Nothing from Attributes(...), and reading .Value then throws;
        ' a value that is not a Boolean string throws on conversion.
        afficherTitres = parametreXML.Attributes("afficherTitres").Value
        afficherLegende = parametreXML.Attributes("afficherLegende").Value
        afficherGrilleX = parametreXML.Attributes("afficherGrilleX").Value
        afficherGrilleY1 = parametreXML.Attributes("afficherGrilleY1").Value
        afficherGrilleY2 = parametreXML.Attributes("afficherGrilleY2").Value

        Dim xmlAxe As Xml.XmlElement
        Dim AxeY As AxeY

        ' GetElementsByTagName searches every descendant, not only direct children, so AxeY
        ' elements at any depth inside Parametres are loaded.
        Dim listeAxesXML As Xml.XmlNodeList = parametreXML.GetElementsByTagName("AxeY")

        ' The previous axes are replaced rather than merged with the loaded ones.
        axesMemorises = New CollectionAxes

        For Each xmlAxe In listeAxesXML
            AxeY = New AxeY(xmlAxe)
            axesMemorises.Add(AxeY)
        Next
    End Sub

#End Region

End Class
