''' <summary>
''' Shared state for the whole program: module-level fields are global, so forms and the event
''' routines below read the current herd, the selections and the settings from here.
''' </summary>
Module Module1
    ''' <summary>
    ''' Created by start() from the fixed database folder and the current LeTroup, so start() must
    ''' run after LeTroup has been set.
    ''' </summary>
    Public cDSA As ClasseDSA.DSA
    ''' <summary>
    ''' Herd file name. Main fills it from the first command-line argument when that argument points
    ''' to a file in the database folder other than Globals.dsa; otherwise it stays empty.
    ''' CreateMyStatusBar shows it in the first panel.
    ''' </summary>
    Public LeTroup As String = ""
    Public LePath As String = ""
    ''' <summary>
    ''' Set by FormOuvrir when the herd is chosen, with LePath; no code reads it.
    ''' </summary>
    Public PassWord As String
    ''' <summary>
    ''' Folder of the herd files, where the herd chart (DsaGraphProd1) reads its data.
    ''' </summary>
    Public CheminDuDossierDelaProduction As String = "C:\DorvaVex\DB\"
    Public cTrou As ClasseDSA.InfoTroupeau
    Public cSelec As ClasseDSA.Selecteurs
    Public ClassAnimal As New ClasseDSA.ANIMAL
    Public ClassTaureaux As New ClasseDSA.Taureaux
    Public ClassMedic As New ClasseDSA.Medic
    Public ClassProtocole As New ClasseDSA.Protocole
    Public ClassDSADate As New ClasseDSA.DSADate
    Public ClassDSAConnextion As New ClasseDSA.DSAConnexion
    Public DGTaureaux As ClassGrilleTaureaux
    Public DGMedic As ClassGrilleMEDIC
    Public DGProtocole As ClassGrilleProtocol
    Public ClassOutils As ClasseDSA.Outils
    Public NomFichierAide As String = "C:\DorvaVex\aide\aide.chm"
    Public Barre As Boolean = False
    Public nomInven As String = "Inven"
    Public tmp As String
    ''' <summary>
    ''' Holds up to 30 macro lines (indices 0 to 29), filled by LoaderLesMacrosVituel from the text
    ''' before the first tab of each line.
    ''' </summary>
    Public Macro(30) As String
    ''' <summary>
    ''' When this holds the text "True", ValidNoTaureau accepts every bull number without checking
    ''' it.
    ''' </summary>
    Public ValidPasTaureaux As String
    ''' <summary>
    ''' Registration key read from the current-user registry; Main reads it again after the key
    ''' dialog runs, since the dialog may store a new one.
    ''' </summary>
    Public CleEnregistrement As String
    Public TypeVersion As String
    Public PointRegie As String
    Public SelectionListe As String
    Public EveEnEvidance As String
    ''' <summary>
    ''' Event code whose value DernierXXX pulls from the latest matching event info; an empty value
    ''' turns that lookup off.
    ''' </summary>
    Public CodeS_enEvidence As String
    Public ATQ4 As String = "4"
    Public cool As Color
    Public cool2 As Color
    ''' <summary>
    ''' Day numbers compared by VersionEvaluation; a zero installation day is treated as a broken
    ''' installation and ends the program.
    ''' </summary>
    Public DateDuJourEnJuline As Integer
    Public DateInstallation As Integer
    Public RefaireCalculRAPP As Boolean = True
    Public NVASTE_EnEvidance As Boolean = True
    ''' <summary>
    ''' Main runs the registration-key checks only while this is False.
    ''' </summary>
    Public FlagEvaluation As Boolean = False
    Public afficheFiltre As Boolean = True
    Public FaireLaReintegrationDesTablesIndependantes As Boolean = False
    Public FinDeLoader As Boolean = False
    Public lePrintDialog As New PrintDialog
    Public indexIDRoulette As Integer
    Public LOV As New ClassListeDeChoix
    Public DGRegie As ClassGrilleRegie
    Public FlagRAPPaffiche As Boolean = True
    Public indActiv As String
    Public IDIndex As String
    Public EcranActive As TypeEcranActive = TypeEcranActive.Regie_Roulette
    Public unevie As ClassVie

    Public Enum TypeEcranActive As Integer
        Regie_Roulette = 0
        Regie_Grille = 1
        Dossier_Sante = 2
        Dossier_Production = 3
        Dossier_General = 4
        Graphique = 5
        Inventaire = 6
        Recherche = 7
        Rapport = 8
        Web = 9
    End Enum

    ''' <summary>
    ''' Builds the shared database, selector and herd-info objects. It passes LeTroup to the
    ''' database object, so it must be called after Main has picked the herd file.
    ''' </summary>
    Public Function start() As Object
        cDSA = New ClasseDSA.DSA("C:\DorvaVex\DB\", LeTroup)
        cSelec = New ClasseDSA.Selecteurs
        cTrou = New ClasseDSA.InfoTroupeau
    End Function

    ''' <summary>
    ''' Counts whole days from the fixed base date to uneDate through TimeSpan.Days: the day after
    ''' the base gives 1, and dates before the base give negative numbers. getDate is its inverse.
    ''' </summary>
    Public Function getDateCache(ByRef uneDate As Date) As Integer
        Dim dateBase As Date
        Dim ecart As TimeSpan
        dateBase = New Date(1840, 12, 31)
        ecart = uneDate.Subtract(dateBase)
        Return ecart.Days
    End Function

    ''' <summary>
    ''' Inverse of getDateCache: adds the day count to the same base date, so
    ''' getDate(getDateCache(d)) returns d for any date without a time part.
    ''' </summary>
    Public Function getDate(ByVal uneDateCache As Integer) As Date
        Dim resultat As Object
        Dim dateBase As Date
        dateBase = New Date(1840, 12, 31)
        resultat = dateBase.AddDays(uneDateCache)
        Return CDate(resultat)
    End Function

    <STAThread()> _
    Public Sub Main(ByVal args() As String)
        ' Start-up sequence: mark the program as running in the registry, verify the installation
        ' prefix and the registration key, pick the herd file from the command line, offer file
        ' installation when the database folder has no herd file, then run the main form. OnOff is
        ' set to On here and written back to Off before every End in the key checks.
        EcrireRegistre("Software\\WELRIMEX\\MILEVEX\\", "OnOff", "On")
        Dim CleGeneree As String
        Dim PrefixCle As String = LireRegistre("Software\\WELRIMEX\\MILEVEX\\", "prefix", "").ToString
        ' The prefix must be exactly 11 characters; a missing registry value comes back as the
        ' empty default and fails this test.
        If Len(PrefixCle) <> 11 Then
            MsgBox("DSA Laitier Prodcuteur est mal installé. " & Chr(13) & "Réinstaller le programme en utilisant votre CD d'installation.", MsgBoxStyle.Critical)
            End
        End If
        CleEnregistrement = LireRegistre("Software\\WELRIMEX\\MILEVEX\\", "CLE", "")

        Dim LaCle As FormCle
        LaCle = New FormCle
        ' The expected key is the prefix, a dash, and the text FormCle.TroisLettres returns for
        ' the first three dash-separated parts of the prefix.
        CleGeneree = PrefixCle & "-" & LaCle.TroisLettres(Extraire(PrefixCle, "-", 1), Extraire(PrefixCle, "-", 2), Extraire(PrefixCle, "-", 3))
        ' With no stored key the dialog must run and report LaCleESTOK, or the program ends.
        If CleEnregistrement = "" Then
            LaCle.ShowDialog()
            If LaCle.LaCleESTOK = False Then
                EcrireRegistre("Software\\WELRIMEX\\MILEVEX\\", "OnOff", "Off")
                LaCle.Dispose()
                End
            End If
        End If
        If FlagEvaluation = False Then
            ' A stored key that fails FormCle.Valid gives one retry through the dialog; declining,
            ' or failing again, ends the program.
            If CleEnregistrement <> "" AndAlso LaCle.Valid(CleEnregistrement) = False Then
                If MsgBox("La clé d'enregistrement n'est pas valide." & Chr(13) & "Voulez-vous réessayer?", MsgBoxStyle.YesNo) = vbYes Then
                    LaCle.ShowDialog()
                    If LaCle.LaCleESTOK = False Then
                        EcrireRegistre("Software\\WELRIMEX\\MILEVEX\\", "OnOff", "Off")
                        LaCle.Dispose()
                        End
                    End If
                Else
                    EcrireRegistre("Software\\WELRIMEX\\MILEVEX\\", "OnOff", "Off")
                    End
                End If
            End If
            ' Read again because the dialog may have written a new key; the final test needs an
            ' exact match with the generated key, not only a key that FormCle.Valid accepts.
            CleEnregistrement = LireRegistre("Software\\WELRIMEX\\MILEVEX\\", "CLE", "")
            If CleEnregistrement <> CleGeneree Then
                MsgBox("La clé d'enregistrement n'est pas conforme avec votre copie.")
                ' Cleared first so that the dialog's own result alone decides whether start-up
                ' continues.
                LaCle.LaCleESTOK = False
                LaCle.ShowDialog()
                If LaCle.LaCleESTOK = False Then
                    EcrireRegistre("Software\\WELRIMEX\\MILEVEX\\", "OnOff", "Off")
                    LaCle.Dispose()
                    End
                End If
            End If
        End If
        ' Disposed, as before each End: left to Mono's finalizer, its refusal message crashed the end.
        LaCle.Dispose()

        Try
            ' A missing argument throws IndexOutOfRange, which is swallowed, leaving LeTroup
            ' empty. The folder test ignores case because both sides are compared in upper case.
            Dim afic As New System.IO.FileInfo(args(0))
            If Strings.UCase(afic.DirectoryName) = "C:\DORVAVEX\DB" And afic.Name <> "Globals.dsa" Then
                LeTroup = afic.Name
            End If
        Catch ex As Exception
        End Try
        Dim UnDW As System.IO.FileInfo
        Dim UnFich As System.IO.FileInfo

        Dim Dw As New System.IO.DirectoryInfo("C:\DorvaVex\DB\")
        Dim nbFichier As Integer = 0
        ' Only files whose names start with a and end in .dsa count as herd files here; when none
        ' exist, the installation form runs before the main form.
        If System.IO.Directory.Exists("C:\DorvaVex\DB\") Then
            For Each UnFich In Dw.GetFiles("a*.dsa")
                nbFichier += 1
                UnDW = New System.IO.FileInfo(UnFich.FullName)
            Next
        End If
        If nbFichier = 0 Then
            Dim FrmInsFich As New Form_InstalFichier
            FrmInsFich.ShowDialog()
            ' Disposed once closed: under Mono, a message box it showed keeps it as owner, and its
            ' finalizer, run after the fonts are freed, ends the program.
            FrmInsFich.Dispose()
        End If
        System.Windows.Forms.Application.Run(New Form1)
    End Sub

    ''' <summary>
    ''' Opens a document or a web address in the program the system gives it, as Process.Start does
    ''' under Windows. Mono 6.8's shell opens no document, so under Mono the desktop's opener,
    ''' xdg-open, gets it, a file by its real path.
    ''' </summary>
    Sub OuvrirDansSonProgramme(ByVal cible As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            If IO.File.Exists(cible) Then cible = IO.Path.GetFullPath(cible).Replace("\", "/")
            System.Diagnostics.Process.Start("xdg-open", """" & cible & """")
        Else
            System.Diagnostics.Process.Start(cible)
        End If
    End Sub

    ''' <summary>
    ''' Reads a value under HKEY_CURRENT_USER. When the key itself is absent, it creates the key and
    ''' stores DEFAUT there, so the next read finds that value. When the key exists but the value
    ''' does not, GetValue returns DEFAUT without writing it.
    ''' </summary>
    Function LireRegistre(ByVal CHEMIN As String, ByVal CLE As String, ByVal DEFAUT As Object) As Object
        Dim resultat As Object
        Dim BD As Microsoft.Win32.RegistryKey

        BD = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CHEMIN, False)

        If Not BD Is Nothing Then
            resultat = BD.GetValue(CLE, DEFAUT)
            BD.Close()
        Else
            EcrireRegistre(CHEMIN, CLE, DEFAUT)
            resultat = DEFAUT
        End If
        Return resultat
    End Function

    ''' <summary>
    ''' Opens the key for writing and creates it when it is missing; SetValue picks the registry
    ''' value type from the .NET type of VALUE.
    ''' </summary>
    Sub EcrireRegistre(ByVal CHEMIN As String, ByVal CLE As String, ByVal VALUE As Object)
        Dim BD As Microsoft.Win32.RegistryKey

        BD = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CHEMIN, True)

        If BD Is Nothing Then
            BD = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(CHEMIN)
        End If
        If Not BD Is Nothing Then
            BD.SetValue(CLE, VALUE)
            BD.Close()
        End If
    End Sub
    ''' <summary>
    ''' True when no Animal row has this Numero. Single quotes are doubled so the number can sit
    ''' inside the SQL literal, and FetchUneLigne returns empty text when no row matches.
    ''' </summary>
    Function ValidUniciteNumero(ByVal Num As String) As Boolean
        ValidUniciteNumero = False
        Dim req As String = "SELECT numero FROM Animal WHERE Numero='" & Replace(Num, "'", "''") & "' "
        ValidUniciteNumero = Module1.FetchUneLigne(req) = ""
    End Function

    ''' <summary>
    ''' The evaluation stays allowed for 90 days after DateInstallation. For example, an
    ''' installation on day 40000 is valid through day 40090 and fails from 40091. An installation
    ''' day of 0 shows the installation error and ends the program.
    ''' </summary>
    Function VersionEvaluation() As Object
        VersionEvaluation = True
        If Module1.DateInstallation = 0 Then
            VersionEvaluation = False
            MsgBox("DSA Laitier Prodcuteur est mal installé. " & Chr(13) & "Réinstaller le programme en utilisant votre CD d'installation.", MsgBoxStyle.Critical)
            End
        End If
        If Module1.DateDuJourEnJuline > Module1.DateInstallation + 90 Then
            MsgBox("La période d'évaluation est terminée. " & Chr(13) & "Pour continuer à utiliser le programme procurez-vous une clé d'enregistrement.", MsgBoxStyle.Critical)
            VersionEvaluation = False
        End If
    End Function

    ''' <summary>
    ''' Converts dd-MM-yyyy text into the program's day number, reading the day, month and year at
    ''' the fixed positions 0, 3 and 6. A part that fails conversion, a year outside 1949 to 2099, a
    ''' month outside 1 to 12 or a day past the month's length makes it return the text "A" instead
    ''' of a number.
    ''' </summary>
    Function LocalDateToJulien(ByVal sdate As String) As String
        Dim rr As Integer
        Try
            rr = sdate.Substring(6, 4)
        Catch
            rr = 0
        End Try
        If rr < 1949 Or rr > 2099 Then GoTo erreur
        Dim mm As Integer
        Try
            mm = sdate.Substring(3, 2)
        Catch
            mm = 0
        End Try

        If mm < 1 Or mm > 12 Then GoTo erreur
        Dim LW, X As Integer
        Try
            X = sdate.Substring(0, 2)
        Catch
            X = 0
        End Try

        If X < 1 Or X > 31 Then GoTo erreur
        Dim Z As Double
        ' A whole result means the year is a multiple of four years after 1948, which the code
        ' treats as a leap year. Example: year offset 4 gives Z = 1461; day 15 of month 3 adds the
        ' leap-table offset 60, so the result is 39080 + 1461 + 60 + 15 = 40616.
        Z = (rr - 1948) * 365.25
        If Z = Math.Floor(Z) Then
            LW = Extraire("31,29,31,30,31,30,31,31,30,31,30,31", ",", mm)
            If X > LW Then GoTo erreur
            mm = Extraire("0,31,60,91,121,152,182,213,244,274,305,335", ",", mm)
        Else
            LW = Extraire("31,28,31,30,31,30,31,31,30,31,30,31", ",", mm)
            If X > LW Then GoTo erreur
            mm = Extraire("0,31,59,90,120,151,181,212,243,273,304,334", ",", mm)
            ' In other years Z has a fraction of .25, .5 or .75, and adding one before the floor
            ' counts the leap day already passed. Example: offset 5 gives 1826.25, then 1827.25,
            ' floored to 1827; day 15 of month 3 then yields 39080 + 1827 + 59 + 15 = 40981,
            ' exactly 365 more than the same day a year earlier.
            Z += 1
        End If
        Return 39080 + Math.Floor(Z) + mm + X
erreur:
        Return "A"
    End Function

    Function SetFromatDate(ByVal sender As Object, _
                           ByVal Selstart As Short, _
                           ByVal car As Char, _
                           ByVal LaDate As String) As Object


        ' Overtypes one character into a dd-MM-yyyy mask at the caret. Positions 2 and 5 hold
        ' dashes, so the caret skips them. Example: Selstart 2 becomes 3, the character at index 3
        ' is replaced, and 4 is returned as the new caret. From position 10 on, the text is left
        ' unchanged. sender is late-bound and must expose SelectionLength and Text.
        sender.SelectionLength = 0
        Dim mdata As String = LaDate
        If Selstart < 10 Then
            If Selstart = 2 Or Selstart = 5 Then Selstart += 1
            mdata = Microsoft.VisualBasic.Left(LaDate, Selstart) & car & Microsoft.VisualBasic.Mid(LaDate, Selstart + 2)
            Selstart += 1
        End If

        sender.text = mdata
        Return Selstart
    End Function

    ''' <summary>
    ''' These wrappers have no declared return type, so they return Object holding the Strings
    ''' result.
    ''' </summary>
    Function Lcase(ByVal str As String)
        Return Strings.LCase(str)
    End Function
    Function Ucase(ByVal str As String)
        Return Strings.UCase(str)
    End Function

    Function ESTNumerique(ByVal var As String) As Boolean
        ' True when the text survives the implicit conversion to Integer, which follows CInt:
        ' decimals are rounded rather than rejected, while empty text, letters or values outside
        ' the Integer range fail.
        Dim ressult As Boolean = True
        Try
            Dim rr As Integer = var
        Catch ex As Exception
            ressult = False
        End Try
        Return ressult
    End Function

    Function Extraire(ByVal str As String, ByVal SousStr As String, ByVal ind As Integer, ByVal confirm As Boolean) As Object
        ' With confirm True, text that does not contain the separator gives an empty result
        ' instead of the whole text as piece 1.
        If confirm = True Then
            If InStr(str, SousStr) = 0 Then
                Return ""
            End If
        End If
        Return Extraire(str, SousStr, ind)
    End Function

    ''' <summary>
    ''' Returns the ind-th piece (1-based) of str cut at SousStr, or an empty string when ind is out
    ''' of range. The separator is appended first, so a trailing separator in the input is harmless:
    ''' Extraire("GST\CHAL\", "\", 2) gives "CHAL" and piece 3 gives "". Callers use an empty piece
    ''' to end their loops.
    ''' </summary>
    Function Extraire(ByVal str As String, ByVal SousStr As String, ByVal ind As Integer) As Object
        Dim f As Integer
        str = str & SousStr
        If Len(SousStr) = 1 Then 'Si on extrait par rapport à un seul CARACTERE
            Dim uneChaine As String
            Dim car As Char
            Dim resul() As String
            uneChaine = str
            car = SousStr
            Extraire = ""
            ' Split makes the single-character case exact and case-sensitive; an ind of zero, or
            ' one beyond the last piece, throws and becomes an empty string.
            Try
                resul = uneChaine.Split(car)
                Extraire = resul(ind - 1)
            Catch ex As Exception
                Return ""
            End Try
        Else 'Sous Chaine de caracteres 
            ' Multi-character separators are found with case-insensitive InStr. Pos1 records, for
            ' each match, the 1-based position of its last character, which as a 0-based index is
            ' where the next piece starts. Example: "AMESS|B" with "MESS|" becomes "AMESS|BMESS|";
            ' pieces 1 and 2 are "A" and "B", and piece 3 is empty.
            Dim Pos1(100) As Integer
            Dim Pos2(100) As Integer
            Dim VrP2(100) As Integer
            Dim PosI As Integer
            f = 0
            Pos1(1) = InStr(str, SousStr, CompareMethod.Text) + (Len(SousStr) - 1)
            f = 1
            Do While Pos1(f) > 0
                f += 1
                'Sous chéne signifie que ne commence pas à 1 pour ne pas atterir dans la boucle infinie
                'elle signifie également qu'on ne prends pas encompte les dernier caracteres 
                'si le substr est plus loin que Posz-1, alors c'est que vraiment il y à une nouvelle chaine
                'sinon, ná pas d'interet puisque encore les memes caractéres, on continu notre recherche
                PosI = InStr((Pos1(f - 1)), str, SousStr, CompareMethod.Text) + (Len(SousStr) - 1)
                ' InStr gives 0 when nothing more is found, which is no longer 0 after adding
                ' Len-1. The test below rejects that value, leaving Pos1(f) at 0 so the loop
                ' stops.
                If PosI = 0 Then Exit Do
                If PosI > Len(SousStr) - 1 Then
                    Pos1(f) = PosI
                End If
            Loop
            'pour le dernier il n'y a pas de point-virgule
            Pos1(f) = Len(str)

            VrP2(0) = 0
            Pos2(0) = 0
            Dim c3 As Integer
            ' VrP2 holds each piece's 0-based start and Pos2 a bound from which the Substring
            ' length is Pos2 - VrP2 - 1. The final piece, after the appended separator, always
            ' comes out empty.
            For c3 = 0 To f - 1
                VrP2(c3) = Pos1(c3)
                Pos2(c3) = (Pos1(c3 + 1)) - (Len(SousStr) - 1)
                If c3 = f - 1 Then Pos2(c3) = Len(str) + 1
            Next c3

            Extraire = ""
            If ind <= f Then
                Try
                    Extraire = str.Substring(VrP2(ind - 1), Pos2(ind - 1) - VrP2(ind - 1) - 1)
                Catch ex As Exception
                    Return ""
                End Try
            End If
        End If
    End Function

    Function SExtraire(ByVal str As String, ByVal SousStr As String, ByVal ind As Short) As Object
        Dim comp, Posort, Posi(31) As Integer
        Dim deb As String = str

        Posi(0) = 1
        comp = 1
        Do
            deb = deb.Substring(Posi(comp - 1) - 1)
            Posort = Len(str) - Len(deb) + InStr(deb, SousStr, CompareMethod.Text)
            Posi(comp) = Posort + 1
            If Posi(comp) = 1 Then Exit Do
            comp += 1
        Loop While comp <= 30
        Try
            SExtraire = deb.Substring(Posi(ind))
        Catch ex As Exception
            ' A piece that cannot be taken gives the literal text "null", not an empty string, so
            ' callers must test for that word.
            SExtraire = "null"
        End Try

    End Function

    ''' <summary>
    ''' Appends one line to the debug log, creating the file when it does not exist; the file is
    ''' opened and closed on each call.
    ''' </summary>
    Sub DbugLOG(ByVal messageERR As String)
        Dim sw As System.IO.StreamWriter
        sw = System.IO.File.AppendText("C:\DorvaVex\DbugLOG.txt")
        sw.WriteLine(messageERR)
        sw.Close()
    End Sub
    ''' <summary>
    ''' Writes to the same log, with the four values joined by tabs on one line.
    ''' </summary>
    Sub DbugLOG(ByVal messageERR1 As String, _
               ByVal messageERR2 As String, _
               ByVal messageERR3 As String, _
               ByVal messageERR4 As String)
        Dim sw As System.IO.StreamWriter
        sw = System.IO.File.AppendText("C:\DorvaVex\DbugLOG.txt")
        sw.WriteLine(messageERR1 & vbTab & messageERR2 & vbTab & messageERR3 & vbTab & messageERR4)
        sw.Close()
    End Sub

    ''' <summary>
    ''' Cleans free text before it is stored in an info field, where | separates a code from its
    ''' value and \ ends an entry. With Efface False, colons and commas are turned into those
    ''' separators, so typed "CODE:value,CODE:value" becomes "CODE|value\CODE|value". With Efface
    ''' True, the separators are removed instead. Quotes, @, ^ and backticks are always dropped, and
    ''' accented letters become plain ones.
    ''' </summary>
    Function SansLesInterdits(ByVal str1 As String, ByVal Efface As Boolean) As String
        If Efface = False Then
            str1 = Replace(str1, ":", "|")
            str1 = Replace(str1, ",", "\")
        End If
        If Efface = True Then
            str1 = Replace(str1, ":", "")
            str1 = Replace(str1, ",", "")
            str1 = Replace(str1, "|", "")
            str1 = Replace(str1, "\", "")
        End If
        str1 = Replace(str1, "@", "")
        str1 = Replace(str1, "^", "")
        str1 = Replace(str1, """", "")
        str1 = Replace(str1, "'", "")
        ' Each Replace is a single pass, so only one space next to a separator is removed: "GEST|
        ' 45 \" becomes "GEST|45\", but two spaces after | leave one.
        str1 = Replace(str1, "\ \", "\")
        str1 = Replace(str1, "| |", "|")
        str1 = Replace(str1, "| ", "|")
        str1 = Replace(str1, " \", "\")
        str1 = Replace(str1, "``", "")
        str1 = Replace(str1, "`", "")
        str1 = Replace(str1, "à", "a")
        str1 = Replace(str1, "â", "a")
        str1 = Replace(str1, "ä", "a")
        str1 = Replace(str1, "é", "e")
        str1 = Replace(str1, "ê", "e")
        str1 = Replace(str1, "ë", "e")
        str1 = Replace(str1, "è", "e")
        str1 = Replace(str1, "ì", "i")
        str1 = Replace(str1, "î", "i")
        str1 = Replace(str1, "ï", "i")
        str1 = Replace(str1, "ò", "o")
        str1 = Replace(str1, "ô", "o")
        str1 = Replace(str1, "ö", "o")
        str1 = Replace(str1, "ù", "u")
        str1 = Replace(str1, "ü", "u")
        str1 = Replace(str1, "û", "u")
        str1 = Replace(str1, "ç", "c")
        str1 = Replace(str1, "À", "A")
        str1 = Replace(str1, "Â", "A")
        str1 = Replace(str1, "Ä", "A")
        str1 = Replace(str1, "É", "E")
        str1 = Replace(str1, "Ê", "E")
        str1 = Replace(str1, "Ë", "E")
        str1 = Replace(str1, "È", "E")
        str1 = Replace(str1, "Ì", "I")
        str1 = Replace(str1, "Î", "I")
        str1 = Replace(str1, "Ï", "I")
        str1 = Replace(str1, "Ò", "O")
        str1 = Replace(str1, "Ô", "O")
        str1 = Replace(str1, "Ö", "O")
        str1 = Replace(str1, "Ù", "U")
        str1 = Replace(str1, "Ü", "U")
        str1 = Replace(str1, "Û", "U")
        str1 = Replace(str1, "Ç", "C")
        Return str1
    End Function


    ''' <summary>
    ''' Runs any SQL on the herd database and returns every field of every row as text, each
    ''' followed by a NUL character, so callers split it with Extraire(..., vbNullChar, n). No rows
    ''' gives an empty result, which is how existence tests work; UPDATE, DELETE and INSERT
    ''' statements are also sent through here. On error it shows the message, logs it and returns an
    ''' empty string.
    ''' </summary>
    Function FetchUneLigne(ByVal requeteSQL As String) As String
        Dim cnx As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        Dim Rd As OleDb.OleDbDataReader
        ' Each call opens and closes its own connection from ConnectToTroupeau.
        cnx = ClassDSAConnextion.ConnectToTroupeau
        cnx.Open()
        Dim result As String
        Dim c As Integer
        Try
            cmd = New OleDb.OleDbCommand(requeteSQL, cnx)
            Rd = cmd.ExecuteReader()
            While Rd.Read
                For c = 0 To Rd.FieldCount - 1
                    result += Rd.Item(c) & vbNullChar
                Next
            End While
            Return result
        Catch ex As Exception
            MsgBox(ex.Message & vbCr & ex.Source & vbCr & requeteSQL, MsgBoxStyle.Critical, "Erreur")
            ClasseDSA.Outils.ErrorLOG(ex.Message & " " & ex.Source & " " & " SQL:" & requeteSQL)
            Return ""
        Finally    'jamais oublier de nettoyer la memoire utilisée
            If Not Rd Is Nothing Then Rd.Close()
            cnx.Close()
            Rd = Nothing
            cmd = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Looks up desc for one code in mcode through a parameter, so quotes in the code need no
    ''' escaping. ExecuteScalar gives Nothing for an unknown code, and as a String that compares
    ''' equal to "".
    ''' </summary>
    Function mcode(ByVal lecode As String) As String
        Dim cnx As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        cnx = ClassDSAConnextion.ConnectToTroupeau
        cnx.Open()
        cmd = New OleDb.OleDbCommand("SELECT desc FROM mcode WHERE (mcode.index = ?);", cnx)
        cmd.Parameters.Add("@index", OleDb.OleDbType.VarWChar).Value = lecode & ""
        mcode = cmd.ExecuteScalar
        cnx.Close()
    End Function
    ''' <summary>
    ''' Same lookup in mmcode. ecverif reads the result as a class of code: empty for a code not in
    ''' the table, "0" for a code attached as detail to another event, and any other value for a
    ''' code stored as its own event row. A value containing \X\ makes this code go into X's info
    ''' instead of its own row.
    ''' </summary>
    Function mmcode(ByVal lecode As String) As String
        Dim cnx As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        cnx = ClassDSAConnextion.ConnectToTroupeau
        cnx.Open()
        cmd = New OleDb.OleDbCommand("SELECT desc FROM mmcode WHERE (mmcode.index = ?);", cnx)
        cmd.Parameters.Add("@index", OleDb.OleDbType.VarWChar).Value = lecode & ""
        mmcode = cmd.ExecuteScalar
        cnx.Close()
    End Function
    ''' <summary>
    ''' Maps an entered code to another code through dict. ecverif uses it for codes missing from
    ''' mmcode, and always for DYST; an empty answer means the code does not exist.
    ''' </summary>
    Function dict(ByVal lecode As String) As String
        Dim cnx As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        cnx = ClassDSAConnextion.ConnectToTroupeau
        cnx.Open()
        cmd = New OleDb.OleDbCommand("SELECT desc FROM dict WHERE (dict.index = ?);", cnx)
        cmd.Parameters.Add("@index", OleDb.OleDbType.VarWChar).Value = lecode & ""
        dict = cmd.ExecuteScalar
        cnx.Close()
    End Function

    ''' <summary>
    ''' Single writer for Evenement rows keyed by animal, day and event code. UPDATE replaces Info,
    ''' INSERT adds a row and DELETE removes one. Any other action, or a DELETE with an empty code,
    ''' builds no SQL and is refused with a message. Returns False on refusal or database error,
    ''' True otherwise.
    ''' </summary>
    Function TableEvenement(ByVal Action As String, ByVal vRanid As String, ByVal vDateE As String, ByVal vEve As String, ByVal vInfo As String) As Boolean
        TableEvenement = True
        Dim SQL As String
        Dim UniteSQL As OleDb.OleDbCommand
        Dim cnx As OleDb.OleDbConnection
        vDateE = vDateE.ToString
        ' Info is normalised to the stored form: it always ends with \ and never starts with one,
        ' so "\GEST|45" becomes "GEST|45\". Empty info stays empty.
        If vInfo <> "" Then
            If vInfo.Substring(Len(vInfo) - 1) <> "\" Then
                vInfo = vInfo & "\"
            End If
            If vInfo.Substring(0, 1) = "\" Then
                vInfo = vInfo.Substring(1)
            End If
        End If
        If Action = "UPDATE" Then
            SQL = "UPDATE Evenement "
            SQL = SQL & "Set info='" & Replace(vInfo, "'", "''") & "' "
            SQL = SQL & " WHERE ((RanID=" & vRanid & ")and(DateE=" & vDateE & ")and(Eve='" & Replace(vEve, "'", "''") & "'))"
        End If
        If Action = "INSERT" Then
            SQL = "INSERT INTO Evenement (RANID,DateE,Eve,Info) "
            SQL = SQL & "Values (" & vRanid & "," & vDateE & ",'" & Replace(vEve, "'", "''") & "','" & Replace(vInfo, "'", "''") & "')"
        End If
        If Action = "DELETE" And vEve <> "" Then
            SQL = "DELETE * FROM Evenement WHERE ((RanID=" & vRanid & ")and(DateE=" & vDateE & ")and(Eve='" & Replace(vEve, "'", "''") & "')) "
        End If

        If SQL = "" Then
            MsgBox("Erreur!! Opération annulée " & Chr(13) & "SQL:" & SQL, MsgBoxStyle.Critical, "Erreur")
            TableEvenement = False
            ClasseDSA.Outils.ErrorLOG("Erreur opération annulée  SQL:" & SQL)
        ElseIf (vDateE = "0" Or CInt(vDateE) > 99990) Then
            MsgBox("Erreur!! Opération annulée " & Chr(13) & "SQL:" & SQL, MsgBoxStyle.Critical, "Erreur")
            TableEvenement = False
            ClasseDSA.Outils.ErrorLOG("Erreur!! Opération annulée   SQL:" & SQL)
        Else
            UniteSQL = New OleDb.OleDbCommand((SQL))
            cnx = ClassDSAConnextion.ConnectToTroupeau
            cnx.Open()
            UniteSQL.Connection = cnx
            Try
                UniteSQL.ExecuteNonQuery()
            Catch ex As OleDb.OleDbException
                MsgBox(ex.Message & Chr(13) & ex.Source & Chr(13) & SQL, MsgBoxStyle.Critical, "Erreur")
                TableEvenement = False
                ClasseDSA.Outils.ErrorLOG(ex.Message & " " & ex.Source & " SQL:" & SQL)
            Finally
                cnx.Close()
            End Try
        End If
    End Function

    ''' <summary>
    ''' Reads the value of one code from an info string laid out as CODE|value\CODE|value\. Example:
    ''' UnDetail("GEST|45\REM|2\", "GEST", 0) returns 45. A missing code or an empty value returns
    ''' ValDefaut. This overload converts the value to Integer on return.
    ''' </summary>
    Function UnDetail(ByVal UneLigne As String, ByVal uncode As String, ByVal ValDefaut As Integer) As Integer
        UnDetail = ValDefaut
        If UneLigne <> "" And uncode <> "" Then
            If InStr(UneLigne, uncode + "|") > 0 Then
                uncode = Extraire(Extraire(UneLigne, uncode + "|", 2), "\", 1)
                If uncode <> "" Then
                    Try
                        Return uncode
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Text overload: the same lookup, with the value returned as written.
    ''' </summary>
    Function UnDetail(ByVal UneLigne As String, ByVal uncode As String, ByVal ValDefaut As String) As String
        UnDetail = ValDefaut
        If UneLigne <> "" And uncode <> "" Then
            If InStr(UneLigne, uncode + "|") > 0 Then
                uncode = Extraire(Extraire(UneLigne, uncode + "|", 2), "\", 1)
                If uncode <> "" Then
                    Return uncode
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Checks that a calving (VELA) or abortion (AVOR) on day dateentre keeps the minimum gaps to
    ''' the animal's other calvings and abortions and to its birth. It returns an empty string when
    ''' the event fits, or a message giving the first day it could be entered. datechange is the
    ''' event's day before editing and is excluded from every search, so an edited event does not
    ''' collide with itself.
    ''' </summary>
    Function ValidIntervalVELA(ByVal dateentre As String, _
                               ByVal dateNais As Integer, _
                               ByVal typeEVE As String, _
                               ByVal vaani As String, _
                               ByVal datechange As Integer) As String

        Dim req As String
        ' One row with three columns: the latest VELA or AVOR before the day (0 when none), then
        ' the earliest VELA after it and the earliest AVOR after it (99999 when none).
        req = "SELECT iif(max(datee)is null,0,max(datee)) as VELAouAVOR_Precedent "
        req &= ",(SELECT  iif(min(datee)is null,99999,min(datee)) as resu "
        req &= "           FROM (Evenement) "
        req &= "           WHERE (ranid=" & vaani & ") and (eve ='VELA') and (datee>" & dateentre & ")"
        req &= "and(datee<>" & dateentre & ") and(datee<>" & datechange & ")) as VELA_Suivant, "
        req &= "(SELECT  iif(min(datee)is null,99999,min(datee)) as resu2 "
        req &= "           FROM (Evenement) "
        req &= "           WHERE (ranid=" & vaani & ") and (eve ='AVOR') and (datee>" & dateentre & ")"
        req &= "and(datee<>" & dateentre & ") and(datee<>" & datechange & ")) as AVOR_Suivant FROM(Evenement) "
        req &= "WHERE (ranid=" & vaani & ") and (eve in ('VELA','AVOR')) and (datee<" & dateentre & ")"
        req &= "and(datee<>" & dateentre & ") and(datee<>" & datechange & ") ; "


        Dim res As String = FetchUneLigne(req)
        Dim DernierVELAOUAVORAvant As Integer = Extraire(res, vbNullChar, 1)
        Dim DernierVELAOUAVORapres As Integer = Extraire(res, vbNullChar, 2)
        ' The third column is the earliest following AVOR, even though it is read into
        ' DernierNAIS.
        Dim DernierNAIS As Integer = Extraire(res, vbNullChar, 3)
        Dim tt As String = ""
        Dim dat As String
        Dim interval As Integer
        ' The VELA checks run only when the animal has another VELA or AVOR. Example: a previous
        ' calving on day 40000 and an entry on 40150 give an interval of 150, under 220, and the
        ' message offers day 40220 converted by JulienToDate.
        If typeEVE = "VELA" And (DernierVELAOUAVORAvant <> 0 Or DernierVELAOUAVORapres <> 99999) Then
            interval = CInt(dateentre) - DernierVELAOUAVORAvant
            If interval < 220 Then
                dat = ClassDsadate.JulienToDate(DernierVELAOUAVORAvant + 220)
                tt = "L'intervalle entre ce vêlage et le vêlage ou l'avortement précédent doit être d'au moins 220 jours." & Chr(13) & _
                "L'intervalle est présentement de " & interval.ToString & " jours. " & Chr(13) & _
                "Vous pouvez l'inscrire à partir du " & dat
                Return tt
            End If
            interval = DernierVELAOUAVORapres - CInt(dateentre)
            If interval < 220 Then
                dat = ClassDsadate.JulienToDate(DernierVELAOUAVORapres - 220)
                tt = "L'intervalle entre ce vêlage et le vêlage suivant doit être d'au moins 220 jours." & Chr(13) & _
                "L'intervalle est présentement de " & interval.ToString & " jours. " & Chr(13) & _
                "Vous pouvez l'inscrire à partir du " & dat

                Return tt
            End If
            ' A following abortion needs a gap of only 20 days.
            interval = DernierNAIS - CInt(dateentre)
            If interval < 20 Then
                dat = ClassDsadate.JulienToDate(DernierNAIS - 20)
                tt = "L'intervalle entre ce vêlage et l'avortement suivant doit être d'au moins 20 jours." & Chr(13) & _
                "L'intervalle est présentement de " & interval.ToString & " jours." & Chr(13) & _
                "Vous pouvez l'inscrire à partir du " & dat
                Return tt
            End If
        End If
        ' A first calving must come at least 600 days after birth; with a birth on day 39000, the
        ' earliest allowed day is 39600.
        If typeEVE = "VELA" And DernierVELAOUAVORAvant = 0 Then
            interval = CInt(dateentre) - dateNais
            If interval < 600 Then
                dat = ClassDsadate.JulienToDate(dateNais + 600)
                tt = "L'intervalle entre ce vêlage et la date de naissance doit être d'au moins 600 jours." & Chr(13) & _
                "L'intervalle est présentement de " & interval.ToString & " jours. " & Chr(13) & _
                "Vous pouvez l'inscrire à partir du " & dat
                Return tt
            End If
        End If
        If typeEVE = "AVOR" Then
            ' An abortion needs 20 days after the previous VELA or AVOR. When none came before,
            ' that day is 0, so the test passes for any real day.
            interval = CInt(dateentre) - DernierVELAOUAVORAvant
            If interval < 20 Then
                dat = ClassDsadate.JulienToDate(DernierVELAOUAVORAvant + 20)
                tt = "L'intervalle entre cet avortement et le vêlage ou l'avortement précédent doit être d'au moins 20 jours." & Chr(13) & _
                "L'intervalle est présentement de " & interval.ToString & " jours. " & Chr(13) & _
                "Vous pouvez l'inscrire à partir du " & dat
                Return tt
            End If
            interval = DernierVELAOUAVORapres - CInt(dateentre)
            If interval < 220 Then
                dat = ClassDsadate.JulienToDate(DernierVELAOUAVORapres - 220)
                tt = "L'intervalle entre cet avortement et le vêlage suivant doit être d'au moins 220 jours." & Chr(13) & _
                "L'intervalle est présentement de " & interval.ToString & " jours. " & Chr(13) & _
                "Vous pouvez l'inscrire à partir du " & dat
                Return tt
            End If
            interval = DernierNAIS - CInt(dateentre)
            If interval < 20 Then
                dat = ClassDsadate.JulienToDate(DernierNAIS - 20)
                tt = "L'intervalle entre cet avortement et l'avortement suivant doit être d'au moins 20 jours." & Chr(13) & _
                "L'intervalle est présentement de " & interval.ToString & " jours.  " & Chr(13) & _
                "Vous pouvez l'inscrire à partir du " & dat
                Return tt
            End If
        End If
        ' A first abortion with nothing before or after it must be at least 400 days after birth.
        ' The message is only built here and is sent by the final Return.
        If typeEVE = "AVOR" And DernierVELAOUAVORAvant = 0 And DernierVELAOUAVORapres = 99999 Then
            interval = CInt(dateentre) - dateNais
            dat = ClassDsadate.JulienToDate(dateNais + 400)

            If interval < 400 Then
                tt = "L'intervalle entre cet avortement et la date de naissance doit être d'au moins 400 jours." & Chr(13) & _
                "L'intervalle est présentement de " & interval.ToString & " jours. " & Chr(13) & _
                "Vous pouvez l'inscrire à partir du " & dat
            End If
        End If
        Return tt
    End Function

    ''' <summary>
    ''' Checks the gap between the birth day dat and X, the animal's earliest VELA or AVOR. A gap
    ''' under 600 days yields the first-calving message; when X is an AVOR, that message is dropped
    ''' and a 400-day rule applies instead. Example: a birth on 39000 and a first abortion on 39450
    ''' pass the abortion rule (450 is at least 400), though the same gap would fail as a calving.
    ''' </summary>
    Function naisx(ByVal X As String, ByVal dat As String, ByVal vaani As String) As String
        Dim tot As Integer = CInt(X)
        Dim interval As Integer
        Dim dateAvortement As String = ""
        Dim tt As String
        Dim d As String
        interval = tot - CInt(dat)
        If interval < 600 Then
            tt = ClassDsadate.JulienToDate(tot - 600)
            dateAvortement = "L'intervalle entre la date de naissance et le premier vêlage doit être d'au moins 600 jours." & Chr(13) & _
            "L'intervalle est présentement de " & interval.ToString & " jours. " & Chr(13) & _
            "Vous pouvez l'inscrire à partir du " & tt
        End If
        d = "SELECT datee "
        d = d & "FROM(evenement) "
        d = d & "WHERE ranid=" & vaani & " and eve='AVOR' and datee=" & X & "; "

        If FetchUneLigne(d) <> "" Then
            dateAvortement = ""
            If interval < 400 Then
                tt = ClassDsadate.JulienToDate(tot - 400)
                dateAvortement = "L'intervalle entre la date de naissance et le premier avortement doit être d'au moins 400 jours." & Chr(13) & _
                "L'intervalle est présentement de " & interval.ToString & " jours. " & Chr(13) & _
                "Vous pouvez l'inscrire à partir du " & tt
                Return dateAvortement
            End If
        End If
        Return dateAvortement
    End Function

    ''' <summary>
    ''' Validates and saves one edit of an animal's events. f is the entered code text, as
    ''' CODE|detail\ entries; dat is the new day; ev and da are the event and day being replaced (ev
    ''' is empty for a new entry). Returns "0" after saving, or "1" followed by a message when a
    ''' rule fails, in which case nothing has been written. Saving deletes the edited row and every
    ''' row on the new day, reinserts them merged, then calls vali when status or calvings may
    ''' change.
    ''' </summary>
    Function ecverif(ByVal f As String, _
               ByVal da As String, _
               ByVal ev As String, _
               ByVal dat As String, _
               ByVal vaani As String) As String
        'au fur et mesure qu'on sauvgarde un evenement de l'animal, on dois s'assurer
        'que ça ne brise pas les autres evenements
        Dim trouvraisEreur(), AutreraisEreur() As String
        ' Parallel arrays: trouvraisEreur(i) holds the i-th event code to store and
        ' AutreraisEreur(i) its info text; index 0 is scratch space.
        ReDim trouvraisEreur(50), AutreraisEreur(50)
        Dim dateJour As Integer
        Dim dateEve, vfil As Integer
        Dim prevEve As String
        Dim mcod As String
        Dim memf, mcodX As String
        Dim jai1VELAouAVOR As Boolean = False
        Dim vmess, vcas As String
        Dim cnx As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        Dim drd As OleDb.OleDbDataReader
        Dim indmess2 As String

        Dim dateDernierAVOR As String
        Dim dateDernierVELA As String
        Dim mv As Integer
        Dim tfil As Integer = 0
        Dim tfilElim As Integer = 0
        Dim dnb, Nais As Integer
        Dim uneEve As String
        Dim elimExiste As Boolean
        Dim cn As ClasseDSA.Animal
        cn = New ClasseDSA.ANIMAL(vaani)
        dateJour = CInt(ClassDSADate.DateToJulien(Format(Today, "dd-MM-yyyy")))
        dnb = 0
        ' For a new entry the replaced day defaults to the new day, so later searches exclude it.
        If ev = "" Then
            da = dat
        End If
        ' NULs and quotes are stripped. vcas is an upper-case, space-free copy used to read the
        ' codes, while f keeps the original detail text.
        If f <> "" Then
            f = Replace(f, Chr(0), "")
            f = Replace(f, "'", "")
            vcas = Replace(f, " ", "").ToUpper
        End If

        'si le champs est vide 
        tfil = 0
        tfilElim = 0
        indmess2 = ""
        ' Empty input means delete: it jumps to the save step with f set to "0", so the edited row
        ' is removed and nothing is inserted. Deleting NAIS is refused.
        If vcas = "" Then
            f = 0
            If ev <> "NAIS" Then GoTo 100
            vmess = "1 " & "On ne peut pas détruire NAIS"
            GoTo 101
        End If
        ' Latest ELIM day, or 0 when there is none. Once an animal is E, only events up to that
        ' day, or ELIM itself, are accepted.
        uneEve = Extraire(FetchUneLigne("SELECT max(datee) FROM evenement WHERE ranid=" & vaani & " and eve='ELIM' "), vbNullChar, 1)

        If uneEve = "" Then
            uneEve = "0"
        End If

        If ev <> "ELIM" And cn.Statut(vaani) = "E" AndAlso CInt(dat) > CInt(uneEve) Then
            vmess = "1 " & "On ne peut pas entrer un événement après l'élimination"
            GoTo 101
        End If
        Nais = cn.Nais(vaani)
        dateEve = 0
        ' Days are compared as numbers: more than 10 days past today is refused, so today 40000
        ' allows up to 40010.
        If CInt(dat) > dateJour + 10 Then
            vmess = "1 " & "Un événement ne peut pas être entré plus de 10 jours dans le futur "
            GoTo 101
        End If
        If CInt(dat) < Nais And ev <> "NAIS" Then
            vmess = "1 " & "Un événement ne peut pas être entré avant la date de naissance " & ClassDSADate.JulienToDate(Nais)
            GoTo 101
        End If
        ' Reads the entered entries one by one. Each empty entry increases dateEve, so the loop
        ' stops after three empty pieces; an unknown code sets dateEve to -1 and stops at once.
        ' indmess2 collects the normalised CODE|detail\ list.
        vfil = 0
        Do
            vfil += 1
            memf = Extraire(vcas, "\", vfil)
            trouvraisEreur(0) = Replace(Extraire(memf, "|", 1), " ", "")
            If trouvraisEreur(0) = "" Then
                dateEve += 1
            Else
                ' Detail text is taken from f, not vcas, so its case and spaces survive.
                memf = Extraire(Extraire(f, "\", vfil), "|", 2)

                mcod = mmcode(trouvraisEreur(0))
                ' Codes not in mmcode, and DYST always, are translated through dict; an empty
                ' translation means the code does not exist.
                If mcod = "" Or trouvraisEreur(0) = "DYST" Then
                    mcodX = trouvraisEreur(0)
                    trouvraisEreur(0) = dict(trouvraisEreur(0))
                    If trouvraisEreur(0) = "" Then
                        dateEve = -1
                    Else
                        indmess2 = indmess2 & trouvraisEreur(0)

                        '----------- on ajoute si y a pas deja -----
                        'si y a un message , on ajoute le message 
                        If (mmcode(trouvraisEreur(0)) = "0" Or mmcode(trouvraisEreur(0)) = "") AndAlso memf <> "" Then
                            If InStr(trouvraisEreur(0), "|") = 0 Then
                                indmess2 = indmess2 & "|"
                            End If
                            indmess2 = indmess2 & memf
                        End If

                        indmess2 = indmess2 & "\"

                    End If
                Else
                    indmess2 = indmess2 & trouvraisEreur(0)
                    ' For a code known to mmcode, the detail is kept only when mmcode gives "0".
                    If memf <> "" And mcod = "0" Then
                        indmess2 = indmess2 & "|" & memf
                    End If
                    indmess2 = indmess2 & "\"
                End If
            End If
        Loop Until dateEve = 3 Or dateEve < 0

        If dateEve = -1 Then
            vmess = "1 " & "Le code '" & mcodX & "' n'existe pas."
            GoTo 101
        End If
        indmess2 = Replace(indmess2, "  ", " ")
        cnx = ClassDSAConnextion.ConnectToTroupeau
        cnx.Open()

        ' Events already on the new day are put in front of the entered list, except the one being
        ' edited. SAILF is read back as SAIL, and vali sets the SAILF mark again for the cycle.
        cmd = New OleDb.OleDbCommand("SELECT datee,eve,info FROM evenement WHERE (ranid= " & vaani & ")and(datee= " & dat & " ) ORDER BY datee ,eve ", cnx)
        drd = cmd.ExecuteReader

        While drd.Read
            trouvraisEreur(0) = drd.Item(1)

            If dat <> da Or trouvraisEreur(0) <> ev Then
                If trouvraisEreur(0) = "SAILF" Then trouvraisEreur(0) = "SAIL"
                prevEve = drd.Item(2) & ""
                If prevEve <> "" Then
                    ' Each older info gets a closing \ so it splits correctly once joined to the
                    ' list.
                    If prevEve.Substring(Len(prevEve) - 1) <> "\" Then
                        prevEve = prevEve & "\"
                    End If
                End If
                indmess2 = trouvraisEreur(0) & "\" & prevEve & indmess2
            End If
        End While

        drd.Close()
        cnx.Close()
        drd = Nothing
        cmd = Nothing
        ' Groups the list. Codes whose mmcode is empty or "0" collect in memf as detail; every
        ' other code starts a new event, and the collected detail goes to the previous event.
        ' POUB, SAILA and MESS entries are dropped, so generated notes and estimated breedings are
        ' rebuilt rather than copied. Detail seen before the first event ends up with that first
        ' event.
        vfil = 1
        mcod = Extraire(indmess2, "\", vfil)
        memf = ""
        mv = 0
        trouvraisEreur(1) = ""
        Do While mcod <> ""
            If Not mcod = "POUB" And Not (mcod = "SAILA") And Not (Extraire(mcod, "|", 1) = "MESS") Then
                If mmcode(mcod) = "" Then
                    memf = memf & mcod & "\"
                ElseIf mmcode(mcod) = "0" Then
                    memf = memf & mcod & "\"
                Else
                    If mv <> 0 Then
                        AutreraisEreur(mv) = memf
                        memf = ""
                    End If
                    mv += 1
                    trouvraisEreur(mv) = mcod
                    trouvraisEreur(mv + 1) = ""
                End If
            End If
            vfil += 1
            mcod = Extraire(indmess2, "\", vfil)

        Loop

        ' Detail with no event to hold it is stored under POUB.
        If mv = 0 And memf <> "" Then
            mv = 1
            trouvraisEreur(mv) = "POUB"
        End If
        AutreraisEreur(mv) = memf
        ' Merges pairs. A repeated event code keeps one row with both details. A code whose mmcode
        ' value lists \other\ is folded into that other event's info, prefixed by its own code,
        ' and skipped when saving.
        For vfil = 1 To mv
            If trouvraisEreur(vfil) <> "" Then
                For dnb = 1 To mv
                    If trouvraisEreur(dnb) <> "" And vfil <> dnb And trouvraisEreur(vfil) <> "" Then
                        If trouvraisEreur(vfil) = trouvraisEreur(dnb) Then
                            AutreraisEreur(vfil) = AutreraisEreur(vfil) & AutreraisEreur(dnb)
                            trouvraisEreur(dnb) = ""
                        ElseIf mmcode(trouvraisEreur(vfil)) <> "1" AndAlso InStr(mmcode(trouvraisEreur(vfil)), "\" & trouvraisEreur(dnb) & "\") > 0 Then
                            AutreraisEreur(dnb) = trouvraisEreur(vfil) & "\" & AutreraisEreur(vfil) & AutreraisEreur(dnb)
                            trouvraisEreur(vfil) = ""
                        End If
                    End If
                Next
            End If
        Next

        ' While dateEve stays -1 after the NAIS loop below, the save fails with the NAIS error.
        ' This happens when a NAIS is edited, or entered, with a birth day after the animal's
        ' first non-NAIS event.
        If ev = "NAIS" Then
            ' PAS D'EVENEMENT AVANT LA NAISSANCE
            dateEve = -1
        End If

        vfil = 0

        ' dateDernierVELA ends up holding the earliest VELA or AVOR day, and dateDernierAVOR the
        ' earliest day of any event other than NAIS; both are empty when none exist.
        dateDernierVELA = "SELECT min(datee) "
        dateDernierVELA = dateDernierVELA & "FROM(evenement) "
        dateDernierVELA = dateDernierVELA & "WHERE ranid=" & vaani & " and (eve in ('VELA','AVOR')); "
        dateDernierVELA = Extraire(Module1.FetchUneLigne(dateDernierVELA), vbNullChar, 1)

        dateDernierAVOR = "SELECT min(datee) "
        dateDernierAVOR = dateDernierAVOR & "FROM(evenement) "
        dateDernierAVOR = dateDernierAVOR & "WHERE ranid=" & vaani & " and (eve<>'NAIS'); "
        dateDernierAVOR = Extraire(Module1.FetchUneLigne(dateDernierAVOR), vbNullChar, 1)

        While vfil < mv
            vfil += 1
            If trouvraisEreur(vfil) = "NAIS" Then
                dateEve = -1
                tfil = 1
                ' Entering NAIS on a day other than the recorded birth is refused unless the NAIS
                ' itself is the event being edited.
                If CDbl(dat) <> Nais And ev <> "NAIS" Then
                    vfil = mv
                    vmess = "1 " & "La ligne NAIS existe déjà pour cet animal. Impossible d'inscrire deux lignes NAIS dans les dossiers."
                    GoTo 101
                End If
                ' The birth must leave the first calving or abortion the gap that naisx checks.
                If dateDernierVELA <> "" Then
                    memf = naisx(dateDernierVELA, dat, vaani)
                    If memf <> "" Then
                        vmess = "1" & memf
                        GoTo 101
                    End If
                End If

                ' si l'événement nais est sur une avortement ou sur vel
                If dateEve = -2 Then
                    vfil = mv
                Else
                    ' The birth day must not come after the animal's first other event; with no
                    ' other event, 99999 lets any birth day pass.
                    If dateDernierAVOR = "" Then dateDernierAVOR = "99999"
                    If dat <= dateDernierAVOR Then
                        dateEve = 0
                        vfil = mv
                    End If
                End If

            End If
        End While

        If dateEve < 0 Then
            vmess = "1 " & "Erreur création NAIS"
            GoTo 101
        End If
        dateEve = 0
        vfil = 0
        ' Checks whether an ELIM already exists on the new day. That lets an eliminated animal
        ' keep its ELIM while that day's events are saved again.
        prevEve = "SELECT datee "
        prevEve = prevEve & "FROM(evenement) "
        prevEve = prevEve & "WHERE ranid=" & vaani & " and eve='ELIM' and datee=" & dat & " ; "

        'si l'animal existe deja comme disparu
        elimExiste = (FetchUneLigne(prevEve) <> "")

        Do While vfil < mv
            vfil += 1
            ' An ELIM entry is refused when the animal is already E and neither the edited event
            ' is ELIM nor an ELIM exists on this day. Otherwise the ELIM must not precede the
            ' latest non-ELIM event: with a latest event on 40100, an ELIM on 40090 is refused and
            ' 40100 is offered.
            If trouvraisEreur(vfil) = "ELIM" Then
                dateEve = -1
                tfilElim = 1
                If cn.Statut(vaani) = "E" And ev <> "ELIM" And Not elimExiste Then
                    vfil = mv
                Else
                    prevEve = "SELECT max(datee) "
                    prevEve = prevEve & "FROM(evenement) "
                    prevEve = prevEve & "WHERE ranid=" & vaani & " and eve<>'ELIM' "
                    memf = Extraire(FetchUneLigne(prevEve), vbNullChar, 1)
                    If CInt(memf) > CDbl(dat) Then
                        vmess = "1 " & "ELIM doit être le dernier événement." & Chr(13) & _
                        "L'événement ELIM peut être inscrit à partir du " & ClassDSADate.JulienToDate(CInt(memf))
                        GoTo 101
                    End If
                    dateEve = 0
                    vfil = mv
                End If
            End If

        Loop
        If dateEve = -1 Then
            vmess = "1 " & "ELIM doit être le dernier événement."
            GoTo 101
        End If

        ' Each calving or abortion in the list is checked against the animal's others, with the
        ' edited day excluded.
        vfil = 0
        Do While vfil < mv
            vfil += 1
            If trouvraisEreur(vfil) = "VELA" Or trouvraisEreur(vfil) = "AVOR" Then
                memf = ValidIntervalVELA(dat, Nais, trouvraisEreur(vfil), vaani, da)
                If memf <> "" Then
                    vmess = "1" & memf
                    GoTo 101
                End If
            End If
        Loop

100:
        ' Saving starts here. The edited row is deleted first, then every row on the new day,
        ' since the merged list built above already contains them.
        If ev <> "" Then
            TableEvenement("DELETE", vaani, CStr(CInt(da)), ev, "")
        End If
        If f <> "0" Then
            prevEve = "SELECT datee,eve FROM evenement WHERE (ranid= " & vaani & ")and(datee= " & dat & " ) ORDER BY datee ,eve "
            cnx.Open()
            cmd = New OleDb.OleDbCommand(prevEve, cnx)
            drd = cmd.ExecuteReader
            While drd.Read
                vcas = drd.Item(1)
                TableEvenement("DELETE", vaani, CStr(CInt(dat)), vcas, "")
            End While
            drd.Close()
            cnx.Close()
            drd = Nothing
            cmd = Nothing
        End If
        'enregistrer les changement qui comprenne les verification
        If ev = "NAIS" Then
            ' A NAIS entry moves the animal's birth day, and an ELIM entry marks it E before vali
            ' recomputes the status.
            cn.Nais(vaani) = CInt(dat)
        End If
        If tfilElim = 1 Then
            cn.Statut(vaani) = "E"
        End If


        ' Each remaining event is inserted with its merged detail. Codes that affect status,
        ' pregnancy or calvings set tfil so vali runs.
        For vfil = 1 To mv
            If trouvraisEreur(vfil) <> "" Then
                TableEvenement("INSERT", vaani, CStr(CInt(dat)), trouvraisEreur(vfil), AutreraisEreur(vfil))

                Select Case trouvraisEreur(vfil)
                    Case "REF", "SAIL", "GST", "ELIM", "NGST", "ACH", "VELA", "AVOR"
                        tfil = 1
                End Select
                If trouvraisEreur(vfil) = "VELA" Or trouvraisEreur(vfil) = "AVOR" Then
                    jai1VELAouAVOR = True
                End If
            End If
        Next
        ' The replaced event counts too, so deleting or moving such an event also triggers vali.
        Select Case ev
            Case "REF", "VELA", "SAIL", "NAIS", "AVOR", "GST", "SAILA", "SAILF", "ELIM", "NGST", "ACH"
                tfil = 1
        End Select
        ' A VELA or AVOR makes vali rebuild the Velage table even when the calving list looks
        ' unchanged.
        If ev = "VELA" Or ev = "AVOR" Then
            jai1VELAouAVOR = True
        End If
        If tfil = 1 Then
            vali(vaani, jai1VELAouAVOR)
        End If
        ' Reached only when every check passed; each refusal jumps past this with its "1" message.
        vmess = "0"
101:
        Return vmess
    End Function


    ''' <summary>
    ''' Replays one animal's status-related events in day order and rewrites what follows from them.
    ''' That covers the status (L, R or E), the purchase day, the starting lactation and lactation
    ''' count, and the breeding rows marked SAILF or SAILA. It also rewrites the MESS notes in event
    ''' info and, when the calving list changed, the Velage and Production tables. Older SAILA rows
    ''' and generated notes are removed as the events are read.
    ''' </summary>
    Function vali(ByVal vaani As String, ByVal flag_VELA_AVOR As Boolean) As String
        Dim cn As ClasseDSA.Animal
        cn = New ClasseDSA.ANIMAL(vaani)

        Dim prevEve As String
        Dim lignetmp As String
        Dim messSuivant As String

        Dim cnx As System.Data.OleDb.OleDbConnection
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim drd As System.Data.OleDb.OleDbDataReader
        Dim datee As Integer
        Dim autoCode As String
        Dim tmpEve As String
        Dim eve3, info3 As String
        Dim memi As Integer
        Dim mem As Integer = 0
        Dim amf As Integer = 0
        Dim ach As Integer = 0
        Dim mt As Integer
        Dim joursGest As Integer
        Dim dateGST As Integer
        Dim dateSaillieApresGST As Integer
        Dim nbLact As Integer
        Dim inf As String = ""
        Dim etat As String = "L"
        Dim dateAvor, dateAvorInitiale As Long
        Dim DernierSAILL, AvantDernierSAILL, TroisiemeSAILL As Long
        Dim datevx As Integer
        Dim h, datevmemarde As Integer

        'supprimer les eveements abandonné ...
        prevEve = "SELECT info FROM evenement WHERE ranid=" & vaani & " and eve='ELIM'"

        ' Info of the ELIM row; its codes count as a reason for a REF, just like codes in the REF
        ' row itself.
        Dim plfx As String = Extraire(FetchUneLigne(prevEve), vbNullChar, 1)
        Dim DateNais As Integer = cn.Nais(vaani)
        dateAvor = 0
        ' datevmemarde marks the end of the previous cycle: the birth at first, then each calving,
        ' abortion or NGST. Estimated breedings are never placed on or before it.
        datevmemarde = DateNais
        DernierSAILL = 0
        AvantDernierSAILL = 0
        TroisiemeSAILL = 0
        mem = 0
        dateSaillieApresGST = 0
        mt = 0
        dateGST = 0

        ' h is the REM value in the NAIS info, or 0 when absent; it shifts the starting lactation
        ' computed after the loop.
        h = UnDetail(Extraire(FetchUneLigne("SELECT info FROM evenement WHERE ranid=" & vaani & " and eve='NAIS'"), vbNullChar, 1), "REM", 0)
        autoCode = "SELECT datee,eve,info FROM evenement WHERE (ranid= " & vaani & ")  AND "
        autoCode &= "(eve in ('NAIS','ACH','AVOR','ELIM','GST','NGST','VELA','CHAL','SAIL','SAILA','SAILF','REF')) ORDER BY datee ,eve "
        cnx = ClassDSAConnextion.ConnectToTroupeau
        cnx.Open()

        cmd = New OleDb.OleDbCommand(autoCode, cnx)
        drd = cmd.ExecuteReader

        ' Per-cycle state: the last three distinct breeding days (DernierSAILL is the newest); mem
        ' = 1 once a GST was seen; dateAvor, the estimated conception day; dateSaillieApresGST,
        ' the first SAIL or CHAL after that GST; and mt = 1 when the conception day had to be
        ' estimated.
        While drd.Read
            eve3 = drd.Item(1)
            datee = drd.Item(0)
            info3 = drd.Item(2) & ""

            ' REF puts the animal in state R unless it is already E, and the event is otherwise
            ' ignored. amf records whether any REF so far, or the ELIM, names one of the listed
            ' reason codes (1) or none (2); a VELA resets it.
            If eve3 = "REF" Then
                If amf <> 1 Then

                    lignetmp = "\" & info3 & "\" & plfx
                    Dim cd As Integer = 1
                    tmpEve = Extraire("REP,FPRO,CON,TDIF,MAMM,AGE,SOV,MORT,AUTR", ",", cd)
                    Do While tmpEve <> ""
                        If InStr(lignetmp, "\" & tmpEve) <> 0 Then
                            amf = 1
                        End If
                        cd += 1
                        tmpEve = Extraire("REP,FPRO,CON,TDIF,MAMM,AGE,SOV,MORT,AUTR", ",", cd)
                    Loop
                    If amf <> 1 Then amf = 2
                End If
                If etat <> "E" Then
                    etat = "R"
                    GoTo aaafin
                End If
            End If
            If eve3 = "ACH" Then
                ach = datee
            End If
            ' ELIM fixes state E for the rest of the replay and takes no part in the breeding
            ' logic.
            If eve3 = "ELIM" Then
                etat = "E"
                GoTo trop_Tard
            End If

            If eve3 = "VELA" And etat <> "E" Then
                etat = "L"
                amf = 0
            End If

            ' Estimated breedings from an earlier run are deleted; further on, they are created
            ' again only when still needed.
            If eve3 = "SAILA" Then
                TableEvenement("DELETE", vaani, datee, eve3, "")
                GoTo trop_Tard
            End If

            ' A generated MESS note is removed before the rules run again, and only the entry
            ' after the note is kept: "GEST|45\MESS|x\REM|1\" becomes "GEST|45\REM|1\". The row is
            ' updated, and info3 keeps the cleaned text for this pass.
            If InStr(info3, "MESS|") > 0 Then
                messSuivant = Extraire(Extraire(info3, "MESS|", 2), "\", 2)
                info3 = Extraire(info3, "MESS|", 1)
                If messSuivant <> "" Then
                    info3 = Extraire(info3, "MESS|", 1) & messSuivant & "\"
                End If
                Call TableEvenement("UPDATE", vaani, datee, eve3, info3)
            End If
            ' SAILF goes back to plain SAIL, so the SAILF mark is decided afresh for this cycle.
            If eve3 = "SAILF" Then
                Call TableEvenement("DELETE", vaani, datee, eve3, "")
                Call TableEvenement("INSERT", vaani, datee, "SAIL", info3)
                eve3 = "SAIL"
            End If

            ' A breeding within two days of the previous one is not counted as new, and the three
            ' most recent distinct days shift down like a queue. Example: SAIL on 40000 and then
            ' 40001 keeps 40000 only; a later one on 40021 makes 40021, 40000, 0.
            If eve3 = "SAIL" AndAlso mem = 0 AndAlso datee > DernierSAILL + 2 Then
                TroisiemeSAILL = AvantDernierSAILL
                AvantDernierSAILL = DernierSAILL
                DernierSAILL = datee
            ElseIf (eve3 = "SAIL" Or eve3 = "CHAL") AndAlso dateSaillieApresGST = 0 AndAlso mem = 1 Then
                dateSaillieApresGST = datee
            ElseIf eve3 = "GST" And mem = 0 Then
                mem = 1
                dateGST = datee
                joursGest = UnDetail(info3, "GEST", 0)
                If joursGest > 0 And joursGest < 280 Then
                    dateAvor = datee - joursGest
                    If dateAvor - TroisiemeSAILL > -12 And dateAvor - TroisiemeSAILL < 12 Then
                        dateAvor = TroisiemeSAILL
                    End If
                    If dateAvor - AvantDernierSAILL > -12 And dateAvor - AvantDernierSAILL < 12 Then
                        dateAvor = AvantDernierSAILL
                    End If
                    If dateAvor - DernierSAILL > -12 And dateAvor - DernierSAILL < 12 Then
                        dateAvor = DernierSAILL
                    End If
                ElseIf DernierSAILL = 0 Then
                    dateAvor = datee - 40
                Else
                    dateAvor = DernierSAILL
                End If
                ' When the conception day is a recorded breeding, that SAIL row is rewritten as
                ' SAILF with its own info. Otherwise a SAILA row with an Approximation note is
                ' created on that day, and the GST gets a note with the estimated day.
                If DernierSAILL <> 0 And (dateAvor = DernierSAILL Or dateAvor = AvantDernierSAILL Or dateAvor = TroisiemeSAILL) Then

                    prevEve = "SELECT info FROM evenement WHERE (ranid=" & vaani & ") and (eve='SAIL') and (datee=" & dateAvor.ToString & ") "
                    lignetmp = Extraire(FetchUneLigne(prevEve), vbNullChar, 1)

                    TableEvenement("DELETE", vaani, dateAvor, "SAIL", "")
                    TableEvenement("DELETE", vaani, dateAvor, "SAILF", "")
                    Call TableEvenement("INSERT", vaani, dateAvor, "SAILF", lignetmp)
                Else
                    mt = 1 'saillie manquante
                    ' An estimated day may not fall on or before the end of the previous cycle, so
                    ' it moves to the next day.
                    If dateAvor <= datevmemarde Then
                        dateAvor = datevmemarde + 1
                    End If

                    lignetmp = info3 & "MESS|Saillie estimee le " & ClassDSADate.JulienToDate(CInt(dateAvor))
                    TableEvenement("UPDATE", vaani, datee, eve3, lignetmp)
                    prevEve = "SELECT info FROM evenement WHERE (ranid=" & vaani & ") and (eve='SAILA') and (datee=" & dateAvor.ToString & ") "

                    lignetmp = Extraire(FetchUneLigne(prevEve), vbNullChar, 1)
                    lignetmp = Extraire(lignetmp, "MESS|", 1)
                    lignetmp = lignetmp & "MESS|Approximation\"
                    TableEvenement("DELETE", vaani, dateAvor, "SAILA", "")
                    TableEvenement("INSERT", vaani, dateAvor, "SAILA", lignetmp)
                End If
            ElseIf (eve3 = "GST" Or eve3 = "VELA" Or eve3 = "AVOR" Or eve3 = "NGST") And mem = 1 And dateAvor + 330 < datee Then
                datevx = dateSaillieApresGST
                If dateSaillieApresGST = 0 Then
                    datevx = CInt(280 + dateAvor)
                End If
                ' For a VELA with no later breeding, the day is capped at the calving minus 310.
                ' Example: conception 40000 and a VELA on 40400 give 40280, capped to 40090; that
                ' is under 40250, so a possible abortion on 40090 is noted.
                If eve3 = "VELA" And datevx > datee - 310 And dateSaillieApresGST = 0 Then datevx = datee - 310
                If datevx < dateAvor + 250 Then
                    prevEve = "SELECT info FROM evenement WHERE (ranid=" & vaani & ") and (eve='GST') and (datee=" & dateGST.ToString & ") "
                    lignetmp = Extraire(FetchUneLigne(prevEve), vbNullChar, 1)

                    lignetmp = lignetmp & "MESS|Avortement possible le " & ClassDSADate.JulienToDate(datevx) & " NON CONSIDERE\"
                    TableEvenement("UPDATE", vaani, dateGST, "GST", lignetmp)
                Else
                    prevEve = "SELECT info FROM evenement WHERE (ranid=" & vaani & ") and (eve='GST') and (datee=" & dateGST.ToString & ") "

                    lignetmp = Extraire(FetchUneLigne(prevEve), vbNullChar, 1)
                    lignetmp = lignetmp & "MESS|Velage possible le " & ClassDSADate.JulienToDate(datevx) & " NON CONSIDERE\"
                    TableEvenement("UPDATE", vaani, dateGST, "GST", lignetmp)
                End If
                TableEvenement("DELETE", vaani, dateAvor, "SAILA", "")

                prevEve = "SELECT info FROM evenement WHERE (ranid=" & vaani & ") and (eve='SAILF') and (datee=" & dateAvor.ToString & ") "
                lignetmp = Extraire(FetchUneLigne(prevEve), vbNullChar, 1)
                TableEvenement("DELETE", vaani, dateAvor, "SAILF", "")
                TableEvenement("DELETE", vaani, dateAvor, "SAIL", "")
                TableEvenement("INSERT", vaani, dateAvor, "SAIL", lignetmp)
                datee = datevx
                datevmemarde = dateGST

                dateAvor = 0
                mem = 0
                dateSaillieApresGST = 0
                mt = 0
                DernierSAILL = 0
                AvantDernierSAILL = 0
                TroisiemeSAILL = 0
                dateGST = 0

                'on relit les evenements a partir du velage fictif
                prevEve = "SELECT datee,eve,info FROM evenement WHERE (ranid= " & vaani & ")  AND (datee >" & datevx.ToString & ")  AND "
                prevEve &= "(eve in ('NAIS','ACH','AVOR','ELIM','GST','NGST','VELA','CHAL','SAIL','SAILA','SAILF','REF')) ORDER BY datee ,eve "
                ' The reader is replaced on the same command and connection. Rows after the
                ' possible day, including the current event, are replayed in the fresh cycle.
                drd.Close()
                cmd.Connection = cnx
                cmd.CommandText = prevEve
                drd = cmd.ExecuteReader
            ElseIf (eve3 = "AVOR" Or eve3 = "NGST") And mem = 1 Then
                If eve3 = "AVOR" And dateAvor < datee - 150 Then
                    inf &= datee.ToString & "\"
                End If
                datevmemarde = datee
                dateAvor = 0
                mem = 0
                dateSaillieApresGST = 0
                mt = 0
                DernierSAILL = 0
                AvantDernierSAILL = 0
                TroisiemeSAILL = 0
                dateGST = 0

            ElseIf eve3 = "AVOR" Then
                ' An AVOR with no GST turns the latest breeding into SAILF, and the abortion gets
                ' a missing-breeding note when there was none. It counts in inf when the latest
                ' breeding is over 150 days earlier, which always holds with no breeding (day 0).
                If DernierSAILL <> 0 Then
                    dateAvor = DernierSAILL
                    prevEve = "SELECT info FROM evenement WHERE (ranid=" & vaani & ") and (eve='SAIL') and (datee=" & dateAvor.ToString & ") "

                    lignetmp = Extraire(FetchUneLigne(prevEve), vbNullChar, 1)

                    TableEvenement("DELETE", vaani, dateAvor, "SAIL", "")
                    TableEvenement("DELETE", vaani, dateAvor, "SAILF", "")
                    Call TableEvenement("INSERT", vaani, dateAvor, "SAILF", lignetmp)
                End If
                If DernierSAILL < datee - 150 Then
                    inf &= datee.ToString & "\"
                End If

                If DernierSAILL = 0 Then
                    TableEvenement("UPDATE", vaani, datee, eve3, info3 & "MESS|Saillie manquante\")
                End If

                datevmemarde = datee
                dateAvor = 0
                mem = 0
                dateSaillieApresGST = 0
                mt = 0
                DernierSAILL = 0
                AvantDernierSAILL = 0
                TroisiemeSAILL = 0
                dateGST = 0

            ElseIf eve3 = "VELA" Then
                dateAvorInitiale = dateAvor
                If DernierSAILL <> 0 Then
                    ' A VELA 270 to 299 days after a GST-based conception day keeps that estimate
                    ' and only closes the cycle.
                    If mem = 1 And datee - dateAvor < 300 And datee - dateAvor > 269 Then
                        GoTo mamaGoreng
                    End If

                    ' Without a GST, the latest breeding is the first guess.
                    If mem = 0 Then dateAvor = DernierSAILL

                    dateAvorInitiale = dateAvor
                    'on retient la saillie la plus proche de 283 jours avant le velage
                    If (dateAvor + 283 - datee) * (dateAvor + 283 - datee) > (DernierSAILL + 283 - datee) * (DernierSAILL + 283 - datee) Then
                        dateAvor = DernierSAILL
                    End If

                    If (dateAvor + 283 - datee) * (dateAvor + 283 - datee) > (AvantDernierSAILL + 283 - datee) * (AvantDernierSAILL + 283 - datee) Then
                        dateAvor = AvantDernierSAILL
                    End If

                    If (dateAvor + 283 - datee) * (dateAvor + 283 - datee) > (TroisiemeSAILL + 283 - datee) * (TroisiemeSAILL + 283 - datee) Then
                        dateAvor = TroisiemeSAILL
                    End If
                Else
                    ' With no breeding and no estimated conception, the calving only gets a
                    ' missing-breeding note; with an estimate (mt = 1), lucien2 places an
                    ' approximated breeding.
                    If mt = 0 Then
                        'aucune saillie pour ce velage, on ajoute le message saillie manquante
                        TableEvenement("UPDATE", vaani, datee, eve3, info3 & "MESS|Saillie manquante\")
                        GoTo mamaGoreng
                    End If
                    lucien2(vaani, datee, dateAvor, dateAvorInitiale, dateGST, datevmemarde)
                    GoTo mamaGoreng
                End If

                ' When the chosen breeding differs from the first guess, or no GST was seen, the
                ' first guess loses its SAILF or SAILA and the chosen breeding becomes SAILF. With
                ' an estimated conception, the GST note about it is removed.
                If dateAvor <> dateAvorInitiale Or mem <> 1 Then
                    If mem = 0 Then
                        TableEvenement("DELETE", vaani, dateAvorInitiale, "SAILF", "")
                        TableEvenement("DELETE", vaani, dateAvorInitiale, "SAILA", "")

                        prevEve = "SELECT Info FROM evenement WHERE (ranid=" & vaani & ") and (eve='SAIL') and (datee=" & dateAvor.ToString & ") "

                        lignetmp = Extraire(FetchUneLigne(prevEve), vbNullChar, 1)

                        TableEvenement("DELETE", vaani, dateAvor, "SAIL", "")
                        TableEvenement("DELETE", vaani, dateAvor, "SAILF", "")
                        Call TableEvenement("INSERT", vaani, dateAvor, "SAILF", lignetmp)

                        'dans la bande du gestant on retire le message de la saillie estimee
                        If mt = 1 Then
                            prevEve = "SELECT Info FROM evenement WHERE (ranid=" & vaani & ") and (eve='GST') and (datee=" & dateGST.ToString & ") "

                            lignetmp = Extraire(FetchUneLigne(prevEve), vbNullChar, 1)
                            lignetmp = Extraire(lignetmp, "MESS|", 1)
                            Call TableEvenement("UPDATE", vaani, dateGST, "GST", lignetmp)
                        End If
                    End If
                End If


                ' A changed choice is noted on the VELA. dateAvor then returns to the first guess,
                ' and the interval check below uses it.
                If dateAvorInitiale <> dateAvor Then
                    Call TableEvenement("UPDATE", vaani, datee, "VELA", (info3 & "MESS|Saillie fecondante ajustable le " & ClassDSADate.JulienToDate(CInt(dateAvor))))
                End If
                dateAvor = dateAvorInitiale

                If mt = 1 Then
                    lucien2(vaani, datee, dateAvor, dateAvorInitiale, dateGST, datevmemarde)
                ElseIf datee - dateAvorInitiale < 250 Or datee - dateAvorInitiale > 305 Then
                    Call TableEvenement("UPDATE", vaani, datee, "VELA", (info3 & "MESS|intervalle saillie velage anormale\"))
                End If

' Every VELA ends its cycle here, and its day is added to inf, the \-separated calving list.
mamaGoreng:
                datevmemarde = datee
                dateAvor = 0
                mem = 0
                dateSaillieApresGST = 0
                mt = 0
                DernierSAILL = 0
                AvantDernierSAILL = 0
                TroisiemeSAILL = 0
                inf = inf & datee.ToString & "\"
            End If

' Labels that skip the rest of the handling for the current event.
trop_Tard:
aaafin:

        End While
        drd.Close()
        ' The status is written once, after all events. ACH sets the purchase day; with no ACH,
        ' achat is cleared through FetchUneLigne.
        cn.Statut(vaani) = etat
        If ach > 0 Then
            cn.Achat(vaani) = ach
        Else
            FetchUneLigne("UPDATE animal SET achat=NULL WHERE anid=" & vaani & " ")
        End If

        ' The starting lactation is based on the first day in inf. Each full 400 days beyond birth
        ' + 1100 adds one, h adds the REM value, and the result is clamped at -1 and then raised
        ' by one. Example: a birth on 38000 and a first calving on 39500 give 400 over, so 1, plus
        ' h = 0, so VelaDepart is 2. A first calving on 39000 gives 0.
        mem = 0
        autoCode = Extraire(inf, "\", 1)
        If autoCode <> "" Then mem = autoCode

        memi = -1

        If mem - DateNais > 1100 And mem <> 0 Then
            memi = Math.Floor((mem - (DateNais + 1100)) / 400)
        End If

        memi = h + memi

        If memi < -1 Then memi = -1
        memi = memi + 1

        cn.VelaDepart(vaani) = memi

        ' The count assumes five-digit day numbers: "40000\40400\" has 10 digits, hence 2
        ' lactations, and Lact becomes the starting value plus 2.
        nbLact = Math.Floor((Len(Replace(inf, "\", ""))) / 5)
        cn.Lact(vaani) = memi + nbLact

        ' The stored Velage days are read in the same \-separated form, so any difference from inf
        ' forces a rebuild.
        autoCode = "SELECT DateV FROM velage WHERE (ranid= " & vaani & ")  ORDER BY DateV "

        prevEve = ""
        cmd.CommandText = autoCode
        drd = cmd.ExecuteReader
        While drd.Read
            prevEve = prevEve & drd.Item(0).ToString & "\"
        End While
        drd.Close()
        cnx.Close()
        drd = Nothing
        cmd = Nothing

        If prevEve <> inf Then
            flag_VELA_AVOR = True
        End If

        ' Velage rows are rewritten with Lact numbered from the starting value + 1. TablePROD then
        ' recomputes the production figures that depend on calving days.
        If flag_VELA_AVOR Then
            FetchUneLigne("DELETE * FROM Velage WHERE ranid=" & vaani & ";")
            For amf = 1 To nbLact
                autoCode = "INSERT INTO Velage (RAnID,DateV,Lact) Values (" & vaani & "," & _
                Extraire(inf, "\", amf) & ",'"
                FetchUneLigne(autoCode & (memi + amf).ToString & "')")
            Next
            TablePROD(vaani)
        End If
    End Function


    ''' <summary>
    ''' Places an approximated breeding for a calving with none recorded. When a GST exists on day
    ''' ges, its notes are removed and the breeding day becomes the calving minus 280, or vel + 10
    ''' if that is earlier than vel; the VELA gets a note and a SAILA is written there. Example: a
    ''' calving on 40400 gives 40120, but with vel at 40150 it becomes 40160. The 240-day gap is
    ''' then flagged as outside 250 to 305.
    ''' </summary>
    Private Sub lucien2(ByVal vaani As String, _
                        ByRef da As Integer, _
                        ByRef saf As Integer, _
                        ByRef safx As Integer, _
                        ByRef ges As Integer, _
                        ByRef vel As Integer)
        TableEvenement("DELETE", vaani, saf, "SAILA", "")

        Dim uneligne As String
        Dim eve As String
        Dim inf As String
        uneligne = "SELECT eve,info FROM evenement WHERE (ranid=" & vaani & ") and (eve='GST') and (datee=" & ges.ToString & ") "
        uneligne = FetchUneLigne(uneligne)
        eve = Extraire(uneligne, vbNullChar, 1)
        inf = Extraire(uneligne, vbNullChar, 2)

        If eve <> "" Then
            inf = Extraire(inf, "MESS|", 1)
            Call TableEvenement("UPDATE", vaani, ges, "GST", inf)
            saf = da - 280
            If saf < vel Then saf = vel + 10
            uneligne = "SELECT info FROM evenement WHERE (ranid=" & vaani & ") and (eve='VELA') and (datee=" & da.ToString & ") "
            inf = Extraire(FetchUneLigne(uneligne), vbNullChar, 1)
            Call TableEvenement("UPDATE", vaani, da, "VELA", inf & "MESS|Saillie manquante, approximee le " & ClassDSADate.JulienToDate(saf) & "\")
            TableEvenement("DELETE", vaani, saf, "SAILA", "")
            TableEvenement("INSERT", vaani, saf, "SAILA", "MESS|approximation\")
            ' safx is ByRef, so the caller's first-guess day now holds the approximated day.
            safx = saf
        End If
        If da - safx < 250 Or da - safx > 305 Then
            uneligne = "SELECT info FROM evenement WHERE (ranid=" & vaani & ") and (eve='VELA') and (datee=" & da.ToString & ") "
            inf = Extraire(FetchUneLigne(uneligne), vbNullChar, 1)
            Call TableEvenement("UPDATE", vaani, da, "VELA", inf & "MESS|intervalle saillie velage anormale\")
        End If
    End Sub

    ''' <summary>
    ''' For every Production test of the animal, finds the latest Velage day before the test day, or
    ''' the birth when there is none. When that differs from the stored DateV, it stores it and
    ''' recomputes PC305 from Lait and the days since that calving. Only tests 1 to 305 days after
    ''' the calving that have a Lait value get a figure; the others get NULL.
    ''' </summary>
    Private Sub TablePROD(ByVal vaani As String)
        Dim UniteSQL As OleDb.OleDbCommand
        Dim cn2, cd As OleDb.OleDbConnection
        Dim sql, lait305 As String
        Dim cn As ClasseDSA.Animal
        cn = New ClasseDSA.ANIMAL(vaani)
        Dim dif As Integer
        Dim res As String
        cd = ClassDSAConnextion.ConnectToTroupeau
        cn2 = ClassDSAConnextion.ConnectToTroupeau
        UniteSQL = New OleDb.OleDbCommand()
        Dim CMP As OleDb.OleDbDataReader
        sql = "SELECT Datep,Lait,DateV,PC305 FROM Production WHERE (ranid= " & vaani & ")  "
        cd.Open()
        ' A second connection, cn2, handles the updates because this reader keeps the first
        ' connection busy until the loop ends.
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, cd)
        CMP = cmd.ExecuteReader
        Dim datep, Lait As String
        Dim datev As String

        Do While CMP.Read

            datep = CMP.Item(0) & ""
            Lait = CMP.Item(1) & ""
            datev = CMP.Item(2) & ""
            Dim datevMOINS1 As String
            datevMOINS1 = Extraire(FetchUneLigne("select max(datev) from velage where (ranid=" & vaani & ") and (datev<" & datep & ") "), vbNullChar, 1)
            If datevMOINS1 = "" Then datevMOINS1 = cn.Nais(vaani)
            ' Rows whose DateV already matches are left untouched, so PC305 is recalculated only
            ' when the calving behind a test changes.
            If datevMOINS1 <> datev Then
                res = Nothing
                dif = CInt(datep) - CInt(datevMOINS1)
                If Lait <> "" And dif < 306 And dif > 0 Then
                    ' A two-piece factor on the days in milk (dif). Example with Lait 30: dif 30
                    ' gives 7300*30/(28 + 4) = 6843.75, stored as 6843; dif 100 gives 7300*30/(34
                    ' - 55/13), about 7356.6, stored as 7356. At dif 45 the divisor is exactly 34.
                    If dif < 45 Then res = 7300 * CDbl(Lait) / (28 + dif / 7.5)
                    If dif > 44 Then res = 7300 * CDbl(Lait) / (34 - (dif - 45) / 13)
                End If
                lait305 = "NULL"
                ' res stays Nothing when no figure applies; CDbl turns that into 0, and NULL is
                ' stored.
                If CDbl(res) <> 0 Then
                    res = Math.Floor(CDbl(res))
                    lait305 = res.ToString
                End If
                cn2.Open()
                UniteSQL.Connection = cn2
                sql = "UPDATE Production "
                sql = sql & "Set DateV=" & datevMOINS1 & " , PC305=" & lait305 & " "
                sql = sql & "Where ((RanID=" & vaani & ")and(DateP=" & datep & "))"
                UniteSQL.CommandText = sql
                Try
                    UniteSQL.ExecuteNonQuery()
                Catch ex As OleDb.OleDbException
                    ' Update failures are only logged, so the loop goes on with the next test.
                    ClasseDSA.Outils.ErrorLOG(ex.Message & ex.Source & " Mauvaise ajustement de DATEV et PC305 dans table production lors d'un entré dans la table evenement SQL:" & sql)
                Finally
                    cn2.Close()
                End Try
            End If
        Loop
        CMP.Close()
        cd.Close()
        CMP = Nothing
        cmd = Nothing
    End Sub
    '####################################################################################################
    '##########            fonctions de déboggagse    ###################################################
    '####################################################################################################

    Public Function ShowMessage(ByVal str1 As String) As MsgBoxResult
        ' Each value is wrapped in = signs so that leading or trailing spaces and empty strings
        ' stay visible.
        Return MsgBox("=" & str1 & "=", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Information, "Débuggage")
    End Function

    Public Function ShowMessage(ByVal str1 As String, ByVal str2 As String) As MsgBoxResult
        Return MsgBox("=" & str1 & "=" & Chr(13) & "=" & str2 & "=", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Information, "Débuggage")
    End Function

    Public Function ShowMessage(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String) As MsgBoxResult
        Return MsgBox("=" & str1 & "=" & Chr(13) & "=" & str2 & "=" & Chr(13) & "=" & str3 & "=", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Information, "Débuggage")
    End Function

    Public Function ShowMessage(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String, ByVal str4 As String) As MsgBoxResult
        Return MsgBox("=" & str1 & "=" & Chr(13) & "=" & str2 & "=" & Chr(13) & "=" & str3 & Chr(13) & "=" & str4 & "=", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Information, "Débuggage")
    End Function

    ''' <summary>
    ''' A string list kept in its own array, separate from the inherited ArrayList storage, so
    ''' ArrayList members such as Count or Add do not see these items. The array always keeps one
    ''' empty slot at the end: Ajouter fills it and grows by one, so after adding "a" and "b" UBound
    ''' is 2 and ItemsCount reports 2.
    ''' </summary>
    Public Class TStringList
        Inherits ArrayList

        Protected uneListe(0) As String
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub Vider()
            ReDim uneListe(0)
        End Sub
        Public Sub Ajouter(ByVal item As String)
            uneListe(UBound(uneListe)) = item & ""
            ReDim Preserve uneListe(UBound(uneListe) + 1)
        End Sub
        ''' <summary>
        ''' An index equal to ItemsCount writes into the spare slot, which the next Ajouter
        ''' overwrites.
        ''' </summary>
        Public Sub Modif(ByVal index As Integer, ByVal valeur As String)
            uneListe(index) = valeur & ""
        End Sub
        Public ReadOnly Property ItemsCount() As Long
            Get
                ItemsCount = UBound(uneListe)
            End Get
        End Property
        ' Shadows hides ArrayList's Item(Integer), which an Integer index would otherwise reach,
        ' reading the empty inherited storage.
        Default Public Shadows ReadOnly Property Item(ByVal ind As Long) As String
            Get
                Item = uneListe(ind)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Adds a new status bar to sender, which is late-bound and needs a Controls collection. The
    ''' first panel shows the herd name, the second shows TextParam(1) when at least two values are
    ''' passed (TextParam(0) is not displayed), and the last shows today's long date. Each call adds
    ''' another bar.
    ''' </summary>
    Sub CreateMyStatusBar(ByVal sender As Object, ByVal ParamArray TextParam() As String)

        Dim mystatusbar As New StatusBar
        Dim mystatuspanel As New StatusBarPanel
        Dim mystatuspanel2 As New StatusBarPanel
        Dim mystatuspanel3 As New StatusBarPanel
        mystatuspanel.BorderStyle = StatusBarPanelBorderStyle.Sunken

        mystatuspanel.Text = Module1.LeTroup

        If TextParam.Length > 1 Then
            mystatuspanel2.BorderStyle = StatusBarPanelBorderStyle.Sunken
            mystatuspanel2.Text = TextParam(1)
            mystatuspanel2.AutoSize = StatusBarPanelAutoSize.Spring
        End If
        mystatuspanel3.BorderStyle = StatusBarPanelBorderStyle.Raised

        mystatuspanel3.Text = Today.ToLongDateString
        mystatuspanel3.AutoSize = StatusBarPanelAutoSize.Contents

        mystatusbar.ShowPanels = True
        mystatusbar.Panels.Add(mystatuspanel)
        If TextParam.Length > 1 Then mystatusbar.Panels.Add(mystatuspanel2)
        mystatusbar.Panels.Add(mystatuspanel3)
        sender.Controls.Add(mystatusbar)
    End Sub
    ''' <summary>
    ''' Reads up to 30 lines of the macro file into Macro, keeping the text before the first tab of
    ''' each. The slot after the last line is set empty, and later slots keep their previous values.
    ''' Any error, such as a missing file, is ignored.
    ''' </summary>
    Sub LoaderLesMacrosVituel()
        Try
            Dim cmp As Integer
            Dim tmp As String
            Dim stre As System.IO.StreamReader
            stre = New System.IO.StreamReader("C:\DorvaVex\Macro.txt")
            tmp = stre.ReadLine
            Macro(0) = Extraire(tmp, Chr(9), 1) & ""
            cmp = 0
            Do Until tmp Is Nothing
                cmp += 1
                If cmp > 29 Then Exit Do
                tmp = stre.ReadLine
                Macro(cmp) = Extraire(tmp, Chr(9), 1) & ""
            Loop
            stre.Close()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' True only when the fixed site answers with HTTP 200. Any exception, including a DNS failure,
    ''' a timeout or an error status that GetResponse raises, gives False.
    ''' </summary>
    Public Function CheckInternet() As Boolean
        Dim webReq As System.Net.HttpWebRequest = Nothing
        Dim webRes As System.Net.HttpWebResponse = Nothing
        Try
            webReq = DirectCast(System.Net.WebRequest.Create("http://www.vendor-site.example"), System.Net.HttpWebRequest)
            webRes = DirectCast(webReq.GetResponse(), System.Net.HttpWebResponse)
            webReq.Abort()
            If webRes.StatusCode = 200 Then
                Return True
            End If
            Return False
        Catch ex As System.Net.WebException
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Checks a bull number shaped as 1 to 4 digits, then a two-letter breed code from val1 in any
    ''' case, then 1 to 5 digits, with a total length of 4 to 11. Example: "123HO4567" has its first
    ''' letter at position 4, so 123, HO and 4567 are checked and it passes. "12345HO1" fails
    ''' because no letter appears in the first five characters.
    ''' </summary>
    Function ValidNoTaureau(ByVal no As String) As Boolean
        Dim f As Integer
        Dim g As Integer
        Dim car As String
        Dim fin As Integer = 0
        ValidNoTaureau = True
        If ValidPasTaureaux = "True" Then Exit Function
        Dim val1 As String = "HO,JE,AY,BS,CN,GU,MS,NR,XX"
        Dim vala As String
        If no.Length < 4 Or no.Length > 11 Then
            ValidNoTaureau = False
            Exit Function
        End If
        ' fin is the 1-based position of the first letter; any other non-digit character in the
        ' first five makes the number invalid.
        For f = 1 To 5
            car = Mid(no, f, 1)
            Select Case car
                Case "0" To "9"
                Case "a" To "z"
                    fin = f
                    Exit For
                Case "A" To "Z"
                    fin = f
                    Exit For
                Case Else
                    ValidNoTaureau = False
                    Exit For
            End Select
        Next
        If fin = 0 Then
            ValidNoTaureau = False
            Exit Function
        End If
        Try
            g = CInt(Left(no, fin - 1))
        Catch
            ValidNoTaureau = False
            Exit Function
        End Try
        ' Leading zeros are accepted because the length is measured on the converted number, so
        ' "0012" counts as 12.
        If g.ToString.Length > 4 Or g.ToString.Length < 1 Then
            ValidNoTaureau = False
            Exit Function
        End If
        Try
            vala = Mid(no, fin, 2)
            f = 1
            Dim RES As Boolean = False
            Dim ToTo As String = Extraire(val1, ",", f)
            Do While ToTo <> "" And RES = False
                If vala.ToUpper = Extraire(val1, ",", f) Then RES = True
                f += 1
                ToTo = Extraire(val1, ",", f)
            Loop
            ' The breed-code result stands as the answer unless the trailing number then fails.
            ValidNoTaureau = res
        Catch
            ValidNoTaureau = False
            Exit Function
        End Try
        Try
            g = CInt(Mid(no, fin + 2, no.Length))
        Catch
            ValidNoTaureau = False
            Exit Function
        End Try
        If g.ToString.Length > 5 Or g.ToString.Length < 1 Then
            ValidNoTaureau = False
        End If
    End Function

    ''' <summary>
    ''' Creates the folder, with any missing parent folders, when it is absent; a failure only shows
    ''' a message.
    ''' </summary>
    Public Sub CreeUnRepertoire(ByVal Path As String)
        Try
            If System.IO.Directory.Exists(Path) Then
            Else
                Dim MonRep As System.IO.DirectoryInfo = System.IO.Directory.CreateDirectory(Path)
            End If
        Catch ex As Exception
            MsgBox("Erreur!! Le répertoire " & Path & " n'a pas pu être créé.", MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' From the animal's most recent event whose info contains CodeS_enEvidence followed by |,
    ''' returns the value after that code up to the next \, as FetchUneLigne text (the value plus a
    ''' NUL). The query puts \ in front of the info, so a code at the very start is found the same
    ''' way as later ones.
    ''' </summary>
    Function DernierXXX(ByVal vaani As String) As String
        If CodeS_enEvidence <> "" Then
            Dim lgRES As Integer = Len(CodeS_enEvidence)
            Dim Req As String
            Req = "SELECT top 1 iif( instr('\'& info,'" & CodeS_enEvidence & "|')>0,mid('\'& info,instr('\'& info,'" & CodeS_enEvidence & "|')+ (" & lgRES.ToString & "+1), instr(mid('\'&info,instr('\'&info,'" & CodeS_enEvidence & "|')+(" & lgRES.ToString & "+2)),'\')),'')   as [MESS] "
            Req += " FROM Evenement "
            Req += " WHERE (ranid=" & vaani & ")  and((info like  '%\" & CodeS_enEvidence & "|%')or(info like '" & CodeS_enEvidence & "|%'))  "
            Req += " ORDER BY datee desc "
            Return FetchUneLigne(Req)
        End If
    End Function
    ''' <summary>
    ''' Counts the SAIL, SAILF and SAILA rows after the animal's latest VELA, AVOR or NAIS, that is,
    ''' the breedings of the current cycle.
    ''' </summary>
    Function NombreSail(ByVal vaani As String) As String
        Dim Req As String
        Req = " SELECT count(*) "
        Req += "FROM evenement "
        Req += "WHERE (ranid=" & vaani & ") and  (eve  in ('SAIL','SAILF','SAILA') ) and "
        Req += "  (datee>( "
        Req += "          SELECT top 1 datee as [dateDernierVELAouAVOR] "
        Req += "          FROM evenement "
        Req += "          WHERE (ranid=" & vaani & ") and((eve ='VELA' )or(eve='AVOR')or(eve='NAIS')) "
        Req += "          ORDER BY datee desc )) "
        NombreSail = FetchUneLigne(Req)
        If NombreSail = "" Then NombreSail = "0"
    End Function

    ''' <summary>
    ''' Adds the Protocole and Version tables to the herd database when they are missing. The
    ''' Version table gets one row numbered -1 with today's date. An error on the first table is
    ''' shown but does not stop the second.
    ''' </summary>
    Sub CreerTableManquantes()
        Dim cnx As OleDb.OleDbConnection
        Dim sqle As String
        cnx = ClassDSAConnextion.ConnectToTroupeau
        If ClassProtocole.TableEXISTE("Protocole") = False Then
            cnx.Open()
            ' The command is created before its text exists; CommandText is assigned just before
            ' each execution.
            Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(sqle, cnx)
            Try

                sqle = "CREATE TABLE Protocole (Ind Integer PRIMARY KEY, "
                sqle &= "Nom TEXT(50), "
                sqle &= "Description TEXT(75), "
                sqle &= "Protocole TEXT(250) NOT NULL, "
                sqle &= "Flag TEXT(3)) "

                cmd.CommandText = sqle
                cmd.ExecuteNonQuery()

            Catch ex As OleDb.OleDbException
                MsgBox(ex.Message)
            Finally
                cnx.Close()
            End Try
        End If

        If ClassProtocole.TableEXISTE("Version") = False Then
            cnx.Open()
            Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(sqle, cnx)
            Try
                sqle = "CREATE TABLE Version (Numero TEXT(5) , "
                sqle &= "DateVer TEXT(30), "
                sqle &= "Info TEXT(250)) "
                cmd.CommandText = sqle
                cmd.ExecuteNonQuery()

                sqle = "INSERT INTO Version (Numero,DateVer,Info) "
                sqle &= "Values ('-1','" & Format(Today, "yyyy-MM-dd") & "','Cette table a ete automatiquement genere par le programme MILEVEX')"
                cmd.CommandText = sqle
                cmd.ExecuteNonQuery()
            Catch ex As OleDb.OleDbException
                MsgBox(ex.Message)
            Finally
                cnx.Close()
            End Try
        End If
    End Sub
End Module
