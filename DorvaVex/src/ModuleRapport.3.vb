Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Security.Cryptography

Imports DSAGraphique.ClassGroupeGraphique
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D.Matrix
Imports System.Diagnostics.Process
Imports System.Text.RegularExpressions
Imports Microsoft.StdFormat
Imports System.Drawing.Printing
Imports System.Net.Sockets


Partial Module ModuleRapport
    
    Public Sub CalendrierChaleurTaure(ByVal canva As PictureBox, ByVal cbpages As ComboBox)

        Dim Resultat As String
        ' FetchUneLigne joins the row's fields with Chr(0), so field 1 is the ChaleurTaure
        ' threshold; when it is empty, nothing is computed and the previous results stay in place.
        Resultat = Module1.FetchUneLigne("Select ChaleurTaure From Selecteurs")
        Resultat = Extraire(Resultat, Chr(0), 1)
        If Resultat = "" Then Exit Sub

        Dim TauresSelec As String
        Dim Requete As String
        Dim CNN As OleDbConnection
        Dim cmdd As OleDbCommand
        Dim cmdb As OleDbCommandBuilder
        Dim rEveNAIS As String, rEveSAIL As String, rEveSAILF As String, rEveCHIN As String, rEveREF As String, rEveSTATUT As String
        Dim newrow As DataRow
        Dim leRAnID As String
        Dim DateJ As Integer
        Dim LigneCecGenre As String
        Dim OK As Boolean
        Dim Inc As Integer, I As Integer, j As Integer
        Dim etapesRX As String
        Dim dtableStatus As DataTable

        TauresSelec = cSelec.Selection

        'la date courante en jour
        DateJ = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))
        'construction de la requete 
        Requete = "SELECT A.AnID AS Expr1 "
        ' The first branch keeps animals with Lact=0, Statut other than E, an age from nais at or
        ' above ChaleurTaure, at least one event, and none of the event codes in the NOT EXISTS
        ' list.
        Requete = Requete & "FROM selecteurs, ANIMAL AS A INNER JOIN Evenement ON A.AnID=[Evenement].[RAnID] "
        Requete = Requete + "WHERE ((A.Lact)=0) AND ((A.Statut)<>'E') and ((CLng(Date()+21548)-[nais])>=CLng([selecteurs].[ChaleurTaure])) "
        Requete = Requete & "AND  NOT EXISTS        "
        Requete = Requete & "(SELECT [Animal.AnID] AS Expr1, [Animal.Numero] AS Expr2, Evenement.Eve "
        Requete = Requete & "FROM Animal INNER JOIN Evenement ON Animal.AnID = Evenement.RAnID,selecteurs "
        Requete = Requete & "WHERE (((Animal.Lact)=0) AND ((Animal.Statut)<>'E') AND ((Evenement.Eve) In ('SAILF','GST','SAwefIL')))AND(A.ANID=ANID)and(((CLng(Date()+21548)-[nais])>=CLng([selecteurs].[ChaleurTaure]))) "
        Requete = Requete & "GROUP BY [Animal.AnID], [Animal.Numero], Evenement.Eve) "
        Requete = Requete & "GROUP BY [A.AnID] "

        ' UNION adds animals of the same age and status that have one of the listed codes dated at
        ' or after the values from the ALL subquery; UNION removes duplicate AnIDs between the
        ' branches.
        Requete = Requete & "UNION SELECT [Ab.AnID] AS Expr1 "
        Requete = Requete & "FROM selecteurs, Animal AS ab INNER JOIN Evenement AS eb ON ab.AnID = eb.RAnID "
        Requete = Requete & "WHERE (((ab.Lact)=0) AND ((ab.Statut)<>'E') AND ((eb.Eve) In ('NGST','SAIergL','CHIN')) AND ((CLng(Date()+21548)-[nais])>=CLng([selecteurs].[ChaleurTaure])) "
        Requete = Requete & "AND ((eb.DateE)>=All "
        Requete = Requete & "(SELECT last(eeb.datee) AS Expr3 "
        Requete = Requete & "FROM selecteurs, Animal as aab INNER JOIN Evenement as eeb ON Aab.AnID = Eeb.RAnID "
        Requete = Requete & "WHERE (((Aab.Lact)=0) AND ((Aab.Statut)<>'E') AND ((eeb.Eve) In ('GST','SAILF','SAwefIL')) AND (eeb.RAnID=ab.AnID) AND ((CLng(Date()+21548)-[nais])>=CLng([selecteurs].[ChaleurTaure]))))) AND ((ab.AnID)=[anid])) "
        Requete = Requete & "GROUP BY [Ab.AnID], eb.DateE;"
        CNN = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)

        cmdd = New OleDbCommand(Requete, CNN)
        dap1.SelectCommand = cmdd
        cmdb = New OleDbCommandBuilder
        cmdb = New OleDbCommandBuilder(dap1)
        ' With the flag False and ChalTaure already loaded, the sub returns before any refill, so
        ' TableResulTAURE keeps its last contents.
        If RefaireCalculRAPP = False And das1.Tables.Item("ChalTaure") Is Nothing = False Then Exit Sub
        If das1.Tables.Item("ChalTaure") Is Nothing = False Then
            das1.Tables(NomDAS).Clear()
        End If
        dap1.Fill(das1, "ChalTaure")
        dtableStatus = das1.Tables("ChalTaure")
        'maintenant une requette sur ce source 

        Dim Req

        ' Crosstab query: one row per RAnID and one column per event code present, each cell
        ' shaped like "SAIL(45100):info" from the last date and info; codes with no events get no
        ' column.
        Req = "TRANSFORM [Evenement].[eve] & '(' & Last([Evenement].[datee]) & '):' & Last([Evenement].[info]) AS DernierDeDateE "
        Req = Req & "Select  Evenement.RAnID "
        Req = Req & "FROM Evenement INNER JOIN animal ON Evenement.RAnID = animal.AnID,selecteurs "
        Req = Req & "WHERE (((Evenement.Eve) In ('CHAL','CHIN','NAIS','SAIL','SAILF','NGST','AVOR','REF'))) and  (animal.lact=0) and((Statut)<>'E') "
        Req = Req & "and  ((CLng(Date()+0+21548)-[animal.nais])>=CLng([selecteurs].[ChaleurTaure])) "
        Req = Req & "GROUP BY Evenement.RAnID "
        Req = Req & "PIVOT Evenement.Eve; "

        ' This query runs on cnn1PUB, not on the CNN connection used for ChalTaure.
        cmdd = New OleDbCommand(Req, cnn1PUB)
        dap1.SelectCommand = cmdd
        cmdb = New OleDbCommandBuilder
        cmdb = New OleDbCommandBuilder(dap1)
        If das1.Tables.Item("Info") Is Nothing = False Then
            das1.Tables("Info").Clear()
        End If
        Try


            ' If the Info fill fails, the message is shown and the sub exits with
            ' RefaireCalculRAPP still set, so the next call recomputes.
            dap1.Fill(das1, "Info")
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try


        ' Shrinks the output to a single slot before the per-heifer records are rebuilt.
        ReDim Preserve TableResulTAURE(0)
        Dim Table1, Table2 As DataTable
        Table1 = das1.Tables("ChalTaure")
        Table2 = das1.Tables("Info")

        myTable.Clear()

        ' Keeps only the pivoted rows whose RAnID also came back in ChalTaure; the inner loop runs
        ' to the end for every Info row.
        For Inc = 0 To Table2.Rows.Count - 1
            For I = 0 To Table1.Rows.Count - 1
                If Table1.Rows(I).Item(0) = Table2.Rows(Inc).Item(0) Then


                    newrow = myTable.NewRow
                    newrow.Item("Ranid") = Table2.Rows(Inc).Item(0)
                    ' Every event column starts as "():", so a code the crosstab lacks still
                    ' parses to an empty date below.
                    newrow.Item("CHAL") = "():"

                    newrow.Item("chin") = "():"
                    newrow.Item("REF") = "():"
                    newrow.Item("NAIS") = "():"
                    newrow.Item("SAIL") = "():"
                    newrow.Item("SAILF") = "():"
                    newrow.Item("NGST") = "():"
                    newrow.Item("AVOR") = "():"
                    Dim newrow5
                    For j = 1 To Table2.Columns.Count - 1
                        ' Crosstab column names differ from run to run, so each cell is routed by
                        ' its own code prefix: "SAIL(45100):x" cut at "(" gives "SAIL".
                        newrow5 = Extraire(Table2.Rows(Inc).Item(j) & "", "(", 1)
                        If newrow5 = "CHAL" Then newrow.Item("CHAL") = Table2.Rows(Inc).Item(j)
                        If newrow5 = "CHIN" Then newrow.Item("chin") = Table2.Rows(Inc).Item(j)
                        If newrow5 = "REF" Then newrow.Item("REF") = Table2.Rows(Inc).Item(j)
                        If newrow5 = "NAIS" Then newrow.Item("NAIS") = Table2.Rows(Inc).Item(j)
                        If newrow5 = "SAIL" Then newrow.Item("SAIL") = Table2.Rows(Inc).Item(j)
                        If newrow5 = "SAILF" Then newrow.Item("SAILF") = Table2.Rows(Inc).Item(j)
                        If newrow5 = "NGST" Then newrow.Item("NGST") = Table2.Rows(Inc).Item(j)
                        If newrow5 = "AVOR" Then newrow.Item("AVOR") = Table2.Rows(Inc).Item(j)


                    Next

                    myTable.Rows.Add(newrow)



                End If


            Next

        Next
        Dim AuMoins As Integer
        Dim TableResulTAURE_compteur As Integer

        AuMoins = 0
        TableResulTAURE_compteur = 0

        For I = 0 To myTable.Rows.Count - 1

            ' Columns are read by the names they were filled under. Cutting "SAIL(45100):x" after
            ' "(" and then before ")" gives "45100"; the "():" default gives "".
            rEveNAIS = (myTable.Rows(I).Item("NAIS"))
            rEveNAIS = Extraire(rEveNAIS, "(", 2)
            rEveNAIS = Extraire(rEveNAIS, ")", 1)
            rEveSAIL = (myTable.Rows(I).Item("SAIL"))
            rEveSAIL = Extraire(rEveSAIL, "(", 2)
            rEveSAIL = Extraire(rEveSAIL, ")", 1)
            rEveSAILF = (myTable.Rows(I).Item("SAILF"))
            rEveSAILF = Extraire(rEveSAILF, "(", 2)
            rEveSAILF = Extraire(rEveSAILF, ")", 1)
            rEveCHIN = (myTable.Rows(I).Item("chin"))
            rEveCHIN = Extraire(rEveCHIN, "(", 2)
            rEveCHIN = Extraire(rEveCHIN, ")", 1)
            rEveREF = (myTable.Rows(I).Item("REF"))
            rEveREF = Extraire(rEveREF, "(", 2)
            rEveREF = Extraire(rEveREF, ")", 1)
            rEveSTATUT = (myTable.Rows(I).Item(1))
            rEveSTATUT = Extraire(rEveSTATUT, "(", 2)
            rEveSTATUT = Extraire(rEveSTATUT, ")", 1)

            ' Missing dates become "0" so CInt and the tagged entries below work; SAILF and CHIN
            ' stay empty for the text comparison further down.
            If rEveSTATUT = "" Then rEveSTATUT = "0"
            If rEveREF = "" Then rEveREF = "0"
            If rEveNAIS = "" Then rEveNAIS = "0"
            If rEveSAIL = "" Then rEveSAIL = "0"

            leRAnID = ""
            ' Each slot holds "date|kind" and slot 0 stays Nothing; after sorting, slot 4 holds
            ' the greatest string, which is the latest date when the date strings have the same
            ' length.
            Dim TxtDateLigne(4) As String
            TxtDateLigne(1) = rEveNAIS + "|" + "Sail"
            TxtDateLigne(2) = rEveREF + "|" + "Chin"
            TxtDateLigne(3) = "0|" + "EEE"
            TxtDateLigne(4) = rEveSTATUT + "|" + "Chal"
            ' Latest event of this animal whose info has a "C|" entry, with ValeurC set to the
            ' text after "C|" up to the next \\ separator; fields come back as ValeurC, datee,
            ' info.
            Dim sNGST As String = "SELECT top 1 iif( instr('\\'&info,'C|')>0,mid('\\'&info,instr('\\'&info,'C|')+2, instr(mid('\\'&info,instr('\\'&info,'C|')+3),'\\')),'') as [ValeurC],datee , info "
            sNGST = sNGST & "FROM(Evenement) "
            sNGST = sNGST + "WHERE (ranid=" & myTable.Rows(I).Item(0) & ")  and(( info like  '%\\C|%')or(info like 'C|%')) "
            sNGST = sNGST & "ORDER BY datee desc;"
            Dim zzz As String
            zzz = FetchUneLigne(sNGST)
            Dim Nombre As Integer = "0"
            Dim S As String
            S = Extraire(zzz, Chr(0), 1)

            ' A non-numeric value is cut at the first "-", space or "+": "21+3" becomes "21"; text
            ' that still is not numeric, such as "", becomes "0".
            If Not IsNumeric(S) Then
                S = Replace(S, "-", "@")
                S = Replace(S, " ", "@")
                S = Replace(S, "+", "@")
                S = Replace(S, "-", "@")
                S = Extraire(S, "@", 1)
                If Not IsNumeric(S) Then S = "0"
            End If

            ' The EEE date is datee plus the value, and it replaces the Chal entry before sorting:
            ' datee 45100 and "21" give "45121|EEE".
            If S <> "0" Then
                If IsNumeric(S) Then
                    Nombre = Extraire(zzz, Chr(0), 2)
                    Nombre = CStr(Nombre + CInt(S))
                    TxtDateLigne(4) = Nombre & "|EEE"
                End If
            End If

            Array.Sort(TxtDateLigne)
            ' A Chal date less than four days after NAIS gives way to the NAIS date: NAIS 45100
            ' and CHAL 45102 give "45100|Sail".
            If Extraire(TxtDateLigne(4), "|", 2) = "Chal" And CInt(rEveSTATUT) < (CInt(rEveNAIS) + 4) Then TxtDateLigne(4) = rEveNAIS & "|" & "Sail"

            If Extraire(TxtDateLigne(4), "|", 2) = "Chal" Then

                ' When the raw CHAL cell contains "SPO\", the chosen Chal date moves two days
                ' earlier.
                If InStr(myTable.Rows(I).Item(1), "SPO\") <> 0 Then
                    rEveSTATUT = CInt(rEveSTATUT) - 2
                    TxtDateLigne(4) = rEveSTATUT & "|" & "Chal"
                End If
            End If
            Dim Stemp As String
            Stemp = CInt(Extraire(TxtDateLigne(4), "|", 1))

            ' A Chin date is pushed three days later; the EEE branch leaves Stemp unchanged and
            ' writes nothing back.
            If Extraire(TxtDateLigne(4), "|", 2) = "Chin" Then Stemp = CDbl(Stemp) + 3 : TxtDateLigne(4) = Stemp & "|" & "Chin"
            If Extraire(TxtDateLigne(4), "|", 2) = "EEE" Then Stemp = CDbl(Stemp) + 0
            LigneCecGenre = Extraire(TxtDateLigne(4), "|", 2)
            If LigneCecGenre = "Sail" Then LigneCecGenre = "S"
            If LigneCecGenre = "Chal" Then LigneCecGenre = "C"
            If LigneCecGenre = "EEE" Then LigneCecGenre = "E"
            If LigneCecGenre = "Chin" Then LigneCecGenre = "P"

            ' NAIS becomes a printable date for the record, or stays empty when there is no NAIS
            ' event.
            If rEveNAIS <> "0" Then
                rEveNAIS = ClassDSADate.JulienToDate(rEveNAIS)
            Else
                rEveNAIS = ""

            End If
            ' A chosen date of "0" means none of the tagged entries had a date: "0|Sail" gives
            ' code X.
            If Extraire(TxtDateLigne(4), "|", 1) = "0" Then LigneCecGenre = "X"
            OK = True
            ' These are text comparisons, and an empty SAILF or CHIN counts as lower. A SAIL later
            ' than both of them drops the heifer.
            If rEveSAIL <> "0" Then
                If rEveSAIL > rEveSAILF And rEveSAIL > rEveCHIN Then OK = False
            End If

            If OK Then
                ' An animal with Statut R and an empty AJOUT_RX result is left out of the list.
                etapesRX = AJOUT_RX(myTable.Rows(I).Item(0))
                Dim LeAnimal As ClasseDSA.ANIMAL = New ClasseDSA.ANIMAL(myTable.Rows(I).Item(0))
                If LeAnimal.Statut(myTable.Rows(I).Item(0)) = "R" And etapesRX = "" Then
                    LigneCecGenre = "R"
                    OK = False
                End If
            End If


            If OK Then
                ' The array always keeps one slot more than the records written. The last slot
                ' stays Nothing, and the final Array.Sort places it first.
                ReDim Preserve TableResulTAURE(TableResulTAURE_compteur + 1)

                ' The leading "\" and the IDSelection value first make the final sort order
                ' records by selection ID, then RAnID, as text.
                TableResulTAURE(TableResulTAURE_compteur) = "\" & ClassAnimal.IDSelection(myTable.Rows(I).Item(0), ATQ4, TauresSelec) & "\" & myTable.Rows(I).Item(0) & "\" & Extraire(TxtDateLigne(4), "|", 1) & "\" & LigneCecGenre & "\" & rEveNAIS & Chr(13) & etapesRX

                TableResulTAURE_compteur = TableResulTAURE_compteur + 1
            End If
        Next


        Array.Sort(TableResulTAURE)
        ' Resetting the flag lets the next call return early at the cache check unless the caller
        ' sets it to True again.
        RefaireCalculRAPP = False

    End Sub

    ''' <summary>
    ''' Sibling of CalendrierChaleurTaure for the cows: fills TableResulVACHE, which
    ''' CalendrierMarcel merges with TableResulTAURE, with one "\ID\RanID\day\code\last SAIL"
    ''' record per cow with Lact above 0, not eliminated, calved (VelaD) at least ChaleurVache days
    ''' ago, followed by Chr(13) and AJOUT_RX's steps. Only events since that calving count. The
    ''' day is the latest of the last SAIL (S), the last CHIN, three days later (P), the last CHAL
    ''' (C; two days earlier when its info holds SPO\, and the SAIL wins when less than four days
    ''' before it) and the day the last C| value leads to (E); X when there is none. A cow whose
    ''' last SAILF is later than both her last NGST and AVOR is in calf and left out, and so is a
    ''' culled (R) cow without a protocol under way. Like its sibling, the array keeps one more
    ''' slot than records, which the final sort puts first.
    ''' </summary>
    Public Sub CalendrierChaleurVache(ByVal canva As PictureBox, ByVal cbpages As ComboBox)
        Dim Resultat As String = Extraire(Module1.FetchUneLigne("Select ChaleurVache From Selecteurs"), Chr(0), 1)
        If Resultat = "" Then Exit Sub
        Dim DateJ As Integer = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))
        Dim Requete As String = "SELECT A.AnID, A.Statut, V.VelaD"
        Dim Code As String
        For Each Code In New String() {"SAIL", "CHIN", "CHAL", "SAILF", "NGST", "AVOR"}
            Requete &= ", (SELECT Max(E.DateE) FROM Evenement AS E WHERE (E.RAnID=A.AnID) AND (E.Eve='" & Code & "') AND (E.DateE>=V.VelaD)) AS " & Code
        Next
        Requete &= ", (SELECT Max(E.DateE) FROM Evenement AS E WHERE (E.RAnID=A.AnID) AND (E.Eve='CHAL') AND (E.DateE>=V.VelaD) AND (E.Info LIKE '%SPO\%')) AS SPO "
        Requete &= "FROM Animal AS A INNER JOIN VelaD AS V ON A.AnID=V.RAnID WHERE (A.Lact>0) AND (A.Statut<>'E') AND (V.VelaD<=?)"
        Dim CNN As OleDbConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)
        Dim cmdd As New OleDbCommand(Requete, CNN)
        cmdd.Parameters.AddWithValue("@velad", DateJ - CInt(Resultat))
        dap1.SelectCommand = cmdd
        If das1.Tables.Item("ChalVache") IsNot Nothing Then das1.Tables("ChalVache").Clear()
        dap1.Fill(das1, "ChalVache")
        ' The latest event since the calving whose info holds a C| value, as in the sibling.
        Dim cmdC As New OleDbCommand("SELECT TOP 1 DateE, Info FROM Evenement WHERE (RAnID=?) AND (DateE>=?) AND ((Info LIKE '%\C|%') OR (Info LIKE 'C|%')) ORDER BY DateE DESC", CNN)

        ReDim TableResulVACHE(0)
        Dim Compteur As Integer = 0
        Dim Vache As DataRow
        For Each Vache In das1.Tables("ChalVache").Rows
            Dim Sail As Integer = Val(Vache("SAIL") & "")
            Dim Chin As Integer = Val(Vache("CHIN") & "")
            Dim Chal As Integer = Val(Vache("CHAL") & "")
            If Val(Vache("SAILF") & "") > Val(Vache("NGST") & "") And Val(Vache("SAILF") & "") > Val(Vache("AVOR") & "") Then Continue For

            Dim Jour As Integer = 0, Genre As String = "X"
            If Sail > Jour Then Jour = Sail : Genre = "S"
            If Chin > Jour Then Jour = Chin : Genre = "P"
            If Chal > Jour Then Jour = Chal : Genre = "C"
            cmdC.Parameters.Clear()
            cmdC.Parameters.AddWithValue("@ranid", Vache("AnID"))
            cmdC.Parameters.AddWithValue("@velad", Vache("VelaD"))
            CNN.Open()
            Dim rs As OleDbDataReader = cmdC.ExecuteReader
            If rs.Read Then
                ' "C|21+3\" gives 21: the value is cut at the first "-", space or "+".
                Dim S As String = Extraire(Extraire("\" & rs("Info"), "\C|", 2), "\", 1)
                S = Extraire(Replace(Replace(Replace(S, "-", "@"), " ", "@"), "+", "@"), "@", 1)
                If IsNumeric(S) AndAlso rs("DateE") + CInt(S) > Jour Then Jour = rs("DateE") + CInt(S) : Genre = "E"
            End If
            rs.Close()
            CNN.Close()
            If Genre = "C" And Chal < Sail + 4 Then Jour = Sail : Genre = "S"
            If Genre = "C" And Val(Vache("SPO") & "") = Chal Then Jour = Jour - 2
            If Genre = "P" Then Jour = Jour + 3

            Dim etapesRX As String = AJOUT_RX(Vache("AnID"))
            If Vache("Statut") & "" = "R" And etapesRX = "" Then Continue For
            ReDim Preserve TableResulVACHE(Compteur + 1)
            TableResulVACHE(Compteur) = "\" & ClassAnimal.IDSelection(Vache("AnID"), ATQ4, cSelec.Selection) & "\" & Vache("AnID") & "\" & Jour & "\" & Genre & "\" & If(Sail > 0, ClassDSADate.JulienToDate(Sail), "") & Chr(13) & etapesRX
            Compteur = Compteur + 1
        Next
        Array.Sort(TableResulVACHE)
    End Sub

    ''' <summary>
    ''' The steps still to come of the animal's protocols, as the "|day\code" segments that the
    ''' heat calendars read after a record's Chr(13). An RX event's info holds the protocol's
    ''' segments ("RVET|IA;0+21\RVET|PF2A;7"); as in Form_Zone.GestionRX, each RVET code falls on
    ''' the RX day plus each of its "+"-separated delays, or on the RX day itself without one.
    ''' Only days from today on are kept, so "" means no protocol under way.
    ''' </summary>
    Public Function AJOUT_RX(ByVal ranid As String) As String
        Dim Resultat As String = ""
        Dim DateJ As Integer = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))
        Dim CNN As OleDbConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)
        Dim cmdd As New OleDbCommand("SELECT DateE, Info FROM Evenement WHERE (RAnID=?) AND (Eve='RX') ORDER BY DateE", CNN)
        cmdd.Parameters.AddWithValue("@ranid", CInt(ranid))
        CNN.Open()
        Dim rs As OleDbDataReader = cmdd.ExecuteReader
        While rs.Read
            Dim Segment, Delai As String
            For Each Segment In Split(rs("Info") & "", "\")
                Dim Code As String = Extraire(Extraire(Segment, "|", 2), ";", 1)
                If Extraire(Segment, "|", 1).ToUpper = "RVET" And Code <> "" Then
                    For Each Delai In Split(Extraire(Segment, ";", 2), "+")
                        If Not IsNumeric(Delai) Then Delai = "0"
                        If rs("DateE") + CInt(Delai) >= DateJ Then Resultat = Resultat & "|" & (rs("DateE") + CInt(Delai)) & "\" & Code
                    Next
                End If
            Next
        End While
        rs.Close()
        CNN.Close()
        Return Resultat
    End Function
End Module
