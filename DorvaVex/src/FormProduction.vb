' Records dated growth and milk measurements for one animal at a time in the Production table,
' where a row is keyed by the animal's internal id (RanID) and a Julian date (DateP). On load, one
' animal query fills two combo boxes bound to the same table. The visible CBListe shows the chosen
' display key. The hidden CBListeCACHEE carries a Chr(0)-joined record whose seventh field becomes
' vaani. A new selection, or leaving the date box, reloads that day's values through
' RemplirLesDonnees. Saving validates the values, then deletes the record, updates it or inserts
' it, and appends what was saved to the in-memory grid table.
Imports System.Data.OleDb
Public Class FormProduction

    Public Sub New()
        MyBase.New()

        ' The info panel is built before the designer controls; FormProduction_Load later loads
        ' vaani into it and parents it into GBIdentification.
        unInfo = New ClassInfoAnimal(ClassInfoAnimal.Orientation.Horozontale, ClassInfoAnimal.Info5.Controle)


        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public WithEvents unInfo As ClassInfoAnimal
    Dim ligneActu As Integer = 0
    '#Region " Variables de classe "

    Public animalActu As String
    ''' <summary>
    ''' Internal animal id used as RanID by the load, save and delete code; it is set from field 6
    ''' of the hidden list's text, and when it is empty RemplirLesDonnees does nothing.
    ''' </summary>
    Public vaani As String
    ''' <summary>
    ''' Grid table built by FaireTableVirtuelle; it starts empty and gains one row per successful
    ''' save, so the grid shows only entries made while this form is open.
    ''' </summary>
    Dim myTable As DataTable

    ''' <summary>
    ''' Adapter and dataset holding the "animal" table that both combo boxes are bound to.
    ''' </summary>
    Dim dap1 As New OleDb.OleDbDataAdapter
    Dim das1 As New DataSet

    ''' <summary>
    ''' One connection shared by every handler; each opens it just before its command and closes it
    ''' in a Finally block.
    ''' </summary>
    Dim cnn1 As OleDbConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)

    ''' <summary>
    ''' Set by FormatVirgulePoint to the culture's decimal separator, with MauvaisSeparateur holding
    ''' the other one; TBPoids_Validated swaps the latter for the former.
    ''' </summary>
    Public DecimalSeparateur As String 'pour la gestion de la , et le .
    Public MauvaisSeparateur As String 'pour la gestion de la , et le .

    ''' <summary>
    ''' Detects the decimal separator by formatting a fraction; 2/11 prints as 0,1818… under a comma
    ''' culture and 0.1818… under a dot culture.
    ''' </summary>
    Private Sub FormatVirgulePoint()
        'pour la gestion de la  , et le .
        Dim a As Double = 2 / 11
        Dim position As Integer = InStr(a.ToString(), ",")
        If position <> 0 Then
            DecimalSeparateur = "," 'ou .
            MauvaisSeparateur = "." 'ou ,

        Else
            DecimalSeparateur = "." 'ou .
            MauvaisSeparateur = "," 'ou ,
        End If

    End Sub

    ''' <summary>
    ''' Checks each non-empty box against an inclusive range, in a fixed order, and stops at the
    ''' first failure with a message and focus on that box; empty boxes are skipped.
    ''' </summary>
    Function Donnees_Valides()
        Donnees_Valides = True
        ' CDbl parses with the current culture, so text it cannot read (for example "1.2.3")
        ' throws, lands in the Catch, and returns False without moving focus.
        Try
            If TBPoids.Text <> "" Then
                ' Both bounds are allowed: 10 and 1000 pass, 9.9 fails.
                If CDbl(TBPoids.Text) < 10 Or CDbl(TBPoids.Text) > 1000 Then
                    Donnees_Valides = False
                    MsgBox("La donnée de poids doit être située entre 10kg et 1000kg", MsgBoxStyle.Exclamation, "Donnée non valide")
                    TBPoids.Focus()
                    Exit Function
                End If

            End If

            If TBHauteur.Text <> "" Then
                If CDbl(TBHauteur.Text) < 40 Or CDbl(TBHauteur.Text) > 200 Then
                    Donnees_Valides = False
                    MsgBox("La donnée de hauteur doit être située entre 40cm et 200cm", MsgBoxStyle.Exclamation, "Donnée non valide")
                    TBHauteur.Focus()
                    Exit Function
                End If
            End If

            If TBLait.Text <> "" Then
                If CDbl(TBLait.Text) < 0.1 Or CDbl(TBLait.Text) > 100 Then
                    Donnees_Valides = False
                    MsgBox("La donnée de lait doit être située entre 0,1kg et 100kg", MsgBoxStyle.Exclamation, "Donnée non valide")
                    TBLait.Focus()
                    Exit Function
                End If
            End If

            If TBGras.Text <> "" Then
                If CDbl(TBGras.Text) < 0.1 Or CDbl(TBGras.Text) > 20 Then
                    Donnees_Valides = False
                    MsgBox("La donnée de gras doit être située entre 0,10% et 20%", MsgBoxStyle.Exclamation, "Donnée non valide")
                    TBGras.Focus()
                    Exit Function
                End If
            End If

            If TBProteine.Text <> "" Then
                If CDbl(TBProteine.Text) < 0.1 Or CDbl(TBProteine.Text) > 10 Then
                    Donnees_Valides = False
                    MsgBox("La donnée de protéine doit être située entre 0,10% et 10%", MsgBoxStyle.Exclamation, "Donnée non valide")
                    TBProteine.Focus()
                    Exit Function
                End If
            End If

            If TBCCS.Text <> "" Then
                ' CCS accepts zero, unlike the other measures, and its box takes digits only (see
                ' TBPoids_KeyPress).
                If CDbl(TBCCS.Text) < 0 Or CDbl(TBCCS.Text) > 10000 Then
                    Donnees_Valides = False
                    MsgBox("La donnée de CCS doit être située entre 0 et 10 000", MsgBoxStyle.Exclamation, "Donnée non valide")
                    TBCCS.Focus()
                    Exit Function
                End If
            End If

            If TBUree.Text <> "" Then
                If CDbl(TBUree.Text) < 1 Or CDbl(TBUree.Text) > 30 Then
                    Donnees_Valides = False
                    MsgBox("La donnée de urée doit être située entre 1  et 30", MsgBoxStyle.Exclamation, "Donnée non valide")
                    TBUree.Focus()
                    Exit Function
                End If
            End If

        Catch erreur As SystemException
            Donnees_Valides = False
            MsgBox(erreur.Message, MsgBoxStyle.Exclamation, "Donnée non valide")
        End Try
    End Function

    ''' <summary>
    ''' Fills the seven boxes with the stored values for vaani on the date in TBDate; it is called
    ''' after the animal or the date changes.
    ''' </summary>
    Private Sub RemplirLesDonnees()

        Dim maLignePoids As String
        Dim aniID As String
        Dim DateDuJour As String

        aniID = vaani
        If aniID = "" Then Exit Sub

        ' Refreshes the info panel for the selected animal before the date is checked, so it
        ' updates even when the date is rejected.
        unInfo.ChargerLesInfos(vaani)

        Try
            ' A date that DateToJulien cannot convert stops the reload and leaves the previous
            ' values in the boxes.
            DateDuJour = ClassDSADate.DateToJulien(TBDate.Text)
        Catch

            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            TBDate.Focus()
            TBDate.SelectionStart = 0
            TBDate.SelectionLength = 0
            Exit Sub
        End Try
        ' FetchUneLigne returns the row's fields joined by Chr(0) in SELECT order, and Extraire
        ' picks them out by 1-based position.
        maLignePoids = FetchUneLigne("SELECT Poids,Hauteur,Lait,Gras,Proteine,CCS,Uree FROM Production WHERE ranid=" & aniID & " and dateP=" & DateDuJour & " ")

        ' Positions follow the SELECT list, not the order of these lines: Lait is 3, Gras 4,
        ' Proteine 5, CCS 6, Uree 7.
        TBPoids.Text = Extraire(maLignePoids, Chr(0), 1)
        TBHauteur.Text = Extraire(maLignePoids, Chr(0), 2)
        TBGras.Text = Extraire(maLignePoids, Chr(0), 4)
        TBLait.Text = Extraire(maLignePoids, Chr(0), 3)

        TBCCS.Text = Extraire(maLignePoids, Chr(0), 6)
        TBProteine.Text = Extraire(maLignePoids, Chr(0), 5)
        TBUree.Text = Extraire(maLignePoids, Chr(0), 7)


    End Sub

    ''' <summary>
    ''' Saves the boxes for vaani (or animalActu) on TBDate's date. All boxes empty means delete.
    ''' Otherwise it finds the latest calving before that date, derives the days since calving and a
    ''' 305-day milk figure, and runs UPDATE or INSERT.
    ''' </summary>
    Private Sub BTEnregistrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTEnregistrer.Click

        ' Range checks come first, so no SQL runs on values the validator rejects.
        If Not Donnees_Valides() Then Exit Sub

        Dim cmd1 As New OleDbCommand

        Dim naissance As String
        Dim duree As Integer
        Dim PourcentageParAn As Integer
        PourcentageParAn = 0
        duree = 0

        Dim CurrentAniD As String
        Dim sql As String
        Dim Lait As String
        Dim Poids As String
        Dim DateDuJour As String

        Try
            DateDuJour = ClassDSADate.DateToJulien(TBDate.Text)
        Catch

            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            TBDate.Focus()
            TBDate.SelectionStart = 0
            TBDate.SelectionLength = 0
            Exit Sub
        End Try

        Dim VelageAvant As String 'c'est la date efectivement AVANT la prise electonique DU DERNIER velage
        Dim lait305 As String
        Dim Uree As String
        Dim CCS As String
        Dim Gras As String
        Dim Proteine As String
        Dim Hauteur As String

        Dim qskiexiste As String

        ' If all seven boxes are empty, the concatenation is "", and the existing record for that
        ' animal and day is deleted instead of saving a row of NULLs.
        If TBPoids.Text & TBHauteur.Text & TBGras.Text & TBLait.Text & TBProteine.Text & TBCCS.Text & TBUree.Text = "" Then
            CurrentAniD = vaani
            cnn1.Open()
            cmd1.Connection = cnn1
            sql = "DELETE * FROM Production WHERE ((RanID=" & CurrentAniD & ")and(DateP=" & DateDuJour & ")) "
            cmd1.CommandText = sql
            Try
                cmd1.ExecuteNonQuery()
            Catch erreur As OleDbException
                MsgBox(erreur.Message & Chr(13) & erreur.Source, MsgBoxStyle.Exclamation, "Erreur")
                ClasseDSA.Outils.ErrorLOG(erreur.Message & erreur.Source & " SQL:" & sql)
            Finally
                cnn1.Close()
            End Try
            CBListe.Focus()
            Exit Sub
        End If

        ' Holds the earliest calving date of the animal; it is used only to show the date in the
        ' message below.
        naissance = Extraire(FetchUneLigne("select min(datev) from velage where ranid=" & vaani & ""), Chr(0), 1)

        ' Latest calving strictly before the entry date; it is empty when the animal had no
        ' calving before that day.
        VelageAvant = Extraire(FetchUneLigne("select max(datev) from velage where (ranid=" & vaani & ") and (datev<" & DateDuJour & ") "), Chr(0), 1)

        ' Milk data needs an earlier calving to measure lactation days, so with the milk section
        ' checked the save is refused; unchecking it still allows weight and height alone.
        If VelageAvant = "" Then
            'la date du premier velage
            Dim prem As String = ""
            If naissance <> "" Then
                prem = ClassDSADate.JulienToDate(CInt(naissance))
            End If

            If CBLait.Checked = True Then
                MsgBox("La date doit être plus grande que la date du premier vêlage " & prem & Chr(13) & " Si vous voulez entrer seulment poid et hauteur décochez la case (Lait, Gras, Protéine, CCS, Urée) avant d'enregistrer.", MsgBoxStyle.Information)
                Exit Sub
            End If

        End If


        If CBLait.Checked = True Then
            ' Days since calving, taken as the difference of the two Julian values; an entry 50
            ' days after calving gives duree 50.
            duree = CInt(DateDuJour) - CInt(VelageAvant)
        ElseIf VelageAvant = "" Then
            ' With milk unchecked and no earlier calving, DateV is written as SQL NULL; with milk
            ' unchecked but a calving found, DateV keeps that date and duree stays 0, so no PC305
            ' is computed.
            VelageAvant = "NULL"
        End If

        ' A non-empty animalActu means the form was opened to edit one existing record, so this
        ' branch updates; the next If handles the new-entry case, and only one of the two runs.
        If animalActu <> "" Then
            '#Region " le cas ou ca update "
            CurrentAniD = animalActu

            ' Each box becomes either the literal NULL or its text in single quotes, inserted
            ' straight into the SQL; the database converts the quoted text to the column type.
            If TBPoids.Text = "" Then
                Poids = "NULL"
            Else
                Poids = "'" & TBPoids.Text & "'"
            End If

            If TBHauteur.Text = "" Then
                Hauteur = "NULL"
            Else
                Hauteur = "'" & TBHauteur.Text & "'"
            End If

            If TBGras.Text = "" Then
                Gras = "NULL"
            Else
                Gras = "'" & TBGras.Text & "'"
            End If

            If TBLait.Text = "" Then
                Lait = "NULL"
            Else
                Lait = "'" & TBLait.Text & "'"
            End If

            If TBCCS.Text = "" Then
                CCS = "NULL"
            Else
                CCS = "'" & TBCCS.Text & "'"
            End If

            If TBProteine.Text = "" Then
                Proteine = "NULL"
            Else
                Proteine = "'" & TBProteine.Text & "'"
            End If

            If TBUree.Text = "" Then
                Uree = "NULL"
            Else
                Uree = "'" & TBUree.Text & "'"
            End If

            lait305 = "NULL"

            ' PC305 is computed only when milk is entered and the entry falls 1 to 305 days after
            ' calving; otherwise it stays NULL.
            If TBLait.Text <> "" And duree < 306 And duree > 0 Then

                If duree < 45 Then
                    ' Early lactation: 30 kg at 15 days gives 7300*30/(28+15/7.5) = 7300*30/30 =
                    ' 7300.
                    PourcentageParAn = CInt(Math.Floor(7300 * CDbl(TBLait.Text) / (28 + duree / 7.5)))
                End If

                If duree > 44 Then
                    ' From day 45: 30 kg at 58 days gives 7300*30/(34-13/13) = 219000/33 =
                    ' 6636.36, floored to 6636.
                    PourcentageParAn = CInt(Math.Floor(7300 * CDbl(TBLait.Text) / (34 - (duree - 45) / 13)))
                End If

            End If

            If PourcentageParAn <> 0 Then
                lait305 = PourcentageParAn.ToString()
            End If

            cnn1.Open()
            cmd1.Connection = cnn1

            sql = "UPDATE Production "
            sql = sql & "Set Poids=" & Poids & " , Hauteur=" & Hauteur & " , Lait=" & Lait & " , "
            ' The UPDATE rewrites every measure plus DateV and PC305, so a box left empty clears
            ' the stored value to NULL.
            sql = sql & "Gras=" & Gras & " , Proteine=" & Proteine & " , CCS=" & CCS & " , Uree=" & Uree & " , DateV=" & VelageAvant & " , PC305=" & lait305 & " "
            sql = sql & "Where ((RanID=" & CurrentAniD & ")and(DateP=" & DateDuJour & "))"

            cmd1.CommandText = sql
            Try
                cmd1.ExecuteNonQuery()
                ' The grid row is added only when the command does not throw; an UPDATE that
                ' matches no row affects zero rows without error and still adds the grid row.
                AjouterUneRow()

            Catch erreur As OleDbException
                MsgBox(erreur.Message & Chr(13) & erreur.Source & Chr(13) & "SQL:" & sql, MsgBoxStyle.Critical, "Erreur")
                ClasseDSA.Outils.ErrorLOG(erreur.Message & erreur.Source & " SQL:" & sql)
            Finally
                cnn1.Close()
            End Try
            '#End Region
        End If

        If animalActu = "" Then
            '#Region " le cas ou ca fait une insertion "
            CurrentAniD = vaani

            If TBPoids.Text = "" Then
                Poids = "NULL"
            Else
                Poids = "'" & TBPoids.Text & "'"
            End If

            If TBHauteur.Text = "" Then
                Hauteur = "NULL"
            Else
                Hauteur = "'" & TBHauteur.Text & "'"
            End If

            If TBGras.Text = "" Then
                Gras = "NULL"
            Else
                Gras = "'" & TBGras.Text & "'"
            End If

            If TBLait.Text = "" Then
                Lait = "NULL"

            Else
                Lait = "'" & TBLait.Text & "'"
            End If

            If TBCCS.Text = "" Then
                CCS = "NULL"
            Else
                CCS = "'" & TBCCS.Text & "'"
            End If

            If TBProteine.Text = "" Then
                Proteine = "NULL"
            Else
                Proteine = "'" & TBProteine.Text & "'"
            End If

            If TBUree.Text = "" Then
                Uree = "NULL"
            Else
                Uree = "'" & TBUree.Text & "'"
            End If

            lait305 = "NULL"

            If TBLait.Text <> "" And duree < 306 And duree > 0 Then

                If duree < 45 Then
                    PourcentageParAn = CInt(Math.Floor(7300 * CDbl(TBLait.Text) / (28 + duree / 7.5)))

                End If

                If duree > 44 Then
                    PourcentageParAn = CInt(Math.Floor(7300 * CDbl(TBLait.Text) / (34 - (duree - 45) / 13)))
                End If

            End If

            If PourcentageParAn <> 0 Then
                lait305 = PourcentageParAn.ToString()
            End If

            cnn1.Open()

            cmd1.Connection = cnn1

            '***** Correction Bug 1er Avril 2007
            'il faut insérer aussi la date de vèlage 'dateV' (VelageAvant) qu'on avait déjà (ne pas oublier si c'est null alors que d'autres champs ont des données)
            sql = "INSERT INTO Production (RANID,DateP,Poids,Hauteur,Lait,Gras,Proteine,CCS,Uree,DateV,PC305) "
            sql = sql & "Values (" & CurrentAniD & "," & DateDuJour & "," & Poids & "," & Hauteur & "," & Lait & "," & _
            Gras & "," & Proteine & "," & CCS & "," & Uree & "," & VelageAvant & "," & lait305 & ")"

            ' Checks whether a record already exists for this animal and day before inserting.
            qskiexiste = "SELECT Ranid,datep FROM Production WHERE ranid=" & CurrentAniD & " and dateP=" & DateDuJour & " "

            If FetchUneLigne(qskiexiste) <> "" Then

                ' When one exists, the INSERT is replaced by the same UPDATE as the edit branch,
                ' so saving twice on the same day overwrites the values rather than adding a
                ' second row.
                sql = "UPDATE Production "
                sql = sql & "Set Poids=" & Poids & " , Hauteur=" & Hauteur & " , Lait=" & Lait & " , "
                sql = sql & "Gras=" & Gras & " , Proteine=" & Proteine & " , CCS=" & CCS & " , Uree=" & Uree & " , DateV=" & VelageAvant & " , PC305=" & lait305 & " "
                sql = sql & "Where ((RanID=" & CurrentAniD & ")and(DateP=" & DateDuJour & "))"

            End If

            cmd1.CommandText = sql
            Try
                cmd1.ExecuteNonQuery()
                AjouterUneRow()
            Catch erreur As OleDbException
                MsgBox(erreur.Message & Chr(13) & erreur.Source & Chr(13) & "SQL:" & sql, MsgBoxStyle.Critical, "Erreur")
                ClasseDSA.Outils.ErrorLOG(erreur.Message & erreur.Source & " SQL:" & sql)
            Finally
                cnn1.Close()
            End Try
            '#End Region
        End If
        'remettre les valeur a vide apres le sauvegarde
        TBPoids.Text = ""
        ' The boxes are cleared even when the command failed, because the exception was caught
        ' above.
        TBHauteur.Text = ""
        TBGras.Text = ""
        TBLait.Text = ""
        TBCCS.Text = ""
        TBProteine.Text = ""
        TBUree.Text = ""
        CBListe.Focus()

    End Sub

    ''' <summary>
    ''' Builds the grid layout for the "Prod" table, with headers hidden and column widths matched
    ''' to the entry boxes so each grid column sits under its box. Column order 0 to 8 (date,
    ''' animal, then the measures) is what DGrid_CurrentCellChanged reads by index.
    ''' </summary>
    Private Sub StyleDeLaGrid()
        Dim TableStyle As New DataGridTableStyle()
        ' The style applies only while the grid is bound to a table named "Prod", the name
        ' FaireTableVirtuelle gives its table.
        TableStyle.MappingName = "Prod"
        TableStyle.RowHeadersVisible = False
        TableStyle.ColumnHeadersVisible = False
        TableStyle.RowHeaderWidth = 5
        TableStyle.AllowSorting = False

        Dim colStyle1 As New DataGridTextBoxColumn()
        colStyle1.MappingName = "DateP"
        colStyle1.HeaderText = "Date"
        colStyle1.Width = TBDate.Width
        colStyle1.ReadOnly = True
        TableStyle.GridColumnStyles.Add(colStyle1)

        Dim colStyle2 As New DataGridTextBoxColumn()
        colStyle2.MappingName = "ranid"
        colStyle2.HeaderText = "animal"
        colStyle2.Width = (CBListe.Width)
        colStyle2.NullText = ""
        TableStyle.GridColumnStyles.Add(colStyle2)

        Dim colStyle3 As New DataGridTextBoxColumn()
        colStyle3.MappingName = "Poids"
        colStyle3.HeaderText = "Poids"
        colStyle3.NullText = ""
        colStyle3.Width = (TBPoids.Width + 1)
        colStyle3.ReadOnly = True
        TableStyle.GridColumnStyles.Add(colStyle3)

        Dim colStyle4 As New DataGridTextBoxColumn()
        colStyle4.MappingName = "Hauteur"
        colStyle4.HeaderText = "Hauteur"
        colStyle4.NullText = ""
        colStyle4.Width = (TBHauteur.Width + 1)
        TableStyle.GridColumnStyles.Add(colStyle4)

        Dim colStyle5 As New DataGridTextBoxColumn()
        colStyle5.MappingName = "Lait"
        colStyle5.HeaderText = "Lait"
        colStyle5.NullText = ""
        colStyle5.Width = (TBLait.Width + 1)
        TableStyle.GridColumnStyles.Add(colStyle5)

        Dim colStyle6 As New DataGridTextBoxColumn()
        colStyle6.MappingName = "Gras"
        colStyle6.HeaderText = "Gras"
        colStyle6.NullText = ""
        colStyle6.Width = (TBGras.Width + 1)
        TableStyle.GridColumnStyles.Add(colStyle6)

        Dim colStyle7 As New DataGridTextBoxColumn()
        colStyle7.MappingName = "Proteine"
        colStyle7.HeaderText = "Protéine"
        colStyle7.NullText = ""
        colStyle7.Width = (TBProteine.Width + 1)
        TableStyle.GridColumnStyles.Add(colStyle7)

        Dim colStyle8 As New DataGridTextBoxColumn()
        colStyle8.MappingName = "CCS"
        colStyle8.HeaderText = "CCS"
        colStyle8.NullText = ""
        colStyle8.Width = (TBCCS.Width)
        TableStyle.GridColumnStyles.Add(colStyle8)

        Dim colStyle9 As New DataGridTextBoxColumn()
        colStyle9.MappingName = "Uree"
        colStyle9.HeaderText = "Uree"
        colStyle9.NullText = ""
        colStyle9.Width = (TBUree.Width + 1)
        TableStyle.GridColumnStyles.Add(colStyle9)

        DGrid.TableStyles.Add(TableStyle)

    End Sub


    ''' <summary>
    ''' Sets up help, enables the boxes the checkboxes allow, prepares the grid, binds both animal
    ''' lists, and places the info panel.
    ''' </summary>
    Private Sub FormProduction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.BackColor = cool
        DGrid.CaptionBackColor = cool

        Dim HelpDSA As New HelpProvider
        HelpDSA.HelpNamespace = NomFichierAide
        HelpDSA.SetHelpKeyword(Me, "Entree croissance/production")
        HelpDSA.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpDSA.SetHelpString(Me, "Entree croissance/production")

        If CBPoidHauteur.Checked = True Then
            TBPoids.Enabled = True
            TBHauteur.Enabled = True
        End If

        If CBLait.Checked = True Then
            TBLait.Enabled = True
            TBGras.Enabled = True
            TBProteine.Enabled = True
            TBCCS.Enabled = True
            TBUree.Enabled = True
        End If

        myTable = FaireTableVirtuelle() 'on remplir le tableau 'qui va alimenter la grid

        StyleDeLaGrid()

        Dim tri As String
        Dim QrysSelect As String 'quelle selection et donc trier voulu par l utilisateur.


        'Selection de valeur voulus par l'utilisateur
        Select Case cSelec.Selection
            Case 1
                QrysSelect = "Numero"
            Case 2   'nom
                QrysSelect = "iif( Nom='','@'&anid,Nom) "
            Case 3
                QrysSelect = "iif( Controle='','@'&anid,Controle)"
            Case 4
                QrysSelect = "IIF(len([Animal].[ATQ])< " & ATQ4 & " ,iif([Animal].[ATQ]<>'',[Animal].[ATQ],'@'& [Animal].[anid] ),MID([Animal].[ATQ],len([Animal].[ATQ])-(" & ATQ4 & "-1)))   "
        End Select


        ' LesInfo joins key plus spaces, numero, Nom, truncated ATQ, Photo, Controle and anid with
        ' Chr(0), so anid is field 6. The spaces let CBListe_Leave cut the key at the first space.
        ' The tri column left-pads the key with zeros so ORDER BY 2 sorts numbers by value: "7"
        ' becomes 19 zeros plus "7" and sorts before "12". Rows with statut 'E' or an empty key
        ' are excluded.
        tri = "SELECT " & QrysSelect & "  &'                                                 '& chr(0) & numero & chr(0)& Nom & chr(0)& IIF(len(atq)<=" & ATQ4 & ",ATQ,MID(atq,len(atq)-(" & ATQ4 & "-1))  ) & chr(0)& Photo & chr(0)& Controle & chr(0)& anid as [LesInfo], left('0000000000000000000',abs(20-len(" & QrysSelect & ")))&" & QrysSelect & " as tri , anid as noint , " & QrysSelect & " as ID FROM animal Where (statut <>'E')and(" & QrysSelect & "<>'' and " & QrysSelect & "<>Null) ORDER BY 2 "

        'On verifie si ceci est une update ou insert
        If animalActu <> "" Then 'c un update
            ' Edit mode loads only the animal being edited and locks the date and list, so the
            ' record's key cannot change before saving.
            tri = "SELECT " & QrysSelect & "  &'                                                 '& chr(0)& numero & chr(0)& Nom & chr(0)& IIF(len(atq)<=" & ATQ4 & ",ATQ,MID(atq,len(atq)-(" & ATQ4 & "-1))  ) & chr(0)& Photo & chr(0)& Controle & chr(0)& anid as [LesInfo], left('0000000000000000000',abs(20-len(" & QrysSelect & ")))&" & QrysSelect & " as tri , anid as noint , " & QrysSelect & " as ID FROM animal Where (anid=" & animalActu & ") "
            TBDate.Enabled = False
            CBListe.Enabled = False
        Else
            ' A new entry defaults to today's date in the dd-MM-yyyy form the date box uses.
            TBDate.Text = Format(DateTime.Today, "dd-MM-yyyy")
        End If 'le cas ou c une insertion   

        Dim cmd1 As OleDbCommand
        cmd1 = New OleDbCommand(tri, cnn1)
        dap1.SelectCommand = cmd1

        Dim cb1 As New OleDb.OleDbCommandBuilder
        ' The command builder derives insert, update and delete commands for dap1 from its SELECT.
        cb1 = New OleDb.OleDbCommandBuilder(dap1)

        dap1.Fill(das1, "animal")

        ' Both lists are bound to the same table, so they share one binding position; a selection
        ' in CBListe moves CBListeCACHEE to the same row, which then sets vaani.
        CBListe.DataSource = das1.Tables("animal")
        CBListe.DisplayMember = das1.Tables("animal").Columns.Item("ID").ToString
        CBListeCACHEE.DataSource = das1.Tables("animal")
        CBListeCACHEE.DisplayMember = das1.Tables("animal").Columns.Item("LesInfo").ToString
        ' Sous Mono, la liaison choisit la première ligne sans lever SelectedIndexChanged : vaani en est tiré ici
        If CBListeCACHEE.SelectedIndex >= 0 Then CBListeCACHEE_SelectedIndexChanged(CBListeCACHEE, EventArgs.Empty)


        ' When Barre is set, saving and deleting are disabled.
        If Barre = True Then
            BTEnregistrer.Enabled = False
            BTSupprimer.Enabled = False
        End If

        ' The separator must be known before any box is validated, since TBPoids_Validated uses
        ' it.
        Call FormatVirgulePoint()

        unInfo.ChargerLesInfos(vaani)
        unInfo.Parent = GBIdentification
        unInfo.BorderStyle = BorderStyle.None
        unInfo.Top = 15
        unInfo.Left = 15
        unInfo.Visible = True
        unInfo.BringToFront()
        unInfo.Refresh()

    End Sub

    ''' <summary>
    ''' Appends the values just saved to the grid table as typed. RanID gets the display key from
    ''' CBListe, not the internal id, which DGrid_CurrentCellChanged matches against the list's ID
    ''' column.
    ''' </summary>
    Private Sub AjouterUneRow()

        Dim SaDaRow_ As DataRow = myTable.NewRow()
        SaDaRow_("RanID") = CBListe.Text

        SaDaRow_("DateP") = TBDate.Text
        SaDaRow_("Poids") = TBPoids.Text
        SaDaRow_("Hauteur") = TBHauteur.Text
        SaDaRow_("Lait") = TBLait.Text
        SaDaRow_("Gras") = TBGras.Text
        SaDaRow_("Proteine") = TBProteine.Text
        SaDaRow_("CCS") = TBCCS.Text
        SaDaRow_("Uree") = TBUree.Text

        myTable.Rows.Add(SaDaRow_)
        DGrid.DataSource = myTable

    End Sub

    ''' <summary>
    ''' Builds the "Prod" table with string columns in grid order. Each defaults to "", so measures
    ''' left blank show as empty cells.
    ''' </summary>
    Private Function FaireTableVirtuelle() As DataTable
        Dim Table As New DataTable("Prod")

        Dim [CDate] As DataColumn
        [CDate] = New DataColumn()
        [CDate].DataType = System.Type.GetType("System.String")
        [CDate].ColumnName = "DateP"
        [CDate].DefaultValue = ""
        Table.Columns.Add([CDate])

        Dim RANID As New DataColumn()
        RANID.DataType = System.Type.GetType("System.String")
        RANID.ColumnName = "RanID"
        RANID.DefaultValue = ""
        RANID.ReadOnly = True
        Table.Columns.Add(RANID)

        Dim poid As DataColumn
        poid = New DataColumn()
        poid.DataType = System.Type.GetType("System.String")
        poid.ColumnName = "Poids"
        poid.DefaultValue = ""
        Table.Columns.Add(poid)

        Dim hauteur As DataColumn
        hauteur = New DataColumn
        hauteur.DataType = System.Type.GetType("System.String")
        hauteur.ColumnName = "Hauteur"
        hauteur.DefaultValue = ""
        Table.Columns.Add(hauteur)

        Dim lait As DataColumn
        lait = New DataColumn
        lait.DataType = System.Type.GetType("System.String")
        lait.ColumnName = "Lait"
        lait.DefaultValue = ""
        Table.Columns.Add(lait)

        Dim gras As DataColumn
        gras = New DataColumn()
        gras.DataType = System.Type.GetType("System.String")
        gras.ColumnName = "Gras"
        gras.DefaultValue = ""
        Table.Columns.Add(gras)

        Dim proteine As DataColumn
        proteine = New DataColumn
        proteine.DataType = System.Type.GetType("System.String")
        proteine.ColumnName = "Proteine"
        proteine.DefaultValue = ""
        Table.Columns.Add(proteine)

        Dim css As DataColumn
        css = New DataColumn
        css.DataType = System.Type.GetType("System.String")
        css.ColumnName = "CCS"
        css.DefaultValue = ""
        Table.Columns.Add(css)

        Dim uree As New DataColumn
        uree.DataType = System.Type.GetType("System.String")
        uree.ColumnName = "Uree"
        uree.DefaultValue = ""
        Table.Columns.Add(uree)

        Dim pk(1) As DataColumn
        pk(0) = RANID
        pk(1) = [CDate]
        Return Table

    End Function


    ''' <summary>
    ''' Highlights the clicked row, selects its animal in CBListe, then copies the row's date and
    ''' measures into the boxes.
    ''' </summary>
    Private Sub DGrid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGrid.CurrentCellChanged
        Dim count0 As Integer
        ' Disabling the grid around Select keeps it from raising further cell events while the
        ' whole row is selected.
        DGrid.Enabled = False
        DGrid.Select(DGrid.CurrentRowIndex)
        DGrid.Enabled = True

        ' This local myTable is the animal table and hides the grid's field of the same name.
        Dim myTable As DataTable
        myTable = das1.Tables("animal")
        For count0 = 0 To myTable.Rows.Count - 1
            If DGrid.Item(DGrid.CurrentRowIndex, 1) = CStr(myTable.Rows(count0)("ID")) Then
                ' Setting the index moves the hidden list too, which sets vaani and reloads from
                ' the database; the assignments below then overwrite those boxes with the grid's
                ' values.
                CBListe.SelectedIndex = count0
                Exit For

            End If

        Next count0


        TBDate.Text = DGrid.Item(DGrid.CurrentRowIndex, 0)
        TBPoids.Text = DGrid.Item(DGrid.CurrentRowIndex, 2)
        TBHauteur.Text = DGrid.Item(DGrid.CurrentRowIndex, 3)
        TBLait.Text = DGrid.Item(DGrid.CurrentRowIndex, 4)
        TBGras.Text = DGrid.Item(DGrid.CurrentRowIndex, 5)
        TBProteine.Text = DGrid.Item(DGrid.CurrentRowIndex, 6)
        TBCCS.Text = DGrid.Item(DGrid.CurrentRowIndex, 7)
        TBUree.Text = DGrid.Item(DGrid.CurrentRowIndex, 8)

    End Sub

    ''' <summary>
    ''' Handles both checkboxes: each one enables or disables its group of boxes, and disabling
    ''' leaves any text already in them.
    ''' </summary>
    Private Sub CBPoidHauteur_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBPoidHauteur.CheckedChanged, CBLait.CheckedChanged
        If CBPoidHauteur.Checked = True Then
            TBPoids.Enabled = True
            TBHauteur.Enabled = True
        Else
            TBPoids.Enabled = False
            TBHauteur.Enabled = False
        End If

        If CBLait.Checked = True Then
            TBLait.Enabled = True
            TBGras.Enabled = True
            TBProteine.Enabled = True
            TBCCS.Enabled = True
            TBUree.Enabled = True
        Else
            TBLait.Enabled = False
            TBGras.Enabled = False
            TBProteine.Enabled = False
            TBCCS.Enabled = False
            TBUree.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Lets only digits, backspace and the two separators into the measure boxes; either separator
    ''' is accepted because the Validated handler converts it.
    ''' </summary>
    Private Sub TBPoids_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBHauteur.KeyPress, TBGras.KeyPress, TBPoids.KeyPress, TBProteine.KeyPress, TBCCS.KeyPress, TBLait.KeyPress, TBUree.KeyPress

        Dim SeparatorDecimal As Char
        Dim SeparatorDecimaldiff As Char
        SeparatorDecimal = "."
        SeparatorDecimaldiff = ","
        ' For CCS both separators are set to Chr(0), which cannot be typed, so only digits pass.
        If sender Is TBCCS Then
            SeparatorDecimal = Chr(0)
            SeparatorDecimaldiff = Chr(0)
        End If

        If Asc(e.KeyChar) <> 8 Then
            Select Case e.KeyChar
                Case "0"c To "9"c
                Case SeparatorDecimaldiff
                Case SeparatorDecimal
                Case Else
                    e.Handled = True
            End Select

        End If

    End Sub

    ' Sub procedure that reformats date
    Private Sub TBDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TBDate.KeyPress
        Dim pos As Short

        ' Backspace is swallowed, so the date can be changed only by typing digits over it.
        If Asc(e.KeyChar) = 8 Then ' Backspace is pressed
            e.Handled = True
            Exit Sub
        End If

        Select Case e.KeyChar

            Case "0"c To "9"c
                pos = TBDate.SelectionStart
                TBDate.SelectionStart = SetFromatDate(TBDate, pos, e.KeyChar, TBDate.Text)
                e.Handled = True
            Case Else
                e.Handled = True
        End Select

    End Sub


    Private Sub TBDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBDate.KeyDown
        ' Delete is suppressed too; Enter moves to the animal list and Escape to the cancel
        ' button.
        If e.KeyValue = Keys.Delete Then e.Handled = True
        If e.KeyValue = CDbl(Keys.Enter) Then CBListe.Focus()
        If e.KeyValue = CDbl(Keys.Escape) Then BTAnnuler.Focus()
    End Sub


    ''' <summary>
    ''' After confirmation, deletes the record for vaani on TBDate's date and clears the boxes; rows
    ''' already in the grid stay.
    ''' </summary>
    Private Sub BTSupprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTSupprimer.Click

        If MsgBox("Voulez-vous vraiment effacer cet enregistrement?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirmation") <> MsgBoxResult.Yes Then Exit Sub

        Dim cmd1 As New OleDbCommand

        Dim CurrentAniD As String
        Dim sql As String
        Dim DateDuJour As String

        CurrentAniD = vaani

        Try
            DateDuJour = ClassDSADate.DateToJulien(TBDate.Text)
        Catch

            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            TBDate.Focus()
            TBDate.SelectionStart = 0
            TBDate.SelectionLength = 0
            Exit Sub
        End Try
        cnn1.Open()
        cmd1.Connection = cnn1
        sql = "DELETE * FROM Production WHERE ((RanID=" & CurrentAniD & ")and(DateP=" & DateDuJour & ")) "
        cmd1.CommandText = sql
        Try
            cmd1.ExecuteNonQuery()


        Catch erreur As OleDbException

            MsgBox(erreur.Message & Chr(13) & erreur.Source, 0)
            ClasseDSA.Outils.ErrorLOG(erreur.Message & erreur.Source & " SQL:" & sql)
        Finally
            cnn1.Close()

        End Try
        TBPoids.Text = ""
        TBHauteur.Text = ""
        TBLait.Text = ""
        TBGras.Text = ""
        TBProteine.Text = ""
        TBCCS.Text = ""
        TBUree.Text = ""

    End Sub


    ''' <summary>
    ''' Enter walks the entry order Poids, Hauteur, Lait, Gras, Proteine, CCS, Uree, then the save
    ''' button, skipping disabled groups. Escape first moves to the cancel button, and a second
    ''' Escape there closes the form.
    ''' </summary>
    Private Sub TBPoids_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBPoids.KeyDown, TBHauteur.KeyDown, TBLait.KeyDown, TBProteine.KeyDown, TBGras.KeyDown, TBCCS.KeyDown, TBUree.KeyDown, BTAnnuler.KeyDown, CBListe.KeyDown
        If e.KeyValue = CDbl(Keys.Enter) Then

            If sender Is CBListe Then
                If TBLait.Enabled = True Then TBLait.Focus()
                ' Runs after the Lait line, so when both groups are enabled, focus ends on Poids.
                If TBPoids.Enabled = True Then TBPoids.Focus()
                If TBPoids.Enabled = False And TBLait.Enabled = False Then BTEnregistrer.Focus()
            End If
            If sender Is TBPoids Then TBHauteur.Focus()

            If sender Is TBHauteur Then
                If TBLait.Enabled = True Then
                    TBLait.Focus()
                Else
                    BTEnregistrer.Focus()
                End If
            End If

            If sender Is TBLait Then TBGras.Focus()
            If sender Is TBGras Then TBProteine.Focus()
            If sender Is TBProteine Then TBCCS.Focus()
            If sender Is TBCCS Then TBUree.Focus()
            If sender Is TBUree Then BTEnregistrer.Focus()

        End If
        If e.KeyValue = CDbl(Keys.Escape) Then
            If sender Is BTAnnuler Then Me.Close()
            BTAnnuler.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Autocompletes the list: the typed text up to the caret plus the new key is looked up
    ''' exactly, then as a prefix. With "120" and "125" listed and "12" typed, a "5" selects "125".
    ''' Typing "1" into an empty box selects "120" and highlights "20", so the next key replaces it.
    ''' With no match, the key goes through unchanged.
    ''' </summary>
    Private Sub CBListe_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CBListe.KeyPress

        If System.Char.IsControl(e.KeyChar()) Then ' If control characters are pressed like delete, backspace
            Return
        End If

        Dim iStart As Integer
        Dim sSrch As String
        sSrch = sender.Text.Substring(0, sender.SelectionStart) & e.KeyChar
        iStart = sender.FindStringExact(sSrch)

        If iStart = -1 Then iStart = sender.FindString(sSrch)
        If iStart = -1 Then
            Return
        End If
        sender.SelectedIndex = iStart
        sender.SelectionStart = sSrch.Length
        sender.SelectionLength = sender.Text.Length - sender.SelectionStart
        e.Handled = True


    End Sub

    Private Sub BTAnnuler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTAnnuler.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rejects an unconvertible date by returning focus to the box. A valid date reloads the
    ''' selected animal's values for that day.
    ''' </summary>
    Private Sub TBDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBDate.LostFocus
        Try
            Dim verifiDate As Integer = ClassDSADate.DateToJulien(TBDate.Text)

        Catch
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox("Argument incorrect pour l'encodage de date.", MsgBoxStyle.Critical, "Date erronée")
            TBDate.Focus()
            TBDate.SelectionStart = 0
            TBDate.SelectionLength = 0
            Exit Sub
        End Try
        RemplirLesDonnees()

    End Sub

    Private Sub CBListeCACHEE_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBListeCACHEE.SelectedIndexChanged
        Dim tablo() As String
        ' Field 6 of the Chr(0)-split LesInfo is anid, as built by the load query.
        tablo = CBListeCACHEE.Text.Split(Chr(0))
        vaani = tablo(6)
        RemplirLesDonnees()

    End Sub


    ''' <summary>
    ''' Matches the typed key against the part of each LesInfo before the first space (the padding)
    ''' and selects that row in the hidden list. With no match, Label1 is shown and focus returns to
    ''' the list.
    ''' </summary>
    Private Sub CBListe_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBListe.Leave
        Label1.Visible = False
        Try
            Dim count0 As Integer
            Dim Numero As Integer = -1
            Dim myTable As DataTable
            Dim texte As String
            myTable = CBListeCACHEE.DataSource
            For count0 = 0 To myTable.Rows.Count - 1
                texte = myTable.Rows(count0)(0)
                texte = Extraire(texte, " ", 1)
                If texte = CBListe.Text Then
                    Numero = count0
                    CBListeCACHEE.SelectedIndex = count0
                    CBListe.SelectionLength = 0
                    Exit For
                End If
            Next count0
            If Numero = -1 Then
                Label1.Visible = True
                CBListe.Focus()
            End If
        Catch err As Exception
            MsgBox(err.Message)
        End Try

    End Sub

    Private Sub TBPoids_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBPoids.Validated, TBGras.Validated, TBProteine.Validated, TBHauteur.Validated, TBLait.Validated, TBUree.Validated
        ' Replaces the separator the culture does not use with the one it does, so under a comma
        ' culture "3.5" becomes "3,5" and later CDbl calls read it as 3.5.
        sender.Text = Replace(sender.Text, MauvaisSeparateur, DecimalSeparateur)
    End Sub

    Private Sub CBListe_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBListe.SelectedIndexChanged

    End Sub

End Class
