Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Text.RegularExpressions


Module ModuleSYNCHRO


    ''' <summary>
    ''' Created once with the module and used only for its AbaleZip component, so settings made in
    ''' BackUPAutomatique carry over between calls.
    ''' </summary>
    Dim fx As New Form__Exporter

    Public Sub EffaceSynchro()

        Dim monDIR As New DirectoryInfo("C:\DorvaVex\Synchro\")
        Dim f As FileInfo
        Dim ff As FileInfo

        Dim sTroupeau As String

        'Repertoire
        If Directory.Exists("C:\DorvaVex\Synchro\") Then


            ' The herd name is LeTroup without its first character and with ".dsa" removed;
            ' "xFerme.dsa" gives "Ferme". Every file name in this module is built the same way.
            sTroupeau = Replace(LeTroup.Substring(1), ".dsa", "")


            ' Removes every exported synchronisation file of the current herd, whatever its date,
            ' time or version suffix.
            For Each f In monDIR.GetFiles("Synchro_OUT_" & sTroupeau & "*" & ".txt")

                ' Only names whose herd part is followed directly by the yyyy-MM-dd date belong to this herd.
                If Regex.IsMatch(f.Name, "^Synchro_OUT_" & Regex.Escape(sTroupeau) & "_\d{4}-\d{2}-\d{2}_", RegexOptions.IgnoreCase) Then
                    ff = New FileInfo(f.FullName)
                    ff.Delete()
                End If

            Next
        End If

    End Sub

    Public Sub BackUPAutomatique()
        Dim monFichierTXT As FileInfo
        Dim k As Integer

        If Not Directory.Exists("C:\DorvaVex\zda\") Then
            Directory.CreateDirectory("C:\DorvaVex\zda\")
        End If


        Dim numeroZDA As String

        ' The backup slot number is kept in the registry; a missing value defaults to "1", so the
        ' first backup goes to slot 2.
        numeroZDA = CInt(LireRegistre("Software\\WELRIMEX\\DSALP\\", "zda", "1"))
        numeroZDA = numeroZDA + 1

        ' Slots cycle 2, 3 … 9, 1: a stored 9 becomes 10 and is reset to 1, so only nine numbered
        ' archive names are ever used.
        If numeroZDA > 9 Then numeroZDA = 1

        ' The counter is saved before zipping, so a failed zip still moves on to the next slot.
        EcrireRegistre("Software\\WELRIMEX\\DSALP\\", "zda", numeroZDA.ToString)

        monFichierTXT = New FileInfo("C:\DorvaVex\DB\" & LeTroup)
        ' The herd database is first copied to a plain BackUP_ file, overwriting any earlier copy;
        ' that copy is what gets zipped and then deleted.
        monFichierTXT.CopyTo("C:\DorvaVex\zda\" & "BackUP_" & Replace(LeTroup.Substring(1), ".dsa", ""), True)


        ' Only the file name is stored in the archive, without its folder, and the entry is
        ' password protected.
        fx.AbaleZip.PreservePaths = False
        fx.AbaleZip.EncryptionPassword = "<ZIP_PASSWORD>"

        fx.AbaleZip.FilesToProcess = "C:\DorvaVex\zda\" & "BackUP_" & Replace(LeTroup.Substring(1), ".dsa", "")


        ' The slot number starts the archive name, and the herd's ".dsa" extension becomes
        ' ".zda9".
        fx.AbaleZip.ZipFilename = "C:\DorvaVex\zda\" & numeroZDA.ToString & "WQRTZX_PFUTA12-618 " & "DM4398YTR " & "WELRIMEX " & "SECFILES " & "20001_PT" & Replace(LeTroup.Substring(1), ".dsa", ".zda9")
        k = fx.AbaleZip.Zip()
        ' A non-zero result from Zip is shown with the archive name, but execution goes on and the
        ' temporary copy is still deleted.
        If k <> 0 Then
            MsgBox(k.ToString & "  Le fichier " & fx.AbaleZip.ZipFilename & " n'as pas été correctement produit.", MsgBoxStyle.Critical)
        End If

        If (Directory.Exists("C:\DorvaVex\zda\")) Then
            monFichierTXT = New FileInfo("C:\DorvaVex\zda\" & "BackUP_" & Replace(LeTroup.Substring(1), ".dsa", ""))
            monFichierTXT.Delete()
        End If

    End Sub


    Public Sub ProduireFichierSynChro()

        Dim connSynchro As OleDb.OleDbConnection
        Dim requete As String
        Dim commande As OleDb.OleDbCommand
        Dim lecteur As OleDb.OleDbDataReader
        Dim heureDuJour As String
        Dim julienDuJour As Integer
        Dim mesAssemblies As AssemblyInfo
        Dim numeroVersionDorvaVex As String
        Dim sw As StreamWriter

        'Si le Repertoire n'existe pas ON LE CREE
        If Not Directory.Exists("C:\DorvaVex\Synchro\") Then
            Directory.CreateDirectory("C:\DorvaVex\Synchro\")
        End If


        'Trouver la date julienne
        connSynchro = ClassDSAConnextion.ConnectToTroupeau
        ' Today's date is passed as dd-MM-yyyy text, and the resulting julian number goes into the
        ' header after "$h=".
        julienDuJour = ClassDSADate.DateToJulien(VB.Format(Date.Today, "dd-MM-yyyy"))


        mesAssemblies = New AssemblyInfo
        ' Only the first dot-separated part of the assembly version is kept, in parentheses at the
        ' end of the file name.
        numeroVersionDorvaVex = "(" & Module1.Extraire(mesAssemblies.Version, ".", 1) & ")"

        heureDuJour = Replace(Extraire(Date.Now.ToString, " ", 2), ":", "")

        ' The name combines herd, yyyy-MM-dd date and the time text without colons; AppendText
        ' adds to an existing file of the same name instead of replacing it.
        sw = File.AppendText("C:\DorvaVex\Synchro\" & "Synchro_OUT_" & Replace(LeTroup.Substring(1), ".dsa", "") & "_" & Replace(VB.Format(Date.Today, "yyyy-MM-dd"), ":", "") & "_" & heureDuJour & numeroVersionDorvaVex & ".txt")

        ' Every export starts with three header lines (date, time and julian day; registration
        ' key; herd name) and, once every table is exported, ends with FIN and a dashed line.
        sw.WriteLine("DSA-SYNCHRO DATE DU FICHIER: " & VB.Format(Date.Today, "yyyy-MM-dd") & " " & heureDuJour & " $h=" & julienDuJour)
        sw.WriteLine("^va(cle)=" & Module1.CleEnregistrement)
        sw.WriteLine("^va=" & Replace(LeTroup.Substring(1), ".dsa", ""))

        ' All four tables share one Try: the first failing query or row stops the remaining tables
        ' and the error is logged; the trailer is written only when every table was exported, and
        ' Finally closes the connection and the file.
        Try
            connSynchro.Open()
            'TABLE RESERVOIR
            requete = "SELECT * FROM(Reservoir) order by dater"
            commande = New OleDb.OleDbCommand(requete, connSynchro)
            lecteur = commande.ExecuteReader

            While lecteur.Read()


                ' Reservoir rows use -11 before the key, write column 6 before column 5, and turn
                ' commas in the values into periods, so "3,5" is written "3.5".
                sw.WriteLine("^va(-11," & lecteur.Item(0) & ")=" & Replace(lecteur.Item(1) & "\" & lecteur.Item(2) & "\" & lecteur.Item(3) & "\" & lecteur.Item(4) & "\" & lecteur.Item(6) & "\" & lecteur.Item(5) & "\" & lecteur.Item(7) & "\" & lecteur.Item(8), ",", "."))

            End While

            lecteur.Close()
            lecteur = Nothing
            commande = Nothing

            'TABLE ANIMAL
            requete = "SELECT * FROM(animal) "
            commande = New OleDb.OleDbCommand(requete, connSynchro)
            lecteur = commande.ExecuteReader

            While lecteur.Read()

                'DSAFICHE
                sw.WriteLine("^va(" & lecteur.Item(0) & ")=" & lecteur.Item(1) & "\" & lecteur.Item(2) & "\" & lecteur.Item(3) & "\" & lecteur.Item(4) & "\" & lecteur.Item(5) & "\" & lecteur.Item(6) & "\" & lecteur.Item(7) & "\" & lecteur.Item(8) & "\" & lecteur.Item(9) & "\" & lecteur.Item(10) & "\" & lecteur.Item(11) & "\" & lecteur.Item(12) & "\" & lecteur.Item(13) & "\" & lecteur.Item(14))

            End While

            lecteur.Close()
            lecteur = Nothing
            commande = Nothing


            'TABLE EVENEMENT
            requete = "SELECT * FROM(Evenement) order by ranid,datee,eve"
            commande = New OleDb.OleDbCommand(requete, connSynchro)
            lecteur = commande.ExecuteReader

            While lecteur.Read()

                ' The event key holds item 0, item 1 and a quoted item 2, with item 3 as value;
                ' the sort keeps each animal's events together in date order.
                sw.WriteLine("^va(" & lecteur.Item(0) & "," & lecteur.Item(1) & ",""" & lecteur.Item(2) & """)=" & lecteur.Item(3) & "")

            End While

            lecteur.Close()
            lecteur = Nothing
            commande = Nothing


            requete = "SELECT * FROM(Production) order by ranid,datep"
            commande = New OleDb.OleDbCommand(requete, connSynchro)
            lecteur = commande.ExecuteReader

            While lecteur.Read()

                ' Production rows put -10 between animal and date, write column 7 before column 6,
                ' and convert commas to periods like the Reservoir rows.
                sw.WriteLine("^va(" & lecteur.Item(0) & ",-10," & lecteur.Item(1) & ")=" & Replace(lecteur.Item(2) & "\" & lecteur.Item(3) & "\" & lecteur.Item(4) & "\" & lecteur.Item(5) & "\" & lecteur.Item(7) & "\" & lecteur.Item(6) & "\" & lecteur.Item(8) & "\" & lecteur.Item(9), ",", "."))

            End While

            lecteur.Close()
            lecteur = Nothing
            commande = Nothing

            sw.WriteLine("FIN")
            sw.WriteLine("--------------------------------------")
        Catch ex As Exception
            'On journalise l'erreur et On Continue, sans FIN
            Call ClasseDSA.Outils.ErrorLOG("Production du fichier de synchronisation. " & ex.Message & " " & ex.Source)
        Finally
            connSynchro.Close()
            sw.Close()
        End Try


        ' The independent tables are exported after every synchronisation file, even when the Try
        ' above caught an error.
        ProduireFichierTableIndependantes()

    End Sub

    Public Sub ProduireFichierTableIndependantes()


        Dim connSynchro As OleDb.OleDbConnection
        Dim requete As String
        Dim commande As OleDb.OleDbCommand
        Dim lecteur As OleDb.OleDbDataReader
        Dim heureDuJour As String
        Dim julienDuJour As Integer
        Dim mesAssemblies As AssemblyInfo
        Dim numeroVersionDorvaVex As String
        Dim sw As StreamWriter
        Dim fichierBAK As IO.FileInfo
        Dim erreurExport As Boolean = False

        'Si la Table Medic et Taureaux n'existe pas dans la BD DSA on sort.
        If Not ClassMedic.TableEXISTE Or Not ClassTaureaux.TableEXISTE Then
            Exit Sub
        End If

        'Si le Repertoire n'existe pas ON LE CREE
        If Not Directory.Exists("C:\DorvaVex\Synchro\") Then
            Directory.CreateDirectory("C:\DorvaVex\Synchro\")
        End If


        'Trouver la date julienne
        connSynchro = ClassDSAConnextion.ConnectToTroupeau
        julienDuJour = ClassDSADate.DateToJulien(VB.Format(Date.Today, "dd-MM-yyyy"))

        mesAssemblies = New AssemblyInfo
        numeroVersionDorvaVex = "(" & Module1.Extraire(mesAssemblies.Version, ".", 1) & ")"

        heureDuJour = Replace(Extraire(Date.Now.ToString, " ", 2), ":", "")

        ' CreateText replaces the previous export, so each herd has a single current file of
        ' independent tables.
        sw = File.CreateText("C:\DorvaVex\Synchro\" & "TablesIndependantes_" & Replace(LeTroup.Substring(1), ".dsa", "") & ".txt")

        sw.WriteLine("DSA-SYNCHRO DATE DU FICHIER: " & VB.Format(Date.Today, "yyyy-MM-dd") & " " & heureDuJour & " $h=" & julienDuJour)
        sw.WriteLine("^va(cle)=" & Module1.CleEnregistrement)
        sw.WriteLine("^va=" & Replace(LeTroup.Substring(1), ".dsa", ""))

        'TAUREAUX
        Try
            connSynchro.Open()
            requete = "SELECT * FROM Taureaux order by ind"
            commande = New OleDb.OleDbCommand(requete, connSynchro)
            lecteur = commande.ExecuteReader

            While lecteur.Read()

                ' Each row becomes a complete INSERT statement that ReintegrerTableIndependantes
                ' runs later; ind is written bare as a number and the other fields in double
                ' quotes escaped by TexteSQL.
                sw.WriteLine(("INSERT INTO Taureaux ( [ind], [ID], [Desc], Flag ) VALUES (" & lecteur.Item(0) & ",""" & TexteSQL(lecteur.Item(1)) & """,""" & TexteSQL(lecteur.Item(2)) & """,""" & TexteSQL(lecteur.Item(3)) & """)"))

            End While
            lecteur.Close()

        Catch ex As Exception
            If lecteur IsNot Nothing Then lecteur.Close()
            erreurExport = True
            Call ClasseDSA.Outils.ErrorLOG("Production des Tables Independantes. " & ex.Message & " " & ex.Source)
        End Try


        'MEDIC
        Try
            requete = "SELECT * FROM Medic order by ind"
            commande = New OleDb.OleDbCommand(requete, connSynchro)
            lecteur = commande.ExecuteReader

            While lecteur.Read()

                sw.WriteLine(("INSERT INTO Medic ( [ind], [Index], [Desc], Flag ) VALUES (" & lecteur.Item(0) & ",""" & TexteSQL(lecteur.Item(1)) & """,""" & TexteSQL(lecteur.Item(2)) & """,""" & TexteSQL(lecteur.Item(3)) & """)"))

            End While
            lecteur.Close()

        Catch ex As Exception
            If lecteur IsNot Nothing Then lecteur.Close()
            erreurExport = True
            Call ClasseDSA.Outils.ErrorLOG("Production des Tables Independantes. " & ex.Message & " " & ex.Source)
        End Try

        'PROTOCOLE
        Try
            requete = "SELECT * FROM Protocole order by ind"
            commande = New OleDb.OleDbCommand(requete, connSynchro)
            lecteur = commande.ExecuteReader

            While lecteur.Read()

                ' Protocole rows carry four quoted text fields, matching the four-field pattern in
                ' EstInsertionValide.
                sw.WriteLine(("INSERT INTO Protocole ( [ind], [Nom], [Description],[Protocole] , Flag ) VALUES (" & lecteur.Item(0) & ",""" & TexteSQL(lecteur.Item(1)) & """,""" & TexteSQL(lecteur.Item(2)) & """,""" & TexteSQL(lecteur.Item(3)) & """,""" & TexteSQL(lecteur.Item(4)) & """)"))

            End While
            lecteur.Close()

        Catch ex As Exception
            If lecteur IsNot Nothing Then lecteur.Close()
            erreurExport = True
            Call ClasseDSA.Outils.ErrorLOG("Production des Tables Independantes. " & ex.Message & " " & ex.Source)
        End Try


        lecteur = Nothing
        commande = Nothing

        connSynchro.Close()
        sw.WriteLine("FIN")
        sw.WriteLine("--------------------------------------")
        sw.Close()

        'DANS LE REPERTOIR ON DOIT AVOIR UN NOUVEAU BACKUP DES TABLE INDEPENDANTES on VA DONC LE COPIER.
        fichierBAK = New IO.FileInfo("C:\DorvaVex\Synchro\" & "TablesIndependantes_" & Replace(LeTroup.Substring(1), ".dsa", "") & ".txt")
        ' After an error the previous export is put back from its .bak copy, which is kept.
        If erreurExport Then
            Dim copieBAK As String = "C:\DorvaVex\Synchro\" & "TablesIndependantes_" & Replace(LeTroup.Substring(1), ".dsa", "") & ".bak"
            If File.Exists(copieBAK) Then File.Copy(copieBAK, Path.ChangeExtension(copieBAK, ".txt"), True)
            Exit Sub
        End If
        ' A .bak copy of the fresh export is kept beside it and overwritten on each successful run.
        fichierBAK.CopyTo("C:\DorvaVex\Synchro\" & "TablesIndependantes_" & Replace(LeTroup.Substring(1), ".dsa", "") & ".bak", True)

    End Sub

    ''' <summary>
    ''' Refills the tables from the export file of the herd named by the parameter, not from
    ''' LeTroup.
    ''' </summary>
    Public Sub ReintegrerTableIndependantes(ByVal nomFichiertroupeau As String)


        Dim lecteur As StreamReader
        Dim commande As OleDb.OleDbCommand
        Dim ligneLue As String
        Dim connSynchro As OleDb.OleDbConnection


        'On VA TOUT EFFACER
        'Si la Table Medic et Taureaux n'existe pas dans la BD DSA on sort.
        If Not ClassMedic.TableEXISTE Or Not ClassTaureaux.TableEXISTE Then
            Exit Sub
        End If

        ' The file is checked before anything is deleted, so a missing file leaves the tables
        ' untouched.
        If Not File.Exists("C:\DorvaVex\Synchro\" & "TablesIndependantes_" & Replace(nomFichiertroupeau.Substring(1), ".dsa", "") & ".txt") Then
            MsgBox("Impossible de réintégrer les tables indépendantes car le fichier : TablesIndependantes_" & Replace(nomFichiertroupeau.Substring(1), ".dsa", "") & ".txt" & " n'est pas présent sur le disque.")
            Exit Sub
        End If


        'ON VA LIRE LE FICHIER 
        lecteur = New StreamReader("C:\DorvaVex\Synchro\" & "TablesIndependantes_" & Replace(nomFichiertroupeau.Substring(1), ".dsa", "") & ".txt")

        commande = New OleDb.OleDbCommand


        'ON VA REINTEGRER POUR RECUPERER LA DOUBLE
        connSynchro = ClassDSAConnextion.ConnectToTroupeau
        commande.Connection = connSynchro

        Try
            connSynchro.Open()
            ' Emptying and refilling run in one transaction: a line that fails leaves both tables
            ' as they were, as closing the connection uncommitted rolls the transaction back.
            commande.Transaction = connSynchro.BeginTransaction()
            'On efface
            commande.CommandText = "DELETE * FROM Taureaux"
            commande.ExecuteNonQuery()
            commande.CommandText = "DELETE * FROM Medic"
            commande.ExecuteNonQuery()

            ligneLue = lecteur.ReadLine()
            While ligneLue IsNot Nothing

                'COMMANDE 
                If InStr(ligneLue, "INSERT INTO") > 0 Then
                    ' A line that does not exactly match an expected INSERT shape raises
                    ' FormatException, which the Catch logs with that line; nothing of the
                    ' restore is kept.
                    If Not EstInsertionValide(ligneLue) Then
                        Throw New FormatException("Ligne d'insertion invalide.")
                    End If
                    commande.CommandText = ligneLue
                    commande.ExecuteNonQuery()
                End If

                ligneLue = lecteur.ReadLine()
            End While
            commande.Transaction.Commit()

        Catch Fichiers As Exception
            Call ClasseDSA.Outils.ErrorLOG("Reintegration des Tables Independantes. " & Fichiers.Message & " " & Fichiers.Source & " " & " SQL:" & ligneLue)
            Exit Sub
        Finally
            lecteur.Close()
            connSynchro.Close()
        End Try

    End Sub

    ''' <summary>
    ''' "" &amp; valeur turns Nothing into an empty string, and each double quote is doubled, so
    ''' ab"c becomes ab""c inside the quoted SQL literal.
    ''' </summary>
    Private Function TexteSQL(ByVal valeur As Object) As String
        Return Replace("" & valeur, """", """""")
    End Function

    Private Function EstInsertionValide(ByVal ligne As String) As Boolean
        ' One quoted field after a comma, made of non-quote characters or doubled quotes: ,"ab""c"
        ' matches, while ,"ab"c" fails because the lone quote ends the field and c cannot follow
        ' it.
        Dim texte As String = ",""(?:[^""]|"""")*"""
        ' Anchored with ^ and $, so the whole line must be one INSERT in the exact column order
        ' written by ProduireFichierTableIndependantes; ind must be an optionally negative
        ' integer, so a row with an empty ind ("VALUES (,") is rejected.
        Return Regex.IsMatch(ligne, "^INSERT INTO Taureaux \( \[ind\], \[ID\], \[Desc\], Flag \) VALUES \(-?\d+" & texte & texte & texte & "\)$") _
            OrElse Regex.IsMatch(ligne, "^INSERT INTO Medic \( \[ind\], \[Index\], \[Desc\], Flag \) VALUES \(-?\d+" & texte & texte & texte & "\)$") _
            OrElse Regex.IsMatch(ligne, "^INSERT INTO Protocole \( \[ind\], \[Nom\], \[Description\],\[Protocole\] , Flag \) VALUES \(-?\d+" & texte & texte & texte & texte & "\)$")
    End Function

    Public Sub EnregistreDANSINI(ByVal section As String, ByVal cle As String, ByVal valeur As String)
        ' Each call opens the fixed DSALP.ini file and writes the value under the given section
        ' and key.
        Dim sfich As New Org.Mentalis.Files.IniReader("C:\DorvaVex\DSALP.ini")
        sfich.Section = section

        sfich.Write(section, cle, valeur)

    End Sub

    Public Function LireDANSINI(ByVal section As String, ByVal cle As String) As String
        Dim sfich As New Org.Mentalis.Files.IniReader("C:\DorvaVex\DSALP.ini")
        Dim Valeur As String
        sfich.Section = section

        ' Reads the key from the section set just above.
        Valeur = sfich.ReadString(cle)

        Return Valeur


    End Function



End Module
