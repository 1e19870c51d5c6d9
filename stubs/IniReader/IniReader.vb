' Stand-in for the outside INI file reader/writer Org.Mentalis.Files.IniReader, written from the
' program's calls: New(path), Section, ReadString(key) and Write(section, key, value). Lines are
' "[section]" headers and "key=value" pairs; Write rewrites the file at once.
Imports System.IO
Imports System.Collections.Generic

Namespace Org.Mentalis.Files
    Public Class IniReader
        Private m_Filename As String
        Private m_Section As String = ""

        Public Sub New(ByVal file As String)
            m_Filename = file
        End Sub

        Public Property Section() As String
            Get
                Return m_Section
            End Get
            Set(ByVal Value As String)
                m_Section = Value
            End Set
        End Property

        Private Function LireLignes() As List(Of String)
            If File.Exists(m_Filename) Then Return New List(Of String)(File.ReadAllLines(m_Filename))
            Return New List(Of String)
        End Function

        ''' <summary>The value of key in the current Section, or "" when it is absent.</summary>
        Public Function ReadString(ByVal key As String) As String
            Dim dansSection As Boolean = False
            For Each ligne As String In LireLignes()
                Dim l As String = ligne.Trim()
                If l.StartsWith("[") AndAlso l.EndsWith("]") Then
                    dansSection = String.Compare(l.Substring(1, l.Length - 2).Trim(), m_Section, True) = 0
                ElseIf dansSection AndAlso l.Contains("=") Then
                    If String.Compare(l.Substring(0, l.IndexOf("=")).Trim(), key, True) = 0 Then
                        Return l.Substring(l.IndexOf("=") + 1).Trim()
                    End If
                End If
            Next
            Return ""
        End Function

        ''' <summary>Sets key to value in section, adding the section or the key when absent.</summary>
        Public Function Write(ByVal section As String, ByVal key As String, ByVal value As String) As Boolean
            Dim lignes As List(Of String) = LireLignes()
            Dim debut As Integer = -1
            Dim fin As Integer = lignes.Count
            For i As Integer = 0 To lignes.Count - 1
                Dim l As String = lignes(i).Trim()
                If l.StartsWith("[") AndAlso l.EndsWith("]") Then
                    If debut >= 0 Then
                        fin = i
                        Exit For
                    End If
                    If String.Compare(l.Substring(1, l.Length - 2).Trim(), section, True) = 0 Then debut = i
                End If
            Next
            If debut < 0 Then
                lignes.Add("[" & section & "]")
                lignes.Add(key & "=" & value)
            Else
                Dim trouve As Boolean = False
                For i As Integer = debut + 1 To fin - 1
                    Dim l As String = lignes(i).Trim()
                    If l.Contains("=") AndAlso String.Compare(l.Substring(0, l.IndexOf("=")).Trim(), key, True) = 0 Then
                        lignes(i) = key & "=" & value
                        trouve = True
                        Exit For
                    End If
                Next
                If Not trouve Then
                    ' After the section's last non-blank line.
                    Dim pos As Integer = fin
                    While pos > debut + 1 AndAlso lignes(pos - 1).Trim() = ""
                        pos -= 1
                    End While
                    lignes.Insert(pos, key & "=" & value)
                End If
            End If
            File.WriteAllLines(m_Filename, lignes.ToArray())
            ' This stub always returns True, and a failed write throws instead. The Mentalis
            ' reader returns the result of the Windows WritePrivateProfileString call.
            Return True
        End Function
    End Class
End Namespace
