Imports System.IO
''' <summary>
''' Main shows this form when C:\DorvaVex\DB holds no herd file, before the main window. It creates
''' the herd file a&lt;numéro&gt;.dsa from the schema Troupeau.sql shipped beside the program, writes the
''' herd's number and names into its InfoTroupeau row, and creates the folders under C:\DorvaVex that
''' the program writes to. Closing it without creating anything leaves the folder empty, and
''' FormOuvrir then ends the program.
''' </summary>
Public Class Form_InstalFichier

    Private Sub BTCreer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTCreer.Click
        ' The number becomes the file name and, in the synchronisation file names, the herd key
        ' that Form__Importer cuts at "_", "(", " " and ")"; only letters and digits are taken.
        If TBIndicatif.Text = "" Or TBNomTroupeau.Text = "" Then
            MsgBox("Vous devez inscrire le numéro et le nom du troupeau.", MsgBoxStyle.Exclamation)
            TBIndicatif.Focus()
            Exit Sub
        End If
        For Each car As Char In TBIndicatif.Text
            If Not Char.IsLetterOrDigit(car) Then
                MsgBox("Le numéro du troupeau ne peut contenir que des lettres et des chiffres.", MsgBoxStyle.Exclamation)
                TBIndicatif.Focus()
                Exit Sub
            End If
        Next

        Me.Cursor = Cursors.WaitCursor
        Try
            CreerFichierTroupeau(TBIndicatif.Text, TBNomTroupeau.Text, TBNomProducteur.Text)
            Me.Close()
        Catch ex As Exception
            MsgBox("Le fichier de troupeau n'a pas pu être créé." & Chr(13) & ex.Message, MsgBoxStyle.Critical, "Erreur")
            ClasseDSA.Outils.ErrorLOG(ex.Message & " " & ex.Source & " Form_InstalFichier: création du fichier a" & TBIndicatif.Text & ".dsa")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Creates the folders, then C:\DorvaVex\DB\a&lt;Indicatif&gt;.dsa as a new empty file (an existing
    ''' one is refused, never overwritten) in which each statement of Troupeau.sql runs through its
    ''' own OleDbCommand; the InfoTroupeau row gets the values through ClasseDSA.InfoTroupeau. The
    ''' shared herd file of ClasseDSA points at the new file afterwards, until Module1.start sets the
    ''' chosen one.
    ''' </summary>
    Public Sub CreerFichierTroupeau(ByVal Indicatif As String, ByVal NomTroupeau As String, ByVal NomProducteur As String)
        Dim Repertoire As String
        ' Notes is left to the notes manager, which makes it with its sample note on first use.
        For Each Repertoire In New String() {"DB", "Inven", "Photos", "Synchro", "zda", "xml"}
            CreeUnRepertoire("C:\DorvaVex\" & Repertoire & "\")
        Next

        ' The connection opens an existing file only; an empty file is an empty database, which
        ' the statements below fill.
        Dim Chemin As String = "C:\DorvaVex\DB\a" & Indicatif & ".dsa"
        Dim Nouveau As New FileStream(Chemin, FileMode.CreateNew)
        Nouveau.Close()
        Try
            ' Sets the shared folder and file name that ConnectToTroupeau and InfoTroupeau use.
            Dim Troupeau As New ClasseDSA.DSA("C:\DorvaVex\DB\", "a" & Indicatif & ".dsa")
            Dim cnx As OleDb.OleDbConnection = ClassDSAConnextion.ConnectToTroupeau
            Dim cmd As New OleDb.OleDbCommand
            Dim Instruction As String = ""
            Dim Ligne As String

            cnx.Open()
            cmd.Connection = cnx
            Try
                ' A statement ends with ";" at the end of a line; lines starting with "--" are
                ' comments.
                For Each Ligne In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Troupeau.sql"))
                    If Not Ligne.Trim.StartsWith("--") Then
                        Instruction &= Ligne & vbCrLf
                        If Ligne.TrimEnd.EndsWith(";") Then
                            cmd.CommandText = Instruction.TrimEnd.TrimEnd(";"c)
                            cmd.ExecuteNonQuery()
                            Instruction = ""
                        End If
                    End If
                Next
            Finally
                cnx.Close()
            End Try

            Dim Infos As New ClasseDSA.InfoTroupeau
            Infos.Indicatif = Indicatif
            Infos.NomTroupeau = NomTroupeau
            Infos.NomProducteur = NomProducteur
        Catch
            ' A half-made file would pass for a herd file at the next start, so it is removed.
            File.Delete(Chemin)
            Throw
        End Try
    End Sub
End Class
