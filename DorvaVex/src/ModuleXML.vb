Module ModuleXML

    Public tableau() As String
    ''' <summary>
    ''' Shared by both lectureXML overloads and set only by openXML, so openXML must run first, and
    ''' later reads use the most recently loaded file.
    ''' </summary>
    Private root As System.Xml.XmlNode

    Public Function openXML(ByVal fichier As String)
        Dim m_XmlDoc As New System.Xml.XmlDocument

        ' Load parses the whole file and raises an exception for a missing or malformed file, and
        ' root then keeps its previous value.
        m_XmlDoc.Load(fichier)

        root = m_XmlDoc.DocumentElement

    End Function

    Public Function lectureXML(ByVal valeur As String) As String

        Dim laValeur As String
        Dim result As Integer

        ' The indexer finds the first child element of that name under the root; if there is none
        ' it gives Nothing, and reading InnerText raises an exception to the caller.
        laValeur = root(valeur).InnerText

        ' Only the text before the first carriage return is kept: for "12" CR LF "34", InStr gives
        ' 3 and Mid returns "12".
        result = InStr(laValeur, Chr(13))
        If result Then
            lectureXML = Microsoft.VisualBasic.Mid(laValeur, 1, result - 1)
        Else
            lectureXML = laValeur
        End If

    End Function

    Public Function lectureXML(ByVal parent As String(), ByVal valeur As String) As String

        Dim Navigate As System.Xml.XmlNode
        Dim idx As Integer
        Dim resultat As Integer

        Dim laValeur As String

        Navigate = root(parent(0))
        ' Only the first level is tested; when it is absent the function exits and returns
        ' Nothing.
        If isOpenXML(Navigate) Then

            ' Each further name goes one child level deeper, so parent {"a","b"} with valeur "c"
            ' reads root/a/b/c.
            For idx = 1 To UBound(parent)
                Navigate = Navigate(parent(idx))

            Next

            laValeur = Navigate(valeur).InnerText

            resultat = InStr(laValeur, Chr(13))
            If resultat Then
                lectureXML = Microsoft.VisualBasic.Mid(laValeur, 1, resultat - 1)
            Else
                lectureXML = laValeur
            End If
        Else
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Tests whether a node exists by reading its InnerText: on Nothing the read throws and the
    ''' Catch returns False.
    ''' </summary>
    Public Function isOpenXML(ByVal xmlTemp As System.Xml.XmlNode) As Boolean
        Try
            Dim titi As String
            titi = xmlTemp.InnerText

            Return True
        Catch
            Return False

        End Try

    End Function


End Module
