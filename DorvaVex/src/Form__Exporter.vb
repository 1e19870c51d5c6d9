Option Strict Off
Option Explicit On

Imports System.IO
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Export dialog: the caller sets letroup and opens the form, then reads reussit once it closes to
''' learn whether any synchronization file was exported.
''' </summary>
Public Class Form__Exporter
    ''' <summary>
    ''' Must be set before OK is clicked. Its first character is dropped and ".dsa" is removed to
    ''' build the file-name key, so "x123.dsa" matches "Synchro_OUT_123_*". If it is shorter than one
    ''' character, Substring throws, and BT_OK's handler catches and logs it.
    ''' </summary>
    Public letroup As String
    ''' <summary>
    ''' Becomes True only when at least one text file matched, even if some of the Zip calls
    ''' reported failure.
    ''' </summary>
    Public reussit As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Restores the last export folder from the OUT key of the Synchro section of the settings
    ''' file.
    ''' </summary>
    Private Sub Form__Exporter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim IniDSA As Org.Mentalis.Files.IniReader
        Me.BackColor = Module1.cool
        Dim aide As System.Windows.Forms.HelpProvider = New System.Windows.Forms.HelpProvider
        aide.HelpNamespace = Module1.NomFichierAide
        aide.SetHelpKeyword(Me, "Exportation")
        aide.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        aide.SetHelpString(Me, "Exportation")
        IniDSA = New Org.Mentalis.Files.IniReader("C:\DorvaVex\DSALP.ini")
        IniDSA.Section = "Synchro"
        Me.TBREpertoire.Text = IniDSA.ReadString("OUT")
        ' An empty or missing stored value also fails Directory.Exists, so the designer default
        ' a:\ is used.
        If Not Directory.Exists(TBREpertoire.Text) Then Me.TBREpertoire.Text = "a:\"
        Me.TBREpertoire.SelectionStart = Len(Me.TBREpertoire.Text)
        Me.TBREpertoire.SelectionLength = 0
    End Sub
    ''' <summary>
    ''' Deletes every old archive for this herd in the chosen folder. BT_OK calls it before zipping
    ''' so that archives from earlier exports do not remain beside the new ones. If the folder does
    ''' not exist, it does nothing.
    ''' </summary>
    Public Sub EffaceSynchroOUT()
        Dim DirInfo As New DirectoryInfo(TBREpertoire.Text)
        If Directory.Exists(TBREpertoire.Text) Then
            Dim fi As FileInfo
            Dim fii As FileInfo
            ' For the key "123", this matches names such as Synchro_OUT_123_1.zip.
            For Each fi In DirInfo.GetFiles("Synchro_OUT_" & VB.Replace(letroup.Substring(1), ".dsa", "") & "_*.zip")
                fii = New FileInfo(fi.FullName)
                fii.Delete()
            Next fi
        End If
    End Sub

    ''' <summary>
    ''' Checks the target folder first and the local Synchro source folder second. It then saves the
    ''' target, clears the old archives and zips the pending files, and closes only when no
    ''' exception occurs.
    ''' </summary>
    Private Sub BT_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        Dim Valeur As Integer
        Dim IniDSA As Org.Mentalis.Files.IniReader
        If Not Directory.Exists(TBREpertoire.Text) Then
            MsgBox("Ce répertoire n'existe pas, ou le périférique n'est pas près.", MsgBoxStyle.Critical)
            TBREpertoire.Focus()
            Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        If Not Directory.Exists("C:\DorvaVex\Synchro\") Then
            MsgBox("Le répertoire pour les fichier de synchronisation n'existe pas.", MsgBoxStyle.Critical)
            ' The dialog closes with reussit still False.
            Close()
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        IniDSA = New Org.Mentalis.Files.IniReader("C:\DorvaVex\DSALP.ini")
        IniDSA.Section = "Synchro"
        ' The setting is written before the Try block, so the chosen folder is kept even if the
        ' export then fails.
        IniDSA.Write("Synchro", "OUT", TBREpertoire.Text)

        Try
            EffaceSynchroOUT()
            Dim DirInfo As New DirectoryInfo("C:\DorvaVex\Synchro\")
            Dim fi As FileInfo
            Dim fii As FileInfo
            ' Adds a trailing backslash so that appending a file name gives a valid path:
            ' "E:\Export" becomes "E:\Export\". The text cannot be empty here because
            ' Directory.Exists rejected it earlier.
            If Not TBREpertoire.Text.Substring(Len(TBREpertoire.Text) - 1) = "\" Then
                TBREpertoire.Text = TBREpertoire.Text & "\"
            End If
            'transfert du fichier
            For Each fi In DirInfo.GetFiles("Synchro_OUT_" & VB.Replace(letroup.Substring(1), ".dsa", "") & "_*.txt")
                fii = New FileInfo(fi.FullName)
                Valeur = Valeur + 1
                ' Each text file is zipped alone into an archive of the same name, so
                ' Synchro_OUT_123_1.txt becomes E:\Export\Synchro_OUT_123_1.zip. A non-zero return
                ' from Zip is reported, but the loop goes on.
                AbaleZip.FilesToProcess = "C:\DorvaVex\Synchro\" & fii.Name
                AbaleZip.ZipFilename = TBREpertoire.Text & "" & Replace(fii.Name, ".txt", ".zip")
                If AbaleZip.Zip() <> 0 Then
                    MsgBox("Le fichier " & AbaleZip.ZipFilename & " n'as pas été correctement produit.", MsgBoxStyle.Critical)
                End If
            Next
            ' Valeur counts matched text files, not archives that were built successfully.
            If Valeur = 0 Then
                MsgBox("Aucun fichier de synchronisation n'a été trouvé", MsgBoxStyle.Critical)
            Else
                reussit = True
                ' Records in the settings file that an export succeeded.
                IniDSA.Write("Synchro", "BARRE", "OUI")
            End If
        Catch objException As Exception
            ' The form stays open, so the user can correct the folder and try again.
            Cursor = Cursors.Default
            MsgBox(objException.Message & Chr(13) & objException.Source, MsgBoxStyle.Critical)
            ClasseDSA.Outils.ErrorLOG(objException.Message & " " & objException.Source & " Erreur lors de l'exportation du fichier pour la synchonisation")
            Exit Sub
        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape on Cancel closes the form. On the other controls, Escape only moves focus to Cancel.
    ''' </summary>
    Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
        If e.KeyValue = 27 Then
            Close()
        End If
    End Sub

    Private Sub BT_Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
        Me.Close()
    End Sub

    Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        If e.KeyValue = 27 Then
            BT_Annuler.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each browse creates a new dialog, so SelectedPath starts empty. Cancelling therefore leaves
    ''' it empty, and the previous folder is restored. The result is saved to the settings file at
    ''' once, even if OK is never clicked.
    ''' </summary>
    Private Sub BTparcourir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTparcourir.Click
        Dim directory As String = TBREpertoire.Text
        FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Dim IniDSA As Org.Mentalis.Files.IniReader
        FolderBrowserDialog1.Description = "Sélectionnez le répertoire où copier le fichier servant à la synchronisation de votre troupeau."
        FolderBrowserDialog1.ShowNewFolderButton = True
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        FolderBrowserDialog1.ShowDialog()
        TBREpertoire.Text = FolderBrowserDialog1.SelectedPath
        If TBREpertoire.Text = "" Then TBREpertoire.Text = directory
        IniDSA = New Org.Mentalis.Files.IniReader("C:\DorvaVex\DSALP.ini")
        IniDSA.Section = "Synchro"
        IniDSA.Write("Synchro", "OUT", TBREpertoire.Text)
        BT_OK.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves focus forward: text box, then Browse, then OK.
    ''' </summary>
    Private Sub TBREpertoire_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBREpertoire.KeyDown
        If e.KeyValue = 27 Then
            BT_Annuler.Focus()
        End If
        If e.KeyValue = 13 Then
            BTparcourir.Focus()
        End If
    End Sub

    Private Sub BTparcourir_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BTparcourir.KeyDown
        If e.KeyValue = 27 Then
            Me.BT_Annuler.Focus()
        End If
        If e.KeyValue = 13 Then
            BT_OK.Focus()
        End If
    End Sub
End Class
