' Stand-in for the zip ActiveX control AxAbaleZipLibrary.AxAbaleZip: the members that the program
' calls, doing real zip work (with the password, when one is set) through SharpZipLib. Zip and
' Unzip return 0 on success and a non-zero code on failure, as the control's callers expect.
Imports System.IO
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Zip

Namespace Global.AbaleZipLibrary
    ''' <summary>Result codes of Zip and Unzip.</summary>
    Public Enum AbaleResult
        Success = 0
        NothingToDo = 1
        Failure = 2
    End Enum
End Namespace

Namespace Global.AxAbaleZipLibrary
    Public Class AxAbaleZip
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        ''' <summary>
        ''' In this stub, this is a plain property that nothing reads. On the AxHost wrapper of the
        ''' real control, OcxState carries the saved state applied to the ActiveX control.
        ''' </summary>
        Public Property OcxState() As AxHost.State
        ''' <summary>The files to zip (a path, wildcards allowed), or the entries to unzip.</summary>
        Public Property FilesToProcess() As String = ""
        Public Property ZipFilename() As String = ""
        Public Property UnzipToFolder() As String = ""
        Public Property EncryptionPassword() As String = ""
        Public Property PreservePaths() As Boolean = True

        Private Shared Function CheminReel(ByVal chemin As String) As String
            Return chemin.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        Public Function Zip() As Integer
            Try
                Dim fichiers As String = CheminReel(FilesToProcess)
                Dim dossier As String = Path.GetDirectoryName(fichiers)
                If dossier = "" Then dossier = "."
                Dim trouves As String() = Directory.GetFiles(dossier, Path.GetFileName(fichiers))
                If trouves.Length = 0 Then Return AbaleZipLibrary.AbaleResult.NothingToDo
                Using zf As ZipOutputStream = New ZipOutputStream(File.Create(CheminReel(ZipFilename)))
                    If EncryptionPassword <> "" Then zf.Password = EncryptionPassword
                    For Each f As String In trouves
                        Dim nom As String = If(PreservePaths, f.TrimStart("."c, Path.DirectorySeparatorChar), Path.GetFileName(f))
                        zf.PutNextEntry(New ZipEntry(ZipEntry.CleanName(nom)))
                        Using source As FileStream = File.OpenRead(f)
                            source.CopyTo(zf)
                        End Using
                        zf.CloseEntry()
                    Next
                End Using
                Return AbaleZipLibrary.AbaleResult.Success
            Catch ex As Exception
                Return AbaleZipLibrary.AbaleResult.Failure
            End Try
        End Function

        Public Function Unzip() As Integer
            Try
                Dim cible As String = CheminReel(UnzipToFolder)
                If cible = "" Then cible = "."
                Directory.CreateDirectory(cible)
                Dim motif As String = Path.GetFileName(CheminReel(FilesToProcess))
                If motif = "" Then motif = "*"
                Dim n As Integer = 0
                Using zf As New ZipFile(CheminReel(ZipFilename))
                    If EncryptionPassword <> "" Then zf.Password = EncryptionPassword
                    For Each entree As ZipEntry In zf
                        If Not entree.IsFile Then Continue For
                        Dim nom As String = If(PreservePaths, entree.Name, Path.GetFileName(entree.Name))
                        If Not Microsoft.VisualBasic.CompilerServices.LikeOperator.LikeString(Path.GetFileName(nom), motif, CompareMethod.Text) Then Continue For
                        Dim destination As String = Path.Combine(cible, nom.Replace("/"c, Path.DirectorySeparatorChar))
                        Directory.CreateDirectory(Path.GetDirectoryName(destination))
                        Using s As Stream = zf.GetInputStream(entree), d As FileStream = File.Create(destination)
                            s.CopyTo(d)
                        End Using
                        n += 1
                    Next
                End Using
                If n = 0 Then Return AbaleZipLibrary.AbaleResult.NothingToDo
                Return AbaleZipLibrary.AbaleResult.Success
            Catch ex As Exception
                Return AbaleZipLibrary.AbaleResult.Failure
            End Try
        End Function

        ''' <summary>
        ''' BeginInit and EndInit are empty here. On an AxHost wrapper they bracket the designer's
        ''' settings, and EndInit lets the ActiveX control be created.
        ''' </summary>
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
