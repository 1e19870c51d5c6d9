Partial Module ModuleRapport
#Region "définition des variables liées à Rapport"


    '-1 => en regroupement par annee 
    '0 = rien
    '1er chiffre 0=triEnum,1=idAnimal,2=triAnimal,3=triEven,4=triDate
    '2eme chiffre-1=aucune restrictionEven,0=aucuneRestrictionAnim 1+ = restrictEven,2+RestrictAnim
    '3eme chiffre0=aucuneRestrictionDkn,1+ = RestrictDkn
    '4eme chiffre0=aucuneRestrictionDate,1+ = RestrictDate

#End Region

    ''' <summary>
    ''' Param_Rapp must already be allocated with upper bounds of at least 6 and 2, because cases 2
    ''' to 5 write rows 1 to 6. Second index 1 holds column titles and second index 2 holds widths
    ''' as text. An unallocated array throws here. An ind outside 0 to 5 changes no state but still
    ''' enables cbpages.
    ''' </summary>
    Public Sub Choix_Rapp(ByVal ind As Integer, ByVal cbpages As ComboBox)
        Select Case ind

            ' The heat calendars set only names and FirstRUN; they build no query and leave
            ' Param_Rapp and LigneParPage untouched.
            Case 0
                Titre_Rapp = "CalendrierChaleurTaure"
                NBCol_Rapp = 1
                FirstRUN = 1
                NomDAS = "ChalTaure"
            Case 1
                Titre_Rapp = "CalendrierChaleurVache"
                NBCol_Rapp = 1
                FirstRUN = 1
                NomDAS = "ChalVache"
            Case 2
                Titre_Rapp = "Registre Valacta"

                ' Row r of Param_Rapp describes result column r. The first column is the tri sort
                ' key, given width -100; it is followed by event, date, animal and two untitled
                ' columns.
                Param_Rapp(1, 1) = "tri"
                Param_Rapp(2, 1) = "Événement"
                Param_Rapp(3, 1) = "Date"
                Param_Rapp(4, 1) = "Animal"
                Param_Rapp(5, 1) = ""
                Param_Rapp(6, 1) = ""

                Param_Rapp(1, 2) = "-100"
                Param_Rapp(2, 2) = "100"
                Param_Rapp(3, 2) = "75"
                Param_Rapp(4, 2) = "85"
                Param_Rapp(5, 2) = "100"
                Param_Rapp(6, 2) = "150"
                NBCol_Rapp = 6
                NomDAS = "patlq"
                LigneParPage = 59

                Dim champsSelect As String
                ' Chooses how the animal identifier column is written, and only values 1 to 4 are
                ' handled. Cases 2 to 4 fall back to '@' followed by anid when the chosen field is
                ' empty, so every row still shows an identifier.
                Select Case cSelec.Selection


#Disable Warning BC42016 ' Conversion implicite de type 'Integer' en 'String'.
                    Case 1
#Enable Warning BC42016 ' Conversion implicite de type 'Integer' en 'String'.
                        champsSelect = " animal.Numero AS [ID] "
#Disable Warning BC42016 ' Conversion implicite de type 'Integer' en 'String'.
                    Case 2
#Enable Warning BC42016 ' Conversion implicite de type 'Integer' en 'String'.
                        champsSelect = " iif(animal.Nom<>'',animal.Nom,'@'& animal.anid ) AS [ID]  "
#Disable Warning BC42016 ' Conversion implicite de type 'Integer' en 'String'.
                    Case 3
#Enable Warning BC42016 ' Conversion implicite de type 'Integer' en 'String'.
                        champsSelect = " iif(animal.Controle<>'',animal.Controle,'@'& animal.anid ) AS [ID] "
#Disable Warning BC42016 ' Conversion implicite de type 'Integer' en 'String'.
                    Case 4
