Imports System.IO
Imports ClasseDSA.Outils
''' <summary>
''' Lets the user choose a folder and imports the herd synchronization archive found there. The
''' folder is stored in the Synchro section of DSALP.ini on load, on browsing and on OK. BT_OK_Click
''' looks for archives whose names are built from letroup, requires exactly one, and checks the
''' version and date embedded in its name. Only then does it call Importer, which unzips the archive
''' into the database folder, deletes it and sets flags for the next steps. The caller must set
''' letroup before OK is pressed and can read reussit after the form closes.
''' </summary>
Public Class Form__Importer
    ''' <summary>
    ''' Set by the caller. With its first character dropped and ".dsa" removed, it forms the archive
    ''' name pattern, and Importer passes it unchanged as the file to extract.
    ''' </summary>
    Public letroup As String
    ''' <summary>
    ''' Becomes True only after Importer has unzipped every archive and written the INI flag; any
    ''' failure leaves it False.
    ''' </summary>
    Public reussit As Boolean = False

    Private Sub Form__Importer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool

        ' Permet de rendre disponible l'aide contextuelle
        Dim Help As New HelpProvider
        Help.HelpNamespace = NomFichierAide
        Help.SetHelpKeyword(Me, "importation")
        Help.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Help.SetHelpString(Me, "importation")


        Dim objIniFile As New Org.Mentalis.Files.IniReader("C:\DorvaVex\DSALP.ini")
        objIniFile.Section = "Synchro"

        ' A missing or vanished folder falls back to the floppy drive, the same default the
        ' designer sets.
        TBREpertoire.Text = objIniFile.ReadString("IN")
        If Not Directory.Exists(TBREpertoire.Text) Then
            TBREpertoire.Text = "a:\"
        End If
        ' Puts the caret at the end of the path so the user can type after it.
        TBREpertoire.SelectionStart = Len(TBREpertoire.Text)
        TBREpertoire.SelectionLength = 0

    End Sub
    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click

        If Not Directory.Exists(TBREpertoire.Text) Then
            MsgBox("Ce répertoire n'existe pas, ou le périférique n'est pas près.", MsgBoxStyle.Critical)
            TBREpertoire.Focus()
            Exit Sub
        End If
        If Not Directory.Exists("C:\DorvaVex\Synchro\") Then
            MsgBox("Le répertoire pour les fichier de synchronisation n'existe pas.", MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim objIniFile As New Org.Mentalis.Files.IniReader("C:\DorvaVex\DSALP.ini")
        objIniFile.Section = "Synchro"

        ' The path is saved before any archive check, so even a refused import remembers the
        ' folder.
        objIniFile.Write("Synchro", "IN", TBREpertoire.Text) 'Le chemin est sauvegardé

        Dim di As New IO.DirectoryInfo(TBREpertoire.Text)
        Dim zipversionEnregistre As New AssemblyInfo
        Dim zipversion As String = Extraire(zipversionEnregistre.Version, ".", 1)

        'Faire la sychro du groupe travail actif 
        Dim Date_Synchro As String
        Dim date_synchro_long As Integer
        Dim date_synchro_courant As Integer
        Dim version As String
        Dim Compteur As Integer
        ' Example: letroup "X123.dsa" gives the pattern "Synchro_IN_123_*.zip". Date and version
        ' are cut from the file name by Extraire, using the "_", "(", " " and ")" separators. If
        ' several files match, the last one's values are kept, but the count check below refuses
        ' that case.
        For Each fi As FileInfo In di.GetFiles("Synchro_IN_" & Replace(letroup.Substring(1), ".dsa", "") & "_*.zip")
            Dim fi1 As New FileInfo(fi.FullName)
            Compteur += 1
            Date_Synchro = extraire(extraire(fi1.Name, "_", 4), "(", 1)
            Date_Synchro = extraire(Date_Synchro, " ", 1)
            version = extraire(extraire(fi1.Name, "(", 2), ")", 1)
        Next

        If Compteur = 0 Then
            MsgBox("Aucun fichier de synchronisation n'a été trouvé", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If Compteur > 1 Then
            MsgBox("Opération annulée." & vbCr & "Plusieurs fichiers de synchronisation ce trouvent dans le répertoire, il ne devrait y en avoir qu'un seul.", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The version read from the file name must equal zipversion, the first "."-separated part
        ' of the assembly version.
        If version <> zipversion Then
            MsgBox("Opération annulée." & vbCr & "Car les versions entre le producteur et le vétérinaire ne sont pas compatible." & vbCr & "Vous devez mettre à jour la version du producteur. " & vbCr & "La version : " & version & " est présentement utilisé par le vétérinaire", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        'Une date_synchro est trouve
        Try
            ' The same offset is added to both days, so it cancels out in the comparisons. With
            ' today as day N, a file dated N-5 passes, N-6 is too old and N+1 is in the future. An
            ' unparsable date makes CDate throw, and the Catch reports it.
            date_synchro_long = CInt(CDate(Date_Synchro).ToOADate + 21548)
            date_synchro_courant = CInt(Date.Today.ToOADate + 21548)
            If date_synchro_long > date_synchro_courant Then
                MsgBox("Opération annulée." & vbCr & "La date du fichiers de synchronisation est plus grande que la date du jour.", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            If date_synchro_long < date_synchro_courant - 5 Then
                MsgBox("Opération annulée." & vbCr & "Le fichier de synchronisation est trop vieux pour être récupérer.", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        Catch
            MsgBox("Opération annulée." & vbCr & "Il y eu un problème avec la validation des dates du fichier à importer.", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Importer()

    End Sub
    Private Sub Importer()

        Dim di As New IO.DirectoryInfo(TBREpertoire.Text)
        Dim Counter As Integer

        Try
            ' A trailing backslash is needed because the archive path below is built by joining
            ' the folder and the file name.
            If TBREpertoire.Text.Substring(Len(TBREpertoire.Text) - 1) <> "\" Then
                TBREpertoire.Text += "\"
            End If

            ' Lists the folder again with the same pattern as BT_OK_Click, which has already
            ' ensured there is exactly one match.
            For Each fi As FileInfo In di.GetFiles("Synchro_IN_" & Replace(letroup.Substring(1), ".dsa", "") & "_*.zip")
                Dim fi1 As New FileInfo(fi.FullName)
                Counter += 1

                With AbaleZip
                    ' Each archive is extracted flat into the database folder and then deleted, so
                    ' it cannot be imported twice.
                    .FilesToProcess = letroup    'Chemin d'acces et fichier a decompresser
                    .PreservePaths = False            'Ne pas preserves les sous-repertoire
                    .UnzipToFolder = "C:\DorvaVex\DB\"               'Chemin de destination du deszippage
                    .ZipFilename = TBREpertoire.Text & fi1.Name     'Chemin d'acces du fichier a dezipper
                    .Unzip()                          'Execute le deszippage
                End With
                fi1.Delete()
            Next fi

            'Une fois l'importation terminer il faut indiquer que le fichier barre doit être créer pour transfèrer vers l'applle
            Dim objIniFile As New Org.Mentalis.Files.IniReader("C:\DorvaVex\DSALP.ini")
            objIniFile.Section = "Synchro"
            objIniFile.Write("Synchro", "BARRE", "NON")
            reussit = True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message & vbCr & ex.Source, MsgBoxStyle.Critical)
            ClasseDSA.Outils.ErrorLOG(ex.Message & " " & ex.Source & " Erreur lors de l'importation du fichier pour la synchonisation")
            Exit Sub
        End Try

        ' Reached only on success, just before the form closes.
        FaireLaReintegrationDesTablesIndependantes = True

        Me.Close()

    End Sub

    ''' <summary>
    ''' Escape on Annuler closes the form, while Escape on the other controls only moves focus to
    ''' Annuler, so two presses are needed from elsewhere.
    ''' </summary>
    Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
        Dim ky As Double
        ky = e.KeyValue
        If ky = CStr(Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    Private Sub BT_Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
        Me.Close()
    End Sub

    Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        Dim ky As Double
        ky = e.KeyValue
        If ky = CStr(Keys.Escape) Then
            BT_Annuler.Focus()
        End If
    End Sub

    Private Sub BTparcourir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTparcourir.Click
        Dim objIniFile As Org.Mentalis.Files.IniReader
        Dim sTemp As String

        sTemp = TBREpertoire.Text
        ' A fresh dialog is created each time, so its SelectedPath starts empty and cancelling
        ' yields "".
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog

        'le message

        Me.FolderBrowserDialog1.Description = "Sélectionnez le répertoire où copier le fichier servant à la synchronisation de votre troupeau."
        Me.FolderBrowserDialog1.ShowNewFolderButton = True
        Me.FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer

        Me.FolderBrowserDialog1.ShowDialog()

        'on écrit la valeur récupérées de l'API dans l'object TextBox
        TBREpertoire.Text = Me.FolderBrowserDialog1.SelectedPath
        ' A cancelled or empty choice keeps the previous path.
        If TBREpertoire.Text = "" Then
            TBREpertoire.Text = sTemp
        End If

        objIniFile = New Org.Mentalis.Files.IniReader("C:\DorvaVex\DSALP.ini")
        objIniFile.Section = "Synchro"

        ' Saved immediately, so the choice is kept even if the import is cancelled.
        objIniFile.Write("Synchro", "IN", TBREpertoire.Text) 'Le chemin est sauvegardé
        BT_OK.Focus()


    End Sub

    ''' <summary>
    ''' Enter moves forward through the form: from the path box to Parcourir, then from Parcourir to
    ''' OK.
    ''' </summary>
    Private Sub TBREpertoire_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBREpertoire.KeyDown
        Dim ky As Double

        ky = e.KeyValue
        If ky = CStr(Keys.Escape) Then
            BT_Annuler.Focus()
        End If
        If ky = CStr(Keys.Enter) Then
            BTparcourir.Focus()
        End If

    End Sub

    Private Sub BTparcourir_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BTparcourir.KeyDown
        Dim ky As Double

        ky = e.KeyValue
        If ky = CStr(Keys.Escape) Then
            BT_Annuler.Focus()
        End If
        If ky = CStr(Keys.Enter) Then
            BT_OK.Focus()
        End If

    End Sub

End Class
