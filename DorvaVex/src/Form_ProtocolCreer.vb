''' <summary>
''' Object : le formumlaire sert à construire des protocoles de traitement
''' </summary>
Public Class Form_ProtocolCreer

    ''' <summary>
    ''' Side panel built in the load handler and refreshed by faireLigne with the current protocol
    ''' line. It must exist before ChargerUnProtocole runs, because loading calls faireLigne, which
    ''' calls AffichierInfoCode on it.
    ''' </summary>
    Dim infocode As ClassInfoCodes

    ''' <summary>
    ''' Protocol line handed in by the caller and split into ListBox1 at load, for example
    ''' "COM|Synch A\RVET|IA;14;o\GNRH|FACTREL\X|7\BID\". Each code ends with "\", a detail follows
    ''' "|", and RVET days and the stop flag follow ";".
    ''' </summary>
    Public ProtoaLoader As String   ' on met dans cette variable le protocole d'origine qui a été appelé pour la modif
    Public frm As New Form_Zone     'formulaire destiné à construire le fond du dessin

    ''' <summary>
    ''' Working copy of the protocol, rebuilt by faireLigne from ListBox1 after every edit. The
    ''' caller reads it back once signal is "OK".
    ''' </summary>
    Public LigneProtocol As String 'la ligne à indexer dans l'historique
    ''' <summary>
    ''' Set to "OK" only when every check in the OK handler passes; cancelling leaves it untouched.
    ''' </summary>
    Public signal As String 'on met dans ce variable le signal de la validation du formulaire
    ''' <summary>
    ''' Concatenated unquoted into the uniqueness query when typeAppel is "MODIF", so the row being
    ''' edited does not count as a duplicate of itself.
    ''' </summary>
    Public indProto As String   'ça c'est l'indice du protocole en modif...
    ''' <summary>
    ''' Only "AJOUT" and "MODIF" trigger the name uniqueness check at OK; any other value skips it.
    ''' </summary>
    Public typeAppel As String  ' c'est le genre de traitement à faire avec ce formulaire (AJOUT ou MODIF)

    Public Sub New()
        MyBase.New()

        ' Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

    End Sub

    Private Sub Form_ProtocolCreer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ici chargement du formulaire

        BackColor = cool
        ListBox1.BackColor = cool
        ListBox2.BackColor = cool

        Dim HelpProv As New HelpProvider


        'indiquer ici le fichier d'aide
        HelpProv.HelpNamespace = NomFichierAide

        'INDIQUER CI-DESSOUS LE MOT-CLé pour l'aide
        HelpProv.SetHelpKeyword(Me, "EDITION_DES_PROTOCOLES")
        'indiquer ci-dessous comment sera considéré l'index d'aide 
        HelpProv.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProv.SetHelpString(Me, "EDITION_DES_PROTOCOLES")
        ' Barre is a shared flag; when it is set the OK button is off and the protocol cannot be
        ' saved from this form.
        If Barre Then Button1.Enabled = False

        ' création de l'aide par le code affichage de l'aide d'un code
        infocode = New ClassInfoCodes(Bt_apercu.Width, Button1.Top - Bt_apercu.Top, BackColor, "Découpage du protocole")
        ' The panel gets this size: width 285 (the preview button's width) and height 529 - 223 =
        ' 306, the space down to the OK button.
        infocode.Parent = Me
        infocode.BringToFront()
        infocode.Top = GroupBox3.Top
        infocode.Left = Bt_apercu.Left
        ' Moves the preview button just below the panel. If the panel keeps the height passed in,
        ' that is 217 + 306 + 2 = 525.
        Bt_apercu.Top = infocode.Top + infocode.Height + 2

        ' réinitialisation du contrôle liste
        ListBox1.Items.Clear()
        ' chargement du protocole demandé
        ChargerUnProtocole(ProtoaLoader)

        'on initialise l'objet frm qui va servir à l'affichage du protocole sur la zone à dessiner qui est envoyé en argument
        frm.appel = "proto"
        ' Clearing removes the designer's sample items, so the list only ever holds codes from
        ' ProtoaLoader or from user edits.
        frm.vaani = ""
        frm.ligne = LigneProtocol
        frm.TextBox2.Text = Format(Date.Today, "dd-MM-yyyy")
        ' The drawing box is reparented onto this form and disabled, so the timeline preview shows
        ' above the code group but takes no clicks. Its height 217 - 20 = 197 keeps it clear of
        ' GroupBox3.
        frm.PictureBox1.Parent = Me
        frm.PictureBox1.Height = GroupBox3.Top - 20 ' 230
        frm.PictureBox1.Enabled = False
        frm.ApercuPROTOCOL(LigneProtocol)
        frm.PictureBox1.Refresh()

        ' The final width comes from the preview button's right edge: 435 + 285 + 20 = 740.
        Width = 735
        Width = Bt_apercu.Left + Bt_apercu.Width + 20

        ' Selecting RVET fires ListBox2_SelectedIndexChanged, which fills and shows the detail and
        ' day combos before the user picks anything.
        ListBox2.SelectedIndex = 0
        ListBox2.Focus()

    End Sub

    Private Sub BT_Inclure2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Inclure2.Click
        Dim maligne As String
        'incorporer un code
        If ListBox1.Items.Count >= 11 Then
            ' The 11-code cap only applies here; codes loaded by ChargerUnProtocole or appended as
            ' the name at OK are not counted against it.
            MsgBox("Vous ne pouvez plus ajouter de code à ce Protocole", MsgBoxStyle.Information)
        Else
            ' on genere la ligne à inclure
            maligne = genererUneLigne()
            ' genererUneLigne returns "" when an RVET has no detail. Nothing is added then, but
            ' the line and preview are still rebuilt.
            If maligne <> "" Then ListBox1.Items.Add(maligne)
            ' on met à jour le formulaire
            faireLigne()
            ' on désactive le bouton modif
            BT_modif.Visible = False
            ' on déselectionne l'item sélectionné
            ListBox1.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' génère une ligne à partir des listes
    ''' </summary>
    Private Function genererUneLigne() As String
        Dim mnewcode, comp As String
        Dim k As Object
        ' ListBox2 allows one selection, so the loop leaves mnewcode holding the selected label.
        For Each k In ListBox2.SelectedItems
            mnewcode = k.ToString
        Next
        Dim lab As String = mnewcode
        Select Case lab
            Case "RVET (Recommendation)"
                mnewcode = "RVET"
            Case "GNRH"
                mnewcode = "GNRH"
            Case "PF2A"
                mnewcode = "PF2A"
            Case "X      (pour x jours)"
                mnewcode = "X"
            Case "COM (Commentaire)"
                mnewcode = "COM"
            Case "BID   (deux fois par jours)"
                ' BID skips detail, days and the stop flag entirely and jumps to the terminator,
                ' always giving "BID\".
                comp = "BID"
                GoTo 25
        End Select
        ' gestion du detail générique
        If CB_detail.Visible And CB_detail.Text <> "" Then
            comp = mnewcode & "|" & CB_detail.Text
        End If
        ' gestion du detail rvet
        If (mnewcode = "RVET") Then
            If comp = "" Then
                MsgBox("Inscrivez un détail pour le RVET.", MsgBoxStyle.Exclamation)
                CB_detail.Focus()
                Return ""
            Else
                ' The day count is stored as field 2 after ";". Example: detail IA, 14 days, stop
                ' checked gives "RVET|IA;14;o\". With no day chosen it gives "RVET|IA;0", so every
                ' RVET carries a numeric day field.
                If CB_nbjours.Text <> "" Then
                    comp = comp & ";" & CB_nbjours.Text
                Else
                    comp = comp & ";0" & CB_nbjours.Text
                End If
                ' The stop flag is only ever written on RVET codes, matching
                ' CB_Arret_CheckedChanged, which only rewrites RVET items.
                If CB_Arret.Checked Then comp = comp & ";o"
            End If
        End If

        ' gestion du detail X
        If mnewcode = "X" And CB_nbjours.Text <> "" Then
            ' X keeps only the day count, for example 7 gives "X|7\". Without a day it falls
            ' through to the bare "X\".
            comp = "X|" & CB_nbjours.Text
        End If
        ' gestion du detail générique
        If comp = "" Then
            comp = mnewcode
        End If
