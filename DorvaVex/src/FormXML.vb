Imports System
Imports ClasseDSA
Imports System.Data.OleDb
Imports System.Xml
Imports System.Web.Mail
Imports System.Text
Imports System.Xml.XPath
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Form that reads the report period's events into list boxes, parses them, and writes them as
''' nested XML elements. The list boxes are the only state shared between the query, parsing and
''' writing steps.
''' </summary>
Public Class FormXML
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Only sets the colour and help. No data is read until OK is pressed.
    ''' </summary>
    Private Sub FormXML_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BackColor = cool

        ' The help provider ties F1 on this form to the REGISTRE_VALACTA entry of the help file's
        ' keyword index.
        Dim helpProvider1 As New HelpProvider
        helpProvider1.HelpNamespace = NomFichierAide
        helpProvider1.SetHelpKeyword(Me, "REGISTRE_VALACTA")
        helpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        helpProvider1.SetHelpString(Me, "REGISTRE_VALACTA")
    End Sub


    ''' <summary>
    ''' Fills the three event lists, then builds the two lists the writer loops over: distinct
    ''' female ranids and the sire list. The list boxes sit below the form's 139-pixel client
    ''' height, so the user never sees them. SectionIA must run before the NAIS loop below, which
    ''' checks each sire against LB_IA.
    ''' </summary>
    Sub RemplirLesListesBox()
        SectionVelaAvor()
        SectionIA()
        SectionEVE()
        Dim cpt_mal As Integer
        Dim cpt_f As Integer
        Dim cpt_f_ As Integer
        Dim cpt_fc As Integer
        Dim id As String
        Dim estvu As Boolean
        Dim LB_Males_clean As New TStringList
        ' éliminer les doublons de la box females
        For cpt_f = 0 To LB_Females_Ranid.Items.Count - 1
            ' The first item is always kept. Each later item is compared with everything kept so
            ' far, so first-occurrence order is preserved. Each Section call added one ranid per
            ' row, so a cow with one calving and two breedings appears three times before this
            ' pass. An empty list does nothing.
            If cpt_f = 0 Then
                LB_Males_clean.Ajouter(LB_Females_Ranid.Items(cpt_f))
            Else
                estvu = False
                For cpt_f_ = 0 To CInt(LB_Males_clean.ItemsCount - 1)
                    If LB_Males_clean(cpt_f_) = LB_Females_Ranid.Items(cpt_f) Then
                        estvu = True
                    End If
                Next
                If estvu = False Then
                    LB_Males_clean.Ajouter(LB_Females_Ranid.Items(cpt_f))
                End If
            End If
        Next

        ' Replaces the box contents with the distinct ranids. From here on, cpt_H in
        ' ProduireLeFichierXML indexes this deduplicated order.
        LB_Females_Ranid.Items.Clear()
        For cpt_fc = 0 To CInt(LB_Males_clean.ItemsCount - 1)
            LB_Females_Ranid.Items.Add(LB_Males_clean(cpt_fc))
        Next

        'REMPLIR LB_Males

        For cpt_f = 0 To LB_IA.Items.Count - 1
            ' Every IA row adds its fifth "|"-separated field, the sire code taken by SectionIA's
            ' veau column. Duplicates are added too and removed further down.
            LB_Males.Items.Add(Extraire(LB_IA.Items(cpt_f), "|", 5))
            cpt_mal = cpt_mal + 1
        Next

        For cpt_f = 0 To LB_Eve.Items.Count - 1
            ' NAIS rows carry the sire as "TAU#: code" inside the fifth field built by SectionEVE.
            ' The text after "TAU#:" starts with a space, so the second space-separated piece is
            ' the code: " X123   ..." gives X123. A sire already present in an IA row is skipped.
            If Extraire(LB_Eve.Items(cpt_f), "|", 2) = "NAIS" Then
                id = Extraire(LB_Eve.Items(cpt_f), "|", 5)
                If InStr(id, "TAU#:") > 0 Then
                    id = Extraire(id, "TAU#:", 2)
                    id = Extraire(id, " ", 2)
                    estvu = False
                    For cpt_f_ = 0 To LB_IA.Items.Count - 1
                        If id = Extraire(LB_IA.Items(cpt_f_), "|", 5) Then estvu = True
                    Next
                    If estvu = False Then
                        cpt_mal = cpt_mal + 1
                        LB_Males.Items.Add(id)
                    End If
                End If
            End If
        Next
        'REMPLIR LB_Males
        'supprime les doublons
        LB_Males_clean.Vider()
        ' The same order-preserving duplicate pass as for the females, now applied to the sire
        ' codes.
        For cpt_f = 0 To LB_Males.Items.Count - 1
            If cpt_f = 0 Then
                LB_Males_clean.Ajouter(LB_Males.Items(cpt_f))
            Else
                estvu = False
                For cpt_f_ = 0 To CInt(LB_Males_clean.ItemsCount - 1)
                    If LB_Males_clean(cpt_f_) = LB_Males.Items(cpt_f) Then
                        estvu = True
                    End If
                Next
                If estvu = False Then
                    LB_Males_clean.Ajouter(LB_Males.Items(cpt_f))
                End If
            End If
        Next

        LB_Males.Items.Clear()
        For cpt_fc = 0 To CInt(LB_Males_clean.ItemsCount - 1)
            ' Each sire becomes "Males.N - code", with N counting from 1. TrouvPere, the Breedings
            ' lookup and the Males elements all split this text on " - ": piece 1 is the element
            ' ID and piece 2 the code. The format must therefore stay in step with them, and a
            ' code must not itself contain " - ".
            LB_Males.Items.Add("Males." & cpt_fc + 1 & " - " & LB_Males_clean(cpt_fc))
        Next
    End Sub

    'TrouvPere

    Private Function TrouvPere(ByVal idveau As String) As String
        ' Returns the "Males.N" label of the sire of the calf whose identifier equals idveau, or
        ' an empty string if none is found. It finds the NAIS row whose fourth field (the ID
        ' column chosen by cSelec.Selection) matches, extracts the TAU# code the same way
        ' RemplirLesListesBox does, and looks it up in LB_Males. The first match ends the search,
        ' so this only works after LB_Males has been relabelled.
        TrouvPere = ""
        Dim id As String
        Dim cpt_f As Integer
        Dim cpt_f_ As Integer
        For cpt_f = 0 To LB_Eve.Items.Count - 1
            If Extraire(LB_Eve.Items(cpt_f), "|", 2) = "NAIS" Then
                If idveau = Extraire(LB_Eve.Items(cpt_f), "|", 4) Then
                    id = Extraire(LB_Eve.Items(cpt_f), "|", 5)
                    If InStr(id, "TAU#:") > 0 Then
                        id = Extraire(id, "TAU#:", 2)
                        id = Extraire(id, " ", 2)

                        For cpt_f_ = 0 To LB_Males.Items.Count - 1
                            If id = Extraire(LB_Males.Items(cpt_f_), " - ", 2) Then
                                TrouvPere = Extraire(LB_Males.Items(cpt_f_), " - ", 1)
                                Exit Function
                            End If
                        Next
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Closes the dialog without writing any file.
    ''' </summary>
    Private Sub BTannuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTannuler.Click
        Me.Close()
    End Sub

    Private Sub BTannuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BTannuler.KeyDown
        ' Key value 27 is Escape, so Escape on the Annuler button also closes the form.
        If e.KeyValue = 27 Then
            Me.Close()
        End If
    End Sub

    Private Sub BtOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtOK.Click
        ' All the work, database reads included, runs synchronously inside this click.
        ProduireLeFichierXML()
    End Sub

    Private Sub BtOK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BtOK.KeyDown
        If e.KeyValue = 27 Then
            ' Escape on OK does not close the form. It moves focus to Annuler, where a second
            ' Escape closes it through BTannuler_KeyDown.
            Me.BTannuler.Focus()
        End If
    End Sub
    ' Valacta
    Sub ProduireLeFichierXML()
        ' Builds the report in one pass. It refreshes the lists and opens the file, then writes
        ' Herds. Next comes one Females element per distinct ranid, holding its Breedings,
        ' StartLactations (with CalfInfos), EndLactations, HerdExits and HerdEntries, and finally
        ' all Males elements. The order matters because the Females and StartLactations helpers
        ' leave their elements open, and this method closes them.
        Me.Cursor = Cursors.WaitCursor
        ' Every loop below reads the lists, so they must be filled before anything is written.
        RemplirLesListesBox()
        Dim controle As String
        Dim datenais As String
        Dim atq As String
        Dim numero As String
        Dim lact As String
        Dim req As String
        Dim info As String
        Dim pape_id As String
        Dim animal_info As String
        Dim idcalf As String
        Dim cpt_H As Integer
        Dim cpt_ia As Integer
        Dim cpt_events As Integer
        Dim cpt_f As Integer
        Dim idmove As Integer 'identifiant du calfno
        Dim Id As String
        Dim modificateur As String
        Dim cpt_veaux As String
        Dim leftStatusCd As String
        Dim MethodeEntréeDuVeau As String
        Dim EleveursanID As String
        Dim ut As String
        Dim DateCompilation As String
        Dim EnteteUT As String
        Dim IdFemelle As String
        Dim IsDeleted As String
        Dim sexe As String
        Dim code As String
        Dim vig As String
        Dim statution As String
        Dim atq_veau As String
        Dim pere_id As String
        '2004-06-21 00:00:00

        DateCompilation = Format(Date.Today(), "yyyy-MM-dd") & " 00:00:00"

        ' Every element carries this same ModfdBy value, and the same ModfdDate of today at
        ' midnight in yyyy-MM-dd 00:00:00 form.
        EnteteUT = "DSA"


        ' XmlTextWriter fails on a path whose folder is missing, so the folder is created first.
        CreeUnRepertoire("C:\DorvaVex\xml\")

        Dim xmlFile As String
        ' The name combines the herd's control number and today's date, so a second run on the
        ' same day replaces the earlier file.
        xmlFile = "C:\DorvaVex\xml\ValactaXML" & "-" & cTrou.NoControle & "-" & Format(Date.Today(), "yyyy-MM-dd") & ".xml"
        ' Declared As Object, so the calls on it are late bound. The balise_ helpers receive it as
        ' an XmlTextWriter.
        Dim writer As Object = New XmlTextWriter(xmlFile, System.Text.Encoding.UTF8)
        ' True adds standalone="yes" to the XML declaration. The file is written in UTF-8.
        writer.WriteStartDocument(True)
        writer.Formatting = Formatting.Indented
        ' The root Interface element stays open until WriteEndDocument closes it.
        writer.WriteStartElement("Interface")
        writer.WriteAttributeString("Destination", "0404" & cTrou.NoControle)



        '###################################################################################################
        writer.WriteStartElement("Herds")
        ' Herds is written and closed before any animal, so it is a sibling of the Females and
        ' Males elements inside Interface.
        writer.WriteAttributeString("ID", "Herds." & cTrou.Indicatif)
        writer.WriteAttributeString("IsDeleted", "0")
        writer.WriteAttributeString("HerdNo", cTrou.Indicatif)
        writer.WriteAttributeString("ModfdDate", DateCompilation)
        writer.WriteAttributeString("ModfdBy", EnteteUT)
        writer.WriteAttributeString("ProvinceCd", "04")
        writer.WriteAttributeString("AgencyCd", "04")

        writer.WriteEndElement()

        '###################################################################################################
        idmove = 1

        ' One Females element per distinct ranid. Its 1-based position becomes its ID: "Female.1",
        ' "Female.2", and so on.
        For cpt_H = 0 To LB_Females_Ranid.Items.Count - 1
            ' The query returns, in order, the formatted birth date, Controle, ATQ, Numero, Lact,
            ' Statut and a constant. The code splits FetchUneLigne's result on vbNullChar to read
            ' them.
            req = "SELECT Format(CDate([nais]-21548),'yyyy-mm-dd') AS nn, animal.Controle, animal.ATQ, animal.Numero, animal.Lact, animal.Statut, '4' "
            req = req & "FROM animal "
            req = req & "WHERE animal.AnID=" & LB_Females_Ranid.Items(cpt_H) & ";"
            animal_info = FetchUneLigne(req)
            ' The variable names do not follow the columns. controle receives field 1 (the birth
            ' date), atq receives Controle, and datenais receives ATQ. So balise_Females writes
            ' BirthDate from controle, ComputerNo from atq and PermId from datenais, while
            ' BarnName and HerdEarTag both come from Numero.
            controle = Extraire(animal_info, vbNullChar, 1)
            atq = Extraire(animal_info, vbNullChar, 2)
            datenais = Extraire(animal_info, vbNullChar, 3)
            numero = Extraire(animal_info, vbNullChar, 4)
            idcalf = numero
            lact = Extraire(animal_info, vbNullChar, 5)
            info = Extraire(animal_info, vbNullChar, 6)
            ' Statut "L" gives IsStopBrdng 0. Any other status, empty included, gives 1.
            If info = "L" Then
                '0=actives
                pape_id = "0"
            Else
                '1=depuis leur réforme
                pape_id = "1"
            End If
            IsDeleted = "0"
            ' A cow whose Lact is "0" is flagged IsDeleted 1. Any other value, empty included,
            ' leaves 0.
            If lact = "0" Then IsDeleted = "1"

            ' Kept so this cow's calves can use it as their CalfInfos GeneticDamID.
            IdFemelle = "Female." & (cpt_H + 1).ToString
            ' Opens Females without closing it. The children written below nest inside it until
            ' the WriteEndElement after the event loop.
            balise_Females(cpt_H, "", writer, "Female." & (cpt_H + 1).ToString, idcalf, atq, controle, "1", "0", IsDeleted, DateCompilation, "0", EnteteUT, pape_id, datenais, numero)


            ' Scans every IA row and keeps those whose first field is this cow's ranid, so each
            ' female costs a full pass over LB_IA.
            For cpt_ia = 0 To LB_IA.Items.Count - 1
                If LB_Females_Ranid.Items(cpt_H) = Extraire(LB_IA.Items(cpt_ia), "|", 1) Then
                    modificateur = ""
                    ' SireId is the "Males.N" label whose code equals the row's sire code. After
                    ' deduplication there is at most one match; with none, SireId is written
                    ' empty.
                    For cpt_f = 0 To LB_Males.Items.Count - 1
                        If Extraire(LB_IA.Items(cpt_ia), "|", 5) = Extraire(LB_Males.Items(cpt_f), " - ", 2) Then
                            modificateur = Extraire(LB_Males.Items(cpt_f), " - ", 1)
                        End If
                    Next

                    ' The service type comes from the second field computed in SectionIA. ET gives
                    ' 4, SN gives 3, and IA or anything else gives 1.
                    Select Case Extraire(LB_IA.Items(cpt_ia), "|", 2)
                        Case "ET"
                            MethodeEntréeDuVeau = "4"
                        Case "SN"
                            MethodeEntréeDuVeau = "3"
                        Case Else
                            MethodeEntréeDuVeau = "1"
                    End Select

                    ' NbBreeding is the first field of this cow's inven_NBsail row. It is fetched
                    ' again for each of her breedings.
                    req = FetchUneLigne("Select Nbsail From inven_NBsail where ranid=" & LB_Females_Ranid.Items(cpt_H) & " ")
                    EleveursanID = Extraire(req, vbNullChar, 1)
                    'IA      NUMERO du TOREAU        Type       ID DU TOREAU  NoBreeding      Date  IsDeleted      ModfdDate   ModfdBY

                    balise_Breedings(writer, Extraire(LB_IA.Items(cpt_ia), "|", 3), MethodeEntréeDuVeau, EleveursanID, "0", DateCompilation, EnteteUT, modificateur)
                End If
            Next


            ' CalfNo restarts at 1 for each cow and becomes 2 after her first live calving. So the
            ' twin row SectionVelaAvor adds for the same calving is written with CalfNo 2, and any
            ' further live calving row also gets 2.
            cpt_veaux = "1"
            For cpt_ia = 0 To LB_VelaAvor.Items.Count - 1
                If LB_Females_Ranid.Items(cpt_H) = Extraire(LB_VelaAvor.Items(cpt_ia), "|", 1) Then
                    ' AVOR rows give StartLactationCd 02; VELA rows give 01.
                    If Extraire(LB_VelaAvor.Items(cpt_ia), "|", 2) = "AVOR" Then
                        MethodeEntréeDuVeau = "02"
                    Else
                        MethodeEntréeDuVeau = "01"
                    End If

                    ' LactationNo is the cow's current Lact from the animal table, not a value
                    ' tied to this event. The element is left open so CalfInfos can nest inside
                    ' it.
                    balise_StartLactations(writer, Extraire(LB_VelaAvor.Items(cpt_ia), "|", 3), "1", "0", lact, MethodeEntréeDuVeau, DateCompilation, EnteteUT)

                    ' Only VELA rows get a calf, so an AVOR row produces an empty StartLactations.
                    If MethodeEntréeDuVeau = "01" Then
                        'Si on est un veau mort pas besoin de partie veau
                        info = Extraire(LB_VelaAvor.Items(cpt_ia), "|", 5)

                        ' Field 5 is the DIF column: four bracketed codes joined by "-", such as
                        ' "[MA]-[ 2 ]-[4]-[ V ]". Splitting on "[" gives pieces 2 to 5 as sex,
                        ' size, calving ease and vigour. Each piece is cut at "]" and stripped of
                        ' spaces. MA becomes M, FE becomes F, and a blank bracket leaves out the
                        ' Sex attribute.
                        sexe = Extraire(info, "[", 2)
                        sexe = Replace(Extraire(sexe, "]", 1), " ", "")
                        If sexe = "MA" Then sexe = "M"
                        If sexe = "FE" Then sexe = "F"
                        If sexe <> "M" And sexe <> "F" Then sexe = ""

                        'ligne 00 : implictement on dit que l'information est obligatoire même si en DSA elle n'est pas la.
                        code = Extraire(info, "[", 3)
                        ' Size is prefixed with 0, so "[ 2 ]" gives 02. A blank bracket gives "0",
                        ' which is turned into 00.
                        code = "0" & Replace(Extraire(code, "]", 1), " ", "")
                        If code = "0" Then code = "00"

                        'ligne 0
                        vig = Extraire(info, "[", 4)
                        ' Calving ease, the third code: 1 to 4 from the SQL's DYST test, or "0" if
                        ' blank.
                        vig = Replace(Extraire(vig, "]", 1), " ", "")
                        If vig = "" Then vig = "0"

                        statution = Extraire(info, "[", 5)
                        statution = Replace(Extraire(statution, "]", 1), " ", "")
                        ' Vigour M gives IsSurvival 0. V, F or blank give 1.
                        If statution = "M" Then
                            statution = "0"
                        Else
                            statution = "1"
                        End If

                        ' Field 6 is MALEATQ: an optional " (JUMEAU) " prefix followed by the tag
                        ' taken from info. Spaces are removed, anything from "[ATQ=" onward is
                        ' dropped, and only the text after "(JUMEAU)" is kept. For example, "
                        ' (JUMEAU) X123" becomes X123.
                        atq_veau = Extraire(LB_VelaAvor.Items(cpt_ia), "|", 6)
                        atq_veau = Replace(atq_veau, " ", "")
                        If InStr(atq_veau, "[ATQ=") > 0 Then atq_veau = Extraire(atq_veau, "[ATQ=", 1)
                        If InStr(atq_veau, "(JUMEAU)") > 0 Then atq_veau = Extraire(atq_veau, "(JUMEAU)", 2)

                        ' The cleaned tag is compared with the ID field of NAIS rows, so a sire is
                        ' only found when both hold the same form of identifier. An empty result
                        ' leaves out SireId.
                        pere_id = TrouvPere(atq_veau)
                        balise_CalfInfos(writer, cpt_veaux, code, vig, IdFemelle, statution, sexe, "0", pere_id, DateCompilation, EnteteUT)
                        cpt_veaux = "2"
                    End If
                    ' Closes the StartLactations opened by balise_StartLactations, after any
                    ' CalfInfos child.
                    writer.WriteEndElement()
                End If

            Next

            ' Every event row is scanned for each cow. NAIS rows match no case here; they only
            ' serve the sire lookups.
            For cpt_events = 0 To LB_Eve.Items.Count - 1

                Select Case CStr(Extraire(LB_Eve.Items(cpt_events), "|", 2))
                    ' TAR writes only an EndLactations with code 01. ELIM writes a HerdExits and
                    ' then an EndLactations with code 05, or 04 when the row contains "\MORT\".
                    Case "TAR", "ELIM"

                        If LB_Females_Ranid.Items(cpt_H) = Extraire(LB_Eve.Items(cpt_events), "|", 1) Then

                            Id = "01"
                            If Extraire(LB_Eve.Items(cpt_events), "|", 2) = "ELIM" Then
                                Id = "05"
                                ' SectionEVE appends the full info text only to ELIM rows, which
                                ' is what lets this search and the CodePatlq search see it.
                                If InStr(LB_Eve.Items(cpt_events), "\MORT\") > 0 Then Id = "04"

                                If Id = "05" Then
                                    ' LeftStatusCd is 1 for code 05 and 2 for code 04.
                                    leftStatusCd = "1"
                                Else
                                    leftStatusCd = "2"
                                End If


                                ' The exit reason defaults to 21. When the row holds
                                ' "COM|CodePatlq", the text after it up to the next backslash,
                                ' with spaces removed, replaces the default.
                                ut = "21"
                                If InStr(LB_Eve.Items(cpt_events), "COM|CodePatlq") > 0 Then
                                    ut = Extraire(LB_Eve.Items(cpt_events), "COM|CodePatlq", 2)
                                    ut = Extraire(ut, "\", 1)
                                    ut = Replace(ut, " ", "")
                                End If


                                balise_HerdExits(writer, Extraire(LB_Eve.Items(cpt_events), "|", 3), ut, leftStatusCd, "0", DateCompilation, EnteteUT)
                            End If
                            balise_EndLactations(writer, Extraire(LB_Eve.Items(cpt_events), "|", 3), "0", Id, DateCompilation, EnteteUT)
                        End If

                    ' A purchase writes a HerdEntries with entry code 01, dated from field 3.
                    Case "ACH"

                        If LB_Females_Ranid.Items(cpt_H) = Extraire(LB_Eve.Items(cpt_events), "|", 1) Then
                            balise_HerdEntries(writer, Extraire(LB_Eve.Items(cpt_events), "|", 3), "01", "0", DateCompilation, EnteteUT)
                        End If

                End Select

            Next
            ' Closes this cow's Females element.
            writer.WriteEndElement()
        Next

        ' Males elements follow all the Females. ID is the "Males.N" label and SireAiCd is the
        ' sire code.
        For cpt_H = 0 To LB_Males.Items.Count - 1

            balise_Males(writer, Extraire(LB_Males.Items(cpt_H), " - ", 1), "0", Extraire(LB_Males.Items(cpt_H), " - ", 2), "1", "0", DateCompilation, EnteteUT)

        Next

        ' Closes Interface and any element still open before the file is closed.
        writer.WriteEndDocument()
        writer.Close()

        ' OuvrirDansSonProgramme opens the file with whatever program the system associates with
        ' .xml. Failures are shown in a message rather than thrown.
        If MsgBox("Le fichier nommé : " & xmlFile & " a été correctement créé." & Chr(13) & _
   "Désirez-vous afficher le contenu de ce fichier ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                Me.Cursor = Cursors.WaitCursor
                OuvrirDansSonProgramme(xmlFile)
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        End If
        ' The form closes whether or not the file was displayed.
        Me.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes one self-contained HerdExits element. OutofQuebec is always 0.
    ''' </summary>
    Public Sub balise_HerdExits(ByRef writer As System.Xml.XmlTextWriter, _
                           ByVal LeftHerdDate As String, ByVal LeftHerdCd1 As String, _
                            ByVal LeftStatusCd As String, ByVal IsDeleted As String, ByVal ModfdDate As String, _
                            ByVal ModfdBy As String)

        writer.WriteStartElement("HerdExits")
        writer.WriteAttributeString("LeftHerdDate", LeftHerdDate)
        writer.WriteAttributeString("LeftHerdCd1", LeftHerdCd1)
        writer.WriteAttributeString("LeftStatusCd", LeftStatusCd)
        writer.WriteAttributeString("IsDeleted", IsDeleted)
        writer.WriteAttributeString("ModfdDate", ModfdDate)
        writer.WriteAttributeString("ModfdBy", ModfdBy)
        writer.WriteAttributeString("OutofQuebec", "0")
        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Writes one closed HerdEntries element with the given date and code.
    ''' </summary>
    Public Sub balise_HerdEntries(ByRef writer As System.Xml.XmlTextWriter, _
                           ByVal EnterHerdDate As String, ByVal EnterHerdCd As String, _
                           ByVal IsDeleted As String, ByVal ModfdDate As String, _
                            ByVal ModfdBy As String)

        writer.WriteStartElement("HerdEntries")
        writer.WriteAttributeString("EnterHerdDate", EnterHerdDate)
        writer.WriteAttributeString("EnterHerdCd", EnterHerdCd)
        writer.WriteAttributeString("IsDeleted", IsDeleted)
        writer.WriteAttributeString("ModfdDate", ModfdDate)
        writer.WriteAttributeString("ModfdBy", ModfdBy)

        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Unlike the other helpers, this one leaves StartLactations open so the caller can add
    ''' CalfInfos. The caller must then call WriteEndElement itself.
    ''' </summary>
    Public Sub balise_StartLactations(ByRef writer As System.Xml.XmlTextWriter, _
                           ByVal StartDate As String, _
                             ByVal IsRealStartDate As String, _
                            ByVal IsDeleted As String, ByVal LactationNo As String, ByVal StartLactationCd As String, _
                            ByVal ModfdDate As String, _
                            ByVal ModfdBy As String)
        ' Mauvaise définition dans le DTD : il faut, à mon avis, que le champ LactationNo soit défini. De plus, il manque le champ StartLactationCd
        writer.WriteStartElement("StartLactations")
        writer.WriteAttributeString("StartDate", StartDate)
        writer.WriteAttributeString("IsRealStartDate", IsRealStartDate)
        writer.WriteAttributeString("IsDeleted", IsDeleted)
        writer.WriteAttributeString("LactationNo", LactationNo)
        writer.WriteAttributeString("StartLactationCd", StartLactationCd)
        writer.WriteAttributeString("ModfdDate", ModfdDate)
        writer.WriteAttributeString("ModfdBy", ModfdBy)

    End Sub

    ''' <summary>
    ''' Writes one closed EndLactations element. No lactation number is included.
    ''' </summary>
    Public Sub balise_EndLactations(ByRef writer As System.Xml.XmlTextWriter, _
                           ByVal EndDate As String, _
                           ByVal IsDeleted As String, ByVal EndLactationCd As String, _
                            ByVal ModfdDate As String, _
                            ByVal ModfdBy As String)

        ' Mauvaise définition dans le DTD : il faut, à mon avis, que le champ LactationNo soit défini. De plus, il manque le champ EndLactationCd
        writer.WriteStartElement("EndLactations")
        writer.WriteAttributeString("EndDate", EndDate)
        writer.WriteAttributeString("IsDeleted", IsDeleted)
        writer.WriteAttributeString("EndLactationCd", EndLactationCd)
        writer.WriteAttributeString("ModfdDate", ModfdDate)
        writer.WriteAttributeString("ModfdBy", ModfdBy)
        writer.WriteEndElement()


    End Sub

    ''' <summary>
    ''' Writes one closed Breedings element. SireId is written even when empty.
    ''' </summary>
    Public Sub balise_Breedings(ByRef writer As System.Xml.XmlTextWriter, _
                            ByVal ServiceDate As String, ByVal ServiceType As String, _
                            ByVal NbBreeding As String, ByVal IsDeleted As String, _
                              ByVal ModfdDate As String, _
                              ByVal ModfdBy As String, _
                              ByVal SireId As String _
                              )

        writer.WriteStartElement("Breedings")
        writer.WriteAttributeString("ServiceDate", ServiceDate)
        writer.WriteAttributeString("ServiceType", ServiceType)
        writer.WriteAttributeString("NbBreeding", NbBreeding)
        writer.WriteAttributeString("IsDeleted", IsDeleted)
        writer.WriteAttributeString("ModfdDate", ModfdDate)
        writer.WriteAttributeString("ModfdBy", ModfdBy)
        writer.WriteAttributeString("SireId", SireId)
        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Writes one closed Males element.
    ''' </summary>
    Public Sub balise_Males(ByRef writer As System.Xml.XmlTextWriter, _
   ByVal ID As String, _
   ByVal IsDeleted As String, _
   ByVal SireAiCd As String, _
   ByVal IsActualBirthDate As String, _
   ByVal IsYoungSire As String, _
   ByVal ModfdDate As String, _
   ByVal ModfdBy As String)

        writer.WriteStartElement("Males")
        writer.WriteAttributeString("ID", ID)
        writer.WriteAttributeString("IsDeleted", "0")
        writer.WriteAttributeString("SireAiCd", SireAiCd)
        writer.WriteAttributeString("IsActualBirthDate", IsActualBirthDate)
        writer.WriteAttributeString("IsYoungSire", IsYoungSire)
        writer.WriteAttributeString("ModfdDate", ModfdDate)
        writer.WriteAttributeString("ModfdBy", ModfdBy)

        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Leaves Females open. The caller writes the cow's child elements and then closes it.
    ''' </summary>
    Public Sub balise_Females(ByVal index As Integer, ByVal eve As String, ByRef writer As System.Xml.XmlTextWriter, _
                            ByVal ID As String, _
                            ByVal BarnName As String, _
                            ByVal ComputerNo As String, _
                            ByVal BirthDate As String, _
                            ByVal IsActualBirthDate As String, _
                            ByVal IsDeleted As String, _
                            ByVal IsHeifer As String, _
                            ByVal ModfdDate As String, _
                            ByVal IsDonorCow As String, _
                            ByVal ModfdBy As String, _
                            ByVal IsStopBrdng As String, _
                            ByVal PermId As String, _
                            ByVal HerdEarTag As String _
                            )

        writer.WriteStartElement("Females")
        writer.WriteAttributeString("ID", ID)
        writer.WriteAttributeString("BarnName", BarnName)
        writer.WriteAttributeString("ComputerNo", ComputerNo)
        writer.WriteAttributeString("BirthDate", BirthDate)
        writer.WriteAttributeString("IsActualBirthDate", IsActualBirthDate)
        writer.WriteAttributeString("IsDeleted", IsDeleted)
        writer.WriteAttributeString("IsHeifer", IsHeifer)
        writer.WriteAttributeString("ModfdDate", ModfdDate)
        writer.WriteAttributeString("IsDonorCow", IsDonorCow)
        writer.WriteAttributeString("ModfdBy", ModfdBy)
        writer.WriteAttributeString("IsStopBrdng", IsStopBrdng)
        writer.WriteAttributeString("PermId", PermId)
        writer.WriteAttributeString("HerdEarTag", HerdEarTag)
    End Sub

    ''' <summary>
    ''' Writes one closed CalfInfos element. Sex and SireId are left out when empty rather than
    ''' written blank.
    ''' </summary>
    Public Sub balise_CalfInfos(ByRef writer As System.Xml.XmlTextWriter, _
                          ByVal CalfNo As String, _
                          ByVal CalfSizeCd As String, _
                          ByVal CalvingEaseCd As String, _
                            ByVal GeneticDamID As String, _
                            ByVal IsSurvival As String, _
                             ByVal Sex As String, _
                             ByVal IsDeleted As String, _
                            ByVal SireId As String, _
                             ByVal ModfdDate As String, _
                            ByVal ModfdBy As String _
                            )


        writer.WriteStartElement("CalfInfos")
        writer.WriteAttributeString("CalfNo", CalfNo)
        writer.WriteAttributeString("CalfSizeCd", CalfSizeCd)
        writer.WriteAttributeString("CalvingEaseCd", CalvingEaseCd)
        writer.WriteAttributeString("GeneticDamID", GeneticDamID)
        writer.WriteAttributeString("IsDeleted", IsDeleted)
        writer.WriteAttributeString("IsSurvival", IsSurvival)
        writer.WriteAttributeString("ModfdBy", ModfdBy)
        writer.WriteAttributeString("ModfdDate", ModfdDate)
        If Sex <> "" Then
            writer.WriteAttributeString("Sex", Sex)
        End If
        If SireId <> "" Then
            writer.WriteAttributeString("SireId", SireId)
        End If
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Reads the period's calvings (VELA) and abortions (AVOR) into LB_VelaAvor, one "|"-joined row
    ''' per result row. Each ranid is also added to LB_Females_Ranid.
    ''' </summary>
    Private Sub SectionVelaAvor()

        Dim cn As OleDbConnection
        Dim Cmd As OleDbCommand
        Dim SQL As String

        ' Déclaration du Lecteur :
        Dim Lecteur As OleDbDataReader

        Dim temp As String
        Dim ClauseSF As String


        temp = cSelec.Selection

        ' The ID column follows cSelec.Selection: 1 Numero, 2 Nom, 3 Controle, 4 ATQ. Options 2 to
        ' 4 fall back to "@" & anid when the field is empty. For 4, an ATQ shorter than ATQ4 is
        ' kept whole and a longer one is cut to its last ATQ4 characters. With ATQ4 of 4,
        ' "ABC12345" (length 8) gives MID from 8-3=5, which is "2345".
        Select Case temp
            Case 1
                ClauseSF = " animal.Numero AS [ID] "
            Case 2
                ClauseSF = " iif(animal.Nom<>'',animal.Nom,'@'& animal.anid ) AS [ID]  "
            Case 3
                ClauseSF = " iif(animal.Controle<>'',animal.Controle,'@'& animal.anid ) AS [ID] "
            Case 4
                ClauseSF = " IIF(len([Animal].[ATQ])< " & ATQ4 & " ,iif([Animal].[ATQ]<>'',[Animal].[ATQ],'@'& [Animal].[anid] ),MID([Animal].[ATQ],len([Animal].[ATQ])-(" & ATQ4 & "-1))) as [ID]  "
        End Select


        '###########################################################

        ' Déclaration de la requête :
        SQL = "SELECT ranid as tri,eve,Format(CDate([datee]-21548),'yyyy-mm-dd') as ldatee," & ClauseSF & ", "
        ' Prefixing "\" to info lets a code at the very start of info match the same "\XX" pattern
        ' as codes after a separator. Sex and size are searched only in the first 42 characters,
        ' and vigour in the first 72 or up to the COM|infoVeau2\ marker.
        SQL = SQL & " iif( instr('\'&Mid(info,1,42),'\MA')>0,'[MA]', "
        SQL = SQL & " iif( instr('\'&Mid(info,1,42),'\FE')>0,'[FE]','[     ]')) & '-' & "
        SQL = SQL & " iif( instr('\'&Mid(info,1,42),'\PE')>0,'[ 1 ]', "
        SQL = SQL & " iif( instr('\'&Mid(info,1,42),'\MOY')>0,'[ 2 ]', "
        SQL = SQL & " iif( instr('\'&Mid(info,1,42),'\GR')>0,'[ 3 ]','[    ]'))) & '-' &    "
        ' Calving ease depends on DYST events for the same animal on the same day. With exactly
        ' one, its info decides: CES or FETO give [4], EXTE|LEGERE gives [2], anything else gives
        ' [3]. With none or several, it is [2] if the calving info says EXTE LEGERE, otherwise
        ' [1].
        SQL = SQL & "        iif((SELECT count(*) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')=1, "
        SQL = SQL & "        iif(( instr('\'& (SELECT mid(ee.info,1,500) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')  ,'\CES' )>0) "
        SQL = SQL & "               or "
        SQL = SQL & "            (instr( '\'& (SELECT mid(ee.info,1,500) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')  ,'\FETO' )>0) ,'[4]', "
        SQL = SQL & "                 iif( instr( '\'& (SELECT mid(ee.info,1,500) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')  ,'\EXTE|LEGERE' )>0,'[2]','[3]')),iif(instr(info,'EXTE LEGERE')>0,'[2]','[1]'))   & '-' & "


        SQL = SQL & " iif( instr('\'&Mid(info,1,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),72)),'\COM|VIG(Vigoureux)')>0,'[ V ]', "
        SQL = SQL & " iif( instr('\'&Mid(info,1,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),72)),'\COM|VIG(Faible')>0,'[ F ]', "
        SQL = SQL & " iif( instr('\'&Mid(info,1,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),72)),'\COM|VIG(Mort ne')>0,'[ M ]','[    ]'))) as DIF, "
        SQL = SQL & " iif( instr('\'&info,'\JU\')>0,' (JUMEAU) ',' ') &"
        ' MALEATQ is the text after "MA|" or "FE|" up to the next backslash. It is prefixed with "
        ' (JUMEAU) " when info holds "\JU\".
        SQL = SQL & "     iif( instr('\'&Mid(info,1,42),'\MA|')>0,mid('\'&info,instr('\'&Mid(info,1,42),'\MA|')+4, instr(mid('\'&info,instr('\'&Mid(info,1,42),'\MA|')+5),'\')), "
        SQL = SQL & "       iif( instr('\'&Mid(info,1,42),'\FE|')>0,mid('\'&Mid(info,1,42),instr('\'&Mid(info,1,42),'\FE|')+4, instr(mid('\'&Mid(info,1,42),instr('\'&Mid(info,1,42),'\FE|')+5),'\')), '') ) as MALEATQ "
        SQL = SQL & "  ,ranid , animal.controle,Format(CDate(animal.nais-21548),'yyyy-mm-dd') as ddfnais, animal.atq, animal.numero, animal.lact "
        SQL = SQL & " FROM Evenement RIGHT JOIN Animal ON Evenement.RAnID = Animal.AnID "
        ' The period excludes DateDebutRAPP and includes DateFinRAPP. SectionIA and SectionEVE use
        ' the same bounds.
        SQL = SQL & " WHERE evenement.eve in ('VELA','AVOR') and ((evenement.datee>" & DateDebutRAPP & ")and(evenement.datee<=" & DateFinRAPP & ")) "
        ' The second SELECT adds a row for the other calf of each twin calving (info like %JU\%).
        ' It reads that calf's codes from the COM|infoVeau2\ marker onward, or from fixed offsets
        ' 20, 30 and 42 when the marker is missing. UNION ALL keeps every row, so a twin row is
        ' kept even when it is identical to the first calf's row.
        SQL = SQL & " UNION ALL "
        SQL = SQL & " SELECT ranid as tri,eve,Format(CDate([datee]-21548),'yyyy-mm-dd') as ldatee," & ClauseSF & ", "
        SQL = SQL & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\MA')>0,'[MA]', "
        SQL = SQL & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\FE')>0,'[FE]','[     ]')) & '-' & "
        SQL = SQL & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),30)),'\PE')>0,'[ 1 ]', "
        SQL = SQL & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),30)),'\MOY')>0,'[ 2 ]', "
        SQL = SQL & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),30)),'\GR')>0,'[ 3 ]','[    ]'))) & '-' &    "
        SQL = SQL & " iif((SELECT count(*) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')=1, "
        SQL = SQL & "        iif(( instr('\'& (SELECT mid(ee.info,1,500) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')  ,'\CES' )>0) "
        SQL = SQL & "               or "
        SQL = SQL & "            (instr( '\'& (SELECT mid(ee.info,1,500) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')  ,'\FETO' )>0) ,'[4]', "
        SQL = SQL & "                 iif( instr( '\'& (SELECT mid(ee.info,1,500) from evenement as ee where ee.datee=evenement.datee and ee.ranid=evenement.ranid and ee.eve='DYST')  ,'\EXTE|LEGERE' )>0,'[2]','[3]')),iif(instr(info,'EXTE LEGERE')>0,'[2]','[1]'))   & '-' & "


        SQL = SQL & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),42)),'\COM|VIG(Vigoureux)')>0,'[ V ]', "
        SQL = SQL & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),42)),'\COM|VIG(Faible')>0,'[ F ]', "
        SQL = SQL & " iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),42)),'\COM|VIG(Mort ne')>0,'[ M ]','[    ]'))) as DIF, "
        SQL = SQL & " iif( instr('\'&info,'\JU\')>0,' (JUMEAU) ',' ') &"

        SQL = SQL & "     iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\MA|')>0,mid('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\MA|')+4, instr(mid('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\MA|')+5),'\')), "
        SQL = SQL & "       iif( instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\FE|')>0,mid('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\FE|')+4, instr(mid('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),instr('\'&Mid(info,iif(instr(info,'COM|infoVeau2\')>0,instr(info,'COM|infoVeau2\'),20)),'\FE|')+5),'\')), '') ) as MALEATQ "
        SQL = SQL & " ,ranid , animal.controle,Format(CDate(animal.nais-21548),'yyyy-mm-dd') as ddfnais, animal.atq, animal.numero, animal.lact "
        SQL = SQL & " FROM Evenement RIGHT JOIN Animal ON Evenement.RAnID = Animal.AnID "
        SQL = SQL & " WHERE evenement.eve in ('VELA','AVOR') and ((evenement.datee> " & DateDebutRAPP & ")and(evenement.datee<=" & DateFinRAPP & ")) and(evenement.info like '%JU\%')"

        ' The connection is opened and closed here for this single reader.
        cn = ClassDSAConnextion.ConnectToTroupeau
        cn.Open()
        Cmd = New OleDbCommand(SQL, cn)
        Lecteur = Cmd.ExecuteReader()
        ' Only LB_VelaAvor is cleared. LB_Females_Ranid keeps accumulating across the three
        ' sections and is deduplicated afterwards.
        LB_VelaAvor.Items.Clear()
        While Lecteur.Read
            ' Columns in order: tri (ranid), eve, ldatee, ID, DIF, MALEATQ, ranid, controle,
            ' ddfnais, atq, numero, lact. ProduireLeFichierXML relies on fields 1, 2, 3, 5 and 6
            ' of this layout.
            LB_VelaAvor.Items.Add(Lecteur(0) & "|" & Lecteur(1) & "|" & Lecteur(2) & "|" & Lecteur(3) & "|" & Lecteur(4) & "|" & Lecteur(5) & "|" & Lecteur(6) & "|" & Lecteur(7) & "|" & Lecteur(8) & "|" & Lecteur(9) & "|" & Lecteur(10) & "|" & Lecteur(11))
            LB_Females_Ranid.Items.Add(Lecteur(0))
        End While
        Lecteur.Close()
        cn.Close()

        Lecteur = Nothing
        Cmd = Nothing
    End Sub

    ''' <summary>
    ''' Reads the period's breedings (SAIL or SAILF events whose info holds IA|, SN| or ET|) into
    ''' LB_IA, adding each ranid to the female list.
    ''' </summary>
    Sub SectionIA()
        Dim cn As OleDbConnection
        Dim Cmd As OleDbCommand
        Dim SQL As String

        ' Déclaration du Lecteur :
        Dim Lecteur As OleDbDataReader

        Dim temp As String
        Dim ClauseSF As String


        temp = cSelec.Selection

        Select Case temp
            Case 1
                ClauseSF = " animal.Numero AS [ID] "
            Case 2
                ClauseSF = " iif(animal.Nom<>'',animal.Nom,'@'& animal.anid ) AS [ID]  "
            Case 3
                ClauseSF = " iif(animal.Controle<>'',animal.Controle,'@'& animal.anid ) AS [ID] "
            Case 4
                ClauseSF = " IIF(len([Animal].[ATQ])< " & ATQ4 & " ,iif([Animal].[ATQ]<>'',[Animal].[ATQ],'@'& [Animal].[anid] ),MID([Animal].[ATQ],len([Animal].[ATQ])-(" & ATQ4 & "-1))) as [ID]  "
        End Select

        ' eve is IA, SN or ET, by the first marker found in that order. veau takes the code after
        ' the marker up to the next backslash, checking IA, then ET, then SN. For info
        ' "IA|X123\...", the "\"-prefixed text has IA| at position 2, so the code starts at 5 and
        ' runs 4 characters: X123.
        SQL = SQL & "SELECT ranid as tri, iif(instr('\'&info,'IA|')>0,'IA', iif(instr('\'&info,'SN|')>0,'SN',iif( instr('\'&info,'ET|')>0,'ET'))) as  eve,Format(CDate([datee]-21548),'yyyy-mm-dd') as ldatee," & ClauseSF & ","
        SQL = SQL & "iif( instr('\'&info,'IA|')>0,mid('\'&info,instr('\'&info,'IA|')+3, "
        SQL = SQL & "instr(mid('\'&info,instr('\'&info,'IA|')+4),'\')),iif( instr('\'&info,'ET|')>0,mid('\'&info,instr('\'&info,'ET|')+3, "
        SQL = SQL & "instr(mid('\'&info,instr('\'&info,'ET|')+4),'\')),iif( instr('\'&info,'SN|')>0,mid('\'&info,instr('\'&info,'SN|')+3, "
        SQL = SQL & "instr(mid('\'&info,instr('\'&info,'SN|')+4),'\')),''))) as veau , '' as MALEATQ "
        SQL = SQL & "FROM Evenement RIGHT JOIN Animal ON Evenement.RAnID = Animal.AnID "
        SQL = SQL & "Where evenement.eve in ('SAIL','SAILF')  and ((Evenement.info like  '%IA|%' )or(Evenement.info like "
        SQL = SQL & " '%ET|%' )or(Evenement.info like  '%SN|%' )) and ((evenement.datee> " & DateDebutRAPP & ")and(evenement.datee<= " & DateFinRAPP & ")) "

        cn = ClassDSAConnextion.ConnectToTroupeau
        cn.Open()
        Cmd = New OleDbCommand(SQL, cn)
        Lecteur = Cmd.ExecuteReader()
        LB_IA.Items.Clear()
        While Lecteur.Read
            ' Row layout is tri|eve|ldatee|ID|veau. Field 5, the sire code, feeds LB_Males and the
            ' Breedings SireId lookup.
            LB_IA.Items.Add(Lecteur(0) & "|" & Lecteur(1) & "|" & Lecteur(2) & "|" & Lecteur(3) & "|" & Lecteur(4))
            LB_Females_Ranid.Items.Add(Lecteur(0))
        End While
        Lecteur.Close()
        cn.Close()

        Lecteur = Nothing
        Cmd = Nothing

    End Sub

    ''' <summary>
    ''' Reads the period's dry-offs (TAR), culls (ELIM), purchases (ACH) and births (NAIS) into
    ''' LB_Eve. Each row's ranid, NAIS rows included, is added to the female list.
    ''' </summary>
    Sub SectionEVE()
        Dim cn As OleDbConnection
        Dim Cmd As OleDbCommand
        Dim SQL As String

        ' Déclaration du Lecteur :
        Dim Lecteur As OleDbDataReader

        Dim temp As String
        Dim ClauseSF As String


        temp = cSelec.Selection

        Select Case temp
            Case 1
                ClauseSF = " animal.Numero AS [ID] "
            Case 2
                ClauseSF = " iif(animal.Nom<>'',animal.Nom,'@'& animal.anid ) AS [ID]  "
            Case 3
                ClauseSF = " iif(animal.Controle<>'',animal.Controle,'@'& animal.anid ) AS [ID] "
            Case 4
                ClauseSF = " IIF(len([Animal].[ATQ])< " & ATQ4 & " ,iif([Animal].[ATQ]<>'',[Animal].[ATQ],'@'& [Animal].[anid] ),MID([Animal].[ATQ],len([Animal].[ATQ])-(" & ATQ4 & "-1))) as [ID]  "
        End Select

        SQL = SQL & "SELECT ranid as tri,eve,Format(CDate([datee]-21548),'yyyy-mm-dd') as "
        SQL = SQL & "ldatee," & ClauseSF & ","
        ' The fifth column starts with a French label for TAR, ELIM or ACH, then appends any "JU:
        ' ", "MER#: ", "MERN: " and "TAU#: " values found in info. For ELIM rows the full info
        ' text follows, which the cull-code and "\MORT\" searches rely on.
        SQL = SQL & "iif(eve='TAR','Tarissement','') &  iif(eve='ELIM','Élimination','') &  iif(eve='ACH','Achat','') & "
        SQL = SQL & "iif(instr('\' &info,'JU|')>0,'JU: ' & mid('\'&info,instr('\'&info,'JU|')+3, instr(mid('\'&info,instr('\'&info,'JU|')+4),'\'))& '   ')  &  "
        SQL = SQL & "iif(instr('\' &info,'MER#')>0,'MER#: ' & mid('\'&info,instr('\'&info,'MER#|')+5, instr(mid('\'&info,instr('\'&info,'MER#|')+6),'\'))& '   ')  &  "
        SQL = SQL & "iif(instr('\' &info,'MERN')>0,'MERN: ' & mid('\'&info,instr('\'&info,'MERN|')+5, instr(mid('\'&info,instr('\'&info,'MERN|')+6),'\'))& '   ') & "
        SQL = SQL & "iif(instr('\' &info,'TAU#')>0,'TAU#: ' & mid('\'&info,instr('\'&info,'TAU#|')+5, instr(mid('\'&info,instr('\'&info,'TAU#|')+6),'\'))) "
        SQL = SQL & " & '     ' & iif([evenement].[eve]='ELIM', "
        SQL = SQL & " '\' & [evenement].[info] ,'') "
        SQL = SQL & " "
        SQL = SQL & " as SX_VEAU_DIF_CODE  , '' as MALEATQ "
        SQL = SQL & "FROM Evenement RIGHT JOIN Animal ON Evenement.RAnID = Animal.AnID "
        SQL = SQL & "Where evenement.eve in ('TAR','ELIM','ACH','NAIS') and ((evenement.datee> " & DateDebutRAPP & ")and(evenement.datee<= " & DateFinRAPP & ")) "

        cn = ClassDSAConnextion.ConnectToTroupeau
        cn.Open()
        Cmd = New OleDbCommand(SQL, cn)
        Lecteur = Cmd.ExecuteReader()
        LB_Eve.Items.Clear()
        While Lecteur.Read
            ' Row layout is tri|eve|ldatee|ID|text. TrouvPere matches field 4, and the sire
            ' lookups parse the TAU# part of field 5.
            LB_Eve.Items.Add(Lecteur(0) & "|" & Lecteur(1) & "|" & Lecteur(2) & "|" & Lecteur(3) & "|" & Lecteur(4))
            LB_Females_Ranid.Items.Add(Lecteur(0))
        End While
        Lecteur.Close()
        cn.Close()

        Lecteur = Nothing
        Cmd = Nothing
    End Sub

End Class
