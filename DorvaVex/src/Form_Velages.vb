Imports System.Data.OleDb

''' <summary>
''' Records a calving on the animal held in vaani. On OK it validates both calf panels, builds a
''' backslash-separated event text and saves it through ecverif. Only on success does it create the
''' live female calves and close; calves can also get a scheduled sale event and a renamed number.
''' </summary>
Public Class Form_Velages

    ''' <summary>
    ''' Id of the mother. It must be set before the form loads, because it is concatenated unquoted
    ''' into every query's ranid test and also passed to ecverif and ClasseDSA.ANIMAL.
    ''' </summary>
    Public vaani As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Turned on by CreerVeaux before any insert runs, so it is true whenever a calf creation was
    ''' attempted, even one that failed.
    ''' </summary>
    Public RafraichirLaListe As Boolean = False


    ''' <summary>
    ''' Enter moves on to the difficulty list and Escape moves to Annuler; key code 46 is marked
    ''' handled so the box ignores it.
    ''' </summary>
    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
        If e.KeyValue = 46 Then e.Handled = True
        If e.KeyValue = Str(Keys.Enter) Then ChB_difficulte.Focus()
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
    End Sub
    ''' <summary>
    ''' The box never inserts typed characters itself, because every path ends with e.Handled set.
    ''' Digits are handed to SetFromatDate, which rewrites the text and returns the caret position
    ''' to restore; everything else, backspace included, is dropped.
    ''' </summary>
    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
        Dim Chaine() As Char
        If Asc(e.KeyChar) = 8 Then
            e.Handled = True
        Else
            Chaine = TBDate.Text.ToCharArray
            Select Case e.KeyChar
                Case "0" To "9", CStr(Keys.Escape)
                    TBDate.SelectionStart = SetFromatDate(TBDate, TBDate.SelectionStart, e.KeyChar, TBDate.Text)
                Case Else
                    e.Handled = True
            End Select
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The date box must be filled before LeTaureaxDuSAILF runs, because that query reads
    ''' TBDate.Text to set its search window.
    ''' </summary>
    Private Sub Form_Velages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BackColor = cool
        Dim HelpProvider1 As New System.Windows.Forms.HelpProvider
        HelpProvider1.HelpNamespace = NomFichierAide
        HelpProvider1.SetHelpKeyword(Me, "Entree des velages et creation de veaux")
        HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        HelpProvider1.SetHelpString(Me, "Entree des velages et creation de veaux")
        ' Defaults to today in the dd-MM-yyyy shape that DateToJulien and the Mid(TBDate.Text, 9)
        ' suffix in ValidUniciteNumeroElim both rely on.
        TBDate.Text = Format(Date.Today, "dd-MM-yyyy")
        TBDate.Focus()
        TBDate.SelectionStart = 0
        TBDate.SelectionLength = 0
        LOV.TAUREAUX_IA(CB_TAureaux)
        LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.VELA, CBcom)
        ' Prefills the sire from the mother's latest SAILF event, so the user usually only
        ' confirms it.
        CB_TAureaux.Text = LeTaureaxDuSAILF()
        CBsex1.Text = "Femelle"
        ' When the shared Barre flag is set, BT_OK starts disabled, so the form can be viewed but
        ' not saved.
        If Barre Then BT_OK.Enabled = False
        ' The DropDownList combos only accept text that equals one of their items, so these
        ' defaults must match the designer lists exactly.
        CBNBJOURS1.Text = "3"
        CBNBJOURS2.Text = "3"
        CBVENTE1.Text = "VABA =Vendu abattage"
        CBVENTE2.Text = "VABA =Vendu abattage"
    End Sub
    ''' <summary>
    ''' Returns the sire identifier from the mother's most recent SAILF event that falls within 500
    ''' of the entered date's Julian value and whose info begins with an IA|, SN|, TAU#| or ET| tag.
    ''' The four candidates are each passed through Extraire and then picked in the order IA, ET,
    ''' SN, TAU.
    ''' </summary>
    Public Function LeTaureaxDuSAILF() As String
        Dim connection As OleDbConnection
        Dim commande As OleDbCommand
        Dim retval As String
        Dim dataread As OleDbDataReader
        Dim toSel As String
        Dim IA As String
        Dim SN As String
        Dim ET As String
        Dim TAU As String

        LeTaureaxDuSAILF = ""

        ' Each column finds its tag in info prefixed with a backslash and returns the text from
        ' just after the tag up to the next backslash, or an empty string when there is no closing
        ' backslash. Example: for info IA|X7\ the IA column gives X7.
        toSel = "SELECT top 1 iif( instr('\'&info,'IA|')>0,mid('\'&info,instr('\'&info,'IA|')+3, instr(mid('\'&info,instr('\'&info,'IA|')+4),'\')),'') as IA, "
        toSel = toSel & "iif( instr('\'&info,'SN|')>0,mid('\'&info,instr('\'&info,'SN|')+3, instr(mid('\'&info,instr('\'&info,'SN|')+4),'\')),'') as SN, "
        toSel = toSel & "iif( instr('\'&info,'TAU#|')>0,mid('\'&info,instr('\'&info,'TAU#|')+5, instr(mid('\'&info,instr('\'&info,'TAU#|')+6),'\')),'') as TAU, "
        toSel = toSel & "iif( instr('\'&info,'ET|')>0,mid('\'&info,instr('\'&info,'ET|')+3, instr(mid('\'&info,instr('\'&info,'ET|')+4),'\')),'') as ET "
        toSel = toSel & ",datee "
        toSel = toSel & "FROM(Evenement) "
        ' The ranid value and the Julian date are inserted unquoted, so both must be numeric. The
        ' LIKE tests require the tag at the very start of info, while the extraction above looks
        ' for it anywhere.
        toSel = toSel & "WHERE (ranid=" & vaani & ") and (EVE='SAILF') and (datee>(" & ClassDSADate.DateToJulien(TBDate.Text) & "-500))  and (( info like 'IA|%' )or( info like 'SN|%')or( info like 'TAU#|%')or( info like 'ET|%')) "
        toSel = toSel & "ORDER BY datee desc ;"

        connection = ClassDSAConnextion.ConnectToTroupeau()
        connection.Open()
        commande = New OleDbCommand(toSel, connection)
        dataread = commande.ExecuteReader()

        ' TOP 1 with ORDER BY datee desc gives at most one row, so this loop reads only the latest
        ' event. When no row matches, all four variables stay unset and the final branch returns
        ' the unset TAU.
        While dataread.Read()
            IA = Extraire(dataread(0) + "", ";", 1)
            SN = Extraire(dataread(1) + "", ";", 1)
            TAU = Extraire(dataread(2) + "", ";", 1)
            ET = Extraire(dataread(3) + "", ";", 1)
        End While

        dataread.Close()
        connection.Close()
        dataread = Nothing
        commande = Nothing

        ' The first non-empty value wins, in the order IA, ET, SN, TAU. Example: IA empty and ET
        ' set returns ET, even if SN and TAU are also set.
        retval = IA
        If IA <> "" Then
            retval = IA
        ElseIf ET <> "" Then
            retval = ET
        ElseIf SN <> "" Then
            retval = SN
        Else
            retval = TAU
        End If
        Return retval

    End Function
    ''' <summary>
    ''' True when no Animal row already carries this ATQ. The starting False is always overwritten.
    ''' </summary>
    Public Function ValidUniciteATQ(ByVal Atq As String) As Boolean
        Dim toSel As String
        ValidUniciteATQ = False
        ' Doubling single quotes keeps an ATQ that contains an apostrophe inside the SQL literal.
        toSel = "SELECT Atq FROM Animal WHERE Atq='" & Replace(Atq, "'", "''") & "' "
        ValidUniciteATQ = (FetchUneLigne(toSel) = "")
    End Function
    ''' <summary>
    ''' True when the mother has no VELA event on the given Julian date. BT_OK_Click uses it to
    ''' refuse a second calving entry on the same day.
    ''' </summary>
    Public Function ValidEVENaisMemeJOur(ByVal dateInscrite As String) As Boolean
        Dim toSel As String
        ValidEVENaisMemeJOur = True
        toSel = "SELECT Eve FROM Evenement WHERE (ranid=" & vaani & ") and(Eve='VELA') and (datee=" & dateInscrite & ") "
        ValidEVENaisMemeJOur = (FetchUneLigne(toSel) = "")
    End Function

    ''' <summary>
    ''' Order matters here. The date is parsed first, then same-day calving is checked, then the
    ''' event text is built while each calf is validated. Only after ecverif succeeds are the calves
    ''' created. Every early exit restores the cursor and focuses the faulty field, so nothing has
    ''' been written yet at that point.
    ''' </summary>
    Private Sub BT_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_OK.Click
        Dim sqlstr As String
        Dim UneLigne As String
        Dim UneAUTRELigne As String
        Dim laLigne As ClasseDSA.ANIMAL = New ClasseDSA.ANIMAL(vaani)
        Dim Animal_IA As Integer
        Dim date_jour As Integer
        Dim choix As String = ""


        date_jour = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))
        ' DateToJulien throws on text it cannot read as a date, and that is the only date
        ' validation before anything is saved.
        Try
            'GESTION DES DATES
            Animal_IA = ClassDSADate.DateToJulien(TBDate.Text)
        Catch
            Me.Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Date erronée")
            TBDate.Focus()
            TBDate.SelectionStart = 0
            TBDate.SelectionLength = 0
            Exit Sub
        End Try

        If Not ValidEVENaisMemeJOur(Animal_IA.ToString) Then
            MsgBox("Un vêlage existant ne peux pas être modifié par cette écran.", MsgBoxStyle.Exclamation)
            TBDate.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            Me.Cursor = Cursors.WaitCursor
        End If

        ' sqlstr becomes the mother's VELA event text, a chain of backslash-separated tags, some
        ' with a |value part.
        sqlstr = "VELA"
        'COMMENTAIRE
        For Each choix In ChB_difficulte.CheckedItems
            If choix.ToString = "Assistance légère" Then
                sqlstr &= "\COM|EXTE LEGERE\VELA"
            ElseIf choix.ToString = "Assistance forte" Then
                sqlstr &= "\DYST\EXTE|FORTE\VELA"
            ElseIf choix.ToString = "Mauvaise présentation " Then
                sqlstr &= "\DYST\MAPR\VELA"
            ElseIf choix.ToString = "Assistance par le vétérinaire" Then
                sqlstr &= "\DYST\EXTV\VELA"
            ElseIf choix.ToString = "Césarienne" Then
                sqlstr &= "\DYST\CES\VELA"
            ElseIf choix.ToString = "Foetotomie" Then
                sqlstr &= "\DYST\FETO\VELA"
            ElseIf choix.ToString = "Torsion utérine" Then
                sqlstr &= "\TU"
            End If
        Next

        ' A live female calf becomes a herd animal, so it needs a number. Male and stillborn
        ' calves are only described in the event text.
        If TBNum1.Text = "" And CBsex1.Text = "Femelle" And cbvig1.Text <> "Mort né" Then
            MsgBox("Vous devez remplir la case Numéro pour pouvoir créer un veau.", MsgBoxStyle.Exclamation)
            TBNum1.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Rejects a first-calf number that ValidUniciteNumero refuses or that equals the second
        ' calf's number.
        If TBNum1.Text <> "" And (Not ValidUniciteNumero(TBNum1.Text) Or TBnum2.Text = TBNum1.Text) Then
            MsgBox("Le numéro du veau doit être unique dans la base de donnée.", MsgBoxStyle.Exclamation)
            TBNum1.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' The ATQ uniqueness check is skipped for a stillborn calf, which is never inserted into
        ' Animal.
        If TBATQ1.Text <> "" And cbvig1.Text <> "Mort né" Then
            If Not ValidUniciteATQ(TBATQ1.Text) Then
                MsgBox("Le numéro ATQ du veau doit être unique dans la base de donnée.", MsgBoxStyle.Exclamation)
                TBATQ1.Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        ' The JU tag is added as soon as a sex is chosen for the second calf.
        If CBsex2.Text <> "" Then
            sqlstr &= "\JU"
        End If
        ' The number and ATQ travel inside the tag, for example FE|1234 [ATQ=X9]. This is why the
        ' calf fields block backslash, pipe and square brackets.
        If CBsex1.Text = "Femelle" Then
            sqlstr &= "\FE|" & TBNum1.Text & " [ATQ=" & TBATQ1.Text & "]"
        End If
        If CBsex1.Text = "Mâle" Then
            sqlstr &= "\MA|" & TBNum1.Text & " [ATQ=" & TBATQ1.Text & "]"
        End If

        If cbvig1.Text = "Mort né" Then                             'le veau est mort né
            sqlstr &= "\MORN"
        End If
        If CBGros1.Text <> "" Then
            Select Case CBGros1.Text
                Case "Petit"
                    sqlstr &= "\PE"
                Case "Moyen"
                    sqlstr &= "\MOY"
                Case "Gros"
                    sqlstr &= "\GR"
            End Select
        End If

        '-------------------------   MERE   ----------------------------------------------

        UneLigne = ""
        ' UneLigne becomes the info of the first calf's own NAIS event, starting with its twin's
        ' number when there is one.
        If TBnum2.Text <> "" Then
            UneLigne = "JU|" & TBnum2.Text & "\"
        End If
        ' MER# and MERN copy the mother's number and name from the ClasseDSA.ANIMAL loaded for
        ' vaani.
        UneLigne &= "MER#|" & laLigne.Numero(vaani) & "\"
        If laLigne.Nom(vaani) <> "" Then
            UneLigne &= "MERN|" & laLigne.Nom(vaani) & "\"
        End If
        ' The sire format is checked only when there is no second calf number; for twins the sire
        ' is stored unchecked. In the single-calf case the user may save an identifier that
        ' ValidNoTaureau rejects by answering Yes.
        If TBnum2.Text <> "" Then
            If CB_TAureaux.Text <> "" Then
                UneLigne &= "TAU#|" & CB_TAureaux.Text & "\"
            End If
        Else
            If CB_TAureaux.Text <> "" Then
                If Not ValidNoTaureau(CB_TAureaux.Text) Then
                    If MsgBox("Le format de l'identification du taureau n'est pas valide. Voulez-vous l'enregistrer quand même ? ", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        CB_TAureaux.Focus()
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
                UneLigne &= "TAU#|" & CB_TAureaux.Text & "\"
            End If
        End If
        ' The vigour text goes through SansLesInterdits before being wrapped in VIG(...), so it
        ' cannot break the tag chain. An empty vigour gives VIG().
        UneLigne &= "COM|VIG(" & SansLesInterdits(cbvig1.Text, False) & ")\"

        ' After this line sqlstr ends in a backslash, which is why the later COM|infoVeau2 tag is
        ' appended without a leading one.
        sqlstr &= "\COM|VIG(" & SansLesInterdits(cbvig1.Text, False) & ")\"

        ' Applies the same rule to the second calf: a live female needs a number before it can be
        ' created.
        If TBnum2.Text = "" And CBsex2.Text = "Femelle" And CBVig2.Text <> "Mort né" And (TBnom2.Text <> "" Or CBVig2.Text <> "" Or CBsex2.Text <> "" Or TBatq2.Text <> "") Then
            MsgBox("Vous devez remplir la case Numéro pour pouvoir créer le veau2.", MsgBoxStyle.Exclamation)
            TBnum2.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' A second calf number without a sex is refused, since the sex decides whether a FE or MA
        ' tag is written and whether the calf is created.
        If TBnum2.Text <> "" And CBsex2.Text = "" Then
            MsgBox("Vous devez choisir le sexe du veau.", MsgBoxStyle.Exclamation)
            CBsex2.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If CBsex2.Text <> "" Then
            If CBsex2.Text = "Femelle" And CBVig2.Text <> "Mort né" And TBnum2.Text <> "" Then
                If Not ValidUniciteNumero(TBnum2.Text) Or TBNum1.Text = TBnum2.Text Then
                    MsgBox("Le numéro du veau doit être unique dans la base de donnée.", MsgBoxStyle.Exclamation)
                    TBnum2.Focus()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If

            ' This repeats the uniqueness test without the female and live conditions, so a male
            ' second calf's number must also be new and differ from the first calf's.
            If TBnum2.Text <> "" And (Not ValidUniciteNumero(TBnum2.Text) Or TBnum2.Text = TBNum1.Text) Then
                MsgBox("Le numéro du veau doit être unique dans la base de donnée.", MsgBoxStyle.Exclamation)
                TBnum2.Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' The second ATQ must be new in Animal and must also differ from the first calf's ATQ
            ' entered on this form.
            If TBatq2.Text <> "" And CBVig2.Text <> "Mort né" Then
                If Not ValidUniciteATQ(TBatq2.Text) Or TBATQ1.Text = TBatq2.Text Then
                    MsgBox("Le numéro ATQ du veau doit être unique dans la base de donnée.", MsgBoxStyle.Exclamation)
                    TBatq2.Focus()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
        End If

        'Ici on traite, la premiere ligne est celle avec le veau on envoie dans la base        ------------
        If CBsex2.Text <> "" Then
            ' The second calf's tags follow the first calf's inside the same VELA event, marked by
            ' COM|infoVeau2.
            sqlstr &= "COM|infoVeau2\"

            If CBsex2.Text = "Femelle" Then
                sqlstr &= "\FE|" & TBnum2.Text & " [ATQ=" & TBatq2.Text & "]"
            End If
            If CBsex2.Text = "Mâle" Then
                sqlstr &= "\MA|" & TBnum2.Text & " [ATQ=" & TBatq2.Text & "]"
            End If
            If CBVig2.Text = "Mort né" Then                             'le veau est mort né
                sqlstr &= "\MORN"
            End If
            If CBgros2.Text <> "" Then
                Select Case CBgros2.Text
                    Case "Petit"
                        sqlstr &= "\PE"
                    Case "Moyen"
                        sqlstr &= "\MOY"
                    Case "Gros"
                        sqlstr &= "\GR"
                End Select
            End If

            'Ici on traite, la 2eme ligne est celle avec la mére (pas de veau mais infos) on envoie dans la base
            UneAUTRELigne = "JU|" & TBNum1.Text & "\"
            ' UneAUTRELigne is only built when the second calf has a sex, and CreerVeaux uses it
            ' only for a live female second calf. It mirrors UneLigne, with the twin pointing back
            ' to the first calf.
            UneAUTRELigne &= "MER#|" & laLigne.Numero(vaani) & "\"
            If laLigne.Nom(vaani) <> "" Then
                UneAUTRELigne &= "MERN|" & laLigne.Nom(vaani) & "\"
            End If
            If CB_TAureaux.Text <> "" Then UneAUTRELigne &= "TAU#|" & CB_TAureaux.Text & "\"
            UneAUTRELigne &= "COM|VIG(" & SansLesInterdits(CBVig2.Text, False) & ")\"
            sqlstr &= "\COM|VIG(" & SansLesInterdits(CBVig2.Text, False) & ")\"
        End If
        'Ici on traite, la 3eme ligne on ajoute le commentaite dans les 3 lignes             ----------
        If CBcom.Text <> "" Then
            ' The free comment goes into all three texts. UneLigne and UneAUTRELigne already end
            ' with a backslash, while sqlstr needs one added.
            sqlstr &= "\COM|" & CBcom.Text
            UneLigne &= "COM|" & CBcom.Text
            UneAUTRELigne &= "COM|" & CBcom.Text
        End If

        sqlstr &= ""
        ' INSERTION SI VALIDE
        Dim retval As String = ecverif(sqlstr, "", "", Animal_IA.ToString, vaani)

        ' ecverif records sqlstr on the mother at the calving's Julian date. A reply starting with
        ' 0 means success; otherwise the rest of the reply is shown as the message and the form
        ' stays open.
        If retval.StartsWith("0") Then
            ' Only live female calves become Animal rows, and each is created with its own NAIS
            ' info line and panel index.
            If CBsex1.Text = "Femelle" And cbvig1.Text <> "Mort né" Then
                CreerVeaux(TBNum1.Text, TBNom1.Text, TBATQ1.Text, Animal_IA.ToString, CBsex1.Text.Substring(0, 1), UneLigne, 1)
            End If
            If CBsex2.Text = "Femelle" And CBVig2.Text <> "Mort né" Then
                CreerVeaux(TBnum2.Text, TBnom2.Text, TBatq2.Text, Animal_IA.ToString, CBsex2.Text.Substring(0, 1), UneAUTRELigne, 2)
            End If
            Me.Close()
        Else
            MsgBox(retval.Substring(1), MsgBoxStyle.Exclamation)
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Inserts the calf into Animal with the next index, status L, lactation 0 and the given sex
    ''' letter. It then adds the calf's NAIS event carrying info. When that panel's Éliminer box is
    ''' checked, it records the chosen sale event at birth plus the chosen number of days, and
    ''' renames the calf with a -R suffix through ValidUniciteNumeroElim.
    ''' </summary>
    Private Sub CreerVeaux(ByVal numero As String, ByVal nom As String, ByVal ATQ As String, ByVal nais As String, ByVal sex As String, ByVal info As String, ByVal quelveau As Integer)
        Dim connect As OleDbConnection
        Dim cmd As OleDbCommand
        Dim NbrJours As String
        Dim retvalLait As String
        Dim retvalchair As String

        RafraichirLaListe = True
        ' The index is read once and reused as the ANID, the event's RANID and the key of the
        ' rename, so all three refer to the same calf.
        Dim index As String = ClassAnimal.IndexSuivant.ToString
        Dim sqlAdd As String = "INSERT INTO Animal (ANID,Numero,Nom,ATQ,Nais,Statut,Lact,Sexe,VelaDepart) "
        sqlAdd &= "Values (" & index & ",'" & Replace(numero, "'", "''") & "','" & Replace(nom, "'", "''") & "','" & Replace(ATQ, "'", "''") & "'," & nais & ",'L',0,'" & sex & "',0)"
        ' If the Animal insert throws, the method returns silently, leaving no NAIS event and no
        ' scheduling for this calf.
        Try
            FetchUneLigne(sqlAdd)
        Catch e As Exception
            Exit Sub
        End Try
        sqlAdd = "INSERT INTO Evenement (RANID,Datee,EVE,info) "
        sqlAdd &= "Values (" & index & "," & nais & ",'NAIS','" & Replace(info, "'", "''") & "')"
        FetchUneLigne(sqlAdd)

        If quelveau = 1 AndAlso Me.CheckBoxElim1.Checked = True Then
            ' The sale date is the birth Julian value plus the chosen days (0 to 10). Example:
            ' nais 40000 with 3 selected gives 40003.
            NbrJours = CStr(CInt(nais) + CInt(CBNBJOURS1.Text))
            ' info is reused to hold the text Extraire takes from the chosen sale entry, and
            ' ecverif records it on the new calf instead of the mother.
            info = Extraire(CBVENTE1.Text, " ", 1)
            retvalLait = ecverif(info, "", "", NbrJours, index)
            If retvalLait.StartsWith("0") Then
                Me.Close()
            Else
                MsgBox(retvalLait.Substring(1), MsgBoxStyle.Critical)
            End If
        End If
        If quelveau = 2 AndAlso CheckBoxElim2.Checked = True Then
            NbrJours = CStr(CInt(nais) + CInt(CBNBJOURS2.Text))
            info = Extraire(CBVENTE2.Text, " ", 1)
            retvalchair = ecverif(info, "", "", NbrJours, index)
            If retvalchair.StartsWith("0") Then
                Me.Close()
            Else
                MsgBox(retvalchair.Substring(1), MsgBoxStyle.Critical)
            End If
        End If
        Dim updatesql As String
        ' The same Éliminer condition triggers the rename, so an eliminated calf keeps its entered
        ' number only until this update.
        If (quelveau = 1 And CheckBoxElim1.Checked = True) Or (quelveau = 2 And CheckBoxElim2.Checked = True) Then

            NumeroAvantElim = numero
            ValidUniciteNumeroElim()
            connect = ClassDSAConnextion.ConnectToTroupeau
            cmd = New OleDbCommand
            connect.Open()
            cmd.Connection = connect
            updatesql = "UPDATE animal "
            updatesql &= "Set Numero=? "
            updatesql &= "Where (AnID=" & index & ")"
            cmd.CommandText = updatesql
            ' OleDb binds ? markers by position, so the parameter name does not matter, only that
            ' it is the single one added.
            cmd.Parameters.AddWithValue("@Numero", NumeroElim)
            Try
                cmd.ExecuteNonQuery()
            Catch myException As OleDbException
                MsgBox(myException.Message & myException.Source & " Mauvaise modification du numéro après élimination.", MsgBoxStyle.Critical, "Erreur")
                ClasseDSA.Outils.ErrorLOG(myException.Message & myException.Source & " Mauvaise modification du numéro après élimination : Table animal SQL:" & updatesql)
            Finally
                connect.Close()
            End Try

        End If
    End Sub
    ''' <summary>
    ''' NumeroAvantElim is the input and NumeroElim the output of ValidUniciteNumeroElim, shared
    ''' through fields rather than arguments.
    ''' </summary>
    Public NumeroAvantElim As String
    Public NumeroElim As String
    ''' <summary>
    ''' 64 means no extra suffix. Each number clash raises it by one, and the character with that
    ''' code is then appended.
    ''' </summary>
    Dim sectionNUM As Integer = 64
    ''' <summary>
    ''' Builds number-R plus the characters from the ninth position of the date text onward, which
    ''' for dd-MM-yyyy are the last two year digits. Example: 1234 gives 1234-R followed by those
    ''' digits. While that number exists in Animal, it recurses with a one-character suffix that
    ''' advances on each clash. It always returns True.
    ''' </summary>
    Public Function ValidUniciteNumeroElim() As Boolean
        Dim leNumeroAvecRfin As String
        Dim toSel As String
        ValidUniciteNumeroElim = False
        If sectionNUM = 64 Then
            leNumeroAvecRfin = Trim(NumeroAvantElim) & "-R" & Mid(TBDate.Text, 9)
        Else 'sectionNUM <> 64
            leNumeroAvecRfin = Trim(NumeroAvantElim) & "-R" & Mid(TBDate.Text, 9) & Chr(sectionNUM)
        End If
        toSel = "SELECT numero FROM Animal WHERE Numero='" & Replace(leNumeroAvecRfin, "'", "''") & "' "
        ' NumeroElim is set before the lookup, so the deepest recursive call, the first free
        ' candidate, leaves the final value.
        NumeroElim = leNumeroAvecRfin 'Le numero final
        If FetchUneLigne(toSel) <> "" Then
            sectionNUM = sectionNUM + 1
            ValidUniciteNumeroElim()
        End If
        ' Resetting to 64 after the recursion unwinds means the next calf starts again without a
        ' suffix.
        sectionNUM = 64
        ValidUniciteNumeroElim = True

    End Function

    ''' <summary>
    ''' Escape on Annuler closes the form, while Escape on other fields only moves focus here, so
    ''' closing takes two presses.
    ''' </summary>
    Private Sub BT_Annuler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_Annuler.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then Me.Close()
    End Sub
    Private Sub BT_Annuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_Annuler.Click
        Me.Close()
    End Sub
    Private Sub ChB_ELIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then CBcom.Focus()
    End Sub
    Private Sub BT_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BT_OK.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
    End Sub
    ''' <summary>
    ''' Enter walks a fixed path: date, difficulty, sire, calf one's number, name, ATQ, sex, vigour
    ''' and size, then the comment and OK. Calf two's fields follow the same chain.
    ''' </summary>
    Private Sub ChB_digestif_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChB_difficulte.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then CB_TAureaux.Focus()
    End Sub
    Private Sub TBCom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then BT_OK.Focus()
    End Sub
    Private Sub TBCom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Select Case e.KeyChar
            Case "|", "^", "\", """", "'", "@", ",", ":", "`"
                e.Handled = True
        End Select
    End Sub
    Private Sub CB_temp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then CBcom.Focus()
    End Sub
    Private Sub CB_chair_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub CB_chair_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then CBcom.Focus()
    End Sub
    Private Sub ChB_repro_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChB_difficulte.SelectedIndexChanged

    End Sub
    Private Sub CB_TAureaux_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CB_TAureaux.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then TBNum1.Focus()
    End Sub
    Private Sub TBNum1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBNum1.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then TBNom1.Focus()
    End Sub
    Private Sub TBNom1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBNom1.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then TBATQ1.Focus()
    End Sub
    Private Sub TBATQ1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBATQ1.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then CBsex1.Focus()
    End Sub
    Private Sub CBsex1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBsex1.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then cbvig1.Focus()
    End Sub
    Private Sub cbvig1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbvig1.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then CBGros1.Focus()
    End Sub
    Private Sub TBNum2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBnum2.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then TBnom2.Focus()
    End Sub
    Private Sub TBNom2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBnom2.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then TBatq2.Focus()
    End Sub
    Private Sub TBATQ2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBatq2.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then CBsex2.Focus()
    End Sub
    Private Sub CBsex2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBsex2.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then CBVig2.Focus()
    End Sub
    Private Sub cbvig2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBVig2.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then CBgros2.Focus()
    End Sub
    Private Sub CBGros1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBGros1.KeyDown, CBgros2.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then CBcom.Focus()
    End Sub
    ''' <summary>
    ''' Blocks characters that the event text uses as separators (backslash, pipe, square brackets,
    ''' equals) along with quotes and other symbols, before they ever reach the SQL or the tag
    ''' strings.
    ''' </summary>
    Private Sub TBNum1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBNum1.KeyPress, TBNom1.KeyPress, TBATQ1.KeyPress, TBnum2.KeyPress, TBatq2.KeyPress, TBnom2.KeyPress
        Select Case e.KeyChar
            Case " ", "=", "!", "+", "%", "*", "^", "?", "\", "/", "<", ">", ",", ";", "'", ":", "|", """", "~", "_", "[", "]", ",", "{", "}", "&", "@", "£", "´", "²", "³", "¤", "¬", "¼", "½", "¾", "¦", "`", "$", "¢", ChrW(173), "¯", "±"
                e.Handled = True
        End Select
    End Sub

    'Faire afficher le nom du taurea
    Private Sub CB_TAureaux_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CB_TAureaux.KeyPress
        ' Control keys such as backspace pass through untouched, so editing still works while
        ' autocomplete is active.
        If Char.IsControl(e.KeyChar) Then
            Return
        End If
        Dim comboBox As ComboBox = DirectCast(sender, ComboBox)
        ' The candidate is the text before the caret plus the typed character. An exact item match
        ' is tried first, then a prefix match. Example: typing B after A finds an item ABX,
        ' selects it and highlights X.
        Dim text As [String] = String.Format("{0}{1}", comboBox.Text.Substring(0, comboBox.SelectionStart), e.KeyChar)
        Dim index As Integer = comboBox.FindStringExact(text)
        If index = -1 Then
            index = comboBox.FindString(text)
        End If
        If index = -1 Then
            Return
        End If
        ' The key is marked handled because the selected item already contains the typed
        ' character. With no match, the character is typed normally.
        comboBox.SelectedIndex = index
        comboBox.SelectionStart = text.Length
        comboBox.SelectionLength = comboBox.Text.Length - comboBox.SelectionStart
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Runs after every key release, so pasted or otherwise entered text is also stripped by
    ''' SansLesInterdits. The caret is clamped when the text gets shorter; example: caret 5 on text
    ''' cut to 3 characters moves to 3.
    ''' </summary>
    Private Sub TBNum1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBNum1.KeyUp, TBNom1.KeyUp, TBATQ1.KeyUp, TBnum2.KeyUp, TBatq2.KeyUp, TBnom2.KeyUp, CBcom.KeyUp, CB_TAureaux.KeyUp
        Dim SelPos As Integer
        SelPos = sender.SelectionStart
        sender.text = SansLesInterdits(sender.text, True)
        If SelPos > Len(sender.text) Then
            SelPos = Len(sender.text)
        End If
        sender.SelectionStart = SelPos
    End Sub


    Private Sub CBcom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CBcom.KeyDown
        If e.KeyValue = Str(Keys.Escape) Then BT_Annuler.Focus()
        If e.KeyValue = Str(Keys.Enter) Then BT_OK.Focus()
    End Sub
    ''' <summary>
    ''' Blocks separator characters because the comment is appended verbatim to all three event
    ''' texts.
    ''' </summary>
    Private Sub CBcom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBcom.KeyPress
        Select Case e.KeyChar
            Case "|", "^", "\", """", "'", "@", ",", ":", "`"
                e.Handled = True
        End Select
    End Sub


    ''' <summary>
    ''' The sale type, the day count and the warning label follow the check box. Both combos start
    ''' disabled in the designer.
    ''' </summary>
    Private Sub CheckBoxElim1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxElim1.CheckedChanged
        CBVENTE1.Enabled = CheckBoxElim1.Checked
        CBNBJOURS1.Enabled = CheckBoxElim1.Checked
        Label10.Visible = CheckBoxElim1.Checked
    End Sub

    Private Sub CheckBoxElim2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxElim2.CheckedChanged
        CBVENTE2.Enabled = CheckBoxElim2.Checked
        CBNBJOURS2.Enabled = CheckBoxElim2.Checked
        Label11.Visible = CheckBoxElim2.Checked
    End Sub
    ''' <summary>
    ''' Elimination is only offered for a calf that is not male and not stillborn; the vigour
    ''' handler below applies the same rule from the other side. Any change unchecks the box, so a
    ''' scheduled sale never survives an edit of sex or vigour.
    ''' </summary>
    Private Sub CBsex1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBsex1.SelectedIndexChanged, CBsex2.SelectedIndexChanged
        If sender Is CBsex1 Then
            If CBsex1.Text = "Mâle" Then
                CheckBoxElim1.Checked = False
                CBVENTE1.Enabled = CheckBoxElim1.Checked
                CBNBJOURS1.Enabled = CheckBoxElim1.Checked
                CheckBoxElim1.Enabled = False
            Else
                ' A stillborn calf keeps the box disabled even after switching from male, because
                ' the vigour handler turned it off.
                If cbvig1.Text <> "Mort né" Then
                    CheckBoxElim1.Checked = False
                    CBVENTE1.Enabled = CheckBoxElim1.Checked
                    CBNBJOURS1.Enabled = CheckBoxElim1.Checked
                    CheckBoxElim1.Enabled = True
                End If
            End If
        End If
        If sender Is CBsex2 Then
            If CBsex2.Text = "Mâle" Then
                CheckBoxElim2.Checked = False
                CBVENTE2.Enabled = CheckBoxElim2.Checked
                CBNBJOURS2.Enabled = CheckBoxElim2.Checked
                CheckBoxElim2.Enabled = False
            Else
                If CBVig2.Text <> "Mort né" Then
                    CheckBoxElim2.Checked = False
                    CBVENTE2.Enabled = CheckBoxElim2.Checked
                    CBNBJOURS2.Enabled = CheckBoxElim2.Checked
                    CheckBoxElim2.Enabled = True
                End If
            End If
        End If
        Label10.Visible = CheckBoxElim1.Checked
        Label11.Visible = CheckBoxElim2.Checked
    End Sub

    ''' <summary>
    ''' Mirrors the sex handler: Mort né disables elimination, and any other vigour re-enables it
    ''' only when the sex is not male.
    ''' </summary>
    Private Sub cbvig1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbvig1.SelectedIndexChanged, CBVig2.SelectedIndexChanged
        If sender Is cbvig1 Then
            If cbvig1.Text = "Mort né" Then
                CheckBoxElim1.Checked = False
                CBVENTE1.Enabled = CheckBoxElim1.Checked
                CBNBJOURS1.Enabled = CheckBoxElim1.Checked
                CheckBoxElim1.Enabled = False
            Else
                If CBsex1.Text <> "Mâle" Then
                    CheckBoxElim1.Checked = False
                    CBVENTE1.Enabled = CheckBoxElim1.Checked
                    CBNBJOURS1.Enabled = CheckBoxElim1.Checked
                    CheckBoxElim1.Enabled = True
                End If
            End If
        End If

        If sender Is CBVig2 Then
            If CBVig2.Text = "Mort né" Then
                CheckBoxElim2.Checked = False
                CBVENTE2.Enabled = CheckBoxElim2.Checked
                CBNBJOURS2.Enabled = CheckBoxElim2.Checked
                CheckBoxElim2.Enabled = False
            Else
                If CBsex2.Text <> "Mâle" Then
                    CheckBoxElim2.Checked = False
                    CBVENTE2.Enabled = CheckBoxElim2.Checked
                    CBNBJOURS2.Enabled = CheckBoxElim2.Checked
                    CheckBoxElim2.Enabled = True
                End If
            End If
        End If
        Label10.Visible = CheckBoxElim1.Checked
        Label11.Visible = CheckBoxElim2.Checked
    End Sub


End Class
