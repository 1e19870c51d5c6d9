Option Explicit On 

Imports System.IO
Imports System.Xml
Imports System.Data.OleDb

Public Class SujetProduction
    ''' <summary>
    ''' Measure code that every method below tests against the shared constants; a code outside 1 to
    ''' 7 matches no branch, so the axis getters return 0 and the text getters return Nothing.
    ''' </summary>
    Private sujet As Short
    ''' <summary>
    ''' Codes 1 to 7 name the seven measures; GraphProdDonnees.copierParametres uses the same
    ''' numbers as literals, and GraphProdSerieComparer sorts series by them.
    ''' </summary>
    Public Shared LAIT As Short = 1
    Public Shared GRAS As Short = 2
    Public Shared PROTEINE As Short = 3
    Public Shared CCS As Short = 4
    Public Shared L2S As Short = 5
    Public Shared UREE As Short = 6
    Public Shared MATURE As Short = 7
    ''' <summary>
    ''' The same seven codes by the letters of the production subjects.
    ''' </summary>
    Public Enum enumSujetsProduction As Short
        L = 1
        G = 2
        P = 3
        C = 4
        L2S = 5
        Q = 6
        M = 7
    End Enum

    Public Sub New(ByVal sujet As Short)
        Me.sujet = sujet
    End Sub
    ''' <summary>
    ''' Rebuilds a measure from the "Numero" attribute that genererXml writes, so a save and reload
    ''' round-trips the code.
    ''' </summary>
    Public Sub New(ByRef sujetXml As XmlElement)
        sujet = CShort(sujetXml.Attributes("Numero").Value)
    End Sub
    ''' <summary>
    ''' Upper bound of the value axis for the measure, paired with getMinimumAxe; for urea the axis
    ''' runs from 6 to 16 rather than from 0.
    ''' </summary>
    Public Function getMaximumAxe() As Integer
        Dim a As Integer = 0
        If sujet = LAIT Then
            a = 60
        ElseIf sujet = GRAS Then
            a = 5
        ElseIf sujet = PROTEINE Then
            a = 5
        ElseIf sujet = CCS Then
            a = 1000
        ElseIf sujet = L2S Then
            a = 15
        ElseIf sujet = UREE Then
            a = 16
        ElseIf sujet = MATURE Then
            a = 60
        End If
        Return a
    End Function
    ''' <summary>
    ''' Only urea starts above zero; for every other known measure the axis is anchored at 0.
    ''' </summary>
    Public Function getMinimumAxe() As Integer
        Dim a As Integer = 0
        If sujet = LAIT Then
            a = 0
        ElseIf sujet = GRAS Then
            a = 0
        ElseIf sujet = PROTEINE Then
            a = 0
        ElseIf sujet = CCS Then
            a = 0
        ElseIf sujet = L2S Then
            a = 0
        ElseIf sujet = UREE Then
            a = 6
        ElseIf sujet = MATURE Then
            a = 0
        End If
        Return a
    End Function
    ''' <summary>
    ''' Major tick spacing. For somatic cells, 0 to 1000 with a step of 100 gives 10 major
    ''' intervals.
    ''' </summary>
    Public Function getPasPrincipal() As Single
        Dim a As Single
        If sujet = LAIT Then
            a = 10
        ElseIf sujet = GRAS Then
            a = 0.5
        ElseIf sujet = PROTEINE Then
            a = 0.5
        ElseIf sujet = CCS Then
            a = 100
        ElseIf sujet = L2S Then
            a = 2
        ElseIf sujet = UREE Then
            a = 2
        ElseIf sujet = MATURE Then
            a = 10
        End If
        Return a
    End Function
    ''' <summary>
    ''' Minor tick spacing, always a quarter or a fifth of the major step: 2.5 in 10 gives 4 minor
    ''' marks per major, 0.1 in 0.5 gives 5.
    ''' </summary>
    Public Function getPasSecondaire() As Single
        Dim a As Single
        If sujet = LAIT Then
            a = 2.5
        ElseIf sujet = GRAS Then
            a = 0.1
        ElseIf sujet = PROTEINE Then
            a = 0.1
        ElseIf sujet = CCS Then
            a = 25
        ElseIf sujet = L2S Then
            a = 0.5
        ElseIf sujet = UREE Then
            a = 0.5
        ElseIf sujet = MATURE Then
            a = 2.5
        End If
        Return a
    End Function
    ''' <summary>
    ''' Unit label shown with values; somatic cells and L2S have an empty unit.
    ''' </summary>
    Public Function getUnite() As String
        Dim a As String
        If sujet = LAIT Then
            a = "kg"
        ElseIf sujet = GRAS Then
            a = "%"
        ElseIf sujet = PROTEINE Then
            a = "%"
        ElseIf sujet = CCS Then
            a = ""
        ElseIf sujet = L2S Then
            a = ""
        ElseIf sujet = UREE Then
            a = "uree"
        ElseIf sujet = MATURE Then
            a = "kg mature"
        End If
        Return a
    End Function
    Public Function getTitre() As String
        Dim a As String
        If sujet = LAIT Then
            a = "Production de lait"
        ElseIf sujet = GRAS Then
            a = "Pourcentage de gras"
        ElseIf sujet = PROTEINE Then
            a = "Pourcentage de protéines"
        ElseIf sujet = CCS Then
            a = "Comptage des cellules somatiques"
        ElseIf sujet = L2S Then
            a = "L2S"
        ElseIf sujet = UREE Then
            a = "Concentration d'urée"
        ElseIf sujet = MATURE Then
            a = "Kg mature"
        End If
        Return a
    End Function
    ''' <summary>
    ''' Upper-case name used to build data-reader column names ("MOY"/"OBS" + name) and collection
    ''' keys in GraphProdDonnees, so it must match the query's column aliases exactly.
    ''' </summary>
    Public Function getNom() As String
        Dim a As String
        If sujet = LAIT Then
            a = "LAIT"
        ElseIf sujet = GRAS Then
            a = "GRAS"
        ElseIf sujet = PROTEINE Then
            a = "PROTEINE"
        ElseIf sujet = CCS Then
            a = "CCS"
        ElseIf sujet = L2S Then
            a = "L2S"
        ElseIf sujet = UREE Then
            a = "UREE"
        ElseIf sujet = MATURE Then
            a = "MATURE"
        End If
        Return a
    End Function
    ''' <summary>
    ''' Lower-case, accented label intended for chart text, distinct from getNom, which must stay
    ''' unaccented for column lookups.
    ''' </summary>
    Public Function getNomPourGraphique() As String
        Dim a As String
        If sujet = LAIT Then
            a = "lait"
        ElseIf sujet = GRAS Then
            a = "gras"
        ElseIf sujet = PROTEINE Then
            a = "protéines"
        ElseIf sujet = CCS Then
            a = "ccs"
        ElseIf sujet = L2S Then
            a = "l2s"
        ElseIf sujet = UREE Then
            a = "urée"
        ElseIf sujet = MATURE Then
            a = "mature"
        End If
        Return a
    End Function
    ''' <summary>
    ''' True when two measures can share one chart: the same measure, or fat with protein in either
    ''' order, since both are percentages on the same scale.
    ''' </summary>
    Public Function peutCombiner(ByVal sujet1 As Short) As Boolean
        Dim a As Boolean = False
        ' VB evaluates And before Or, so this reads as (fat and protein) or (protein and fat).
        If sujet = GRAS And sujet1 = PROTEINE Or sujet = PROTEINE And sujet1 = GRAS Then
            a = True
        ElseIf sujet = sujet1 Then
            a = True
        End If
        Return a
    End Function
    Public Function getSujet() As Short
        Return sujet
    End Function
    ''' <summary>
    ''' Writes a "Sujet" child holding only the numeric code; the Short is converted to text on
    ''' write, and the XML constructor reads it back with CShort.
    ''' </summary>
    Public Sub genererXml(ByRef doc As XmlDocument, ByRef out As XmlElement)
        Dim elem As XmlElement = doc.CreateElement("Sujet")
        out.AppendChild(elem)
        elem.SetAttribute("Numero", sujet)
    End Sub

End Class
''' <summary>
''' Orders series by measure code, then by lactation, then puts the herd-average series after the
''' individual series with the same measure and lactation; for example LAIT L1, LAIT L2, then GRAS
''' L1.
''' </summary>
Public Class GraphProdSerieComparer
    Implements System.Collections.IComparer
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim a As Integer
        Dim serieX As GraphProdSerieDonnees = CType(x, GraphProdSerieDonnees)
        Dim serieY As GraphProdSerieDonnees = CType(y, GraphProdSerieDonnees)
        a = 0
        ' Codes range from 1 to 7, so the difference is small and fits a Short without overflow.
        a = CType(serieX.getSujet.getSujet - serieY.getSujet.getSujet, Short)
        If a = 0 Then
            a = serieX.getLactation - serieY.getLactation
            If a = 0 Then
                ' Lactation ties are broken only by the herd-average flag; two series that also
                ' match on that flag compare equal.
                If serieX.getEstMoyenneTroupeau <> serieY.getEstMoyenneTroupeau Then
                    If serieX.getEstMoyenneTroupeau Then
                        a = 1
                    Else
                        a = -1
                    End If
                End If
            End If
        End If
        Return a
    End Function