25:     comp = comp & "\"
        Return comp
    End Function


    Private Sub BTHaut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTHaut.Click
        'monter un code
        Dim s As Integer
        Dim u As Integer
        Dim m1, m2 As String
        ' Swaps the selected item with the one above it. Row 0 has nothing above it and is left in
        ' place.
        s = ListBox1.SelectedIndex
        If s > 0 Then
            m1 = ListBox1.SelectedItem
            u = s - 1
            m2 = ListBox1.Items.Item(u)
            ListBox1.Items.Item(s) = m2
            ListBox1.Items.Item(u) = m1
            ' Re-selecting the moved item fires ListBox1_SelectedIndexChanged, which copies its
            ' values back into the edit controls.
            ListBox1.SelectedIndex = u
        End If
        faireLigne()
    End Sub

    Private Sub BTBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTBas.Click
        ' descendre un code
        Dim s As Integer
        Dim u As Integer
        Dim m1, m2 As String
        s = ListBox1.SelectedIndex
        ' The upper bound keeps the last item from being swapped past the end of the list.
        If s >= 0 And s + 1 < ListBox1.Items.Count Then
            m1 = ListBox1.SelectedItem
            u = s + 1
            m2 = ListBox1.Items.Item(u)
            ListBox1.Items.Item(s) = m2
            ListBox1.Items.Item(u) = m1
            ListBox1.SelectedIndex = u
        End If
        faireLigne()
    End Sub

    Private Sub BT_exclure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_exclure.Click
        'enlever un code
        If ListBox1.SelectedIndex > -1 And ListBox1.SelectedIndex < ListBox1.Items.Count Then
            ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
        End If
        faireLigne()
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        ' affiche une liste de choix dans le CB_detail
        Me.Cursor = Cursors.WaitCursor
        Dim lab As String
        ' Each case below clears CB_detail.Text before refilling its choices. Callers that set a
        ' detail must therefore select here first and write the text afterwards.
        lab = ListBox2.Items(ListBox2.SelectedIndex)
        Select Case lab
            Case "RVET (Recommendation)"
                CB_detail.Text = ""
                LOV.RVET(CB_detail)
                Label10.Visible = True
                Label11.Visible = True
                ' CB_detail.Visible is the switch genererUneLigne reads to decide whether a detail
                ' is appended.
                CB_detail.Visible = True
                CB_nbjours.Visible = True
            Case "GNRH"
                CB_detail.Text = ""
                LOV.GNRH(CB_detail)
                Label10.Visible = True
                Label11.Visible = False
                CB_detail.Visible = True
                CB_nbjours.Visible = False
            Case "PF2A"
                CB_detail.Text = ""
                LOV.PF2A(CB_detail)
                Label10.Visible = True
                Label11.Visible = False
                CB_detail.Visible = True
                CB_nbjours.Visible = False
            Case "X      (pour x jours)"
                Label10.Visible = False
                Label11.Visible = True
                CB_detail.Visible = False
                CB_nbjours.Visible = True
            Case "COM (Commentaire)"
                CB_detail.Text = ""
                ' Comments reuse the RVET comment list for their choices.
                LOV.COMMENTAIRES(ClassListeDeChoix.TYPE_COMM.RVET, CB_detail)
                Label10.Visible = True
                Label11.Visible = False
                CB_detail.Visible = True
                CB_nbjours.Visible = False
            Case "BID   (deux fois par jours)"
                Label10.Visible = False
                Label11.Visible = False
                CB_detail.Visible = False
                CB_nbjours.Visible = False
        End Select
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fonction qui permet de reconstruire une ligne Proto à partir des informations données dans un listbox
    ''' </summary>
    Private Sub faireLigne()
        Dim i As Integer
        Dim lignini1 As String
        ' scan des items de la liste box pour regénérer la ligne initiale du protocole
        For i = 0 To ListBox1.Items.Count - 1
            ' Items already end in "\", so joining them recreates the saved line format. An empty
            ' list gives an empty line, which the OK handler refuses.
            lignini1 = lignini1 + ListBox1.Items.Item(i)
        Next
        Me.LigneProtocol = lignini1
        ' The name found here is discarded; only the rebuilt line, the info panel and the preview
        ' are refreshed.
        ExtraireNomProto(lignini1)

        infocode.AffichierInfoCode(lignini1)
        ' Every edit handler ends here, so the preview always tracks ListBox1 without the hidden
        ' preview button being clicked.
        Bt_apercu_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' gestion de la condition d'arrêt sur un protocole à partir de l'activation d'une CheckBox particulière
    ''' </summary>
    Private Sub CB_Arret_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Arret.CheckedChanged
        ' cette sub change l'etat d'arret
        Dim i As Integer, lettre As String, jours As String, arret As String, m2 As String
        ' Checking rewrites every RVET item to carry ";o", and unchecking strips it. The stop flag
        ' is therefore applied to all RVET codes or to none.
        For i = 0 To ListBox1.Items.Count - 1
            ' jours = détail du jour de passage
            ' arret = nouvelle valeur calculée de la condition d'arrêt dans la ligne examinée
            ' si CB_Arret est coché calcule la nouvelle valeur de la condition d'arret
            ' si nombre de jours est inferieur au nombre de jours "o" est enlevé
            m2 = ListBox1.Items(i)
            If m2.ToUpper.StartsWith("RVET|") Then
                If CB_Arret.Checked Then
                    lettre = Extraire(m2, ";", 1)
                    If lettre = "" Then lettre = m2
                    lettre = Replace(lettre, "\", "")
                    ' Trace for "RVET|IA;14\": lettre is "RVET|IA", jours is "14", and the item
                    ' becomes "RVET|IA;14;o\". An item that is already flagged keeps the same
                    ' days, so re-applying the flag is idempotent.
                    jours = Replace(Extraire(m2, ";", 2), "\", "")
                    If IsNumeric(jours) Then
                        arret = ";" & jours & ";o"
                    End If
                    If jours = "o" Or jours = "" Then
                        ' With no day field, "RVET|IA\" becomes "RVET|IA;0;o\", giving the default
                        ' day 0.
                        arret = ";0;o" & jours
                    End If
                    m2 = lettre & arret & "\"
                    ListBox1.Items(i) = m2
                Else
                    ' Only a trailing ";o\" is removed, so the day field stays intact.
                    m2 = Replace(m2, ";o\", "\")
                    ListBox1.Items(i) = m2
                End If
            End If

        Next
        faireLigne()
    End Sub

    Public Function ExtraireNomProto(ByVal ligne As String) As String
        Dim nomTrouve As String = ""
        Dim cosmetic As String, ss As String, k As Integer
        ss = ligne
        cosmetic = "Inscrivez le nom du protocole"
        ' The protocol name is stored as the first COM code, matched without regard to case. Its
        ' position is taken from the first "COM|".
        k = InStr(ss, "COM|", CompareMethod.Text)
        If k > 0 Then
            ' Takes at most 50 characters after "COM|", the same as the name box limit, then cuts
            ' at "\". Example: "RVET|IA;14\COM|Synch A\" has "COM|" at 12, giving "Synch A". With
            ' no COM the result is "".
            cosmetic = Extraire(Mid(ss, k + 4, 50), "\", 1)
            nomTrouve = cosmetic
        End If
        Return nomTrouve
    End Function

    ''' <summary>
    ''' Splits on "\" and reads at most 31 codes, stopping at the first empty field.
    ''' </summary>
    Public Sub ChargerUnProtocole(ByVal ligne As String)
        Dim codeTraite As String
        Dim k As Integer
        Dim arret As Boolean
        arret = False
        Dim cosmetic As String = ""
        ListBox1.Items.Clear()

        ' lecture de la ligne de protocole
        cosmetic = ExtraireNomProto(ligne)
        'effectue le travail de découpage d'une ligne de protocole en commentaires et en code
        For k = 0 To 30
            ' extraire le code k
            codeTraite = Extraire(ligne, "\", k + 1) '
            'detecter si le code est arret 
            If InStr(codeTraite, ";o") > 0 Then arret = True
            ' Once any code carries ";o", the flag stays set and ";o" is stripped from that code
            ' and every later one.
            If arret Then codeTraite = Replace(codeTraite, ";o", "")
            ' afficher le code k dans la listBox1
            If codeTraite <> "" Then ListBox1.Items.Add(codeTraite & "\")
            'condition de sortie arc le nombre de code trop eleve
            If codeTraite = "" Then Exit For
        Next
        ' When the value changes this fires CB_Arret_CheckedChanged, which puts ";o" back on every
        ' RVET item. A loaded protocol is thus normalised to the all-or-none stop rule.
        CB_Arret.Checked = arret
        faireLigne()
    End Sub

    ''' <summary>
    ''' Appelle le calcul et l'exposé des codes qui composent le protocole
    ''' </summary>
    Private Sub Bt_apercu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bt_apercu.Click

        ' si click abp : le travail est fait dans faire ligne appelé apres chaque chaque action de modif de ligne
        ' remplacé par un click bp

        frm.ligne = LigneProtocol
        ' Also called directly by faireLigne with Nothing arguments, so it must not use sender or
        ' e.
        frm.ApercuPROTOCOL(LigneProtocol)
        frm.PictureBox1.Refresh()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'click sur Annuler : annuler toutes les operations en cours
        Close()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' un item du protocole a été changé
        bt_passe.Visible = False
        Bt_futur.Visible = False
        Dim ok As Boolean = False 'pour savoir si la ligne proto a été recopié dans les controles
        If ListBox1.SelectedIndex > -1 Then
            Dim p As String = ListBox1.Items(ListBox1.SelectedIndex)
            Dim pMaj As String = p.ToUpper
            If pMaj.StartsWith("RVET") Then 'recopier la ligne traité avec // tous les controles du formulaire dans les CB
                ok = True
                ' Selecting in ListBox2 first triggers its handler, which clears CB_detail. The
                ' detail is therefore written only after the selection.
                ListBox2.SelectedIndex = 0 ' on selectionne l'action générique corespondant à RVET : ça va faire remplir la deux listes déroulantes avec les derniers détail disponibles recus du serveur en illico
                Dim k As String = Replace(Extraire(p, "|", 2), "\", "") 'recupert le detail
                ' Drops the ";days;o" tail, so "RVET|IA;14;o\" yields the detail "IA".
                k = Extraire(k, ";", 1) 'Enleve le rajout des jours
                CB_detail.Text = k '  on écrit le detail 
                Dim jj As String = Replace(Extraire(p, ";", 2), "\", "") 'recupert le delai en jours du traitement futur
                If IsNumeric(jj) Then
                    Try
                        ' The day combo's first entry is blank, so days map to index days + 1, for
                        ' example 14 maps to 15. A value above 45 is out of range and the Catch
                        ' falls back to the blank entry.
                        CB_nbjours.SelectedIndex = CInt(jj) + 1 ' on prend la deuxieme par rapport à l'indice car on ajoute un vide en premiere ligne 
                    Catch
                        CB_nbjours.SelectedIndex = 0
                    End Try
                Else
                    CB_nbjours.SelectedIndex = 0
                End If
                ' Day shifting is offered only for RVET codes, the only codes with a ";" day
                ' field.
                bt_passe.Visible = True
                Bt_futur.Visible = True
            End If
            If pMaj.StartsWith("GNRH") Then
                ok = True
                ListBox2.SelectedIndex = 1
                Dim k As String = Replace(Extraire(p, "|", 2), "\", "")
                CB_detail.Text = k
            End If
            If pMaj.StartsWith("PF2A") Then
                ok = True
                ListBox2.SelectedIndex = 2
                Dim k As String = Replace(Extraire(p, "|", 2), "\", "")
                CB_detail.Text = k
            End If
            If pMaj.StartsWith("X") Then
                ok = True
                ListBox2.SelectedIndex = 3
                Dim k As String = Replace(Extraire(p, "|", 2), "\", "")
                If IsNumeric(k) Then
                    Try
                        CB_nbjours.SelectedIndex = CInt(k) + 1
                    Catch
                        CB_nbjours.SelectedIndex = 0
                    End Try
                Else
                    CB_nbjours.SelectedIndex = 0
                End If
            End If
            If pMaj.StartsWith("COM") Then
                ok = True
                ListBox2.SelectedIndex = 5
                Dim k As String = Replace(Extraire(p, "|", 2), "\", "")
                CB_detail.Text = k
            End If
            ' Any unrecognised code, BID included, lands here. The edit controls are hidden and
            ' the BID entry is selected.
            If Not ok Then
                Label10.Visible = False
                Label11.Visible = False
                CB_detail.Visible = False
                CB_nbjours.Visible = False
                BT_modif.Visible = False
                ListBox2.SelectedIndex = 4
                MsgBox("Impossible de modifier le code " & pMaj & ", car il n'est pas géré par l'éditeur de protocole." & Chr(13))
            Else
                BT_modif.Visible = True
            End If
        End If
    End Sub

    Private Sub BT_modif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_modif.Click
        'click sur modifier un item de la liste des codes pou le protocole
        ' cas d'un code existant dans le protocole, on change les données générales du code et on met à jour la ligne de protocole
        If ListBox1.SelectedIndex > -1 Then
            Dim p As Integer = ListBox1.SelectedIndex
            Dim n As String = genererUneLigne()
            ' Replaces the item in place with the current control values. If an RVET has no
            ' detail, genererUneLigne returns "" and the item is kept.
            If n <> "" Then ListBox1.Items(p) = n
            faireLigne()
        End If
    End Sub

    Private Sub CB_detail_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_titre.KeyPress, tb_desc.KeyPress, CB_detail.KeyPress
        'virer les caractères interdits dans le combo box
        Select Case e.KeyChar
            ' The blocked keys include "\", "|" and ";", the separators of the protocol line, and
            ' the single quote, so typed names and details cannot break the line format.
            Case Chr(64), Chr(94), Chr(34), Chr(39), Chr(92), Chr(96), Chr(124), _
            Chr(44), Chr(58), Chr(59)
                e.Handled = True
        End Select

    End Sub

    Private Sub CB_detail_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TB_titre.KeyUp, tb_desc.KeyUp, CB_detail.KeyUp
        ' detruit les caractères interdits dans la zone d'entrée de texte liste déroulante
        Dim monPos As Integer = sender.SelectionStart

        ' Text can also arrive by paste, so the whole value is filtered again. The caret is then
        ' clamped because the text may have become shorter.
        sender.Text = SansLesInterdits(sender.Text, True)
        If monPos > Len(sender.Text) Then monPos = Len(sender.Text)
        sender.SelectionStart = monPos
    End Sub

    ''' <summary>
    ''' One handler serves both arrow buttons and tells them apart by sender.
    ''' </summary>
    Private Sub Bt_futur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_passe.Click, Bt_futur.Click
        ' déplace la date du traitement en avant ou en arrière 
        If ListBox1.SelectedIndex > -1 Then
            Dim PremCode As Integer = ListBox1.SelectedIndex
            Me.Cursor = Cursors.WaitCursor
            Dim s As String = ListBox1.Items(ListBox1.SelectedIndex)
            Dim jj As String = Replace(Extraire(s, ";", 2), "\", "")
            If Not IsNumeric(jj) Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            Dim p As Integer = CInt(jj)
            Dim n1 As Integer
            If IsNumeric(p) Then
                Try
                    If sender Is Bt_futur Then n1 = CInt(CStr(p + 1))
                    If sender Is bt_passe Then n1 = CInt(CStr(p - 1))
                Catch
                End Try
            End If
            If IsNumeric(n1) Then
                ' Allowed days run from 0 to 45, the same range as the day combo. Example:
                ' "RVET|IA;14;o\" with ">" becomes "RVET|IA;15;o\", while "<" at 0 shows the
                ' message.
                If n1 >= 0 And n1 <= 45 Then
                    s = Replace(s, ";" & p, ";" & n1)
                    ListBox1.Items(PremCode) = s
                    faireLigne()
                Else
                    MsgBox("Impossible de délacer le traitement plus loin.", MsgBoxStyle.Exclamation)
                End If
            End If

            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' functionne de vérification de l'unicité d'un nom de protocole dans la base protocole
    ''' </summary>
    Function ValidUniciteNom(ByVal NOM As String) As Boolean
        Dim m, SQL As String
        Dim resul As Boolean = False
        ' Doubling single quotes keeps a name such as "l'été" inside the SQL string literal.
        Dim nomSql As String = Replace(NOM, "'", "''")
        If typeAppel = "MODIF" Then
            SQL = "SELECT nom FROM protocole WHERE (Nom='" & nomSql & "') and (ind <> " & indProto & " )"
        Else
            SQL = "SELECT nom FROM protocole WHERE (Nom='" & nomSql & "') "
        End If
        m = FetchUneLigne(SQL)
        ' An empty result from FetchUneLigne means no other protocol has this name, so the name is
        ' accepted.
        resul = (m = "")
        Return resul
    End Function


    ''' <summary>
    ''' Traitements de validation finale 
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'click sur le bouton ok

        Dim titreProto As String
        titreProto = ExtraireNomProto(LigneProtocol)
        ' traitement de l'information du titre existant ou nouvellement inscrit dans la case titre, recopié dans le protocole si pas de titre existant

        If titreProto = "" And TB_titre.Text <> "" And TB_titre.Text <> "Inscrivez le nom du protocole" Then
            ' A typed name is stored as a COM code only when the line has none yet. This happens
            ' before the checks below, so the code stays in the list even if a later check stops
            ' the save.
            ListBox1.Items.Add("COM|" & TB_titre.Text & "\")
            faireLigne()
        End If
        ' The placeholder texts set in the designer count as empty.
        If TB_titre.Text = "" Or TB_titre.Text = "Inscrivez le nom du protocole" Then
            MsgBox("Vous devez inscrire un nom pour ce protocole.", MsgBoxStyle.Information)
            TB_titre.Focus()
            Exit Sub
        End If
        If tb_desc.Text = "" Or tb_desc.Text = "Inscrivez la description du protocole" Then
            MsgBox("Vous devez inscrire la description du protocole.", MsgBoxStyle.Information)
            tb_desc.Focus()
            Exit Sub
        End If
        ' contrôle d'unicité du nom de protocole
        If typeAppel = "AJOUT" Or typeAppel = "MODIF" Then
            If ValidUniciteNom(TB_titre.Text) = False Then
                MsgBox("Le nom du protocole doit être unique, un autre protocole porte déjà ce nom, changez le nom du protocole pour qu'il soit unique.", MsgBoxStyle.Exclamation)
                TB_titre.Focus()
                Exit Sub
            End If
        End If

        ' This check comes last, after the name may have been added as a COM code, so a protocol
        ' holding only its name passes.
        If LigneProtocol = "" Then
            MsgBox("Le protocole est vide. Il ne peut pas être enregistré. ", MsgBoxStyle.Information)
            TB_titre.Focus()
            Exit Sub
        End If
        ' on indique OK au formulaire appellant 
        signal = "OK"
        ' puis on ferme le formulaire avec l'appel de ligne ci-dessus
        Close()
    End Sub

    ''' <summary>
    ''' The title box is read only when OK is clicked, so editing it does not change the protocol
    ''' line.
    ''' </summary>
    Private Sub TB_titre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_titre.TextChanged
    End Sub

    Private Sub CB_detail_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_detail.SelectedIndexChanged
    End Sub

    Private Sub GroupBox3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Enter

    End Sub
End Class