#Enable Warning BC42016 ' Conversion implicite de type 'Integer' en 'String'.
                        ' ATQ values shorter than ATQ4 are shown whole, or as '@'&anid when empty;
                        ' longer ones keep their last ATQ4 characters. With ATQ4 = 4 and ATQ
                        ' 12345678, MID starts at 8-3 = 5 and gives 5678.
                        champsSelect = " IIF(len([Animal].[ATQ])< " & ATQ4 & " ,iif([Animal].[ATQ]<>'',[Animal].[ATQ],'@'& [Animal].[anid] ),MID([Animal].[ATQ],len([Animal].[ATQ])-(" & ATQ4 & "-1))) as [ID]  "
                End Select

                ' The register is one UNION of fixed heading rows and event rows, each tagged with
                ' a tri number that fixes its block: 1-2 calving heading, 20-21 calvings, 22-30
                ' breeding heading, 50 breedings, 56-62 other-events heading, 70 other events.
                ' ORDER BY 1, 3, 4 sorts by tri, then by the yyyy-mm-dd date text, which sorts
                ' chronologically, then by identifier. Result column names come from the first
                ' SELECT, so the identifier column is named controle whatever alias later branches
                ' use.
                Dim CrSqlCmd As String = ""
                ' Heading rows read from infotroupeau only to produce a row. UNION drops
                ' duplicates, so each heading appears once, and none appears if that table is
                ' empty.
                CrSqlCmd = CrSqlCmd & "Select 1 as tri,'      DÉBUT DE LACTATION     ' as eve, '' as ldatee, '' as controle,' SX -  GR-DIF-V/M' as entete , 'Numéro et [ ATQ= ] du veau ' as MALEATQ FROM infotroupeau "
                CrSqlCmd = CrSqlCmd & "UNION "
                CrSqlCmd = CrSqlCmd & "Select 2 as tri,'¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯' as eve, '¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯' as ldatee, '¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯' AS [ID],'¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯' as entete , '' as MALEATQ FROM infotroupeau "
                CrSqlCmd = CrSqlCmd & "UNION "
                ' Tri 20 gives one row per VELA or AVOR event, with the date shifted by a fixed
                ' offset before formatting. Tags are searched in '\'&info so a tag at the very
                ' start of info matches like one after a separator. Sex and size tags are looked
                ' for only in the first 42 characters.
                CrSqlCmd = CrSqlCmd & " SELECT 20 as tri,eve,Format(CDate([datee]-21548),'yyyy-mm-dd') as ldatee," & champsSelect & ","
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,1,42),'\MA')>0,'[MA]', "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,1,42),'\FE')>0,'[FE ]','[     ]')) & '-' & "
                CrSqlCmd = CrSqlCmd & " iif(instr('\'&Mid(info,1,42),'\PE')>0,'[ 1 ]', "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,1,42),'\MOY')>0,'[ 2 ]', "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,1,42),'\GR')>0,'[ 3 ]','[    ]'))) & '-' &    "
                ' Calving difficulty comes from the DYST event when exactly one shares the animal
                ' and date: [4] for \CES or \FETO, [2] for \EXTE|LEGERE, otherwise [3]. With none
                ' or several such events, the calving info gives [2] if it contains EXTE LEGERE,
                ' else [1].
                CrSqlCmd = CrSqlCmd & "    iif((SELECT count(*) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')=1, "
                CrSqlCmd = CrSqlCmd & "        iif(( instr('\'& (SELECT mid(ee.info,1,500) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')  ,'\CES' )>0) "
                CrSqlCmd = CrSqlCmd & "            or "
                CrSqlCmd = CrSqlCmd & "            (instr( '\'& (SELECT mid(ee.info,1,500) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')  ,'\FETO' )>0) ,'[4]', "
                CrSqlCmd = CrSqlCmd & "                 iif( instr( '\'& (SELECT mid(ee.info,1,500) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')  ,'\EXTE|LEGERE' )>0,'[2]','[3]')),iif(instr(info,'EXTE LEGERE')>0,'[2]','[1]'))   & '-' & "
                ' Vigour tags are searched only up to the COM|infoVeau2\ marker, or the first 72
                ' characters without it, so the second calf's tags are not read here.
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,1,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),72)),'\COM|VIG(Vigoureux)')>0,'[ V ]', "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,1,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),72)),'\COM|VIG(Faible')>0,'[ F ]', "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,1,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),72)),'\COM|VIG(Mort ne')>0,'[ M ]','[    ]'))) as DIF, "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&info,'\JU\')>0,' (JUMEAU) ',' ') &"
                ' The calf number is the text after MA| or FE| up to the next backslash. For info
                ' MA|1234\x, '\'&info has \MA| at 1, so Mid starts at 5; InStr of the backslash in
                ' Mid from 6 is 4, giving 1234.
                CrSqlCmd = CrSqlCmd & "     iif( instr('\'&Mid(info,1,42),'\MA|')>0,mid('\'&info,instr('\'&Mid(info,1,42),'\MA|')+4, instr(mid('\'&info,instr('\'&Mid(info,1,42),'\MA|')+5),'\')), "
                CrSqlCmd = CrSqlCmd & "       iif( instr('\'&Mid(info,1,42),'\FE|')>0,mid('\'&Mid(info,1,42),instr('\'&Mid(info,1,42),'\FE|')+4, instr(mid('\'&Mid(info,1,42),instr('\'&Mid(info,1,42),'\FE|')+5),'\')), '') ) as MALEATQ "
                ' The WHERE tests evenement columns, so animals without a matching event drop out
                ' despite the RIGHT JOIN.
                CrSqlCmd = CrSqlCmd & "       FROM Evenement RIGHT JOIN Animal ON Evenement.RAnID = Animal.AnID "
                CrSqlCmd = CrSqlCmd & "        Where evenement.eve in ('VELA','AVOR') and ((evenement.datee>" & DateDebutRAPP & ")and(evenement.datee<=" & DateFinRAPP & ")) "
                CrSqlCmd = CrSqlCmd & " union"
                ' Tri 21 adds a second row for twin calvings, those whose info contains JU\. It
                ' reads the same tags from the COM|infoVeau2\ marker onward, or from fixed
                ' positions 20, 30 or 42 when the marker is missing.
                CrSqlCmd = CrSqlCmd & " SELECT 21 as tri,eve,Format(CDate([datee]-21548),'yyyy-mm-dd') as ldatee," & champsSelect & ", "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\MA')>0,'[MA]', "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\FE')>0,'[FE ]','[     ]')) & '-' & "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),30)),'\PE')>0,'[ 1 ]', "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),30)),'\MOY')>0,'[ 2 ]', "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),30)),'\GR')>0,'[ 3 ]','[    ]'))) & '-' &    "
                CrSqlCmd = CrSqlCmd & " iif((SELECT count(*) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')=1, "
                CrSqlCmd = CrSqlCmd & "        iif(( instr('\'& (SELECT mid(ee.info,1,500) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')  ,'\CES' )>0) "
                CrSqlCmd = CrSqlCmd & "               or "
                CrSqlCmd = CrSqlCmd & "            (instr( '\'& (SELECT mid(ee.info,1,500) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')  ,'\FETO' )>0) ,'[4]', "
                CrSqlCmd = CrSqlCmd & "                 iif( instr( '\'& (SELECT mid(ee.info,1,500) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')  ,'\EXTE|LEGERE' )>0,'[2]','[3]')),iif(instr(info,'EXTE LEGERE')>0,'[2]','[1]'))   & '-' & "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),42)),'\COM|VIG(Vigoureux)')>0,'[ V ]', "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),42)),'\COM|VIG(Faible')>0,'[ F ]', "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),42)),'\COM|VIG(Mort ne')>0,'[ M ]','[    ]'))) as DIF, "
                CrSqlCmd = CrSqlCmd & " iif( instr('\'&info,'\JU\')>0,' (JUMEAU) ',' ') &"
                CrSqlCmd = CrSqlCmd & "     iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\MA|')>0,mid('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\MA|')+4, instr(mid('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\MA|')+5),'\')), "
                CrSqlCmd = CrSqlCmd & "       iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\FE|')>0,mid('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\FE|')+4, instr(mid('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\FE|')+5),'\')), '') ) as MALEATQ "
                CrSqlCmd = CrSqlCmd & "       FROM Evenement RIGHT JOIN Animal ON Evenement.RAnID = Animal.AnID "
                CrSqlCmd = CrSqlCmd & "        Where evenement.eve in ('VELA','AVOR') and ((evenement.datee> " & DateDebutRAPP & ")and(evenement.datee<=" & DateFinRAPP & ")) and(evenement.info like '%JU\%') "
                CrSqlCmd = CrSqlCmd & "UNION "
                CrSqlCmd = CrSqlCmd & "Select 22 as tri,'_________________' as eve, '_________________' as ldatee, '_______________________________________________________________' as numero,'__________________________________________________' as entete , '' as MALEATQ FROM infotroupeau "
                CrSqlCmd = CrSqlCmd & "UNION "
                CrSqlCmd = CrSqlCmd & "Select 25 as tri,'       SAILLIES     ' as eve, '' as ldatee, '' AS [ID],'Identification du taureau ' as entete , '' as MALEATQ FROM infotroupeau "
                CrSqlCmd = CrSqlCmd & "UNION "
                CrSqlCmd = CrSqlCmd & "Select 30 as tri,'¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯' as eve, '¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯' as ldatee, '¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯' as numero,'¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯' as entete , '' as MALEATQ FROM infotroupeau "
                CrSqlCmd = CrSqlCmd & "UNION "
                ' Tri 50 covers SAIL and SAILF events carrying an IA|, SN| or ET| tag. eve becomes
                ' that tag, and the next column holds the text after it up to the backslash: info
                ' IA|HO123\ gives IA and HO123.
                CrSqlCmd = CrSqlCmd & "SELECT 50 as tri, iif(instr('\'&info,'IA|')>0,'IA', iif(instr('\'&info,'SN|')>0,'SN',iif( instr('\'&info,'ET|')>0,'ET'))) as  eve,Format(CDate([datee]-21548),'yyyy-mm-dd') as ldatee," & champsSelect & ","
                CrSqlCmd = CrSqlCmd & "iif( instr('\'&info,'IA|')>0,mid('\'&info,instr('\'&info,'IA|')+3, "
                CrSqlCmd = CrSqlCmd & "instr(mid('\'&info,instr('\'&info,'IA|')+4),'\')),iif( instr('\'&info,'ET|')>0,mid('\'&info,instr('\'&info,'ET|')+3, "
                CrSqlCmd = CrSqlCmd & "instr(mid('\'&info,instr('\'&info,'ET|')+4),'\')),iif( instr('\'&info,'SN|')>0,mid('\'&info,instr('\'&info,'SN|')+3, "
                CrSqlCmd = CrSqlCmd & "instr(mid('\'&info,instr('\'&info,'SN|')+4),'\')),''))) as veau , '' as MALEATQ "
                CrSqlCmd = CrSqlCmd & "FROM Evenement RIGHT JOIN Animal ON Evenement.RAnID = Animal.AnID "
                CrSqlCmd = CrSqlCmd & "Where evenement.eve in ('SAIL','SAILF')  and ((Evenement.info like  '%IA|%' )or(Evenement.info like " & " '%ET|%' )or(Evenement.info like  '%SN|%' )) and ((evenement.datee> " & DateDebutRAPP & ")and(evenement.datee<= " & DateFinRAPP & ")) "
                CrSqlCmd = CrSqlCmd & "UNION "
                CrSqlCmd = CrSqlCmd & "Select 56 as tri,'_________________' as eve, '_________________' as ldatee, '_______________________________________________________________' as numero,'__________________________________________________' as entete , '' as MALEATQ FROM infotroupeau "
                CrSqlCmd = CrSqlCmd & "UNION "
                CrSqlCmd = CrSqlCmd & "Select 60 as tri,' NAIS.-TARISSEMENT-ÉLIM.-ACHAT     ' as eve, '' as ldatee, '' AS [ID],'Événement ' as entete , '' as MALEATQ FROM infotroupeau "
                CrSqlCmd = CrSqlCmd & "UNION "
                CrSqlCmd = CrSqlCmd & "Select 62 as tri,'¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯' as eve, '¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯' as ldatee, '¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯' as numero,'¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯¯' as entete , '' as MALEATQ FROM infotroupeau "
                CrSqlCmd = CrSqlCmd & "UNION "
                ' Tri 70 covers TAR, ELIM, ACH and NAIS events. The description joins a label for
                ' TAR, ELIM and ACH (NAIS gets none) with the JU, MER#, MERN and TAU# values, each
                ' cut from after its tag to the next backslash.
                CrSqlCmd = CrSqlCmd & "SELECT 70 as tri,eve,Format(CDate([datee]-21548),'yyyy-mm-dd') as "
                CrSqlCmd = CrSqlCmd & "ldatee," & champsSelect & ","
                CrSqlCmd = CrSqlCmd & "iif(eve='TAR','Tarissement','') &  iif(eve='ELIM','Élimination','') &  iif(eve='ACH','Achat','') & "
                CrSqlCmd = CrSqlCmd & "iif(instr('\' &info,'JU|')>0,'JU: ' & mid('\'&info,instr('\'&info,'JU|')+3, instr(mid('\'&info,instr('\'&info,'JU|')+4),'\'))& '   ')  &  "
                CrSqlCmd = CrSqlCmd & "iif(instr('\' &info,'MER#')>0,'MER#: ' & mid('\'&info,instr('\'&info,'MER#|')+5, instr(mid('\'&info,instr('\'&info,'MER#|')+6),'\'))& '   ')  &  "
                CrSqlCmd = CrSqlCmd & "iif(instr('\' &info,'MERN')>0,'MERN: ' & mid('\'&info,instr('\'&info,'MERN|')+5, instr(mid('\'&info,instr('\'&info,'MERN|')+6),'\'))& '   ') & "
                CrSqlCmd = CrSqlCmd & "iif(instr('\' &info,'TAU#')>0,'TAU#: ' & mid('\'&info,instr('\'&info,'TAU#|')+5, instr(mid('\'&info,instr('\'&info,'TAU#|')+6),'\'))) "
                ' For ELIM rows, appends the text from CodePatlq up to the next backslash, taken
                ' from one same-animal, same-date event whose info contains CodePatlq.
                CrSqlCmd = CrSqlCmd & " & '     ' & iif([evenement].[eve]='ELIM', "
                CrSqlCmd = CrSqlCmd & "(Select top 1  "
                CrSqlCmd = CrSqlCmd & " mid('\'&info,instr('\'&info,'CodePatlq'),instr(mid('\'&info,instr('\'&info,'CodePatlq')),'\')-1)  "
                CrSqlCmd = CrSqlCmd & " from evenement as eee WHERE (eee.ranid=[evenement].[ranid])and(eee.datee=[evenement].[datee])and(eee.info like  '%CodePatlq%') ),'') "
                CrSqlCmd = CrSqlCmd & " as SX_VEAU_DIF_CODE  , '' as MALEATQ "
                CrSqlCmd = CrSqlCmd & "FROM Evenement RIGHT JOIN Animal ON Evenement.RAnID = Animal.AnID "
                CrSqlCmd = CrSqlCmd & "Where evenement.eve in ('TAR','ELIM','ACH','NAIS') and ((evenement.datee> " & DateDebutRAPP & ")and(evenement.datee<= " & DateFinRAPP & ")) "
                CrSqlCmd = CrSqlCmd & "ORDER BY 1, 3, 4; "

                ' Batir_Table receives the combo box, the finished query and the data-set name set
                ' above.
                Batir_Table(cbpages, CrSqlCmd, NomDAS)

            ' The three animal lists share titles, widths and query shape and differ only in the
            ' statut filter: every status but Z, only E, or every status but E.
            Case 3
                Titre_Rapp = "Liste de tous les animaux"
                Param_Rapp(1, 1) = "Numéro"
                Param_Rapp(2, 1) = "ATQ"
                Param_Rapp(3, 1) = "Nom"
                Param_Rapp(4, 1) = "Contrôle"
                Param_Rapp(5, 1) = "Date naissance"
                Param_Rapp(6, 1) = "Statut"

                Param_Rapp(1, 2) = "0"
                Param_Rapp(2, 2) = "70"
                Param_Rapp(3, 2) = "150"
                Param_Rapp(4, 2) = "90"
                Param_Rapp(5, 2) = "160"
                Param_Rapp(6, 2) = "100"
                NBCol_Rapp = 6
                NomDAS = "Tout"
                ' Column 7 zero-pads numero to 20 characters so the text sort follows numeric
                ' order: 45 gets 18 zeros and sorts before 123, which gets 17. The ATQ test uses
                ' <= here, but at a length equal to ATQ4 MID starts at 1, so the result matches
                ' the register's form. Birth dates use the register's offset but print as
                ' dd-MM-yyyy.
                Batir_Table(cbpages, "SELECT  numero ,IIF(len(atq)<=" & ATQ4 & ",ATQ,MID(atq,len(atq)-(" & ATQ4 & "-1))) as noatq ,nom  ,controle, Format(CDate((Animal.Nais)-21548),'dd-MM-yyyy') as DDATE,Animal.statut,left('0000000000000000000',abs(20-len(numero)))&numero as tri FROM Animal where (statut<>'Z') order by 7 ", "Tout")

            Case 4
                Titre_Rapp = "Liste des animaux éliminés"
                Param_Rapp(1, 1) = "Numéro"
                Param_Rapp(2, 1) = "ATQ"
                Param_Rapp(3, 1) = "Nom"
                Param_Rapp(4, 1) = "Contrôle"
                Param_Rapp(5, 1) = "Date naissance"
                Param_Rapp(6, 1) = "Statut"

                Param_Rapp(1, 2) = "0"
                Param_Rapp(2, 2) = "70"
                Param_Rapp(3, 2) = "150"
                Param_Rapp(4, 2) = "90"
                Param_Rapp(5, 2) = "160"
                Param_Rapp(6, 2) = "100"
                NBCol_Rapp = 6
                NomDAS = "Elimine"

                Batir_Table(cbpages, "SELECT  numero ,IIF(len(atq)<=" & ATQ4 & ",ATQ,MID(atq,len(atq)-(" & ATQ4 & "-1))  )  as noatq ,nom  ,controle, Format(CDate((Animal.Nais)-21548),'dd-MM-yyyy') as DDATE,Animal.statut,left('0000000000000000000',abs(20-len(numero)))&numero as tri FROM Animal where (statut='E') order by 7 ", "Elimine")

            Case 5
                Titre_Rapp = "Liste des animaux actifs"
                Param_Rapp(1, 1) = "Numéro"
                Param_Rapp(2, 1) = "ATQ"
                Param_Rapp(3, 1) = "Nom"
                Param_Rapp(4, 1) = "Contrôle"
                Param_Rapp(5, 1) = "Date naissance"
                Param_Rapp(6, 1) = "Statut"

                Param_Rapp(1, 2) = "0"
                Param_Rapp(2, 2) = "70"
                Param_Rapp(3, 2) = "150"
                Param_Rapp(4, 2) = "90"
                Param_Rapp(5, 2) = "160"
                Param_Rapp(6, 2) = "100"
                NBCol_Rapp = 6
                NomDAS = "PasElimine"

                Batir_Table(cbpages, "SELECT  numero ,IIF(len(atq)<=" & ATQ4 & ",ATQ,MID(atq,len(atq)-(" & ATQ4 & "-1))  )  as noatq ,nom  ,controle, Format(CDate((Animal.Nais)-21548),'dd-MM-yyyy') as DDATE,Animal.statut ,left('0000000000000000000',abs(20-len(numero)))&numero as tri FROM Animal where (statut<>'E') order by 7 ", "PasElimine")

        End Select

        ' Runs for every ind, including the calendars and unmatched values.
        If cbpages.Enabled = False Then cbpages.Enabled = True

    End Sub

End Module