End Class


''' <summary>
''' One curve: the points of a single measure for a single lactation (0 when lactations are not
''' grouped), optionally marked as the herd average.
''' </summary>
Public Class GraphProdSerieDonnees
    ''' <summary>
    ''' Points keep insertion order, which is the order the data reader returned the rows; nothing
    ''' here sorts them by time.
    ''' </summary>
    Private pointsDonnees As New Collection
    Private lactation As Integer
    Private sujet As SujetProduction
    Private estMoyenneTroupeau As Boolean
    Public Sub New(ByVal sujet As SujetProduction, ByVal lactation As Integer)
        Me.sujet = sujet
        Me.lactation = lactation
    End Sub
    Public Sub New(ByVal sujet As SujetProduction, ByVal lactation As Integer, ByVal estMoyenneTroupeau As Boolean)
        Me.sujet = sujet
        Me.lactation = lactation
        Me.estMoyenneTroupeau = estMoyenneTroupeau
    End Sub
    ''' <summary>
    ''' Delegates to chargerXML, which requires exactly one "Sujet" descendant and throws otherwise.
    ''' </summary>
    Public Sub New(ByRef serieXML As XmlElement)
        chargerXML(serieXML)
    End Sub
    Public Sub ajouterPoint(ByVal point As GraphProdPointDonnees)
        pointsDonnees.Add(point)
    End Sub
    ''' <summary>
    ''' Writes one CSV block: a header line "Serie &lt;title&gt;" with " lactation N" appended only
    ''' when N is nonzero, then one "time;value;count" line per point, for example "120;32.5;14".
    ''' </summary>
    Public Sub afficherPoints(ByRef out As System.IO.StreamWriter)
        out.Write("Serie " + sujet.getTitre)
        If lactation <> 0 Then
            out.Write(" lactation " + CStr(lactation))
        End If
        out.Write(vbCrLf)
        Dim point As GraphProdPointDonnees
        For Each point In pointsDonnees
            out.Write(CStr(point.getPositionTemporelle) + ";" + CStr(point.getValeurObservation) + ";" + CStr(point.getNombreObservations) + vbCrLf)

        Next
    End Sub
    ''' <summary>
    ''' Writes a "Serie" element whose attributes carry the lactation and herd flag, followed by its
    ''' "Sujet" child and one "POINT" child per point in stored order.
    ''' </summary>
    Public Sub genererXML(ByRef doc As XmlDocument, ByRef out As XmlElement)
        Dim elem As XmlElement = doc.CreateElement("Serie")
        out.AppendChild(elem)
        elem.SetAttribute("LACTATION", lactation)
        elem.SetAttribute("MOYTROUPEAU", estMoyenneTroupeau)
        sujet.genererXml(doc, elem)
        Dim point As GraphProdPointDonnees
        For Each point In pointsDonnees
            point.genererXML(doc, elem)
        Next

    End Sub

    ''' <summary>
    ''' GetElementsByTagName searches all descendants, so the element must contain a single "Sujet"
    ''' anywhere below it.
    ''' </summary>
    Private Sub chargerXML(ByRef serieXML As XmlElement)
        'recuperer les sujets
        Dim childs As XmlNodeList = serieXML.GetElementsByTagName("Sujet")
        If childs.Count = 1 Then
            sujet = New SujetProduction(CType(childs.Item(0), XmlElement))
        Else
            Throw New Exception("Erreur, on doit avoir 1 seul sujet")
        End If
        lactation = CInt(serieXML.Attributes("LACTATION").Value)
        ' The flag was written from a Boolean, so CBool parses its text form back.
        estMoyenneTroupeau = CBool(serieXML.Attributes("MOYTROUPEAU").Value)

        'recuperer les points
        childs = serieXML.GetElementsByTagName("POINT")
        ' Points are appended in document order, restoring the order genererXML wrote them in.
        Dim point As GraphProdPointDonnees
        Dim pointXML As XmlElement
        'recuperer les données
        For Each pointXML In childs
            point = New GraphProdPointDonnees(pointXML)
            pointsDonnees.Add(point)
        Next
    End Sub
    Public Function getPointsDonnees() As Collection
        Return pointsDonnees
    End Function
    Public Function getLactation() As Integer
        Return lactation
    End Function
    Public Function getSujet() As SujetProduction
        Return sujet
    End Function
    Public Function getEstMoyenneTroupeau() As Boolean
        Return estMoyenneTroupeau
    End Function
    Public Function setEstMoyenneTroupeau(ByVal estMoyenne)
        estMoyenneTroupeau = estMoyenne
    End Function
End Class
''' <summary>
''' One plotted value: a time position (day or date code, depending on the x-axis field chosen by
''' GraphProdDonnees), the mean observed value and how many observations were averaged.
''' </summary>
Public Class GraphProdPointDonnees
    Private positionTemporelle As Integer
    Private valeurObservation As Double
    Private nombreObservations As Integer
    Public Sub New(ByVal positionTemporelle As Integer, ByVal valeurObservation As Double, ByVal nombreObservations As Integer)
        Me.positionTemporelle = positionTemporelle
        Me.valeurObservation = valeurObservation
        Me.nombreObservations = nombreObservations
    End Sub
    Public Sub New(ByRef pointXML As XmlElement)
        chargerXML(pointXML)
    End Sub
    Public Sub genererXML(ByRef doc As XmlDocument, ByRef serie As XmlElement)
        Dim elem As XmlElement = doc.CreateElement("POINT")
        elem.SetAttribute("temps", positionTemporelle)
        ' CStr and the CDbl in chargerXML both use the current culture, so a file round-trips only
        ' when it is saved and reloaded under the same decimal separator.
        elem.SetAttribute("valeur", CStr(valeurObservation))
        elem.SetAttribute("nbObs", nombreObservations)
        serie.AppendChild(elem)

    End Sub

    Private Sub chargerXML(ByRef pointXML As XmlElement)
        positionTemporelle = CInt(pointXML.Attributes("temps").Value)
        valeurObservation = CDbl(pointXML.Attributes("valeur").Value)
        nombreObservations = CInt(pointXML.Attributes("nbObs").Value)
    End Sub
    Public Function getPositionTemporelle() As Integer
        Return positionTemporelle
    End Function
    Public Function getValeurObservation() As Double
        Return valeurObservation
    End Function
    Public Function getNombreObservations() As Integer
        Return nombreObservations
    End Function
End Class
''' <summary>
''' Holds every series of one chart. It is built either from an OleDb reader plus a DSAGraphProd
''' parameter object, or from saved XML, and it writes itself out as XML or CSV. Series are keyed by
''' measure name plus "L" plus lactation, for example "GRASL2".
''' </summary>
Public Class GraphProdDonnees

    ''' <summary>
    ''' Set to the current day only when the data comes from the database; the XML path does not
    ''' restore it.
    ''' </summary>
    Private dateProduction As Date
    ''' <summary>
    ''' When true, the constructor overrides the grouping to 0 and Serie to 2 before reading, so all
    ''' rows fall into one set of series.
    ''' </summary>
    Private forcerRegroupement As Boolean = False
    Private seriesDonnees As New Collection

    Private Serie As Integer
    Private Categorie As Integer
    Private Sujets As CollectionSujets 'collection de SujetProduction
    ''' <summary>
    ''' Kept as Object because the XML path stores the attribute text here;
    ''' getLactationnelRegroupement converts it with CInt.
    ''' </summary>
    Private LactationnelRegroupement As Object, LactationnelChoixLactation As Integer
    Private NombreJours As Integer
    Private NumeroAnimal As Integer
    Private NumeroAnimalExterne As String
    Private nomTroupeau As String

    ''' <summary>
    ''' Copies the query settings. Measures are added in fixed code order 1 to 7, which fixes the
    ''' order in which series are created; the external number and herd name are not copied and come
    ''' from their setters.
    ''' </summary>
    Private Sub copierParametres(ByRef generateurSQL As DSAGraphProd)
        Serie = generateurSQL.Serie
        Categorie = generateurSQL.Categorie
        Sujets = New CollectionSujets
        If generateurSQL.SujetLait Then
            Sujets.Add(New SujetProduction(1))
        End If
        If generateurSQL.SujetGras Then
            Sujets.Add(New SujetProduction(2))
        End If
        If generateurSQL.SujetProteines Then
            Sujets.Add(New SujetProduction(3))
        End If
        If generateurSQL.SujetCCS Then
            Sujets.Add(New SujetProduction(4))
        End If
        If generateurSQL.SujetL2S Then
            Sujets.Add(New SujetProduction(5))
        End If
        If generateurSQL.SujetUree Then
            Sujets.Add(New SujetProduction(6))
        End If
        If generateurSQL.SujetMature Then
            Sujets.Add(New SujetProduction(7))
        End If
        LactationnelRegroupement = generateurSQL.RegroupementLactationnel
        LactationnelChoixLactation = generateurSQL.ChoixLactation
        NombreJours = generateurSQL.NombreJours
        NumeroAnimal = generateurSQL.NumeroAnimal
    End Sub
    Public Sub New(ByRef dataReader As OleDbDataReader, ByRef generateurSQL As DSAGraphProd)
        copierParametres(generateurSQL)
        lireDonnees(dataReader)
    End Sub

    ''' <summary>
    ''' The overrides must run after copierParametres, which would otherwise reset them, and before
    ''' lireDonnees, which uses them to choose the x-axis field and the grouping.
    ''' </summary>
    Public Sub New(ByRef dataReader As OleDbDataReader, ByRef generateurSQL As DSAGraphProd, ByVal forcerRegroupement As Boolean)
        Me.forcerRegroupement = forcerRegroupement
        copierParametres(generateurSQL)
        If forcerRegroupement Then
            LactationnelRegroupement = 0
            Serie = 2
        End If
        lireDonnees(dataReader)
    End Sub
    Public Sub New(ByRef donneesXml As XmlElement)
        lireXML(donneesXml)
    End Sub
    Public Sub sauvegarderCSV(ByRef out As System.IO.StreamWriter)
        Dim serieData As GraphProdSerieDonnees
        For Each serieData In seriesDonnees
            serieData.afficherPoints(out)
        Next
    End Sub
    ''' <summary>
    ''' Saves the query settings as attributes, then the measure list, then every series; lireXML
    ''' expects this layout.
    ''' </summary>
    Public Sub sauvegarderXML(ByRef doc As XmlDocument, ByRef out As XmlElement)
        Dim data As XmlElement = doc.CreateElement("GraphProdDonnees")
        out.AppendChild(data)
        data.SetAttribute("serie", Serie)
        data.SetAttribute("categorie", Categorie)
        data.SetAttribute("lactationnelRegroupement", LactationnelRegroupement)
        data.SetAttribute("nombreJours", NombreJours)
        data.SetAttribute("numeroAnimal", NumeroAnimal)
        data.SetAttribute("numeroExterne", NumeroAnimalExterne)
        Sujets.genererXML(doc, data)
        Dim serieData As GraphProdSerieDonnees
        For Each serieData In seriesDonnees
            serieData.genererXML(doc, data)
        Next
    End Sub
    ''' <summary>
    ''' Restores settings and series from the element written by sauvegarderXML; series are rebuilt
    ''' from their own XML, not recomputed.
    ''' </summary>
    Public Sub lireXML(ByRef donneesXml As XmlElement)
        Dim sujetsListe As XmlNodeList
        Dim series As XmlNodeList
        Dim serieXml As XmlElement
        Dim serieData As GraphProdSerieDonnees

        With donneesXml
            Serie = CInt(.Attributes("serie").Value)
            Categorie = CInt(.Attributes("categorie").Value)
            LactationnelRegroupement = .Attributes("lactationnelRegroupement").Value
            NombreJours = CInt(.Attributes("nombreJours").Value)
            NumeroAnimal = CInt(.Attributes("numeroAnimal").Value)
            NumeroAnimalExterne = .Attributes("numeroExterne").Value
        End With

        'lire la liste de sujets
        sujetsListe = donneesXml.GetElementsByTagName("Sujets")
        ' Without exactly one "Sujets" element, only a debug message is written and Sujets keeps
        ' its previous value, Nothing for an object built from XML.
        If sujetsListe.Count = 1 Then
            Sujets = New CollectionSujets(CType(sujetsListe.Item(0), XmlElement))
        Else
            Debug.Write("Erreur : pas de liste de sujets")
        End If
        series = donneesXml.GetElementsByTagName("Serie")

        'lire les serie xml
        For Each serieXml In series
            serieData = New GraphProdSerieDonnees(serieXml)
            seriesDonnees.Add(serieData)

        Next
    End Sub
    ''' <summary>
    ''' Reads rows in order and, for each row, adds one point per selected measure. When lactations
    ''' are grouped, a new set of series is created each time the lactation column changes, so rows
    ''' must arrive ordered by lactation; a lactation that reappears later would reuse an existing
    ''' key and Collection.Add would raise an error.
    ''' </summary>
    Private Sub lireDonnees(ByRef dataReader As OleDbDataReader)
        Dim regroupement As String
        Dim champXAxe As String
        Dim dataLactation As Integer = 0
        Dim premierPoint As Boolean = True
        dateProduction = Today()

        ' Grouping 1 reads lactation from the "LACTGR3" column and 2 from "LACT"; with 0 every
        ' point goes into lactation 0.
        If LactationnelRegroupement = 1 Then
            regroupement = "LACTGR3"
        ElseIf LactationnelRegroupement = 2 Then
            regroupement = "LACT"
        End If

        ' Category 1 uses a day-based field, "JEL10J" for Serie 2 and "JEL" for Serie 1; every
        ' other category plots by "DATE".
        If Categorie = 1 And Serie = 2 Then
            champXAxe = "JEL10J"
        ElseIf Categorie = 1 And Serie = 1 Then
            champXAxe = "JEL"
        Else
            champXAxe = "DATE"
        End If

        Dim sujet As SujetProduction

        Dim lactation As Integer
        'remplir les données
        While dataReader.Read

            'récuperer la lactation
            If Me.LactationnelRegroupement <> 0 Then
                ' With grouping 0 this block is skipped, dataLactation stays 0, and only one set
                ' of series is made, on the first row.
                lactation = CInt(dataReader(regroupement))
                If dataLactation <> lactation Then
                    dataLactation = lactation
                    premierPoint = True
                End If
            End If
            ' Creates one empty series per selected measure for the current lactation before any
            ' points are added, so the keyed lookup in ajouterPointSerie finds its target.
            If premierPoint Then
                premierPoint = False
                For Each sujet In Sujets
                    seriesDonnees.Add(New GraphProdSerieDonnees(sujet, dataLactation), sujet.getNom + "L" + CStr(dataLactation))
                Next
            End If

            For Each sujet In Sujets
                ajouterPointSerie(dataReader, sujet, dataLactation, champXAxe)
            Next
        End While
    End Sub
    ''' <summary>
    ''' Converts one row into a point for one measure, using the columns "MOY" + name for the mean
    ''' and "OBS" + name for the count, and files it under the series key for that lactation.
    ''' </summary>
    Private Sub ajouterPointSerie(ByRef dataReader As OleDbDataReader, ByVal sujet As SujetProduction, ByVal lactation As Integer, ByVal champTemporel As String)
        Dim valeurMoyenne As Double
        Dim nombreObservations As Integer
        Dim positionTemporelle As Integer
        positionTemporelle = CType(dataReader(champTemporel), Integer)
        ' A null mean adds no point, so a series can have gaps where a test day lacked that
        ' measure.
        If (dataReader("MOY" + sujet.getNom) IsNot DBNull.Value) Then
            'surement un bug OLE qui retourne double lorsque single demander...
            valeurMoyenne = CType(dataReader("MOY" + sujet.getNom), Double)
            nombreObservations = CType(dataReader("OBS" + sujet.getNom), Integer)
            Dim point As New GraphProdPointDonnees(positionTemporelle, valeurMoyenne, nombreObservations)
            ' The key matches the one built in lireDonnees, for example "LAITL0" when lactations
            ' are not grouped.
            Dim serieCible As GraphProdSerieDonnees = CType(seriesDonnees.Item(sujet.getNom + "L" + CStr(lactation)), GraphProdSerieDonnees)
            serieCible.ajouterPoint(point)
        End If

    End Sub
    Public Function getSerieDonnees() As Collection
        Return seriesDonnees
    End Function
    Public Function getCategorie() As Integer
        Return Categorie
    End Function
    Public Function getNombreJours() As Integer
        Return NombreJours
    End Function
    ''' <summary>
    ''' CInt covers both the numeric value set from the query and the text read from XML.
    ''' </summary>
    Public Function getLactationnelRegroupement() As Integer
        Return CInt(LactationnelRegroupement)
    End Function
    Public Function getNomTroupeau() As String
        Return nomTroupeau
    End Function
    Public Function getSerie() As Integer
        Return Serie
    End Function
    Public Function getDateProduction() As Date
        Return dateProduction
    End Function
    Public Function getNumeroAnimal() As Integer
        Return NumeroAnimal
    End Function
    ''' <summary>
    ''' The herd name and the external animal number are not filled from the query, so the caller
    ''' sets them after construction.
    ''' </summary>
    Public Sub setNomTroupeau(ByVal nomTroupeau As String)
        Me.nomTroupeau = nomTroupeau
    End Sub
    Public Sub setNumeroAnimalExterne(ByVal numero As String)
        NumeroAnimalExterne = numero
    End Sub
    Public Function getNumeroAnimalExterne() As String
        Return NumeroAnimalExterne
    End Function
End Class
