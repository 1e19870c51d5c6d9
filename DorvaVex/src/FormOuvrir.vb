Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
''' <summary>
''' Lets the user choose a herd file and sets the shared state used once the form closes. Load fills
''' the list through Reporter, preselects the registry's FT herd, and takes the lock state from the
''' BARRE key of DSALP.ini. Export, import and unlock move the buttons between the locked and
''' unlocked states. The ok field stays empty until OK is used. While it is empty, closing the form,
''' Fermer, or an empty herd list ends the whole application.
''' </summary>
Public Class FormOuvrir
    Public selecTroup As String = ""
    Dim ok As String = ""

   
    Private Sub FormOuvrir_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim NumVersion As Double

        TypeVersion = "Producteur"
        Try
            ' With Option Strict Off, the first character of CleEnregistrement is converted to a
            ' number. For example, "2…" gives 2 (Consultant) and "5…" gives 5 (Producteur). If the
            ' conversion fails, the exception is swallowed and NumVersion stays 0.
            NumVersion = CleEnregistrement.Substring(0, 1)
        Catch ex As Exception

        End Try

        ' A value of 0 means the key could not be read, and it is kept as Producteur.
        If NumVersion < 3 And NumVersion <> 0 Then
            TypeVersion = "Consultant"
        End If

        Dim Aide As New System.Windows.Forms.HelpProvider
        ' Declare and instantiate the HelpProvider instance.


        Aide.HelpNamespace = NomFichierAide
        Aide.SetHelpKeyword(Me, "Synchronisation")
        Aide.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Aide.SetHelpString(Me, ("Synchronisation"))


        ' Reporter clears the list first, so the list holds only the a*.dsa names found in the
        ' folder.
        Reporter("C:\DorvaVex\DB\", "a*.dsa")
        If ComboBox1.Items.Count = 0 Then
            MsgBox("Il n'y a pas de fichier de troupeau dans le répertoire c:\DorvaVex\DB\", MsgBoxStyle.Exclamation)
            ' Ending here means SelectedIndex below is never set on an empty list while nothing
            ' has been confirmed.
            If ok = "" Then
                End
            End If
        End If

        ComboBox1.SelectedIndex = 0

        ' FT holds the herd name stored in the registry. If it matches a listed name, that herd is
        ' selected. Otherwise the first item of the sorted list stays selected.
        Dim FT As String = LireRegistre("Software\\WELRIMEX\\DSALP\\", "FT", "")
        Dim i As Integer

        For i = 0 To ComboBox1.Items.Count - 1
            If ComboBox1.Items.Item(i) = FT Then
                ComboBox1.SelectedIndex = i
                Exit For
            End If
        Next

        Dim IniFile As New DorvaVex.Org.Mentalis.Files.IniReader("C:\DorvaVex\DSALP.ini")
        IniFile.Section = "Synchro"
        ' OUI means data entry is still locked, so only import or unlock is offered. Any other
        ' value leaves import disabled.
        If IniFile.ReadString("BARRE") = "OUI" Then
            CBBarre.Checked = True
            CBBarre.Enabled = False
            BTdebarre.Visible = True
            BTExport.Enabled = False
            PAcacheUn.Visible = False
        Else
            BTImport.Enabled = False
        End If


        ' The Producteur edition cannot change herd from the preselected one.
        If TypeVersion = "Producteur" Then
            ComboBox1.Enabled = False
        Else
            ComboBox1.Enabled = True
        End If

        Button1.Focus()

    End Sub
    ''' <summary>
    ''' Fills ComboBox1 with the bare file names matching typefich. Only the patterns "*Export.sql"
    ''' and "a*.dsa" add entries, so any other pattern leaves the list empty.
    ''' </summary>
    Public Sub Reporter(ByVal strPath As String, ByVal typefich As String)
        Dim obj As New System.IO.DirectoryInfo(strPath)
        Dim i As Integer
       
        Dim myFiles() As System.IO.FileInfo
        Dim myFile As System.IO.FileInfo
        Dim strChemin As String

        ComboBox1.Items.Clear()

        myFiles = obj.GetFiles(typefich)

        For Each myFile In myFiles
            strChemin = myFile.FullName
            If typefich = "*Export.sql" Then

                ComboBox1.Items.Add(myFile.Name)

            End If
            If typefich = "a*.dsa" And myFile.Name <> "Template.mdb" Then
                ComboBox1.Items.Add(myFile.Name)

            End If

            i = i + 1
        Next

    End Sub

    ''' <summary>
    ''' Publishes the chosen herd to selecTroup and LeTroup, then sets LePath and adjusts the
    ''' attributes of the selected file.
    ''' </summary>
    Private Sub FormOuvrir_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed


        selecTroup = ComboBox1.Text
        LeTroup = ComboBox1.Text


        If LeTroup = "" Then If ok = "" Then End
        PassWord = "CHANGE_ME"
        LePath = "C:\DorvaVex\DB\"
        LesAttributDuFichier(LePath + LeTroup)


        ' An empty selection ends the application even after OK.
        If selecTroup = "" Then
            End
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Every control is disabled first, so nothing can be started again while the form is
        ' closing.
        Button1.Enabled = False
        ComboBox1.Enabled = False
        BTExport.Enabled = False
        BTImport.Enabled = False
        BTAnnuler.Enabled = False


        Dim FT As String = LireRegistre("Software\\WELRIMEX\\DSALP\\", "FT", "")

        If TypeVersion = "Producteur" Then
            ' An empty FT means no herd is recorded, so there is no warning. Otherwise, choosing
            ' "aB.dsa" when FT is "aA.dsa" shows the warning, and the herd still opens.
            If FT <> "" And ComboBox1.Text <> FT Then

                MsgBox("AVERTISSEMENT! " + vbCr + "Vous n'avez pas les permissions pour utiliser " + _
                       "plusieurs troupeaux différents." + vbCr + "Contactez DALVEDOR Inc. pour obtenir une licence multi-troupeaux." _
                       , MsgBoxStyle.Exclamation)
            End If

        End If

        ' Barre is only ever set to True here, never cleared.
        If CBBarre.Checked Then
            Barre = True
        End If
        ' ok must be set before Close, because the Closing and Closed handlers end the program
        ' while it is empty.
        ok = "ok"
        Me.Close()


    End Sub

    ''' <summary>
    ''' Any close that does not come through OK ends the program.
    ''' </summary>
    Private Sub FormOuvrir_Closing(ByVal sender As Object, ByVal cancel As CancelEventArgs) Handles Me.Closing

        If ok = "" Then End

    End Sub
    Private Sub LesAttributDuFichier(ByVal path As String)
        Try
            ' SetAttributes replaces the whole attribute set, so Archive alone also removes
            ' ReadOnly and Hidden. Failures are shown and logged but not rethrown.
            File.SetAttributes(path, FileAttributes.Archive)
            If (File.GetAttributes(path) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then

                File.SetAttributes(path, Not FileAttributes.ReadOnly)
            End If

        Catch ex As Exception
            MsgBox(ex.Message + " " + (ex.Source), MsgBoxStyle.Critical)
            ClasseDSA.Outils.ErrorLOG(ex.Message + " " + (ex.Source) + " " + _
            "Problème avec les attribut de ficier voir Private Sub LesAttributDuFichier(ByVal path As String) dans FormOuvrir")
        End Try

    End Sub

    ''' <summary>
    ''' The current herd name is passed to the export dialog. Only a successful export switches the
    ''' form to the locked state: import is enabled and export is disabled.
    ''' </summary>
    Private Sub BTExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTExport.Click
        Cursor = Cursors.WaitCursor

        Dim Browser As New Form__Exporter
        Browser.letroup = ComboBox1.Text
      
        Browser.ShowDialog()

        If Browser.reussit = True Then
            CBBarre.Checked = True
            CBBarre.Enabled = False
            BTdebarre.Visible = True
            PACache.Visible = False
            BTExport.Enabled = False
            BTImport.Enabled = True
            PACache.Visible = False
            PAcacheUn.Visible = False
        End If

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only after the user confirms is BARRE written as NON, which returns the form to the unlocked
    ''' state.
    ''' </summary>
    Private Sub BTdebarre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTdebarre.Click
        If MsgBox("Assurez-vous de détenir le fichier le plus à jour afin d'éviter la perte de données." + vbCr + "Voulez-vous continuer?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then


            Dim IniFile As New DorvaVex.Org.Mentalis.Files.IniReader("C:\DorvaVex\DSALP.ini")
            IniFile.Section = "Synchro"
            IniFile.Write("Synchro", "BARRE", "NON")
            CBBarre.Enabled = True
            CBBarre.Checked = False
            BTdebarre.Visible = False
            PACache.Visible = True
            BTExport.Enabled = True
            BTImport.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' After a successful import, the form unlocks and then goes straight through the OK path.
    ''' </summary>
    Private Sub BTImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTImport.Click
        Cursor = Cursors.WaitCursor
        Dim browser As New Form__Importer
        browser.letroup = ComboBox1.Text
     
        browser.ShowDialog()


        If browser.reussit = True Then

            CBBarre.Checked = False
            CBBarre.Enabled = True
            BTdebarre.Visible = False
            PACache.Visible = True
            BTExport.Enabled = True
            BTImport.Enabled = False
            ' CBBarre has just been unchecked, so Barre is not set, and the form closes with ok
            ' set.
            Button1_Click(sender, e)
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)


    End Sub

    ''' <summary>
    ''' This has an effect only before confirmation: it writes OnOff as Off and ends the
    ''' application.
    ''' </summary>
    Private Sub BTAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTAnnuler.Click
        If ok = "" Then
            EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "OnOff", "Off")
            End
        End If

    End Sub

    ''' <summary>
    ''' The unlock button and the PACache panel share the same spot, and exactly one of them is
    ''' shown.
    ''' </summary>
    Private Sub CBBarre_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBBarre.CheckedChanged
        If CBBarre.Checked = True Then
            BTdebarre.Visible = True
            PACache.Visible = False

        Else
            BTdebarre.Visible = False
            PACache.Visible = True
        End If
        
    End Sub
End Class
