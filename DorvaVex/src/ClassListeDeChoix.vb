Imports System.Data.OleDb

''' <summary>
''' Every picker here follows the same steps. It empties the combo box it is given, adds a blank
''' first entry, runs one query on a new connection from ClassDSAConnextion.ConnectToTroupeau, then
''' closes the reader and the connection. All pickers except PROTOCOLES read the ListeDeChoix table,
''' which must first be built by CreerTable_ListeDeChoix. The combo boxes are typed Object, so their
''' members are bound late: passing an object without Items or DropDownWidth fails only at run time.
''' </summary>
Public Class ClassListeDeChoix
    Inherits ClasseDSA.ListeDeChoix


    'Les choix pour la Requete de crétion  de la ListeDeChoix

    Public ChoixDateRechercher As TYPE_DATE = TYPE_DATE.TOUT_LES_DONNEES
    ''' <summary>
    ''' Used with the ChoixDateRechercher field, which CreerTable_ListeDeChoix alone reads. It picks
    ''' the date filter added to every Evenement subquery of that build, so set it before calling
    ''' the build. Dict, Medic and Taureaux rows are never filtered by date.
    ''' </summary>
    Public Enum TYPE_DATE
        TOUT_LES_DONNEES
        DEUX_DERNIERES_ANNEES
        CINQ_DERNIERES_ANNEES
    End Enum

    Public Enum TYPE_PROTOCOL
        PF2A
        GNRH
        RVET
    End Enum


    ''' <summary>
    ''' Métode qui permet de charger les données de type TAR\MEDI dans le combox
    ''' </summary>
    Public Sub MEDIC(ByVal QuelType As TYPE_MEDIC, ByVal Combobox1 As Object, ByVal Combobox2 As Object, ByVal Combobox3 As Object)

        ' All three boxes get the same list. They are widened the same way so each box shows as
        ' much of its padded item text as the others.
        Combobox1.DropDownWidth = 250
        Combobox2.DropDownWidth = 250
        Combobox3.DropDownWidth = 250


        Dim sql As String
        ' Each case differs only in the TYPE values kept. STANDARD keeps MEDI rows; the other two
        ' also keep MVERM or MLOCO rows from the same table. Ordering by tri, then name, puts
        ' Medic rows (tri '1') ahead of dict rows (tri '2'). All three enum members have a case; a
        ' new member without one leaves sql unset, and ExecuteReader then fails.
        Select Case QuelType
            Case TYPE_MEDIC.STANDARD
                sql = sql & "SELECT info1 , info2 "
                sql = sql & "FROM ListeDeChoix "
                sql = sql & "WHERE type='MEDI'  "
                sql = sql & "ORDER BY tri,1 "
            Case TYPE_MEDIC.POUR_CUTANE_AVEC_VERM
                sql = sql & "SELECT info1 , info2 "
                sql = sql & "FROM ListeDeChoix "
                sql = sql & "WHERE type='MEDI' or type='MVERM' "
                sql = sql & "ORDER BY tri,1 "
            Case TYPE_MEDIC.POUR_LOCOMOTEUR_AVEC_DESI_BLOC_BDG
                sql = sql & "SELECT info1 , info2 "
                sql = sql & "FROM ListeDeChoix "
                sql = sql & "WHERE type='MEDI' or  type ='MLOCO' "
                sql = sql & "ORDER BY tri,1 "
        End Select

        ' The boxes are cleared first, so calling MEDIC again replaces the list instead of
        ' appending to it.
        Combobox1.Items.Clear()
        Combobox2.Items.Clear()
        Combobox3.Items.Clear()

        ' The blank first entry lets the user pick no medication.
        Combobox1.Items.Add("")
        Combobox2.Items.Add("")
        Combobox3.Items.Add("")

        Dim cn As Data.OleDb.OleDbConnection
        Dim cmd As Data.OleDb.OleDbCommand
        Dim reader As Data.OleDb.OleDbDataReader
        Dim Texte As String

        ' A fresh connection is opened for this one query and closed after the loop.
        cn = ClassDSAConnextion.ConnectToTroupeau
        cn.Open()
        Try
        cmd = New Data.OleDb.OleDbCommand(sql, cn)
        reader = cmd.ExecuteReader
        While reader.Read
            ' Each item is the visible name, a long run of spaces, Chr(1), then info2. The & ""
            ' turns a null name into an empty string. For example, info1 "ABC" and info2
            ' "MEDI|ABC" give "ABC", the spaces, Chr(1), then "MEDI|ABC". Splitting the item on
            ' Chr(1) gives back info2.
            Texte = reader.Item(0) & "" & ("                                                                                                                                                  " + Chr(1) + reader.Item(1) + "")
            Combobox1.Items.Add(Texte)
            Combobox2.Items.Add(Texte)
            Combobox3.Items.Add(Texte)
        End While
        ' The reader is closed before the connection it runs on.
        reader.Close()
        Finally
        cn.Close()
        End Try
        reader = Nothing
        cmd = Nothing
    End Sub

    ''' <summary>
    ''' Métode qui permet de charger les données dans le combox 
    ''' </summary>
    Protected Sub ChargerLesDonnees(ByVal sql As String, ByVal Combobox As Object)

        Dim cn As Data.OleDb.OleDbConnection
        Dim cmd As Data.OleDb.OleDbCommand
        Dim reader As Data.OleDb.OleDbDataReader

        ' Two-column loader shared by VERMIFUGE, VITAMINE and the multiple-entry INFM list. The
        ' query's first column becomes the visible text and its second becomes the hidden part
        ' after Chr(1).
        cn = ClassDSAConnextion.ConnectToTroupeau
        cn.Open()
        Try
        cmd = New Data.OleDb.OleDbCommand(sql, cn)
        reader = cmd.ExecuteReader

        Combobox.Items.Clear()
        Combobox.Items.Add("")
        While reader.Read
            ' Underscores become spaces only in the visible part; the part after Chr(1) is kept as
            ' stored. For example, "ABC_D" with info2 "X|ABC_D" gives "ABC D", the spaces, Chr(1),
            ' then "X|ABC_D".
            Combobox.Items.Add((Replace(reader.Item(0) & "", "_", " ") + "                                                                                                                                                  " & Chr(1)) + reader.Item(1) + "")
        End While
        reader.Close()
        Finally
        cn.Close()
        End Try
        reader = Nothing
        cmd = Nothing
    End Sub
    ''' <summary>
    '''    Métode qui permet de charger les données dans le combox 
    ''' </summary>
    Protected Sub ChargerLesDonnees(ByVal sql As String, ByVal Combobox As Object, ByVal un As Integer)

        Dim cn As Data.OleDb.OleDbConnection
        Dim cmd As Data.OleDb.OleDbCommand
        Dim reader As Data.OleDb.OleDbDataReader

        ' One-column loader used by GNRH, PF2A and RVET. Unlike the two-argument overload, it adds
        ' the first column as is, with no underscore replacement and no Chr(1) part.
        cn = ClassDSAConnextion.ConnectToTroupeau
        cn.Open()
        cmd = New Data.OleDb.OleDbCommand(sql, cn)
        reader = cmd.ExecuteReader

        Combobox.Items.Clear()
        Combobox.Items.Add("")
        While reader.Read
            ' Nulls become empty strings and are still added, so an empty row can show up as a
            ' second blank entry.
            Combobox.Items.Add(reader.Item(0) & "")
        End While
        reader.Close()
        cn.Close()
        reader = Nothing
        cmd = Nothing
    End Sub

    ''' <summary>
    ''' Métode qui permet de charger les données de type TAR\GNRH dans le combox
    ''' </summary>
    Public Sub GNRH(ByVal Combobox As Object)
        Dim sql As String
        ' GNRH rows are written by CreerTable_ListeDeChoix from Evenement text alone, all with tri
        ' '3'. Distinct on the name merges repeats from many events.
        sql = sql & "SELECT  distinct  info1 "
        sql = sql & "FROM ListeDeChoix "
        sql = sql & "WHERE type='GNRH' "
        sql = sql & "Order by 1 "

        ChargerLesDonnees(sql, Combobox, 1)

    End Sub
    ''' <summary>
    ''' Métode qui permet de charger les données de type TAR\PF2A dans le combox
    ''' </summary>
    Public Sub PF2A(ByVal Combobox As Object)
        Dim sql As String
        ' Same pattern as GNRH, for the PF2A rows extracted from Evenement.
        sql = sql & "SELECT distinct info1  "
        sql = sql & "FROM ListeDeChoix "
        sql = sql & "WHERE type='PF2A' "
        sql = sql & "Order by 1 "
        ChargerLesDonnees(sql, Combobox, 1)
    End Sub

    ''' <summary>
    ''' Métode qui permet de charger les données de type TAR\RVET dans le combox
    ''' </summary>
    Public Sub RVET(ByVal Combobox As Object)
        Dim sql As String
        ' RVET rows were already cut at the first ';' during the build, so these names carry no
        ' text after a semicolon.
        sql = sql & "SELECT distinct info1 "
        sql = sql & "FROM ListeDeChoix "
        sql = sql & "WHERE type='RVET' "
        sql = sql & "Order by 1 "
        ChargerLesDonnees(sql, Combobox, 1)
    End Sub

    ''' <summary>
    ''' Métode qui permet de charger Les données de type TAR \ VERM dans le combox
    ''' </summary>
    Public Sub VERMIFUGE(ByVal Combobox As Object)
        Dim sql As String
        ' In the Medic branch of the build, the Medic products have tri '1' and sort ahead of the
        ' Evenement and dict entries, which have tri '2'. The part after Chr(1) is 'VERM\ANTH|'
        ' plus the name for Medic and Evenement rows, or the dict desc for dict rows.
        sql = sql & "SELECT info1,info2 "
        sql = sql & "FROM ListeDeChoix "
        sql = sql & "WHERE type='VERM' "
        sql = sql & "Order by tri,1 "
        ChargerLesDonnees(sql, Combobox)
    End Sub

    ''' <summary>
    ''' Métode qui permet de charger Les données de type TAR \ VITA  dans le combox
    ''' </summary>
    Public Sub VITAMINE(ByVal Combobox As Object)
        Dim sql As String
        ' VITA rows from Medic carry 'SUPP\' plus their desc after Chr(1); dict rows carry their
        ' desc.
        sql = sql & "SELECT info1,info2 "
        sql = sql & "FROM ListeDeChoix "
        sql = sql & "WHERE type='VITA' "
        sql = sql & "Order by tri,1 "
        ChargerLesDonnees(sql, Combobox)
    End Sub

    ''' <summary>
    ''' Métode qui permet de charger Les données des Taureaux avec num IA dans le combox
    ''' </summary>
    Public Sub TAUREAUX_IA(ByVal Combobox As Object)

        Dim cn As Data.OleDb.OleDbConnection
        Dim cmd As Data.OleDb.OleDbCommand
        Dim reader As Data.OleDb.OleDbDataReader
        Dim sql As String
        Dim Texte As String
        cn = ClassDSAConnextion.ConnectToTroupeau
        cn.Open()

        ' The SQL keeps the text before the first ';' of info1 and returns tri, so the order is by
        ' source first and then by name. For example, "AB 12;XYZ" becomes "AB 12". Because tri is
        ' selected too, one name coming from both Taureaux and Evenement arrives twice.
        sql = "SELECT distinct  iif(instr(info1,';')<>0,left(info1,instr(info1,';')-1 ),info1) as [info3] ,tri "
        sql = sql & "FROM ListeDeChoix "
        sql = sql & "WHERE type='IA' "
        sql = sql & "ORDER BY 2,1 "

        cmd = New Data.OleDb.OleDbCommand(sql, cn)
        reader = cmd.ExecuteReader
        Combobox.Items.Clear()
        Combobox.Items.Add("")

        While reader.Read
            Texte = reader.Item(0) & ""
            ' All spaces are removed after the distinct is applied. For example, "AB 12" becomes
            ' "AB12", and names that differ only by spaces each produce an entry.
            Texte = Replace(Texte, " ", "")
            ' Names that are empty after trimming, such as events whose IA text had no closing
            ' backslash, are not added.
            If Texte <> "" Then
                Combobox.Items.Add(Texte)
            End If
        End While
        reader.Close()
        cn.Close()
        reader = Nothing
        cmd = Nothing

    End Sub



    Public Enum TYPE_INFM
        STANDARD
        POUR_ENTREE_MULTIPLE
    End Enum

    ''' <summary>
    '''  Métode qui permet de CHARGER LES DONNÉES DE TYPE TAR\INFM
    ''' </summary>
    Public Sub INFM(ByVal Queltype As TYPE_INFM, ByVal Combobox As Object)

        Dim sql As String

        ' Both cases use the same query, which returns the name cut at ';' as info3 and
        ' 'TAR\INFM|' plus that name as info2. STANDARD shows only the name; POUR_ENTREE_MULTIPLE
        ' also keeps the tag after Chr(1).
        Select Case Queltype
            Case TYPE_INFM.STANDARD
                ' Distinct covers name, tag and tri together. A name found under both tri '1' and
                ' tri '2' is returned twice, first under tri '1'.
                sql = sql & "SELECT distinct iif(instr(info1,';')<>0,left(info1,instr(info1,';')-1 ),info1) as [info3] ,'TAR\INFM|' & [info3] as [info2],tri  "
                sql = sql & "FROM ListeDeChoix "
                sql = sql & "WHERE type='INFM' "
                sql = sql & "Order by 3 ,1 "

                Dim cn As Data.OleDb.OleDbConnection
                Dim cmd As Data.OleDb.OleDbCommand
                Dim reader As Data.OleDb.OleDbDataReader
                Dim Texte As String
                cn = ClassDSAConnextion.ConnectToTroupeau
                cn.Open()
                cmd = New Data.OleDb.OleDbCommand(sql, cn)
                reader = cmd.ExecuteReader
                Combobox.Items.Clear()
                Combobox.Items.Add("")
                While reader.Read
                    ' Empty names are skipped, so the only blank entry is the one added above.
                    Texte = reader.Item(0) + ""
                    If Texte <> "" Then
                        Combobox.Items.Add(Texte)
                    End If
                End While
                reader.Close()
                cn.Close()
                reader = Nothing
                cmd = Nothing
            Case TYPE_INFM.POUR_ENTREE_MULTIPLE
                sql = sql & "SELECT distinct iif(instr(info1,';')<>0,left(info1,instr(info1,';')-1 ),info1) as [info3] ,'TAR\INFM|' & [info3] as [info2],tri  "
                sql = sql & "FROM ListeDeChoix "
                sql = sql & "WHERE type='INFM' "
                sql = sql & "Order by 3 ,1 "
                ' The two-column loader turns, for example, the name "ABC_D" into "ABC D", spaces,
                ' Chr(1), "TAR\INFM|ABC_D". Unlike STANDARD, it does not skip empty names.
                ChargerLesDonnees(sql, Combobox)
        End Select
    End Sub


    ''' <summary>
    ''' Métode qui permet de charger Les données de type TAR \ VACC  dans le combox
    ''' </summary>
    Public Sub VACCIN(ByVal Combobox As Object)

        Dim cn As Data.OleDb.OleDbConnection
        Dim cmd As Data.OleDb.OleDbCommand
        Dim reader As Data.OleDb.OleDbDataReader
        Dim sql As String

        ' VACC rows come from Medic (tri '1', info2 'VACC\' plus desc), Evenement VDIV text (tri
        ' '2', info2 'VACC\VDIV|' plus name) and dict (tri '2', info2 desc).
        sql = sql & "SELECT info1,info2 "
        sql = sql & "FROM ListeDeChoix "
        sql = sql & "WHERE type='VACC' "
        sql = sql & "Order by tri,1 "


        cn = ClassDSAConnextion.ConnectToTroupeau
        cn.Open()
        cmd = New Data.OleDb.OleDbCommand(sql, cn)
        reader = cmd.ExecuteReader

        Combobox.Items.Clear()
        Combobox.Items.Add("")
        While reader.Read
            ' Underscores are replaced before "VACCIN " is removed, so "VACCIN_XYZ" also becomes
            ' "XYZ". The removal applies wherever "VACCIN " appears in the name, not only at its
            ' start.
            Combobox.Items.Add((Replace(Replace(reader.Item(0) & "", "_", " "), "VACCIN ", "") + "                                                                                                                                                  " & Chr(1)) + reader.Item(1) + "")
        End While
        reader.Close()
        cn.Close()
        reader = Nothing
        cmd = Nothing

    End Sub

    ''' <summary>
    ''' Métode qui permet de charger Les données de type TAR \ Hormones dans le combox
    ''' </summary>
    Public Sub HORMONES(ByVal Combobox As Object)

        Dim cn As Data.OleDb.OleDbConnection
        Dim cmd As Data.OleDb.OleDbCommand
        Dim reader As Data.OleDb.OleDbDataReader
        Dim sql As String

        sql = sql & "SELECT info1,info2 "
        sql = sql & "FROM ListeDeChoix "
        sql = sql & "WHERE type='HORM' "
        ' HORM rows all have tri '0', so this sorts by name alone. Underscores are kept in the
        ' visible text here.
        sql = sql & "Order by 1 "


        cn = ClassDSAConnextion.ConnectToTroupeau
        cn.Open()
        cmd = New Data.OleDb.OleDbCommand(sql, cn)
        reader = cmd.ExecuteReader

        Combobox.Items.Clear()
        Combobox.Items.Add("")
        While reader.Read
            ' Same item layout as MEDIC: the name, spaces, Chr(1), then info2.
            Combobox.Items.Add(reader.Item(0) & "" & ("                                                                                                                                                  " + Chr(1) + reader.Item(1) + ""))
        End While
        reader.Close()
        cn.Close()
        reader = Nothing
        cmd = Nothing

    End Sub


    ''' <summary>
    ''' Métode qui permet de charger les protocoles dans le combox
    ''' </summary>
    Public Sub PROTOCOLES(ByVal Combobox As Object)

        Dim cn As Data.OleDb.OleDbConnection
        Dim cmd As Data.OleDb.OleDbCommand
        Dim reader As Data.OleDb.OleDbDataReader


        ' Reads the protocole table directly, so this list does not depend on
        ' CreerTable_ListeDeChoix having run.
        Dim Query As String = "Select Nom, Description, Protocole  From protocole order by nom "

        cn = ClassDSAConnextion.ConnectToTroupeau
        cn.Open()
        cmd = New Data.OleDb.OleDbCommand(Query, cn)
        reader = cmd.ExecuteReader

        Combobox.Items.Clear()
        Combobox.Items.Add("")
        While reader.Read
            ' Each field is followed by Chr(1), including the last. For example, splitting "N",
            ' spaces, Chr(1), "D", Chr(1), "P", Chr(1) gives four parts, the fourth empty. Null
            ' fields become empty strings.
            Combobox.Items.Add(reader.Item(0) & "                                                                                                                                                  " & Chr(1) & reader.Item(1) & "" & Chr(1) & reader.Item(2) & "" & Chr(1))
        End While
        reader.Close()
        cn.Close()
        reader = Nothing
        cmd = Nothing

    End Sub

  
    ''' <summary>
    ''' Chooses which extra TYPE rows MEDIC adds to the MEDI rows: none, MVERM, or MLOCO.
    ''' </summary>
    Public Enum TYPE_MEDIC
        STANDARD
        POUR_CUTANE_AVEC_VERM
        POUR_LOCOMOTEUR_AVEC_DESI_BLOC_BDG
    End Enum

    ''' <summary>
    ''' les diferents types de commentaires a charger dans la listeD echoix
    ''' </summary>
    Public Enum TYPE_COMM
        REGIE
        TAR
        MAMM
        LOCOM
        CUTANE
        DIGESTIF_FUMIER
        DIVERS
        NOMBRIL
        OCULAIRE
        REFORME
        RESPIRATOIRE
        SAIL_CHAL
        VELA
        REPRODUCTION
        REGIE_CH
        REGIE_RE_TAR
        REGIE_RX_HORM
        REGIE_RX_IA
        REGIE_RX_TAR
        REGIE_RX_VACC
        RVET
    End Enum

    ''' <summary>
    '''  Métode qui permet de charger les commenataires dans le combox
    ''' </summary>
    Public Sub COMMENTAIRES(ByVal QUEL As TYPE_COMM, ByVal Combobox As Object)

        Dim sql As String

        ' Every case reads only TYPE 'COM' rows, whose tri holds the eve value of the source event
        ' and whose info2 holds up to 200 characters of its info text. The cases differ in which
        ' tri values and which info2 fragments they accept.
        Select Case QUEL
            ' Gives the same filter as SAIL_CHAL.
            Case TYPE_COMM.REGIE_CH
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                sql = sql + " tri in ('CHAL','SAIL')"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "

            ' REGIE_RE_TAR, REGIE_RX_TAR and TAR all keep only tri 'TAR'.
            Case TYPE_COMM.REGIE_RE_TAR
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                sql = sql + " tri in ('TAR')"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "

            Case TYPE_COMM.REGIE_RX_HORM
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                sql = sql + " tri in ('TX','EXR')"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "

            Case TYPE_COMM.REGIE_RX_IA
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                sql = sql + " tri in ('SAIL','SAILF')"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "

            Case TYPE_COMM.REGIE_RX_TAR
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                sql = sql + " tri in ('TAR')"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "

            Case TYPE_COMM.REGIE_RX_VACC
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                sql = sql + " tri in ('VACC')"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "

            Case TYPE_COMM.REGIE
                ' Keeps comments from events whose eve is one of five codes; the info text is not
                ' tested.
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                sql = sql + " tri in ('SUPP','VACC','VERM','ECN','PARE')"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "
            Case TYPE_COMM.TAR
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( tri in ('TAR')  )"
                sql = sql + " ORDER BY 1 "
            Case TYPE_COMM.MAMM
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                ' A backslash is put in front of info2 so that a pattern starting with '\' also
                ' matches a tag at the very start. For example, info2 "SMAM|QUARTIER TARI\…"
                ' becomes "\SMAM|QUARTIER TARI\…", and instr returns 1. Rows with tri MAMM or TT
                ' are kept whatever their text.
                sql = sql + "((instr('\'&info2,'\SMAM|TRAYON SUPP\')>0) or  (instr('\'&info2,'\SMAM|QUARTIER TARI\')>0) or (instr('\'&info2,'\CULT|PRELEVE\')>0) or (instr('\'&info2,'\OMA\SMAM\')>0) or (instr('\'&info2,'\SMAM|SANG DANS LE LAIT\')>0))"
                sql = sql + " or "
                sql = sql + " (tri ='MAMM')or (tri ='TT')"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "
            Case TYPE_COMM.LOCOM
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                ' The SLOC test has no closing delimiter, so any tag starting with SLOC after a
                ' backslash, or at the start, matches when tri is SX.
                sql = sql + "( (tri ='SX')and(instr('\'&info2,'\SLOC')>0) )"
                sql = sql + " or "
                sql = sql + " (tri ='PLOC')"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "

            Case TYPE_COMM.CUTANE
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                ' The '\PEAU|' and '\GALE\' tests apply only when tri is SX. PRSE rows are kept
                ' outright, and PRST rows only when their text holds '\PRSE\'.
                sql = sql + "and (  ((tri='ACC')and(instr('\'&info2,'\LACE\')>0)) "
                sql = sql + " or "
                sql = sql + "((tri='SX')and(instr('\'&info2,'\PEAU|')>0)) "
                sql = sql + " or "
                sql = sql + "((tri='SX')and(instr('\'&info2,'\GALE\')>0)) "
                sql = sql + " or "
                sql = sql + " (tri ='PRSE')"
                sql = sql + " or "
                sql = sql + " ((tri='PRST')and(instr('\'&info2,'\PRSE\')>0)) "
                sql = sql + ")"
                sql = sql + " ORDER BY 1 "
            Case TYPE_COMM.DIGESTIF_FUMIER
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                ' '\SDIG|' and '\SDIG\' are both tested, so the tag is accepted whether a value or
                ' a backslash follows it.
                sql = sql + " ((tri='SX')and(instr('\'&info2,'\SDIG|')>0)) "
                sql = sql + " or "
                sql = sql + "((tri='SX')and(instr('\'&info2,'\SDIG\')>0)) "
                sql = sql + " or "
                sql = sql + " (tri ='DIAR')"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "
            Case TYPE_COMM.DIVERS
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                sql = sql + "  ((tri='SX')and(instr('\'&info2,'\SDIV|')>0)) "
                sql = sql + " or "
                sql = sql + " ((tri='SX')and(instr('\'&info2,'\SNER|')>0)) "
                sql = sql + " or "
                sql = sql + " ((tri='SX')and(instr('\'&info2,'\TEMP|')>0)) "
                sql = sql + " or "
                sql = sql + " ((tri='EXC')and(instr('\'&info2,'\COND|')>0)) "
                sql = sql + " or "
                sql = sql + " (tri ='FV')"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "
            Case TYPE_COMM.NOMBRIL
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                ' The text tests are not limited by tri, so any COM row whose info holds either
                ' OMBC fragment qualifies, as do HERN rows.
                sql = sql + " ((instr('\'&info2,'\OMBC|PROBLEME\')>0) or  (instr('\'&info2,'\OMBC|PUS\')>0))"
                sql = sql + " or "
                sql = sql + " (tri ='HERN')"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "
            Case TYPE_COMM.OCULAIRE
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                ' '\OEIL' is a prefix test, so longer tags beginning with OEIL also match.
                sql = sql + " (tri in ('SX')) and (instr('\'&info2,'\OEIL')>0)"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "
            Case TYPE_COMM.REFORME
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                ' Rows whose text holds 'CodePatlq' anywhere give instr 0 only when absent, so
                ' they are left out.
                sql = sql + " (tri in ('ELIM','REF')and(instr('\'&info2,'CodePatlq')=0)) "
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "
            Case TYPE_COMM.RESPIRATOIRE
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                sql = sql + " (tri in ('SX')) and (instr('\'&info2,'\SRES')>0)"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "
            Case TYPE_COMM.SAIL_CHAL
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                sql = sql + " tri in ('CHAL','SAIL')"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "
            Case TYPE_COMM.VELA
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                ' A VELA row is dropped if its text holds '|VIG(' or '|ATQ;'.
                sql = sql + " (tri ='VELA') and (instr('\'&info2,'|VIG(')=0) and (instr('\'&info2,'|ATQ;')=0) "
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "
            Case TYPE_COMM.REPRODUCTION
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                ' The ECPU test needs tri PREP. The DECH, ECMU, TU, PF2A, GNRH and OXYT text tests
                ' apply to any tri, and the listed tri values are kept regardless of text.
                sql = sql + " ((tri='PREP')and(instr('\'&info2,'\ECPU')>0)) "
                sql = sql + " or "
                sql = sql + " ( (instr('\'&info2,'\DECH\')>0) or (instr('\'&info2,'\ECMU\')>0) or (instr('\'&info2,'\TU')>0))"
                sql = sql + " or "
                sql = sql + " ( (instr('\'&info2,'\PF2A')>0) or (instr('\'&info2,'\GNRH')>0) or (instr('\'&info2,'\OXYT')>0))"
                sql = sql + " or "
                sql = sql + " (tri ='AVOR') or (tri ='PROL') or (tri ='PROV')or (tri ='RP')or (tri ='ECMU')or (tri ='DECH')or (tri ='TU')"
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "
            Case TYPE_COMM.RVET
                sql = "SELECT distinct info1 FROM ListeDeChoix WHERE (type='COM')  "
                sql = sql + " and ( "
                ' Keeps comments whose eve is RX.
                sql = sql + " (tri in ('RX')) "
                sql = sql + " ) "
                sql = sql + " ORDER BY 1 "
        End Select

        Dim cn1 As Data.OleDb.OleDbConnection
        Dim cmd1 As Data.OleDb.OleDbCommand
        Dim reader1 As Data.OleDb.OleDbDataReader

        ' Every case shares this loader. Distinct in each query already merges repeated comment
        ' texts.
        cn1 = ClassDSAConnextion.ConnectToTroupeau
        cn1.Open()
        Try
        cmd1 = New Data.OleDb.OleDbCommand(sql, cn1)
        reader1 = cmd1.ExecuteReader
        Combobox.Items.Clear()
        Combobox.Items.Add("")
        While reader1.Read
            ' Only the comment text is added, with no Chr(1) part; a null text becomes an empty
            ' entry.
            Combobox.Items.Add(reader1.Item(0) & "")
        End While
        reader1.Close()
        Finally
        cn1.Close()
        End Try
        reader1 = Nothing
        cmd1 = Nothing
    End Sub


    ''' <summary>
    ''' Métode qui permet de créer le Table ListeDeChoix! 
    ''' </summary>
    Public Sub CreerTable_ListeDeChoix()

        Dim sql1 As String
        Dim cn As Data.OleDb.OleDbConnection
        Dim cmd As Data.OleDb.OleDbCommand
        Dim str As String


        ' The filter string is added to each Evenement WHERE clause. It keeps rows whose datee
        ' exceeds CLng(Date()+21548) minus 730 for the two-year choice, or minus 1825 for the
        ' five-year choice. TOUT_LES_DONNEES adds nothing.
        Select Case ChoixDateRechercher
            Case TYPE_DATE.TOUT_LES_DONNEES
                str = ""
            Case TYPE_DATE.DEUX_DERNIERES_ANNEES
                ' The leading " and " joins this onto a WHERE clause that already has a condition.
                str = " and (datee>(CLng(Date()+21548)-730)) "
            Case TYPE_DATE.CINQ_DERNIERES_ANNEES
                str = " and (datee>(CLng(Date()+21548)-1825)) "
        End Select


        ' When ClassMedic.TableEXISTE and ClassTaureaux.TableEXISTE are both true, the query also
        ' draws from Medic and Taureaux. Otherwise it uses only dict and Evenement, and Medic's
        ' tri '1' rows are missing from every list.
        If ClassMedic.TableEXISTE And ClassTaureaux.TableEXISTE Then

            ' SELECT INTO creates ListeDeChoix from one UNION with the columns info1, info2, tri
            ' and TYPE. Every part must give those four columns in that order. UNION without ALL
            ' also merges rows that are equal in all four columns.
            sql1 = " SELECT * INTO ListeDeChoix FROM "
            sql1 = sql1 & "( "
            ' Medic rows are kept only when flag is not empty. The same rule applies to every
            ' Medic and dict part below except this file's dict INFM part.
            sql1 = sql1 & "       SELECT Distinct index as [info1],'' as [info2],'1' as [tri] , 'INFM' as [TYPE] "
            sql1 = sql1 & "       FROM Medic "
            sql1 = sql1 & "       WHERE  (desc like 'INFM%') and (flag<>'') "
            sql1 = sql1 & "       Union "
            ' desc starts with "INFM|", five characters, so starting at 6 takes the rest. For
            ' example, "INFM|ABC" gives "ABC"; the length asked for is longer than needed, which
            ' simply reaches the end.
            sql1 = sql1 & "       SELECT distinct iif(instr(desc,'INFM|')>0,mid(desc,6,len(desc)+5) ,'') as [info1] ,'' as [info2], '2' as [tri] , 'INFM' as [TYPE]"
            sql1 = sql1 & "       FROM (dict) "
            sql1 = sql1 & "       WHERE desc like 'INFM|%' "
            sql1 = sql1 & "       UNION "
            ' This pattern, repeated for each tag, returns the text between the tag and the next
            ' backslash. For example, info "INFM|ABC\X" becomes "\INFM|ABC\X", instr gives 2, the
            ' text starts at 7, the next backslash is 3 characters on, and the result is "ABC".
            ' With no later backslash, as in "INFM|ABC", the length is 0 and info1 is empty.
            sql1 = sql1 & "       SELECT distinct  iif( instr('\'&info,'INFM|')>0,mid('\'&info,instr('\'&info,'INFM|')+5, instr(mid('\'&info,instr('\'&info,'INFM|')+6),'\')),'') as INFo1,'' as [info2] ,  '2' as [tri] , 'INFM' as [TYPE]"
            sql1 = sql1 & "       FROM(Evenement) "
            sql1 = sql1 & "       WHERE (info like 'INFM|%') " & str
            sql1 = sql1 & "       ORDER BY 3,1"

            sql1 = sql1 & " Union"
            sql1 = sql1 & "     (( "
            ' Taureaux rows flagged 'x' get tri '1', so the IA list shows them before names taken
            ' from events.
            sql1 = sql1 & "        SELECT distinct ID as [info1],'' as [info2], '1' as [tri] ,'IA' as [TYPE]"
            sql1 = sql1 & "        FROM Taureaux  "
            sql1 = sql1 & "        WHERE flag='x' "
            sql1 = sql1 & "        Union "
            ' Same extraction with the three-character tag 'IA|', hence +3 and +4. For example,
            ' "IA|B12\X" gives "B12". Taking Mid from 1 keeps the whole string.
            sql1 = sql1 & "        SELECT distinct  mid(iif( instr('\'&info,'IA|')>0,mid('\'&info,instr('\'&info,'IA|')+3, instr(mid('\'&info,instr('\'&info,'IA|')+4),'\')),''),1) as info1,'' as [info2] ,'2' as [tri], 'IA' as [TYPE]"
            sql1 = sql1 & "        FROM (Evenement)  "
            sql1 = sql1 & "        WHERE (info like 'IA|%') " & str
            sql1 = sql1 & "        ORDER BY 3,1"
            sql1 = sql1 & "      ))"

            sql1 = sql1 & " Union"
            sql1 = sql1 & "     (( "
            sql1 = sql1 & "        SELECT distinct  iif( instr('\'&info,'GNRH|')>0,mid('\'&info,instr('\'&info,'GNRH|')+5, instr(mid('\'&info,instr('\'&info,'GNRH|')+6),'\')),'') as info1,'' as [info2] ,'3' as [tri], 'GNRH' as [TYPE]"
            sql1 = sql1 & "        FROM (Evenement)  "
            sql1 = sql1 & "        WHERE (info like 'GNRH|%') " & str
            sql1 = sql1 & "        ORDER BY 1"
            sql1 = sql1 & "      ))"

            sql1 = sql1 & " Union"
            sql1 = sql1 & "     (( "
            sql1 = sql1 & "        SELECT distinct  iif( instr('\'&info,'PF2A|')>0,mid('\'&info,instr('\'&info,'PF2A|')+5, instr(mid('\'&info,instr('\'&info,'PF2A|')+6),'\')),'') as info1,'' as [info2] ,'3' as [tri], 'PF2A' as [TYPE]"
            sql1 = sql1 & "        FROM (Evenement)  "
            sql1 = sql1 & "        WHERE (info like 'PF2A|%') " & str
            sql1 = sql1 & "        ORDER BY 1"
            sql1 = sql1 & "      ))"

            sql1 = sql1 & " Union"
            sql1 = sql1 & "     (( "
            ' The inner query extracts the RVET text; the outer one keeps what comes before the
            ' first ';'. For example, "RVET|AB;CD\X" gives "AB".
            sql1 = sql1 & "        SELECT distinct  iif(instr(info1,';')<>0,left(info1,instr(info1,';')-1 ),info1) as [info1] ,'' as [info2] ,'3' as [tri], 'RVET' as [TYPE]"
            sql1 = sql1 & "       FROM  ("
            sql1 = sql1 & "       SELECT distinct  iif( instr('\'&info,'RVET|')>0,mid('\'&info,instr('\'&info,'RVET|')+5, instr(mid('\'&info,instr('\'&info,'RVET|')+6),'\')),'') as [info1] "
            sql1 = sql1 & "       FROM Evenement  "
            sql1 = sql1 & "       WHERE (info like 'RVET|%')  " & str
            sql1 = sql1 & "       ) ORDER BY 1"
            sql1 = sql1 & "      ))"

            sql1 = sql1 & " Union"
            sql1 = sql1 & "     (( "
            ' Medic VDIV products become VACC rows with tri '1' and 'VACC\' in front of their
            ' desc.
            sql1 = sql1 & "         Select Distinct index as [info1], 'VACC\' & desc as [info2],'1' as [tri]  , 'VACC' as [TYPE]"
            sql1 = sql1 & "         From Medic "
            sql1 = sql1 & "         Where (desc like 'VDIV%') and (flag<>'')"
            sql1 = sql1 & "         Union "
            sql1 = sql1 & "         SELECT distinct  iif( instr('\'&info,'VDIV|')>0,mid('\'&info,instr('\'&info,'VDIV|')+5, instr(mid('\'&info,instr('\'&info,'VDIV|')+6),'\')),'') as [info1], "
            sql1 = sql1 & "           'VACC\VDIV|' &  iif( instr('\'&info,'VDIV|')>0,mid('\'&info,instr('\'&info,'VDIV|')+5, instr(mid('\'&info,instr('\'&info,'VDIV|')+6),'\')),'') as [info2] "
            sql1 = sql1 & "          ,'2' as [tri]  , 'VACC' as [TYPE]"
            sql1 = sql1 & "         FROM (Evenement)"
            sql1 = sql1 & "         WHERE (info like 'VDIV|%') " & str
            sql1 = sql1 & "         Union "
            sql1 = sql1 & "         SELECT distinct index as [info1], desc as [info2], '2' as [tri] , 'VACC' as [TYPE]"
            sql1 = sql1 & "         FROM (dict) "
            sql1 = sql1 & "         WHERE (desc like 'VACC\%') and (flag<>'')"
            sql1 = sql1 & "         order by 3,1 "
            sql1 = sql1 & "      ))"

            sql1 = sql1 & " Union"
            sql1 = sql1 & "    (("
            ' dict rows whose desc starts with 'CHIN\PF2A' or contains GNRH or OXYT become HORM
            ' rows with tri '0'.
            sql1 = sql1 & "       SELECT index as [info1] ,  desc  as [info2], '0' as [tri] ,'HORM' as [TYPE]  "
            sql1 = sql1 & "       FROM (dict) "
            sql1 = sql1 & "       WHERE ((desc like 'CHIN\PF2A%') or(desc like '%GNRH%')or(desc like '%OXYT%') )and (flag<>'')"
            sql1 = sql1 & "       ORDER BY 1"
            sql1 = sql1 & "    ))"

            sql1 = sql1 & " UNION "
            sql1 = sql1 & "    (("
            ' Medic VERM products get info2 'VERM\ANTH|' plus their own index, while the MVERM
            ' part below gives the same products their desc as info2.
            sql1 = sql1 & "       Select Distinct index  as [info1] , 'VERM\ANTH|' & index as [info2] ,'1' as [tri] , 'VERM' as [TYPE] "
            sql1 = sql1 & "       From Medic "
            sql1 = sql1 & "       Where (desc like 'VERM%') and (Medic.flag<>'') "
            sql1 = sql1 & "       Union "
            sql1 = sql1 & "       SELECT distinct  iif( instr('\'&info,'ANTH|')>0,mid('\'&info,instr('\'&info,'ANTH|')+5, instr(mid('\'&info,instr('\'&info,'ANTH|')+6),'\')),'') as [info1], "
            sql1 = sql1 & "        'VERM\ANTH|' &  iif( instr('\'&info,'ANTH|')>0,mid('\'&info,instr('\'&info,'ANTH|')+5, instr(mid('\'&info,instr('\'&info,'ANTH|')+6),'\')),'')  as [info2]"
            sql1 = sql1 & "         ,'2' as [tri] , 'VERM' as [TYPE] "
            sql1 = sql1 & "       FROM Evenement  "
            sql1 = sql1 & "       WHERE (info like 'ANTH|%')" & str
            sql1 = sql1 & "       Union "
            sql1 = sql1 & "       SELECT distinct index  as [info1], desc as [info2] ,'2' as [tri] , 'VERM' as [TYPE] "
            sql1 = sql1 & "       FROM dict "
            sql1 = sql1 & "       WHERE (desc like 'VERM\%') and (dict.flag<>'') "
            sql1 = sql1 & "       ORDER BY 3, 1 "
            sql1 = sql1 & " ))"

            sql1 = sql1 & " UNION "
            sql1 = sql1 & "    (("
            ' Medic VITA products get 'SUPP\' in front of their desc. dict rows qualify when desc
            ' contains '\VITA' or equals 'VE'.
            sql1 = sql1 & "       SELECT Distinct index as [info1] , 'SUPP\'& [Medic].[desc] as [info2] ,'1' as [tri] ,'VITA' as [TYPE]"
            sql1 = sql1 & "       From Medic"
            sql1 = sql1 & "       Where ([Medic].[desc] like 'VITA%')and (flag<>'')"
            sql1 = sql1 & "       union"
            sql1 = sql1 & "       SELECT Distinct  index as [info1],  [dict].[desc] as [info2] ,'2' as [tri], 'VITA' as [TYPE]"
            sql1 = sql1 & "       FROM(dict) "
            sql1 = sql1 & "       WHERE (([dict].[desc] like '%\VITA%')or([dict].[desc]='VE')) and (flag<>'')"
            sql1 = sql1 & "       order by 3 ,1 "
            sql1 = sql1 & " ))"

            sql1 = sql1 & " UNION"
            sql1 = sql1 & "    (("
            ' Only the Medic part also accepts descs starting with 'MEDI|'; the dict part below
            ' accepts only the drug-family prefixes.
            sql1 = sql1 & "         SELECT index as [info1] ,desc as [info2],'1' as [tri], 'MEDI' as [TYPE] "
            sql1 = sql1 & "         FROM medic "
            sql1 = sql1 & "         WHERE ((desc like 'PEN%') or(desc like 'TETR%')or(desc like 'SPEC%')or(desc like 'CEPH%')or(desc like 'TYL%')or(desc like 'TYLM%')or(desc like 'TRII%')or(desc like 'ANAL%')or(desc like 'MEDI|%'))and (flag<>'') "
            sql1 = sql1 & "         UNION "
            sql1 = sql1 & "         SELECT index as [info1], desc as [info2],'2' as [tri],'MEDI' as [TYPE] "
            sql1 = sql1 & "         FROM dict "
            sql1 = sql1 & "         WHERE ((desc like 'PEN%') or(desc like 'TETR%')or(desc like 'SPEC%')or(desc like 'CEPH%')or(desc like 'TYL%')or(desc like 'TYLM%')or(desc like 'TRII%')or(desc like 'ANAL%') )and (flag<>'') "
            sql1 = sql1 & "         ORDER BY 3 ,1 "
            sql1 = sql1 & " ))"

            sql1 = sql1 & " UNION"
            sql1 = sql1 & "    (("
            ' MLOCO rows are the extra rows that MEDIC adds for
            ' POUR_LOCOMOTEUR_AVEC_DESI_BLOC_BDG; 'BDG' must match exactly rather than as a
            ' prefix.
            sql1 = sql1 & "        SELECT index as [info1],desc as [info2],'1' as [tri], 'MLOCO' as [TYPE] "
            sql1 = sql1 & "        FROM medic "
            sql1 = sql1 & "        WHERE ((desc like 'DESI%') or(desc like 'BLOC%')or(desc = 'BDG'))and (flag<>'') "
            sql1 = sql1 & "        UNION "
            sql1 = sql1 & "        SELECT index as [info1], desc as [info2],'2' as [tri] ,'MLOCO' as [TYPE] "
            sql1 = sql1 & "        FROM dict "
            sql1 = sql1 & "        WHERE ((desc like 'DESI%') or(desc like 'BLOC%')or(desc = 'BDG'))and (flag<>'') "
            sql1 = sql1 & "        ORDER BY 3,1"
            sql1 = sql1 & " ))"

            sql1 = sql1 & " UNION (("
            ' MVERM rows are the extra rows that MEDIC adds for POUR_CUTANE_AVEC_VERM.
            sql1 = sql1 & "          SELECT index as [info1],desc as [info2],'1' as [tri], 'MVERM' as [TYPE] "
            sql1 = sql1 & "          FROM medic "
            sql1 = sql1 & "          WHERE (desc like 'VERM%')and (flag<>'') "
            sql1 = sql1 & "          UNION "
            sql1 = sql1 & "          SELECT index as [info1], desc as [info2],'2' as [tri] ,'MVERM' as [TYPE] "
            sql1 = sql1 & "          FROM dict "
            sql1 = sql1 & "          WHERE ((desc like 'VERM%'))and (flag<>'') "
            sql1 = sql1 & "          ORDER BY 3 ,1"
            sql1 = sql1 & " ))"
            sql1 = sql1 & " UNION"

            sql1 = sql1 & "     (("
            ' COM rows take the text after 'COM|' up to the next backslash. For example,
            ' "XX\COM|ABC\Y" gives "ABC". Unlike the other tags, COM may appear after a backslash
            ' as well as at the start of info. tri holds the event's eve, and info2 holds at most
            ' the first 200 characters of info, which is what COMMENTAIRES filters on.
            sql1 = sql1 & "        SELECT distinct iif( instr('\'&info,'COM|')>0,mid('\'&info,instr('\'&info,'COM|')+4, instr(mid('\'&info,instr('\'&info,'COM|')+5),'\')),'') as [info1] ,MID(info,1,200) as [info2],"
            sql1 = sql1 & "           eve as [tri], 'COM' as [TYPE]"
            sql1 = sql1 & "        FROM (Evenement) "
            sql1 = sql1 & "        WHERE (instr('\'&info,'\COM|')>0 )" & str
            sql1 = sql1 & "        ORDER BY 1 "
            sql1 = sql1 & "  ))"

            ' Sorts by TYPE, tri and name; the pickers apply their own ORDER BY when they read the
            ' table.
            sql1 = sql1 & " ORDER BY 4, 3, 1)"

        Else

            ' Without Medic and Taureaux, the lists hold only dict and Evenement entries; the INFM
            ' dict part here also drops the flag test.
            sql1 = " SELECT * INTO ListeDeChoix FROM "
            sql1 = sql1 & "( "
            sql1 = sql1 & "      SELECT distinct iif(instr(desc,'INFM|')>0,mid(desc,6,len(desc)+5) ,'') as [info1] ,'' as [info2], '2' as [tri] , 'INFM' as [TYPE]"
            sql1 = sql1 & "      FROM (dict) "
            sql1 = sql1 & "      WHERE desc like 'INFM|%' "
            sql1 = sql1 & "      UNION "
            sql1 = sql1 & "      SELECT distinct  iif( instr('\'&info,'INFM|')>0,mid('\'&info,instr('\'&info,'INFM|')+5, instr(mid('\'&info,instr('\'&info,'INFM|')+6),'\')),'') as INFo1,'' as [info2] ,  '2' as [tri] , 'INFM' as [TYPE]"
            sql1 = sql1 & "      FROM(Evenement) "
            sql1 = sql1 & "      WHERE (info like 'INFM|%') " & str
            sql1 = sql1 & "      ORDER BY 3,1"
            sql1 = sql1 & " Union"
            sql1 = sql1 & "     (( "
            ' In this branch, IA names from events get tri '3' instead of '2'.
            sql1 = sql1 & "        SELECT distinct  iif( instr('\'&info,'IA|')>0,mid('\'&info,instr('\'&info,'IA|')+3, instr(mid('\'&info,instr('\'&info,'IA|')+4),'\')),'') as info1,'' as [info2] ,'3' as [tri], 'IA' as [TYPE]"
            sql1 = sql1 & "        FROM (Evenement)  "
            sql1 = sql1 & "        WHERE (info like 'IA|%') " & str
            sql1 = sql1 & "        ORDER BY 3,1"
            sql1 = sql1 & "      ))"

            sql1 = sql1 & " Union"
            sql1 = sql1 & "     (( "
            sql1 = sql1 & "        SELECT distinct  iif( instr('\'&info,'GNRH|')>0,mid('\'&info,instr('\'&info,'GNRH|')+5, instr(mid('\'&info,instr('\'&info,'GNRH|')+6),'\')),'') as info1,'' as [info2] ,'3' as [tri], 'GNRH' as [TYPE]"
            sql1 = sql1 & "        FROM (Evenement)  "
            sql1 = sql1 & "        WHERE (info like 'GNRH|%') " & str
            sql1 = sql1 & "        ORDER BY 1"
            sql1 = sql1 & "      ))"

            sql1 = sql1 & " Union"
            sql1 = sql1 & "     (( "
            sql1 = sql1 & "        SELECT distinct  iif( instr('\'&info,'PF2A|')>0,mid('\'&info,instr('\'&info,'PF2A|')+5, instr(mid('\'&info,instr('\'&info,'PF2A|')+6),'\')),'') as info1,'' as [info2] ,'3' as [tri], 'PF2A' as [TYPE]"
            sql1 = sql1 & "        FROM (Evenement)  "
            sql1 = sql1 & "        WHERE (info like 'PF2A|%') " & str
            sql1 = sql1 & "        ORDER BY 1"
            sql1 = sql1 & "      ))"

            sql1 = sql1 & " Union"
            sql1 = sql1 & "     (( "
            sql1 = sql1 & "        SELECT distinct  iif(instr(info1,';')<>0,left(info1,instr(info1,';')-1 ),info1) as [info1] ,'' as [info2] ,'3' as [tri], 'RVET' as [TYPE]"
            sql1 = sql1 & "       FROM  ("
            sql1 = sql1 & "       SELECT distinct  iif( instr('\'&info,'RVET|')>0,mid('\'&info,instr('\'&info,'RVET|')+5, instr(mid('\'&info,instr('\'&info,'RVET|')+6),'\')),'') as [info1] "
            sql1 = sql1 & "       FROM Evenement  "
            sql1 = sql1 & "       WHERE (info like 'RVET|%')  " & str
            sql1 = sql1 & "       ) ORDER BY 1"
            sql1 = sql1 & "      ))"

            sql1 = sql1 & " Union"
            sql1 = sql1 & "     (( "
            sql1 = sql1 & "         SELECT distinct  iif( instr('\'&info,'VDIV|')>0,mid('\'&info,instr('\'&info,'VDIV|')+5, instr(mid('\'&info,instr('\'&info,'VDIV|')+6),'\')),'') as [info1], "
            sql1 = sql1 & "           'VACC\VDIV|' &  iif( instr('\'&info,'VDIV|')>0,mid('\'&info,instr('\'&info,'VDIV|')+5, instr(mid('\'&info,instr('\'&info,'VDIV|')+6),'\')),'') as [info2] "
            sql1 = sql1 & "          ,'2' as [tri]  , 'VACC' as [TYPE]"
            sql1 = sql1 & "         FROM (Evenement)"
            sql1 = sql1 & "         WHERE (info like 'VDIV|%') " & str
            sql1 = sql1 & "         Union "
            sql1 = sql1 & "         SELECT distinct index as [info1], desc as [info2], '2' as [tri] , 'VACC' as [TYPE]"
            sql1 = sql1 & "         FROM (dict) "
            sql1 = sql1 & "         WHERE (desc like 'VACC\%') and (flag<>'')"
            sql1 = sql1 & "         order by 3,1 "
            sql1 = sql1 & "      ))"

            sql1 = sql1 & " Union"
            sql1 = sql1 & "    (("
            sql1 = sql1 & "       SELECT index as [info1] ,  desc  as [info2], '0' as [tri] ,'HORM' as [TYPE]  "
            sql1 = sql1 & "       FROM (dict) "
            sql1 = sql1 & "       WHERE ((desc like 'CHIN\PF2A%') or(desc like '%GNRH%')or(desc like '%OXYT%') )and (flag<>'')"
            sql1 = sql1 & "       ORDER BY 1"
            sql1 = sql1 & "    ))"

            sql1 = sql1 & " UNION "
            sql1 = sql1 & "    (("
            sql1 = sql1 & "       SELECT distinct  iif( instr('\'&info,'ANTH|')>0,mid('\'&info,instr('\'&info,'ANTH|')+5, instr(mid('\'&info,instr('\'&info,'ANTH|')+6),'\')),'') as [info1], "
            sql1 = sql1 & "        'VERM\ANTH|' &  iif( instr('\'&info,'ANTH|')>0,mid('\'&info,instr('\'&info,'ANTH|')+5, instr(mid('\'&info,instr('\'&info,'ANTH|')+6),'\')),'')  as [info2]"
            sql1 = sql1 & "         ,'2' as [tri] , 'VERM' as [TYPE] "
            sql1 = sql1 & "       FROM Evenement  "
            sql1 = sql1 & "       WHERE (info like 'ANTH|%') " & str
            sql1 = sql1 & "       Union "
            sql1 = sql1 & "       SELECT distinct index  as [info1], desc as [info2] ,'2' as [tri] , 'VERM' as [TYPE] "
            sql1 = sql1 & "       FROM dict "
            sql1 = sql1 & "       WHERE (desc like 'VERM\%') and (dict.flag<>'') "
            sql1 = sql1 & "       ORDER BY 3, 1 "
            sql1 = sql1 & " ))"

            sql1 = sql1 & " UNION "
            sql1 = sql1 & "    (("
            sql1 = sql1 & "       SELECT Distinct  index as [info1],  [dict].[desc] as [info2] ,'2' as [tri], 'VITA' as [TYPE]"
            sql1 = sql1 & "       FROM(dict) "
            sql1 = sql1 & "       WHERE (([dict].[desc] like '%\VITA%')or([dict].[desc]='VE')) and (flag<>'')"
            sql1 = sql1 & "       order by 3 ,1 "
            sql1 = sql1 & " ))"

            sql1 = sql1 & " UNION"
            sql1 = sql1 & "    (("
            sql1 = sql1 & "         SELECT index as [info1], desc as [info2],'2' as [tri],'MEDI' as [TYPE] "
            sql1 = sql1 & "         FROM dict "
            sql1 = sql1 & "         WHERE ((desc like 'PEN%') or(desc like 'TETR%')or(desc like 'SPEC%')or(desc like 'CEPH%')or(desc like 'TYL%')or(desc like 'TYLM%')or(desc like 'TRII%')or(desc like 'ANAL%') )and (flag<>'') "
            sql1 = sql1 & "         ORDER BY 3 ,1 "
            sql1 = sql1 & " ))"

            sql1 = sql1 & " UNION"
            sql1 = sql1 & "    (("
            sql1 = sql1 & "        SELECT index as [info1], desc as [info2],'2' as [tri] ,'MLOCO' as [TYPE] "
            sql1 = sql1 & "        FROM dict "
            sql1 = sql1 & "        WHERE ((desc like 'DESI%') or(desc like 'BLOC%')or(desc = 'BDG'))and (flag<>'') "
            sql1 = sql1 & "        ORDER BY 3,1"
            sql1 = sql1 & " ))"

            sql1 = sql1 & " UNION (("
            sql1 = sql1 & "          SELECT index as [info1], desc as [info2],'2' as [tri] ,'MVERM' as [TYPE] "
            sql1 = sql1 & "          FROM dict "
            sql1 = sql1 & "          WHERE ((desc like 'VERM%'))and (flag<>'') "
            sql1 = sql1 & "          ORDER BY 3 ,1"
            sql1 = sql1 & " ))"

            sql1 = sql1 & " UNION"
            sql1 = sql1 & "     (("
            sql1 = sql1 & "        SELECT distinct iif( instr('\'&info,'COM|')>0,mid('\'&info,instr('\'&info,'COM|')+4, instr(mid('\'&info,instr('\'&info,'COM|')+5),'\')),'') as [info1] ,MID(info,1,200) as [info2],"
            sql1 = sql1 & "           eve as [tri], 'COM' as [TYPE]"
            sql1 = sql1 & "        FROM (Evenement) "
            sql1 = sql1 & "        WHERE (instr('\'&info,'\COM|')>0 )" & str
            sql1 = sql1 & "        ORDER BY 1 "
            sql1 = sql1 & "  ))"

            sql1 = sql1 & " ORDER BY 4, 3, 1)"
        End If

        ' SELECT INTO creates the table itself, so any existing ListeDeChoix is removed before the
        ' new one is built.
        If TableEXISTE("ListeDeChoix") Then
            DropperLaTable()
        End If


        ' The whole build runs as one statement on its own connection.
        cn = ClassDSAConnextion.ConnectToTroupeau
        cn.Open()
        cmd = New Data.OleDb.OleDbCommand(sql1, cn)
        cmd.CommandText = sql1
        ' An OleDbException is shown and logged, and Finally closes the connection whether or not
        ' the table was created.
        Try
            cmd.ExecuteNonQuery()
        Catch ex As OleDbException
            MsgBox(ex.Message & " " & ex.Source & vbCrLf & " La fonction CreerTable_ListeDeChoix() a échoué. ", MsgBoxStyle.Critical, "Message d'erreur")
            ClasseDSA.Outils.ErrorLOG(ex.Message & " " & ex.Source & " La fonction CreerTable_ListeDeChoix() a échoué. SQL: " & sql1)

        Finally
            cn.Close()
        End Try


    End Sub

End Class
