Imports System.Data.OleDb

''' <summary>
''' Builds and runs the aggregate SQL queries that feed the production chart. It turns the settings
''' held by the DSAGraphProd control into a SELECT over the GraphProdDonnees table, and wraps each
''' result reader in a GraphProdDonnees object. genererDonnees is the entry point: it queries the
''' chosen animal or group. For an animal series with the herd average requested, it runs a second
''' query over the rest of the herd and appends those series, flagged as herd average, to the
''' animal's data. The query text is assembled by small builders for keys, traits and filters, all
''' joined through ajouterElementSeparateur, and every command runs on the control's shared OleDb
''' connection.
''' </summary>
Public Class GenerateurSQL_Production
    Private parametres As DSAGraphProd
    Public Sub New(ByRef parametres As DSAGraphProd)
        Me.parametres = parametres
    End Sub
    ''' <summary>
    ''' Returns the animal or group data, merged with the herd-average series when they apply, and
    ''' throws when the merged result holds no series at all.
    ''' </summary>
    Public Function genererDonnees() As GraphProdDonnees
        ' Fonction pour générer les données à afficher

        Dim requeteSQL As String = Me.GenererRequeteSQL(False)
        ' False keeps the configured lactation key and, for an animal series plotted on days in
        ' milk, the JEL key rather than JEL10J.
        Dim donneesAnimal As GraphProdDonnees = executerRequete(requeteSQL, False)

        ' Serie 1 is an animal series, so a group series never runs the herd-average query.
        If parametres.Serie = 1 And parametres.AfficherMoyenneTroupeau Then
            requeteSQL = Me.GenererRequeteSQL(True)
            Dim donneesMoyenneTroupeau As GraphProdDonnees = executerRequete(requeteSQL, True)

            Dim serieMoyenneTroupeau As RentaRen.GraphProdSerieDonnees

            ' Each herd series is flagged and moved into the animal's collection, so a single
            ' GraphProdDonnees carries both kinds and the herd query's own container is not used
            ' afterwards.
            For Each serieMoyenneTroupeau In donneesMoyenneTroupeau.getSerieDonnees
                serieMoyenneTroupeau.setEstMoyenneTroupeau(True)
                donneesAnimal.getSerieDonnees.Add(serieMoyenneTroupeau)
            Next

        End If

        ' Checked after merging, so an animal with no rows raises this error only if the herd
        ' average also produced nothing.
        If donneesAnimal.getSerieDonnees.Count = 0 Then
            Throw New Exception("Il n'y a aucunes données à afficher!")
        End If

        Return donneesAnimal

    End Function
    ''' <summary>
    ''' Runs one query and wraps its reader; forcerRegroupement is passed on to GraphProdDonnees
    ''' together with the parameters, matching the grouping the query was built with.
    ''' </summary>
    Private Function executerRequete(ByVal RequeteSQL As String, ByVal forcerRegroupement As Boolean) As GraphProdDonnees

        ' DateTime ticks are 100 ns units, so dividing the elapsed ticks by 10000 below gives
        ' milliseconds; for example, 25,000,000 ticks print as 2500 ms.
        Dim t1 As Long = DateTime.Now.Ticks
        Dim connexion As OleDbConnection = parametres.ConnexionDSA
        Debug.WriteLine(RequeteSQL)
        Dim cmd As New OleDbCommand(RequeteSQL, connexion)
        ' ExecuteReader needs parametres.ConnexionDSA to be open already; nothing in this class
        ' opens or closes the connection.
        Dim reader As OleDbDataReader = cmd.ExecuteReader

        Dim donneesOut As GraphProdDonnees

        Try
            donneesOut = New GraphProdDonnees(reader, parametres, forcerRegroupement)
        Catch ex As Exception
            Debug.Write(ex.Message)
            Throw ex
        Finally
            ' The reader is closed whether or not the wrapping succeeds, and before the herd-name
            ' and animal-number lookups below issue their own commands on the same connection.
            reader.Close()
        End Try

        ' Both lookups run after every query, including the herd-average one, so each returned
        ' object carries the herd name and, for an animal series, the animal's external number.
        donneesOut.setNomTroupeau(Me.getNomTroupeau)
        If parametres.Serie = 1 Then
            donneesOut.setNumeroAnimalExterne(Me.getNumeroAnimalExterne)
        End If

        Dim duree As Long = DateTime.Now.Ticks - t1
        Debug.Write(duree / 10000 & " ms")
        Debug.Write(String.Format("Duree requete {0} ms" & vbCrLf, duree / 10000))

        Return donneesOut
    End Function

    ''' <summary>
    ''' Reads only the first InfoTroupeau row and returns Nothing if the table is empty.
    ''' </summary>
    Private Function getNomTroupeau() As String
        Dim ret As String
        'Exécution de la requête
        Dim sql As String = "SELECT Indicatif, nomTroupeau FROM InfoTroupeau"
        Dim connexion As OleDbConnection = parametres.ConnexionDSA
        Dim cmd As New OleDbCommand(sql, connexion)
        Dim reader As OleDbDataReader = cmd.ExecuteReader

        Try
            If reader.Read Then
                ret = Trim(reader("NOMTROUPEAU"))
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            Throw ex
        Finally
            reader.Close()
        End Try

        Return ret
    End Function
    ''' <summary>
    ''' Maps the AnID held in NumeroAnimal to the animal's Numero column, returning Nothing when no
    ''' animal matches.
    ''' </summary>
    Private Function getNumeroAnimalExterne() As String
        Dim ret As String

        'Exécution de la requête
        Dim sql As String = "SELECT Numero FROM Animal WHERE AnID = " & parametres.NumeroAnimal
        Dim connexion As OleDbConnection = parametres.ConnexionDSA
        Dim cmd As New OleDbCommand(sql, connexion)
        Dim reader As OleDbDataReader = cmd.ExecuteReader
        Try
            If reader.Read Then
                ret = Trim(reader("Numero"))
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            Throw ex
        Finally
            reader.Close()
        End Try

        Return ret
    End Function

    Private Function GenererRequeteSQL(ByVal moyenneTroupeau As Boolean) As String

        'Construction de la chaine SQL permettant de sélectionner les données du sujet sélectionné fonction des paramètres reçus au 
        'au constructeur de la classe
        Dim tableSQL As String = "GraphProdDonnees"
        Dim clauseWhere As String
        Dim clauseSelect As String
        Dim clesSelect As String
        ' The herd-average flag doubles as forcerRegroupement for the keys, which drops the
        ' lactation key and forces the JEL10J axis.
        If (moyenneTroupeau = False) Then
            ' pour une série animal
            clesSelect = Me.getChoixCles(False)
        Else
            clesSelect = Me.getChoixCles(True)
        End If
        clauseSelect = Me.getChoixSujets(moyenneTroupeau)
        clauseWhere = Me.getChoixWhere(moyenneTroupeau)

        ' The same key list serves SELECT, GROUP BY and ORDER BY, so rows sort by lactation first
        ' and then by x position. Example: animal 42, lactation grouping 2 with lactation 2, the
        ' days-in-milk axis and milk only give SELECT LACT,JEL, Avg(LAIT) AS MOYLAIT, Count(LAIT)
        ' AS OBSLAIT FROM GraphProdDonnees WHERE RAnID = 42 AND LACT in ( 2) GROUP BY LACT,JEL
        ' ORDER BY LACT,JEL.
        Dim sql As String = " SELECT " & clesSelect & ", " & clauseSelect & vbCrLf & _
                            " FROM " & tableSQL & vbCrLf & _
                            " WHERE " & clauseWhere & vbCrLf & _
                            " GROUP BY " & clesSelect & vbCrLf & _
                            " ORDER BY " & clesSelect

        Return sql
    End Function
    ''' <summary>
    ''' Order matters: the lactation key, if any, comes before the x-axis key. forcerRegroupement
    ''' skips the lactation key and turns the days-in-milk axis into JEL10J even for an animal
    ''' series.
    ''' </summary>
    Private Function getChoixCles(ByVal forcerRegroupement As Boolean) As String
        'cette fonction construit la suite de clauses permettant de spécifier l'axe x du graphique
        Dim tmp As String = ""
        'regroupement par premiere lactation par animal par categorie on agrége tous les traits

        If forcerRegroupement = False Then
            ' 1 selects the LACTGR3 key and 2 the individual LACT number; any other value adds no
            ' lactation key, so all lactations are pooled.
            If parametres.RegroupementLactationnel = 1 Then
                tmp = Me.ajouterElementSeparateur(tmp, "LACTGR3")
            ElseIf parametres.RegroupementLactationnel = 2 Then
                tmp = Me.ajouterElementSeparateur(tmp, "LACT")
            End If
        End If

        'Choix de l'axe des X en jours en lactation ou en date
        If parametres.Categorie = 1 And (parametres.Serie = 2 Or forcerRegroupement) Then
            ' Categorie 1 plots days in milk, with JEL10J for groups and the herd average and JEL
            ' for a single animal; Categorie 2 plots by DATE.
            tmp = Me.ajouterElementSeparateur(tmp, "JEL10J")
        ElseIf parametres.Categorie = 1 And parametres.Serie = 1 Then
            tmp = Me.ajouterElementSeparateur(tmp, "JEL")
        ElseIf parametres.Categorie = 2 Then
            tmp = Me.ajouterElementSeparateur(tmp, "DATE")
        End If

        Return tmp
    End Function
    ''' <summary>
    ''' Conditions are joined with AND. The herd-average query excludes the selected animal and
    ''' keeps only rows whose ACHAT is null or earlier than DATE; group series apply the same ACHAT
    ''' filter.
    ''' </summary>
    Private Function getChoixWhere(ByVal moyenneTroupeau As Boolean) As String
        Dim tmp As String = ""
        If parametres.Serie = 1 Then
            'série animal
            If moyenneTroupeau Then
                'pour calculer les moyennes de troupeau on ne conserve pas les données de l'animal sélectionné
                tmp = Me.ajouterElementSeparateur(tmp, "RAnID <> " & parametres.NumeroAnimal, " AND ")
                'on ne conserve pas les données postérieurs à l'achat
                tmp = Me.ajouterElementSeparateur(tmp, "(ACHAT < DATE or ACHAT is null)", " AND ")
            Else
                ' Animal query: only the selected animal's rows, with no date cutoff.
                tmp = Me.ajouterElementSeparateur(tmp, "RAnID = " & parametres.NumeroAnimal, " AND ")
            End If
        ElseIf parametres.Serie = 2 Then
            'série groupe
            tmp = Me.ajouterElementSeparateur(tmp, "(ACHAT < DATE or ACHAT is null)", " AND ")
        End If

        ' The lactation filter applies only to the main query, so the herd average keeps all
        ' lactations, just as its keys omit LACT.
        If parametres.RegroupementLactationnel = 2 And moyenneTroupeau = False Then
            Dim choixLactation As String = ""
            'construction de la chaine de choix des numéros de lactation
            choixLactation = Me.ajouterElementSeparateur(choixLactation, Str(parametres.ChoixLactation), ",")
            tmp = Me.ajouterElementSeparateur(tmp, "LACT in (" & choixLactation & ")", " AND ")
        End If

        ' Group series and the herd average are limited to DATE values after the day count from
        ' getDateReference; the animal's own query is not.
        If parametres.Serie <> 1 Or moyenneTroupeau Then
            'pour le groupe et moyenne troupeau est ce qu'on élimine les dates de départ du groupe (variable du système)
            tmp = Me.ajouterElementSeparateur(tmp, "DATE > " & Me.getDateReference, " AND ")
        End If

        Return tmp
    End Function
    ''' <summary>
    ''' Each selected trait adds an average and an observation count, named MOY and OBS plus the
    ''' trait, in a fixed order; traits that are switched off add nothing.
    ''' </summary>
    Private Function getChoixSujets(ByVal moyenneTroupeau) As String
        Dim tmp As String = ""

        Dim selectLait As String
        Dim selectGras As String
        Dim selectProteine As String
        Dim selectCCS As String
        Dim selectUree As String
        Dim selectL2S As String
        Dim selectMature As String

        selectLait = "Avg(LAIT) AS MOYLAIT, Count(LAIT) AS OBSLAIT"
        selectGras = "Avg(GRAS) AS MOYGRAS, Count(GRAS) AS OBSGRAS"
        selectProteine = "Avg(Proteine) AS MOYPROTEINE, Count(Proteine) AS OBSPROTEINE"
        selectCCS = "Avg(CCS) AS MOYCCS, Count(CCS) AS OBSCCS"
        selectUree = "Avg(Uree) AS MOYUREE, Count(Uree) AS OBSUREE"
        selectL2S = "Avg(L2S) AS MOYL2S, Count(L2S) AS OBSL2S"
        selectMature = "Avg(Mature) AS MOYMATURE, Count(Mature) AS OBSMATURE"

        If parametres.SujetLait Then
            tmp = Me.ajouterElementSeparateur(tmp, selectLait)
        End If

        If parametres.SujetGras Then
            tmp = Me.ajouterElementSeparateur(tmp, selectGras)
        End If

        If parametres.SujetProteines Then
            tmp = Me.ajouterElementSeparateur(tmp, selectProteine)
        End If

        If parametres.SujetCCS Then
            tmp = Me.ajouterElementSeparateur(tmp, selectCCS)
        End If

        If parametres.SujetUree Then
            tmp = Me.ajouterElementSeparateur(tmp, selectUree)
        End If

        If parametres.SujetL2S Then
            tmp = Me.ajouterElementSeparateur(tmp, selectL2S)
        End If

        If parametres.SujetMature Then
            tmp = Me.ajouterElementSeparateur(tmp, selectMature)
        End If

        Return tmp
    End Function

    ''' <summary>
    ''' Example: ajouterElementSeparateur("LACT", "JEL") returns "LACT,JEL", while an empty chaine
    ''' returns elem alone, so the first element never gets a leading separator.
    ''' </summary>
    Private Function ajouterElementSeparateur(ByVal chaine As String, ByVal elem As String, Optional ByVal separateur As String = ",") As String
        'cette fonction construit une chaine de caractères contenant une liste d'éléments séparés par un séparateur
        If chaine.Length > 0 Then chaine &= separateur
        chaine &= elem
        Return chaine
    End Function
    ''' <summary>
    ''' Turns today minus NombreJours into a count of days since the cache's fixed start date, the
    ''' form that DATE is compared against in getChoixWhere; NombreJours 30 yields the day number of
    ''' 30 days ago, with the leading space added by Str.
    ''' </summary>
    Private Function getDateReference() As String
        ' date de départ n jours en arrière
        Dim dateReference As Date = Today
        dateReference = dateReference.AddDays(-1 * parametres.NombreJours)
        'date de départ du cache
        Dim dateDepartCache As New Date(1840, 12, 31)
        Dim dateDebutGeneree As TimeSpan = dateReference.Subtract(dateDepartCache)
        Return Str(dateDebutGeneree.Days)

    End Function
    ''' <summary>
    ''' The same day-count conversion for today itself, returned as an Integer.
    ''' </summary>
    Private Function getDateCacheToday() As Integer
        'date de départ du cache
        Dim dateDepartCache As New Date(1840, 12, 31)
        Dim dateDebutGeneree As TimeSpan = Today.Subtract(dateDepartCache)
        Return dateDebutGeneree.Days

    End Function
End Class
