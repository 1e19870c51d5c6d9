' The program's jobs from its start behind the licence: the key dialog, the herd file's
' installation, the herd's opening, export, import, lock, switching herd and quitting.
Imports System.IO
Imports System.Reflection

Public Class DemarrageTests
    Implements IDisposable

    ' Texts of the message boxes answered by RepondreMessage.
    Private ReadOnly messages As New List(Of String)

    ''' <summary>Answers the next message box (MsgBox) with reponse and keeps its text.</summary>
    Private Sub RepondreMessage(ByVal reponse As DialogResult)
        Fenetres.RepondreMessage(reponse, AddressOf messages.Add)
    End Sub

    Private Shared Sub AjouterAnimal(ByVal id As Integer, ByVal numero As String)
        Executer("INSERT INTO Animal (AnID, Numero, Nom, Statut, Lact, VelaDepart, Sexe) VALUES (" & id & ", '" & numero & "', 'Belle', 'A', 1, 0, 'F')")
    End Sub

    ' The program's shared state lives one run long; each test starts and leaves it as a new run.
    Public Sub New()
        Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Module1.Barre = False
        Module1.FaireLaReintegrationDesTablesIndependantes = False
        Module1.CleEnregistrement = Nothing
        Module1.DGRegie = Nothing
        Module1.FinDeLoader = False
        EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "FT", "")
    End Sub

    ''' <summary>
    ''' Runs a job of Enfant in a process of its own, from the current data folder; its exit code is
    ''' 0 when the job ended the program.
    ''' </summary>
    Private Shared Function DansUnProcessus(ByVal job As String) As Integer
        Dim debut As New ProcessStartInfo("mono", """" & New Uri(Assembly.GetExecutingAssembly().CodeBase).LocalPath & """ " & job)
        debut.UseShellExecute = False
        debut.WorkingDirectory = Directory.GetCurrentDirectory()
        Using p As Process = Process.Start(debut)
            If Not p.WaitForExit(90000) Then p.Kill()
            p.WaitForExit()
            Return p.ExitCode
        End Using
    End Function

    ''' <summary>Shows fenetre as a modal window, then disposes it: under Mono, a window that showed a
    ''' message box and is left to the finalizer may crash the process.</summary>
    Private Shared Sub Dialogue(ByVal fenetre As Form)
        Using fenetre
            fenetre.ShowDialog()
        End Using
    End Sub

    ''' <summary>The herd chosen last, as the main window records it, so FormOuvrir preselects it.</summary>
    Private Shared Sub DernierTroupeau(ByVal troupeau As String)
        EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "FT", troupeau)
    End Sub

    <Fact>
    Public Sub Une_cle_erronee_est_refusee()
        NouveauDossier()
        Dim refusee As Boolean
        RepondreMessage(DialogResult.OK)
        Repondre(Of FormCle)(Sub(f)
                                 f.TB1.Text = "111" : f.TB2.Text = "111" : f.TB3.Text = "111" : f.TB4.Text = "AAA"
                                 f.BT_OK.PerformClick()
                                 refusee = f.Visible AndAlso f.TB1.Text = "" AndAlso f.TB4.Text = ""
                                 f.Close()
                             End Sub)
        Using cle As New FormCle
            cle.ShowDialog()
            Assert.False(cle.LaCleESTOK)
        End Using
        Assert.True(refusee)
        Assert.Equal("Cette clé n'est pas conforme.", messages.Single())
        ' Nothing is written where Main reads the key.
        Dim milevex As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\WELRIMEX\MILEVEX")
        Assert.True(milevex Is Nothing OrElse milevex.GetValue("CLE") Is Nothing)
    End Sub

    <Fact>
    Public Sub Sans_troupeau_Form_InstalFichier_cree_le_fichier()
        NouveauDossier()
        Repondre(Of Form_InstalFichier)(Sub(f)
                                            f.TBIndicatif.Text = "21" : f.TBNomTroupeau.Text = "Les Érables" : f.TBNomProducteur.Text = "Ferme"
                                            f.BTCreer.PerformClick()
                                        End Sub)
        Dialogue(New Form_InstalFichier)
        Assert.True(File.Exists("C:\DorvaVex\DB\a21.dsa"))
        Module1.LeTroup = "a21.dsa"
        Module1.start()
        Assert.Equal("Les Érables", Module1.cTrou.NomTroupeau.Trim())
    End Sub

    <Fact>
    Public Sub FormOuvrir_liste_les_troupeaux_et_preselectionne_le_dernier()
        NouveauTroupeau("31")
        Call New Form_InstalFichier().CreerFichierTroupeau("32", "Troupeau 32", "Producteur 32")
        DernierTroupeau("a32.dsa")
        Dim liste As New List(Of String), choix As String = "", modifiable As Boolean = True

        ' Producteur: the last herd is chosen and cannot be changed.
        Repondre(Of FormOuvrir)(Sub(f)
                                    For Each nom As String In f.ComboBox1.Items : liste.Add(nom) : Next
                                    choix = f.ComboBox1.Text : modifiable = f.ComboBox1.Enabled
                                    f.Button1.PerformClick()
                                End Sub)
        Dialogue(New FormOuvrir)
        Assert.Equal(New String() {"a31.dsa", "a32.dsa"}, liste.ToArray())
        Assert.Equal("a32.dsa", choix)
        Assert.False(modifiable)
        Assert.Equal("a32.dsa", Module1.LeTroup)
        Assert.Equal("C:\DorvaVex\DB\", Module1.LePath)
        Assert.False(String.IsNullOrEmpty(Module1.PassWord))

        ' Consultant (a key whose edition digit is below 3): any herd may be chosen.
        Module1.CleEnregistrement = "2"
        Repondre(Of FormOuvrir)(Sub(f)
                                    modifiable = f.ComboBox1.Enabled
                                    f.ComboBox1.SelectedItem = "a31.dsa"
                                    f.Button1.PerformClick()
                                End Sub)
        Dialogue(New FormOuvrir)
        Assert.True(modifiable)
        Assert.Equal("a31.dsa", Module1.LeTroup)
        Assert.Empty(messages)

        ' Fermer ends the program.
        Assert.Equal(0, DansUnProcessus("fermer"))
    End Sub

    <Fact>
    Public Sub Exporter_zippe_les_fichiers_de_synchro_et_barre_l_entree()
        Dim dossier As String = NouveauTroupeau("41")
        AjouterAnimal(1, "401")
        ModuleSYNCHRO.ProduireFichierSynChro()
        DernierTroupeau("a41.dsa")
        Dim cle As String = Directory.CreateDirectory(Path.Combine(dossier, "cle")).FullName
        ' Herd 411's archive on the same key is not herd 41's.
        Dim autre As String = Path.Combine(cle, "Synchro_OUT_411_2026-01-01_1.zip")
        File.WriteAllText(autre, "")
        Dim importPossible As Boolean, exportPossible As Boolean = True
        Repondre(Of Form__Exporter)(Sub(f)
                                        f.TBREpertoire.Text = cle
                                        f.BT_OK.PerformClick()
                                    End Sub)
        Repondre(Of FormOuvrir)(Sub(f)
                                    f.BTExport.PerformClick()
                                    importPossible = f.BTImport.Enabled : exportPossible = f.BTExport.Enabled
                                    f.Button1.PerformClick()
                                End Sub)
        Dialogue(New FormOuvrir)
        Assert.Equal(Directory.GetFiles("C:\DorvaVex\Synchro", "Synchro_OUT_41_*.txt").Length, Directory.GetFiles(cle, "Synchro_OUT_41_*.zip").Length)
        Assert.Single(Directory.GetFiles(cle, "Synchro_OUT_41_*.zip"))
        Assert.True(File.Exists(autre))
        Assert.Equal("OUI", ModuleSYNCHRO.LireDANSINI("Synchro", "BARRE"))
        Assert.True(importPossible)
        Assert.False(exportPossible)
        Assert.True(Module1.Barre)
    End Sub

    <Fact>
    Public Sub Importer_remplace_le_troupeau_et_reintegre_les_tables_independantes()
        Dim dossier As String = NouveauTroupeau("51")
        Dim cle As String = Directory.CreateDirectory(Path.Combine(dossier, "cle")).FullName
        ' The herd as the other side sends it back: one more animal, and no bull.
        AjouterAnimal(1, "501")
        File.Copy("C:\DorvaVex\DB\a51.dsa", Path.Combine(cle, "a51.dsa"))
        Dim zip As New AxAbaleZipLibrary.AxAbaleZip
        zip.FilesToProcess = Path.Combine(cle, "a51.dsa")
        zip.PreservePaths = False
        zip.ZipFilename = Path.Combine(cle, "Synchro_IN_51_" & Format(Date.Today, "yyyy-MM-dd") & "(" & Extraire(New AssemblyInfo().Version, ".", 1) & ").zip")
        Assert.Equal(0, zip.Zip())
        File.Delete(Path.Combine(cle, "a51.dsa"))
        ' Here: no such animal, a bull kept in the independent tables' file written at the last quit.
        Executer("DELETE FROM Animal")
        Executer("INSERT INTO Taureaux (Ind, ID, [Desc], Flag) VALUES (1, 'HOUSA1', 'Taureau', 'A')")
        ModuleSYNCHRO.ProduireFichierTableIndependantes()
        ModuleSYNCHRO.EnregistreDANSINI("Synchro", "BARRE", "OUI")
        DernierTroupeau("a51.dsa")

        Repondre(Of Form__Importer)(Sub(f)
                                        f.TBREpertoire.Text = cle
                                        f.BT_OK.PerformClick()
                                    End Sub)
        Repondre(Of FormOuvrir)(Sub(f) f.BTImport.PerformClick())
        Dim principale As New Form1
        Try
            Assert.Empty(messages)
            Assert.Equal(1, CInt(Executer("SELECT COUNT(*) FROM Animal WHERE Numero = '501'")))
            Assert.Equal(1, CInt(Executer("SELECT COUNT(*) FROM Taureaux WHERE ID = 'HOUSA1'")))
            Assert.Empty(Directory.GetFiles(cle))
            Assert.Equal("NON", ModuleSYNCHRO.LireDANSINI("Synchro", "BARRE"))
            ' A file cut short in its bull line leaves the bulls as they were.
            Dim independantes As String = "C:\DorvaVex\Synchro\TablesIndependantes_51.txt"
            Dim texte As String = File.ReadAllText(independantes)
            File.WriteAllText(independantes, texte.Substring(0, texte.IndexOf("INSERT INTO Taureaux") + 30))
            ModuleSYNCHRO.ReintegrerTableIndependantes("a51.dsa")
            Assert.Equal(1, CInt(Executer("SELECT COUNT(*) FROM Taureaux WHERE ID = 'HOUSA1'")))
        Finally
            principale.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Barrer_refuse_les_evenements_et_debarrer_libere()
        NouveauTroupeau("61")
        AjouterAnimal(1, "601")
        DernierTroupeau("a61.dsa")
        ModuleSYNCHRO.EnregistreDANSINI("Synchro", "BARRE", "OUI")
        Dim barree As Boolean
        Repondre(Of FormOuvrir)(Sub(f)
                                    barree = f.CBBarre.Checked AndAlso Not f.BTExport.Enabled AndAlso f.BTImport.Enabled
                                    f.Button1.PerformClick()
                                End Sub)
        Dim principale As New Form1
        Try
            principale.Show()
            Attendre()
            Assert.True(barree)
            principale.TBenterDate.Text = Format(Date.Today, "dd-MM-yyyy")
            principale.TBEnter.Text = "INS"
            RepondreMessage(DialogResult.OK)
            Declencher(principale.TBEnter, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.Equal("L'entrée de donnée est présentement barrée.", messages.Single())
            Assert.Equal(0, CInt(Executer("SELECT COUNT(*) FROM Evenement")))
        Finally
            principale.Dispose()
        End Try

        ' Unlocking, once confirmed, frees the entry for the next start.
        Module1.Barre = False
        Dim exportPossible As Boolean
        RepondreMessage(DialogResult.Yes)
        Repondre(Of FormOuvrir)(Sub(f)
                                    f.BTdebarre.PerformClick()
                                    exportPossible = f.BTExport.Enabled
                                    f.Button1.PerformClick()
                                End Sub)
        Dialogue(New FormOuvrir)
        Assert.Equal("NON", ModuleSYNCHRO.LireDANSINI("Synchro", "BARRE"))
        Assert.True(exportPossible)
        Assert.False(Module1.Barre)
    End Sub

    <Fact>
    Public Sub Changer_de_troupeau_relance_le_programme_installe()
        NouveauTroupeau("71")
        AjouterAnimal(1, "701")
        DernierTroupeau("a71.dsa")
        Dim bin As String = Directory.CreateDirectory("C:/DorvaVex/bin").FullName
        For Each f As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            File.Copy(f, Path.Combine(bin, Path.GetFileName(f)))
        Next
        Assert.Equal(0, DansUnProcessus("changer"))
        Assert.Single(Directory.GetFiles("C:\DorvaVex\Synchro", "Synchro_OUT_71_*.txt"))

        ' The new copy is the program installed in the data folder (it stops at the licence here).
        Dim relance As Process = Nothing
        For essai As Integer = 1 To 100
            For Each p As Process In Process.GetProcesses()
                Try
                    If File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains(Path.Combine(bin, "DorvaVex.exe")) Then relance = p
                Catch ex As IOException
                End Try
            Next
            If relance IsNot Nothing Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.NotNull(relance)
        relance.Kill()
    End Sub

    <Fact>
    Public Sub Quitter_ecrit_la_synchro_et_la_sauvegarde()
        NouveauTroupeau("81")
        AjouterAnimal(1, "801")
        DernierTroupeau("a81.dsa")
        Dim numero As Integer = CInt(LireRegistre("Software\\WELRIMEX\\DSALP\\", "zda", "1")) Mod 9 + 1
        Dim principale As Form1 = OuvrirForm1()
        principale.MenuItem3.PerformClick()
        Attendre()

        Dim synchro As String() = Directory.GetFiles("C:\DorvaVex\Synchro", "Synchro_OUT_81_*.txt")
        Assert.Single(synchro)
        Assert.Contains("^va(1)=801\", File.ReadAllText(synchro(0)))
        Assert.True(File.Exists("C:\DorvaVex\Synchro\TablesIndependantes_81.txt"))
        Assert.Equal(CStr(numero), LireRegistre("Software\\WELRIMEX\\DSALP\\", "zda", ""))
        Assert.Equal(Module1.ATQ4, ModuleSYNCHRO.LireDANSINI("CONFIG", "ATQ4"))
        Dim sauvegarde As String() = Directory.GetFiles("C:\DorvaVex\zda", numero & "*81.zda9")
        Assert.Single(sauvegarde)
        Using archive As New ICSharpCode.SharpZipLib.Zip.ZipFile(sauvegarde(0))
            Assert.Equal("BackUP_81", archive(0).Name)
            Assert.True(archive(0).IsCrypted)
        End Using

        ' As the program runs, after a dialog's check message, quitting ends the process cleanly (a
        ' dialog left to Mono's finalizer crashed it at the end, one run in two).
        For essai As Integer = 1 To 3
            Assert.Equal(0, DansUnProcessus("quitter"))
        Next
    End Sub
End Class

''' <summary>
''' The jobs that end the program, with End or by closing the main window, each run by
''' DemarrageTests in a process of its own: the exit code is 0 when the job ended the program, 1
''' when it came back.
''' </summary>
Public Module Enfant
    Public Function Main(ByVal args() As String) As Integer
        Select Case args(0)
            Case "fermer"
                Repondre(Of FormOuvrir)(Sub(f) f.BTAnnuler.PerformClick())
                Call New FormOuvrir().ShowDialog()
            Case "changer"
                OuvrirForm1().MI_selectionnerTroupeau.PerformClick()
            Case "quitter"
                ' Fichier > Quitter after a check message of the bulk tank form.
                Dim principale As Form1 = OuvrirForm1()
                Repondre(Of FormReservoir)(Sub(f)
                                               f.TBLait.Text = "0"
                                               RepondreMessage(DialogResult.OK)
                                               f.BTEnregistrer.PerformClick()
                                               f.BTAnnuler.PerformClick()
                                           End Sub)
                principale.MenuItem6.PerformClick()
                principale.MenuItem3.PerformClick()
                If principale.IsDisposed Then Return 0
        End Select
        Return 1
    End Function
End Module
