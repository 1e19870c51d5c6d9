Public Class FormIdentification
    Inherits System.Windows.Forms.Form

    Dim dap1 As New OleDb.OleDbDataAdapter
    Dim das1 As New DataSet
    Dim Localvaani As String
    ''' <summary>
    ''' LocalDateE and LocalDateAchat hold the birth and purchase values exactly as loaded.
    ''' BTOK_Click compares them with the saved values to decide whether an event must be rewritten,
    ''' and Syncronisation_Table_Evenement uses them as the old DateE that finds the event row.
    ''' </summary>
    Dim LocalDateE As String
    Dim LocalEve As String
    Dim LocalDateAchat As String
    ''' <summary>
    ''' Set to True only at the end of the success path in BTOK_Click, so after the dialog closes a
    ''' caller can tell a completed save from a cancel or a failed save.
    ''' </summary>
    Public FlagRetour As Boolean = False
    ''' <summary>
    ''' LigneNAIS holds the info text of the birth event with the seven tagged parent and long-name
    ''' segments removed by LoadMerePere. BTOK_Click appends the current values back to it before
    ''' calling ecverif.
    ''' </summary>
    Dim LigneNAIS As String
    ''' <summary>
    ''' cnn1 is created when the form is constructed, from the herd in LeTroup. The adapter commands
    ''' share it with Syncronisation_Table_Evenement, and that method opens and closes it
    ''' explicitly.
    ''' </summary>
    Private cnn1 As System.Data.OleDb.OleDbConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region


    ''' <summary>
    ''' load_Info must be called once, before the form is shown, so that Load and the other handlers
    ''' find the bound boxes filled and Localvaani set. A second call would add a second binding to
    ''' the same Text property, and DataBindings.Add throws an exception when that happens.
    ''' </summary>
    Public Sub load_Info(ByVal vaani As String)
        Dim INNUM As OleDb.OleDbParameter
        Dim INNOM As OleDb.OleDbParameter
        Dim INCON As OleDb.OleDbParameter
        Dim INATQ As OleDb.OleDbParameter
        Dim INNAIS As OleDb.OleDbParameter
        Dim INSTAT As OleDb.OleDbParameter
        Dim INLact As OleDb.OleDbParameter
        Dim INACHAT As OleDb.OleDbParameter
        Dim INAUTRE As OleDb.OleDbParameter
        Dim INMERE As OleDb.OleDbParameter
        Dim INPERE As OleDb.OleDbParameter
        Dim INSEXE As OleDb.OleDbParameter
        Dim INPHOTO As OleDb.OleDbParameter
        Dim InVELADEPART As OleDb.OleDbParameter
        Dim requetemaj As String


        'Select des données
        Localvaani = vaani
        ' The id is inserted as a bare number, so the select returns at most the one row for that
        ' animal. Every binding below points at that row.
        dap1.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM Animal WHERE ANID=" & vaani & " ", cnn1)


        ' Update des données
        requetemaj = "UPDATE Animal SET " & _
              "Numero=?, Nom=?, " & _
              "Controle=?, ATQ=?, Nais=?, " & _
              "Statut=?, Lact=?, Achat=?, " & _
              "Autre=?, IndexMere=?, IndexPere=?, " & _
              "Sexe=?, Photo=?, VelaDepart=? " & _
              "WHERE ANID=" & vaani & " "
        ' OleDb binds the ? placeholders by position, not by name, so the parameters must be added
        ' in the same order as the SET list. Swapping two Add lines would write each value into
        ' the other column.
        dap1.UpdateCommand = New OleDb.OleDbCommand(requetemaj, cnn1)
        ' The last argument maps each parameter to its DataRow column when Update runs. The size
        ' argument bounds how many characters are sent for that column.
        INNUM = dap1.UpdateCommand.Parameters.Add("@Numero", OleDb.OleDbType.VarWChar, 20, "Numero")
        INNOM = dap1.UpdateCommand.Parameters.Add("@Nom", OleDb.OleDbType.VarWChar, 50, "Nom")
        INCON = dap1.UpdateCommand.Parameters.Add("@Controle", OleDb.OleDbType.VarWChar, 5, "Controle")
        INATQ = dap1.UpdateCommand.Parameters.Add("@ATQ", OleDb.OleDbType.VarWChar, 21, "ATQ")
        INNAIS = dap1.UpdateCommand.Parameters.Add("@Nais", OleDb.OleDbType.VarWChar, 5, "Nais")
        INSTAT = dap1.UpdateCommand.Parameters.Add("@Statut", OleDb.OleDbType.VarWChar, 1, "Statut")
        INLact = dap1.UpdateCommand.Parameters.Add("@Lact", OleDb.OleDbType.VarWChar, 1, "Lact")
        INACHAT = dap1.UpdateCommand.Parameters.Add("@Achat", OleDb.OleDbType.VarWChar, 5, "Achat")
        INAUTRE = dap1.UpdateCommand.Parameters.Add("@Autre", OleDb.OleDbType.VarWChar, 50, "Autre")
        INMERE = dap1.UpdateCommand.Parameters.Add("@IndexMere", OleDb.OleDbType.VarWChar, 5, "IndexMere")
        INPERE = dap1.UpdateCommand.Parameters.Add("@IndexPere", OleDb.OleDbType.VarWChar, 5, "IndexPere")
        INSEXE = dap1.UpdateCommand.Parameters.Add("@Sexe", OleDb.OleDbType.VarWChar, 1, "Sexe")
        INPHOTO = dap1.UpdateCommand.Parameters.Add("@Photo", OleDb.OleDbType.VarWChar, 25, "Photo")
        InVELADEPART = dap1.UpdateCommand.Parameters.Add("@VelaDepart", OleDb.OleDbType.VarWChar, 5, "VelaDepart")

        ' Fill creates the table under the name "Animal" in das1. Every "Animal.Column" binding
        ' path below depends on that name.
        dap1.Fill(das1, "Animal")
        Me.TBNumero.DataBindings.Add("TEXT", das1, "Animal.Numero")
        Me.TBNom.DataBindings.Add("TEXT", das1, "Animal.Nom")
        Me.TBControle.DataBindings.Add("TEXT", das1, "Animal.Controle")
        Me.TBATQ.DataBindings.Add("TEXT", das1, "Animal.ATQ")
        Me.TBNais.DataBindings.Add("TEXT", das1, "Animal.Nais")
        Me.TBStatut.DataBindings.Add("TEXT", das1, "Animal.Statut")
        Me.TBLact.DataBindings.Add("TEXT", das1, "Animal.Lact")
        Me.TBAchat.DataBindings.Add("TEXT", das1, "Animal.Achat")
        Me.TBAutre.DataBindings.Add("TEXT", das1, "Animal.Autre")
        Me.TBIndexMere.DataBindings.Add("TEXT", das1, "Animal.IndexMere")
        Me.TBIndexPere.DataBindings.Add("TEXT", das1, "Animal.IndexPere")
        Me.TBsexe.DataBindings.Add("TEXT", das1, "Animal.Sexe")
        Me.TBPhoto.DataBindings.Add("TEXT", das1, "Animal.Photo")
        Me.TBVelaDepart.DataBindings.Add("TEXT", das1, "Animal.VelaDepart")
        ' The number boxes that may be empty give the column back its Null, as the Windows binding
        ' does, so that the form validates and closes.
        Dim Boite As TextBox
        For Each Boite In New TextBox() {TBAchat, TBIndexMere, TBIndexPere}
            AddHandler Boite.DataBindings(0).Parse, AddressOf BoiteVideNulle
        Next


        ' LoadMerePere must run after Localvaani is set above, because its query uses that value.
        LoadMerePere()

    End Sub

    Private Sub BoiteVideNulle(ByVal sender As Object, ByVal e As ConvertEventArgs)
        If TypeOf e.Value Is String AndAlso CStr(e.Value) = "" Then e.Value = DBNull.Value
    End Sub

    ''' <summary>
    ''' TBPhoto holds only a bare file name inside the fixed photo folder. An empty name gives
    ''' exactly " ", which clears the picture. A name whose file is not found leaves whatever image
    ''' was already shown.
    ''' </summary>
    Private Sub load_image()
        Dim Monfichier As String

        Monfichier = TBPhoto.Text & " "
        If Monfichier <> " " Then
            If IO.File.Exists("C:\DorvaVex\Photos" & "\" & Monfichier) Then
                ' Image.FromFile keeps the file open until the Image is disposed.
                Dim AncienneImage As System.Drawing.Image = Me.PictureBox2.Image
                Me.PictureBox2.Image = System.Drawing.Image.FromFile("C:\DorvaVex\Photos" & "\" & Monfichier)
                If AncienneImage IsNot Nothing Then AncienneImage.Dispose()
            End If
        Else
            If Me.PictureBox2.Image IsNot Nothing Then Me.PictureBox2.Image.Dispose()
            Me.PictureBox2.Image = Nothing
        End If
        Me.PictureBox2.Visible = True
    End Sub

    ''' <summary>
    ''' Load reads TBPhoto, TBNais and TBAchat, which are filled by the bindings made in load_Info.
    ''' </summary>
    Private Sub FormIdentification_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = cool

        ' With this provider, pressing F1 on the form opens the help file NomFichierAide at the
        ' keyword index entry for this screen.
        Dim monhelp As New HelpProvider()
        monhelp.HelpNamespace = NomFichierAide
        monhelp.SetHelpKeyword(Me, "Edition des identifications")
        monhelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        monhelp.SetHelpString(Me, "Edition des identifications")

        'Charges l'image
        load_image()
        ' The bound TBNais holds the stored numeric value. It is converted into display text for
        ' the read-only TBDateNais, and CInt throws if the stored text is not numeric.
        If TBNais.Text <> "" Then
            TBDateNais.Text = ClassDSADate.JulienToDate(CInt(TBNais.Text))
        End If
        If TBAchat.Text <> "" Then
            TBDateAchat.Text = ClassDSADate.JulienToDate(CInt(TBAchat.Text))
        End If

        ' These originals are captured before any edit, so BTOK_Click can detect whether the birth
        ' or purchase value changed.
        LocalDateE = TBNais.Text
        LocalDateAchat = TBAchat.Text

        ' When the global Barre is True, the OK button is disabled, so the dialog can only be left
        ' without saving.
        If Barre = True Then
            Me.BTOK.Enabled = False
        End If
        Me.TBDateNais.Enabled = False
    End Sub

    ''' <summary>
    ''' LoadMerePere reads the info of the animal's birth event and copies seven tagged values into
    ''' the parent and long-name boxes. It then strips each "TAG|value\" segment it found, which is
    ''' the same format BTOK_Click writes back. This way the tags are not duplicated when the line
    ''' is rebuilt on save. For example, with mother name ROSE, the segment "MERN|ROSE\" is removed
    ''' and the text around it is kept.
    ''' </summary>
    Private Sub LoadMerePere()
        ' rappel des parents
        Dim RequeteSql As String = "Select info FROM Evenement WHERE (ranid=" & Me.Localvaani & ") and (EVE='NAIS'); "
        ' FetchUneLigne returns the row as one string; only its first field, split on the null
        ' character, is kept as the info text.
        Dim InfoEveRetour As String = Extraire(FetchUneLigne(RequeteSql), vbNullChar, 1)
        Me.TBMere_nom.Text = UnDetail(InfoEveRetour, "MERN", "")
        Me.TBMere_numero.Text = UnDetail(InfoEveRetour, "MER#", "")
        Me.TBmere_eng.Text = UnDetail(InfoEveRetour, "MERE", "")

        Me.TBpere_nom.Text = UnDetail(InfoEveRetour, "TAUN", "")
        Me.tbpere_numero.Text = UnDetail(InfoEveRetour, "TAU#", "")
        Me.tbpere_eng.Text = UnDetail(InfoEveRetour, "TAUE", "")

        Me.Tb_nomComplet.Text = UnDetail(InfoEveRetour, "VEN", "")

        If Me.TBMere_nom.Text <> "" Then
            ' The removal uses the value just read into the box, so the rebuilt string is the part
            ' before the segment joined with the part after it.
            InfoEveRetour = Extraire(InfoEveRetour, "MERN|" & Me.TBMere_nom.Text & "\", 1) + Extraire(InfoEveRetour, "MERN|" & Me.TBMere_nom.Text & "\", 2)
        End If

        If Me.TBMere_numero.Text <> "" Then
            InfoEveRetour = Extraire(InfoEveRetour, "MER#|" & Me.TBMere_numero.Text & "\", 1) + Extraire(InfoEveRetour, "MER#|" & Me.TBMere_numero.Text & "\", 2)
        End If

        If Me.TBmere_eng.Text <> "" Then
            InfoEveRetour = Extraire(InfoEveRetour, "MERE|" & Me.TBmere_eng.Text & "\", 1) + Extraire(InfoEveRetour, "MERE|" & Me.TBmere_eng.Text & "\", 2)
        End If

        If Me.TBpere_nom.Text <> "" Then
            InfoEveRetour = Extraire(InfoEveRetour, "TAUN|" & Me.TBpere_nom.Text & "\", 1) + Extraire(InfoEveRetour, "TAUN|" & Me.TBpere_nom.Text & "\", 2)
        End If
        If Me.tbpere_numero.Text <> "" Then
            InfoEveRetour = Extraire(InfoEveRetour, "TAU#|" & Me.tbpere_numero.Text & "\", 1) + Extraire(InfoEveRetour, "TAU#|" & Me.tbpere_numero.Text & "\", 2)
        End If
        If Me.tbpere_eng.Text <> "" Then
            InfoEveRetour = Extraire(InfoEveRetour, "TAUE|" & Me.tbpere_eng.Text & "\", 1) + Extraire(InfoEveRetour, "TAUE|" & Me.tbpere_eng.Text & "\", 2)
        End If

        If Me.Tb_nomComplet.Text <> "" Then
            InfoEveRetour = Extraire(InfoEveRetour, "VEN|" & Me.Tb_nomComplet.Text & "\", 1) + Extraire(InfoEveRetour, "VEN|" & Me.Tb_nomComplet.Text & "\", 2)
        End If

        ' Whatever other tags remain become the base line onto which BTOK_Click appends the edited
        ' values.
        LigneNAIS = InfoEveRetour

    End Sub

    ''' <summary>
    ''' ValidUniciteNumero returns True when no other animal, meaning one with a different anid, has
    ''' this number. The current animal is excluded, so keeping its own number passes. Single quotes
    ''' are doubled so that a number such as O'NEIL becomes the literal 'O''NEIL'.
    ''' </summary>
    Public Function ValidUniciteNumero(ByVal Num As String) As Boolean
        Dim MaRequete As String
        ValidUniciteNumero = False
        MaRequete = "SELECT numero FROM Animal WHERE (Numero='" & Replace(Num, "'", "''") & "')and (anid<>" & Localvaani & ") "
        ' An empty result from FetchUneLigne is taken to mean that no row matched.
        ValidUniciteNumero = (FetchUneLigne(MaRequete) = "")
    End Function

    Private Sub BTOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTOK.Click
        Me.Cursor = Cursors.WaitCursor
        ' And does not short-circuit, so the uniqueness query runs even for an empty number; its
        ' result only matters when the text is non-empty. A number of only spaces passes this
        ' check and is then rejected by the Trim test below.
        If TBNumero.Text <> "" And Not (ValidUniciteNumero(TBNumero.Text)) Then
            MsgBox("Le numéro de l'animal doit être unique dans la base de donnée.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            TBNumero.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If Trim(TBNumero.Text) = "" Then
            MsgBox("Le numéro de l'animal ne doit pas être vide.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            TBNumero.Focus()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The display dates are written back into the bound boxes in their numeric form, so the
        ' Animal row receives them when Update runs.
        If TBDateNais.Text <> "" Then
            TBNais.Text = ClassDSADate.DateToJulien(TBDateNais.Text)
        End If

        If TBDateAchat.Text <> "" Then
            TBAchat.Text = ClassDSADate.DateToJulien(TBDateAchat.Text)
        End If

        ' Changing the binding Position makes the binding manager commit the pending bound-box
        ' edits into the Animal row. Update only sends rows it sees as modified, so this step must
        ' come before it.
        If (Me.BindingContext(das1, "Animal").Position = 0) Then
            Me.BindingContext(das1, "Animal").Position -= 1
        Else
            Me.BindingContext(das1, "Animal").Position -= 1
            Me.BindingContext(das1, "Animal").Position += 1
        End If
        ' Under Mono an unchanged Position neither reads the boxes nor ends the edit, so both are
        ' done here.
        Dim Lien As Binding
        For Each Lien In Me.BindingContext(das1, "Animal").Bindings
            Lien.WriteValue()
        Next
        Me.BindingContext(das1, "Animal").EndCurrentEdit()

        Try
            ' Update sends the UPDATE only for modified rows. On any error the message is shown
            ' and logged, and the dialog stays open.
            dap1.Update(das1, "Animal")
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message & " " & ex.Source)
            ClasseDSA.Outils.ErrorLOG(ex.Message & ex.Source & " SQL:pas de sql. Modification de la table animal par l'écran identification")
            Exit Sub
        Finally
        End Try

        ' By this point the Animal row is already saved. A birth date that cannot be converted
        ' stops the method here, before the birth event is checked or synchronised.
        Dim TTDAT As Integer
        Try

            TTDAT = CInt(ClassDSADate.DateToJulien(TBDateNais.Text))
        Catch
            Me.Cursor = Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Date erronée")
            Me.TBDateNais.Focus()
            Exit Sub
        End Try

        'gestion des parents
        If Me.TBMere_nom.Text <> "" Then
            LigneNAIS = LigneNAIS & "MERN|" & Me.TBMere_nom.Text & "\"
        End If

        If Me.TBMere_numero.Text <> "" Then
            LigneNAIS = LigneNAIS & "MER#|" & Me.TBMere_numero.Text & "\"
        End If

        If Me.TBmere_eng.Text <> "" Then
            LigneNAIS = LigneNAIS & "MERE|" & Me.TBmere_eng.Text & "\"
        End If

        If Me.TBpere_nom.Text <> "" Then
            LigneNAIS = LigneNAIS & "TAUN|" & Me.TBpere_nom.Text & "\"
        End If
        If Me.tbpere_numero.Text <> "" Then
            LigneNAIS = LigneNAIS & "TAU#|" & Me.tbpere_numero.Text & "\"
        End If
        If Me.tbpere_eng.Text <> "" Then
            LigneNAIS = LigneNAIS & "TAUE|" & Me.tbpere_eng.Text & "\"
        End If

        If Me.Tb_nomComplet.Text <> "" Then
            LigneNAIS = LigneNAIS & "VEN|" & Me.Tb_nomComplet.Text & "\"
        End If

        Dim RetourVerif As String
        ' ecverif receives the event line prefixed with "NAIS\", the date twice, the event code
        ' and the animal id. The reply starts with "0" on success; otherwise the text after its
        ' first character is the message to show.
        RetourVerif = ecverif("NAIS\" & LigneNAIS, TTDAT.ToString, "NAIS", TTDAT.ToString, Localvaani)
        ' Me.Close does not end this method, so the event synchronisation below runs after both
        ' branches.
        If RetourVerif.StartsWith("0") Then
            Me.Close()
        Else
            MsgBox(RetourVerif.Substring(1), MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical)
        End If

        ' Event rows are rewritten only when the stored value changed since Load. For example, if
        ' the value was loaded as 100 and saved as 120, the NAIS event dated 100 for this animal
        ' is moved to 120.
        If Me.LocalDateE <> Me.TBNais.Text Then
            Syncronisation_Table_Evenement("NAIS")
        End If

        If Me.LocalDateAchat <> Me.TBAchat.Text Then
            Syncronisation_Table_Evenement("ACH")
        End If

        Me.Cursor = Cursors.Default
        FlagRetour = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Syncronisation_Table_Evenement opens cnn1 itself because ExecuteNonQuery needs an open
    ''' connection, whereas the adapter opens and closes it on its own. Only "NAIS" and "ACH" build
    ''' a statement. If no event row carries the old date, nothing changes and no error is raised.
    ''' Only OleDbException is caught, and the Finally block always closes the connection again.
    ''' </summary>
    Private Sub Syncronisation_Table_Evenement(ByVal eve As String)
        Dim cmd As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand()

        Me.cnn1.Open()
        cmd.Connection = Me.cnn1

        Dim SQLupdateevenement As String
        Dim date_Ori As String
        Dim LocaRANID As String = Me.Localvaani

        If eve = "NAIS" Then
            date_Ori = Me.LocalDateE
            SQLupdateevenement = "UPDATE Evenement "
            SQLupdateevenement &= "Set DateE=" & Me.TBNais.Text & " "
            SQLupdateevenement &= " WHERE ((RanID=" & LocaRANID & ")and(DateE=" & date_Ori & ")and(Eve ='NAIS'))"
        End If

        If eve = "ACH" Then
            date_Ori = Me.LocalDateAchat
            SQLupdateevenement = "UPDATE Evenement "
            SQLupdateevenement &= "Set DateE=" & Me.TBAchat.Text & " "
            SQLupdateevenement &= " WHERE ((RanID=" & LocaRANID & ")and(DateE=" & date_Ori & ")and(Eve ='ACH'))"
        End If

        cmd.CommandText = SQLupdateevenement

        Try
            cmd.ExecuteNonQuery()
            Me.Close()
        Catch myerror As OleDb.OleDbException
            MsgBox(myerror.Message & vbCr & myerror.Source, MsgBoxStyle.Exclamation, "Erreur")
            ClasseDSA.Outils.ErrorLOG(myerror.Message & myerror.Source & " SQL: " & SQLupdateevenement)
        Finally
            Me.cnn1.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Cancel closes without touching das1, so nothing is saved and FlagRetour stays False.
    ''' </summary>
    Private Sub BTFermer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTAnnuler.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Backspace is swallowed. Digits and Escape are passed to SetFromatDate, which receives the
    ''' box, the caret, the key and the text, and whose return value becomes the new caret position.
    ''' Every other key is rejected.
    ''' </summary>
    Private Sub TBDateNais_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDateNais.KeyPress
        If Asc(e.KeyChar) = Keys.Back Then
            e.Handled = True
            Exit Sub
        End If

        Dim CharArray As Char() = Me.TBDateNais.Text.ToCharArray()
        Select Case e.KeyChar
            Case "0" To "9", CStr(Keys.Escape)
                Me.TBDateNais.SelectionStart = SetFromatDate(Me.TBDateNais, Me.TBDateNais.SelectionStart, e.KeyChar, Me.TBDateNais.Text)
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Delete is marked handled. Enter moves focus to the photo field and Escape moves it to the
    ''' cancel button.
    ''' </summary>
    Private Sub TBDateNais_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDateNais.KeyDown
        If e.KeyValue = Keys.Delete Then
            e.Handled = True
        End If
        If e.KeyValue = Keys.Enter Then
            Me.TBPhoto.Focus()
        End If
        If e.KeyValue = Keys.Escape Then
            Me.BTAnnuler.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The purchase date box uses the same key rules as the birth date box above.
    ''' </summary>
    Private Sub TBDateAchat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDateAchat.KeyPress
        If Asc(e.KeyChar) = Keys.Back Then
            e.Handled = True
            Exit Sub
        End If

        Dim CharArray As Char() = Me.TBDateAchat.Text.ToCharArray()
        Select Case e.KeyChar
            Case "0" To "9", CStr(Keys.Escape)
                Me.TBDateAchat.SelectionStart = SetFromatDate(Me.TBDateAchat, Me.TBDateAchat.SelectionStart, e.KeyChar, Me.TBDateAchat.Text)
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' The fixed photo folder path holds three backslashes before the name, so piece 4 of the
    ''' chosen path is the file name. The text before that name must equal the folder path exactly,
    ''' which rejects files picked from any other folder.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTImage.Click
        Dim Monfichier As String
        Me.OpenFileDialog1.InitialDirectory = "C:\DorvaVex\Photos\"
        Me.OpenFileDialog1.Filter = "Fichiers image (*.BMP;*.JPG;*.JPEG)|*.BMP;*.JPG;*.JPEG"
        If Me.OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Monfichier = Extraire(Me.OpenFileDialog1.FileName, "\", 4)
            If Extraire(Me.OpenFileDialog1.FileName, Monfichier, 1) <> "C:\DorvaVex\Photos\" Then
                MsgBox("Seules les images du répertoire [C:\DorvaVex\Photos] sont acceptées", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Sub
            End If

            Dim TestNomFichier As Boolean = True
            ' The 25-character limit matches TBPhoto's MaxLength and the size of the @Photo update
            ' parameter.
            If Len(Monfichier) > 25 Then
                TestNomFichier = False
                MsgBox("Le nom du fichier ne doit pas dépasser 25 caractères.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Dim InvalideNC As String = "àâäéêëìîïòôöùûüçÀÂÄÉÊËÌÎÏÒÔÖÙÛÜÇ"
            Dim cpt As Integer
            ' The loop checks each of the 32 accented letters, lower case then upper case, one at
            ' a time, and stops at the first one found.
            For cpt = 1 To 32
                If InStr(Monfichier, Mid(InvalideNC, cpt, 1)) > 0 Then
                    TestNomFichier = False
                    MsgBox("Le nom du fichier ne doit pas contenir les caractères suitants: " & vbCr & _
                           "   à â ä é ê ë ì î ï ò ô ö ù û ü ç " & vbCr & _
                           "   À Â Ä É Ê Ë Ì Î Ï Ò Ô Ö Ù Û Ü Ç", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            Next

            If TestNomFichier Then
                ' TBPhoto is bound to the Photo column, so the chosen name is saved only when OK
                ' updates the row. load_image shows it right away.
                Me.TBPhoto.Text = Monfichier
                load_image()
            End If
        End If
    End Sub

    Private Sub BTEffacer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTEffacer.Click
        ' Clearing the bound box means an empty Photo value is saved on OK.
        Me.TBPhoto.Text = ""
        If Me.PictureBox2.Image IsNot Nothing Then Me.PictureBox2.Image.Dispose()
        Me.PictureBox2.Image = Nothing
    End Sub

    ''' <summary>
    ''' Enter walks a fixed focus order through the identification, photo, mother and father fields,
    ''' ending on OK. Escape moves focus to Cancel, and Escape pressed while Cancel has focus closes
    ''' the dialog.
    ''' </summary>
    Private Sub TBNumero_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBNumero.KeyDown, BTOK.KeyDown, BTImage.KeyDown, BTEffacer.KeyDown, BTAnnuler.KeyDown, TBDateNais.KeyDown, TBNom.KeyDown, TBControle.KeyDown, TBATQ.KeyDown, Tb_nomComplet.KeyDown, TBMere_nom.KeyDown, TBMere_numero.KeyDown, TBpere_nom.KeyDown, tbpere_numero.KeyDown, TBmere_eng.KeyDown, tbpere_eng.KeyDown
        If e.KeyValue = Keys.Enter Then
            If sender Is TBNumero Then Me.TBNom.Focus()
            If sender Is TBNom Then Me.TBControle.Focus()
            If sender Is TBControle Then Me.TBATQ.Focus()
            If sender Is TBATQ Then Me.Tb_nomComplet.Focus()

            If sender Is Tb_nomComplet Then Me.BTImage.Focus()
            If sender Is BTImage Then Me.TBMere_nom.Focus()

            If sender Is TBMere_nom Then Me.TBMere_numero.Focus()
            If sender Is TBMere_numero Then Me.TBmere_eng.Focus()
            If sender Is TBmere_eng Then Me.TBpere_nom.Focus()
            If sender Is TBpere_nom Then Me.tbpere_numero.Focus()
            If sender Is tbpere_numero Then Me.tbpere_eng.Focus()
            If sender Is tbpere_eng Then Me.BTOK.Focus()
        End If

        If e.KeyValue = Keys.Escape Then
            If sender Is BTAnnuler Then Me.Close()
            Me.BTAnnuler.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This filter is used by the code-like fields and rejects the listed punctuation and symbols,
    ''' including the space.
    ''' </summary>
    Private Sub TBNumero_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBControle.KeyPress, TBATQ.KeyPress, TBAutre.KeyPress, TBNom.KeyPress, TBNumero.KeyPress, TBMere_numero.KeyPress, tbpere_numero.KeyPress, TBmere_eng.KeyPress, tbpere_eng.KeyPress
        Select Case e.KeyChar
            Case " ", "!", """", "$", "%", "&", "'", "*", "+", ",", "/", ":", ";", "<", "=", ">", "?", "@", "[", "\", "]", _
                "^", "_", "`", "{", "|", "}", "~", "¢", "£", "¤", "¦", "¬", ChrW(173), "¯", "±", "²", "³", "´", "¼", "½", "¾"
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' KeyUp runs SansLesInterdits over the whole text, which also catches characters that did not
    ''' arrive through KeyPress. The caret is then restored, clamped to the new length; for example,
    ''' a caret at 8 in text reduced to 6 characters moves to 6. The calls on sender are late-bound
    ''' because sender is typed Object.
    ''' </summary>
    Private Sub TBNumero_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBATQ.KeyUp, TBMere_nom.KeyUp, tbpere_numero.KeyUp, TBmere_eng.KeyUp, tbpere_eng.KeyUp, TBpere_nom.KeyUp, TBNom.KeyUp, TBNumero.KeyUp, TBControle.KeyUp, TBMere_numero.KeyUp, Tb_nomComplet.KeyUp, TBAutre.KeyUp
        Dim Position As Integer = sender.SelectionStart()
        sender.Text() = SansLesInterdits(sender.Text(), True)
        If Position > Len(sender.Text()) Then Position = Len(sender.Text())
        sender.SelectionStart() = Position
    End Sub

    Private Sub TBNumero_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBNumero.TextChanged
    End Sub

    Private Sub TBATQ_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBATQ.TextChanged

    End Sub

    Private Sub Tb_nomComplet_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tb_nomComplet.TextChanged
    End Sub

    ''' <summary>
    ''' The name fields use the same filter without the space, so multi-word names can be typed.
    ''' </summary>
    Private Sub Tb_nomComplet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tb_nomComplet.KeyPress, TBMere_nom.KeyPress, TBpere_nom.KeyPress
        Select Case e.KeyChar
            Case "!", """", "$", "%", "&", "'", "*", "+", ",", "/", ":", ";", "<", "=", ">", "?", "@", "[", "\", "]", _
                "^", "_", "`", "{", "|", "}", "~", "¢", "£", "¤", "¦", "¬", ChrW(173), "¯", "±", "²", "³", "´", "¼", "½", "¾"
                e.Handled = True
        End Select
    End Sub
End Class
