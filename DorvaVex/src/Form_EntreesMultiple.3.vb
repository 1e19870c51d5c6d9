Imports ClasseDSA.Formatages
Imports ClassText.ClassFrancais
Imports System.Data.OleDb

Partial Public Class Form_EntreesMultiple
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Load order matters: the grid style must be registered before ListeAnimaux binds the
    ''' "animalListe" table, and each grid needs its DataSource before its CurrencyManager is
    ''' fetched, or the DataView lookups below would target the wrong list.
    ''' </summary>
    Private Sub Form_EntreesMultiple_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MyBase.BackColor = cool

        '*************************************************************************
        '   rajout pour le help de la fiche d'entrée multiple
        '*************************************************************************

        Dim helpProvider1 As New System.Windows.Forms.HelpProvider
        ' Pressing F1 on the form opens the help file's keyword index at "Entree multiple".
        helpProvider1.HelpNamespace = NomFichierAide
        helpProvider1.SetHelpKeyword(Me, "Entree multiple")
        helpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        helpProvider1.SetHelpString(Me, "Entree multiple")

        '*************************************************************************

        DataGrid1.CaptionBackColor = cool
        DataGrid2.CaptionBackColor = cool

        DataGrid1.CaptionText = "Liste de sélection des animaux"
        DataGrid2.CaptionText = "Liste des animaux sélectionnés"
        DataGrid2.CaptionForeColor = System.Drawing.Color.Black
        DataGrid1.CaptionForeColor = System.Drawing.Color.Black

        ' The form keeps this one connection in cnn1, and every ListeAnimaux refresh reuses it, so
        ' it must be set before the first query runs.
        cnn1 = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)

        ' The date box starts with a zeroed placeholder in dd-MM-yyyy form, with the caret placed
        ' at the start and nothing selected.
        Me.TBDate.Text = "00-00-0000"
        Me.TBDate.SelectionStart = 0
        Me.TBDate.SelectionLength = 0

        Grid_style()
        FaireTableMultiple_Virtuelle()
        Style_TableMultiple()

        ' TableMultiple must already exist here, so FaireTableMultiple_Virtuelle has to run first.
        DataGrid2.DataSource = TableMultiple

        Dim Managertab As System.Windows.Forms.CurrencyManager
        Managertab = BindingContext(DataGrid2.DataSource, DataGrid2.DataMember)
        Dim tabl As DataView
        tabl = Managertab.List
        ' Turning off AllowNew and AllowDelete on the bound DataView stops users adding or
        ' deleting rows directly in the grid.
        tabl.AllowNew = False
        tabl.AllowDelete = False

        ' ListeAnimaux sets DataGrid1.DataSource, which the BindingContext lookup below depends
        ' on.
        ListeAnimaux()

        Dim Manager As System.Windows.Forms.CurrencyManager
        Manager = BindingContext(DataGrid1.DataSource, DataGrid1.DataMember)
        Dim dt As DataView
        dt = Manager.List
        dt.AllowNew = False
        dt.AllowDelete = False

        '********************************************************************************************************
        '   Assemblage des différents paramètres dans les combos
        '********************************************************************************************************

        LOV.VACCIN(CBVacc)
        LOV.VERMIFUGE(CBVerm)
        LOV.INFM(ClassListeDeChoix.TYPE_INFM.POUR_ENTREE_MULTIPLE, CB_INFM)
        LOV.VITAMINE(CBVitam)
        LOV.PROTOCOLES(CBprotocoles)

        '*************************************************************************
        If Barre Then
            ' When Barre is set, the OK button is disabled, so no entry can be confirmed from this
            ' form.
            BTOK.Enabled = False
        End If

        ' The animal info control is placed inside Panel6 at offset (2, 7) with no border and
        ' brought to the front so the panel's other controls do not cover it.
        Me.unInfo.Parent = Panel6
        Me.unInfo.BorderStyle = BorderStyle.None
        Me.unInfo.Top = 7
        Me.unInfo.Left = 2
        Me.unInfo.Visible = True
        Me.unInfo.BringToFront()
        Me.unInfo.Refresh()
        '*************************************************************************
    End Sub

    Private Sub ListeProtocoles555()

    End Sub
    ''' <summary>
    ''' Rebuilds the selection grid from the age and days-since-calving boxes, filling missing
    ''' bounds, running a parameterised query against cnn1 and then unticking every row.
    ''' </summary>
    Private Sub ListeAnimaux()
        Me.Cursor = Cursors.WaitCursor
        CBALL.Checked = False
        ' The flag stays False for the whole rebuild; there is no error handler, so if the query
        ' or fill throws it stays False.
        flagLignesEnERR = False
        Dim cmd1 As OleDbCommand

        Dim SCM1 As OleDbCommandBuilder
        Dim Col As String
        Dim LesCrit As String
        Dim LesParams As New List(Of Object)
        Dim Table As String = "animalListe"


        Dim NowJulien As Integer
        NowJulien = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))

        ' A single filled bound gets a default partner. For example, a lower bound of 50 alone
        ' becomes the range 50 to 1000, and an upper bound of 300 alone becomes 0 to 300.
        If Me.TBJEL2.Text <> "" And Me.TBJEL1.Text = "" Then Me.TBJEL1.Text = "0"
        If Me.TBJEL1.Text <> "" And Me.TBJEL2.Text = "" Then Me.TBJEL2.Text = "1000"

        If Me.TBAge2.Text <> "" And Me.TBAge1.Text = "" Then Me.TBAge1.Text = "0"
        If Me.TBAge1.Text <> "" And Me.TBAge2.Text = "" Then Me.TBAge2.Text = "999999"

        Application.DoEvents()

        ' Val turns non-numeric text into 0, so a box holding letters filters as if it held 0.
        If Me.TBAge1.Text <> "" And Me.TBAge2.Text <> "" Then
            ' The age is measured from the birth column against today, using the same 21548
            ' constant that the nais display conversion subtracts.
            LesCrit = " and  ( ( CLng(Date()+21548)-animal.nais BETWEEN ? and ? ) ) "
            LesParams.Add(Val(Me.TBAge1.Text))
            LesParams.Add(Val(Me.TBAge2.Text))
        End If
        ' LesCrit starts with "and", so it can follow the status test directly whether or not the
        ' age filter was added.
        If Me.TBJEL1.Text <> "" And Me.TBJEL2.Text <> "" Then
            ' Because of the LEFT JOIN, cows with no VelaD row have a null JEL, and BETWEEN drops
            ' them whenever this filter is active.
            LesCrit = LesCrit & "and ( ( VelaD.JEL BETWEEN ? and ?) ) "
            ' OLE DB placeholders are positional, so the age values must go into LesParams before
            ' the JEL values, matching their order in LesCrit.
            LesParams.Add(Val(Me.TBJEL1.Text))
            LesParams.Add(Val(Me.TBJEL2.Text))
        End If

        ' Coul is selected as Null, so every row starts with an empty tick box until ToutDecocher
        ' writes False into it.
        Col = "SELECT anid, Null as [Coul],numero,nom, "

        ' Keeps only the last ATQ4 characters of long tags. With ATQ4 = 4 and atq "123456789", MID
        ' starts at 9 - 3 = 6 and gives "6789"; shorter tags are shown whole.
        Col += "IIF(len(atq)<=" & ATQ4 & ",ATQ,MID(atq,len(atq)-(" & ATQ4 & "-1))  ) as [ATQ], "

        Col = Col & "Controle,Photo,'Info'  as Info,statut ,Format(CDate([nais]-21548),'yyyy-MM-dd') AS [nais] ,lact "
        ' Left-pads numero with zeros so text order follows numeric order. For example, "42" gets
        ' abs(20 - 2) = 18 zeros, giving a 20-character key.
        Col = Col & ", left('0000000000000000000',abs(20-len(numero)))&numero as tri  "

        Col = Col & "FROM animal LEFT JOIN VelaD ON animal.AnID = VelaD.RAnID "

        ' Only animals with status L or R are listed.
        Col = Col & "Where (statut ='L' or statut ='R') " & LesCrit
        ' Column 12 of the select list is tri, the padded number, so rows come out sorted by
        ' animal number.
        Col = Col & "  ORDER BY 12 "

        cmd1 = New OleDbCommand(Col, cnn1)
        For Each LeParam As Object In LesParams
            cmd1.Parameters.AddWithValue("?", LeParam)
        Next
        dap1.SelectCommand = cmd1

        SCM1 = New OleDbCommandBuilder
        ' The builder attached to dap1 derives update commands from the select command.
        SCM1 = New OleDbCommandBuilder(dap1)
        ' The grid lets go of the table while it is emptied and filled again, so that it never
        ' makes a row of the half-filled table current (under Mono its current row then stays stuck).
        DataGrid1.DataSource = Nothing
        ' The existing table is cleared before Fill so a refresh replaces the rows instead of
        ' adding them to the previous list.
        If Not das1.Tables(Table) Is Nothing Then das1.Tables(Table).Clear()
        dap1.Fill(das1, Table)
        DataGrid1.DataSource = das1.Tables(Table)
        Me.DataGrid1.ReadOnly = False
        Cursor = Cursors.Default
        ToutDecocher()

        flagLignesEnERR = True

    End Sub


    ''' <summary>
    ''' Builds the table style for DataGrid1. Width 0 hides a column but keeps it bound, so hidden
    ''' fields such as anid remain in each row.
    ''' </summary>
    Private Sub Grid_style()

        Dim I As Integer
        Dim tableau(60) As Integer

        For I = 2 To 59
            tableau(I) = 50
        Next


        Dim TableStyleCoul As New System.Windows.Forms.DataGridBoolColumn
        Dim Tableau_TailleColonne As String = LireDANSINI("CONFIG", "DGANIMAUX")
        Dim cs As System.Windows.Forms.DataGridTableStyle

        Try
            ' The INI value is slash-separated, and its first field gives the count of the fields
            ' that follow; any parse failure is swallowed.
            tableau(0) = Extraire(Tableau_TailleColonne, "/", 1)
            For I = 1 To tableau(0) Step 1
                tableau(I) = Extraire(Tableau_TailleColonne, "/", I + 1)
            Next
        Catch
        End Try


        '***********************************************************************
        '* Initialise a graphical table style.
        '***********************************************************************
        cs = New System.Windows.Forms.DataGridTableStyle
        '***********************************************************************
        '* CAREFUL - the mapping name must be set to the name of the table 
        '* being used to bind the DataGrid.
        '***********************************************************************
        cs.MappingName = "animalListe"
        ' MappingName must equal the table name filled by ListeAnimaux, or the grid ignores this
        ' style.
        cs.RowHeadersVisible = False
        cs.RowHeaderWidth = 5
        cs.AllowSorting = True
        cs.ReadOnly = False

        '***********************************************************************
        '* Define all the standard grid columns to be presented
        '***********************************************************************

        Dim gs0 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
        gs0.MappingName = "anid" ' must match the field name in Grid design
        gs0.HeaderText = ""
        gs0.Width = 0
        gs0.ReadOnly = True
        cs.GridColumnStyles.Add(gs0)

        Dim gs1 As New System.Windows.Forms.DataGridBoolColumn
        gs1.MappingName = "coul" ' must match the field name in Grid design
        gs1.HeaderText = ""
        gs1.Width = 20
        gs1.ReadOnly = False
        ' Coul arrives from the query as Null, and NullText controls how those cells show before
        ' they are first ticked or unticked.
        gs1.NullText = "FALSE"
        cs.GridColumnStyles.Add(gs1)

        Dim gs2 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
        gs2.MappingName = "Numero" ' must match the field name in Grid design
        gs2.HeaderText = "Numero"
        gs2.Width = 59
        gs2.NullText = ""
        gs2.ReadOnly = True
        gs2.TextBox.Enabled = False
        cs.GridColumnStyles.Add(gs2)

        Dim gs3 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
        gs3.MappingName = "nom" ' must match the field name in Grid design
        gs3.HeaderText = "Nom"
        gs3.NullText = ""
        gs3.Width = 59
        gs3.TextBox.Enabled = False
        gs3.ReadOnly = True
        cs.GridColumnStyles.Add(gs3)

        Dim gs4 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
        gs4.MappingName = "atq" ' must match the field name in Grid design
        gs4.HeaderText = "ATQ"
        gs4.NullText = ""
        gs4.Width = 59
        gs4.TextBox.Enabled = False
        cs.GridColumnStyles.Add(gs4)

        Dim gs5 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
        gs5.MappingName = "controle" ' must match the field name in Grid design
        gs5.HeaderText = "Contrôle"
        gs5.NullText = ""
        gs5.Width = 0
        gs5.TextBox.Enabled = False
        cs.GridColumnStyles.Add(gs5)

        Dim gs6 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
        gs6.MappingName = "Photo" ' must match the field name in Grid design
        gs6.HeaderText = "Photo"
        gs6.NullText = ""
        gs6.Width = 0
        gs6.TextBox.Enabled = False
        cs.GridColumnStyles.Add(gs6)

        Dim gs7 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
        gs7.MappingName = "Info" ' must match the field name in Grid design
        gs7.HeaderText = "Info"
        gs7.NullText = ""
        gs7.Width = 0
        gs7.TextBox.Enabled = False
        cs.GridColumnStyles.Add(gs7)

        Dim gs8 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
        gs8.MappingName = "Statut" ' must match the field name in Grid design
        gs8.HeaderText = "Statut"
        gs8.NullText = ""
        gs8.Width = 0
        gs8.TextBox.Enabled = False

        cs.GridColumnStyles.Add(gs8)

        Dim gs8B As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
        gs8B.MappingName = "Nais" ' must match the field name in Grid design
        gs8B.HeaderText = "Naissance"
        gs8B.NullText = ""
        gs8B.Width = 0

        cs.GridColumnStyles.Add(gs8B)


        Dim gs11 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
        gs11.MappingName = "Lact" ' must match the field name in Grid design
        gs11.HeaderText = "Lactation"
        gs11.NullText = ""
        gs11.Width = 0
        cs.GridColumnStyles.Add(gs11)


        Dim gs10 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
        gs10.MappingName = "tri" ' must match the field name in Grid design
        gs10.HeaderText = "Tri-Numéro"
        gs10.NullText = ""
        gs10.Width = 20
        gs10.TextBox.Enabled = False
        cs.GridColumnStyles.Add(gs10)


        Dim GSCut As System.Windows.Forms.DataGridBoolColumn
        ' Item(1) is cast to a bool column, which works only while gs1 stays the second style
        ' added.
        GSCut = cs.GridColumnStyles.Item(1)
        ' With AllowNull off, clicking the box toggles only between True and False and never
        ' returns to the null state.
        GSCut.AllowNull = False
        ' Clearing first prevents a second style with the same "animalListe" mapping from being
        ' added, which the collection rejects.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(cs)
    End Sub

    ''' <summary>
    ''' Writes False into the tick column of every row, then calls AjouterUneRow_TableMultiple once
    ''' rather than once per row.
    ''' </summary>
    Private Sub ToutDecocher()
        Try
            ' FlagToutCocher stays True for the whole bulk change. Any exception is logged, and the
            ' grids, the selection table and the flag are then restored.
            Me.FlagToutCocher = True
            DataGrid1.Enabled = False
            DataGrid2.Enabled = False
            DataGrid1.Refresh()
            DataGrid1.Enabled = True

            Dim irow As Integer
            For irow = 0 To Me.das1.Tables("animalListe").Rows.Count - 1 Step 1
                ' Column index 1 is the Coul tick box, matching the style order set in Grid_style.
                DataGrid1.Item(irow, 1) = False
            Next irow


            DataGrid1.Enabled = False
            DataGrid1.CurrentRowIndex = 0
            DataGrid1.Enabled = True
            DataGrid2.Enabled = True

            Me.AjouterUneRow_TableMultiple()
            Me.FlagToutCocher = False
        Catch ex As Exception
            RetablirApresErreur(ex, "ToutDecocher")
        End Try
    End Sub
    ''' <summary>
    ''' Does the same as ToutDecocher but ticks every row, and it skips the initial grid refresh.
    ''' </summary>
    Private Sub ToutRecocher()
        Try
            Me.FlagToutCocher = True
            DataGrid1.Enabled = False
            DataGrid2.Enabled = False
            DataGrid1.Enabled = True

            Dim irow As Integer
            For irow = 0 To Me.das1.Tables("animalListe").Rows.Count - 1 Step 1
                ' The row count comes from the DataTable, while Item addresses rows in the grid's
                ' displayed order; every row is set, so the order does not change the result.
                DataGrid1.Item(irow, 1) = True
            Next irow

            DataGrid1.Enabled = False
            DataGrid1.CurrentRowIndex = 0
            DataGrid1.Enabled = True
            DataGrid2.Enabled = True

            Me.AjouterUneRow_TableMultiple()

            Me.FlagToutCocher = False
        Catch ex As Exception
            RetablirApresErreur(ex, "ToutRecocher")
        End Try
    End Sub
    ''' <summary>
    ''' After a failed bulk change: logs the error, gives the grids back, rebuilds the selection
    ''' table and lowers FlagToutCocher.
    ''' </summary>
    Private Sub RetablirApresErreur(ByVal ex As Exception, ByVal procedure As String)
        ClasseDSA.Outils.ErrorLOG(ex.Message & ex.Source & " Erreur dans la procédure Form_EntreeMultiple." & procedure & "()")
        DataGrid1.Enabled = True
        DataGrid2.Enabled = True
        Try
            Me.AjouterUneRow_TableMultiple()
        Catch ex2 As Exception
            ClasseDSA.Outils.ErrorLOG(ex2.Message & ex2.Source & " Erreur dans la procédure Form_EntreeMultiple." & procedure & "()")
        End Try
        Me.FlagToutCocher = False
    End Sub

    ''' <summary>
    ''' Fills LBDossier with one animal's events. The number is passed through Val, so a non-numeric
    ''' value looks up AnID 0.
    ''' </summary>
    Private Sub dossier(ByVal nono As String)
        Try
            Me.LBDossier.Enabled = False
            Cursor = Cursors.WaitCursor
            Dim cnn1 As OleDbConnection
            ' These locals hide the form's cnn1 and dap1 fields, so this query uses its own
            ' connection from ConnectToTroupeau and leaves the form's adapter alone.
            cnn1 = ClassDSAConnextion.ConnectToTroupeau

            Dim dap1 As New OleDbDataAdapter
            Dim cmd1 As OleDbCommand
            Dim scmb1 As OleDbCommandBuilder

            'L'Expression Sql ********************************************************************
            Dim lexp As String
            ' Null measurements come back as empty strings so the display shows blanks instead of
            ' nulls, with the newest test first.
            lexp = "SELECT Format(CDate(DateP-21548),'dd-mm-yyyy') AS [Date], iif(poids is null,'',poids) AS [Poids], "
            lexp = lexp & "iif(Hauteur is null,'',Hauteur) AS [Hauteur],iif(Lait is null,'',lait) AS [lait],"
            lexp = lexp & "iif(Gras is null,'',Gras) AS [Gras],iif(Proteine is null,'',Proteine) AS [Proteine]"
            lexp = lexp & ",iif(CCS is null,'',CCS) AS [CCS],iif(Uree is null,'',Uree) AS [Uree]"
            lexp = lexp & "FROM Production where ([Production].[RAnID]=?) order by dateP desc;"
            cmd1 = New OleDbCommand(lexp, cnn1)
            cmd1.Parameters.AddWithValue("?", Val(nono))
            dap1.SelectCommand = cmd1

            scmb1 = New OleDbCommandBuilder
            scmb1 = New OleDbCommandBuilder(dap1)
            If Not das1.Tables("Production") Is Nothing Then das1.Tables("Production").Clear()
            ' Production rows go into the shared das1 and replace the previous animal's rows,
            ' because the table is cleared first.
            dap1.Fill(das1, "Production")

            '*************************************************************
            '   les évenements doivent être triés par Date asc Eve asc
            '************************************************************


            lexp = "SELECT Format(CDate([DateE]-21548),'dd-mm-yyyy') AS [Date], Evenement.Eve, Evenement.Info "
            lexp = lexp & "FROM Animal INNER JOIN Evenement ON Animal.AnID = Evenement.RAnID "
            lexp = lexp & "WHERE Animal.AnID=? "
            lexp = lexp & "ORDER BY Evenement.DateE,Evenement.Eve;"
            ' Events use a separate local DataSet, so each call starts fresh.
            Dim leve As New DataSet
            Dim lev As New OleDbDataAdapter
            cmd1 = New OleDbCommand(lexp, cnn1)
            cmd1.Parameters.AddWithValue("?", Val(nono))
            lev.SelectCommand = cmd1

            scmb1 = New OleDbCommandBuilder
            scmb1 = New OleDbCommandBuilder(lev)
            lev.Fill(leve, "Evenement")

            Dim tablee As DataTable
            Dim rowe As DataRow
            Dim re As Integer

            tablee = leve.Tables("Evenement")
            rowe = leve.Tables("Evenement").NewRow
            ' A blank row with today's date is added after the ordered results, so it always comes
            ' last in the list.
            rowe("Date") = Format(Date.Today, "dd-MM-yyyy")
            rowe("eve") = ""
            rowe("info") = ""
            leve.Tables("Evenement").Rows.Add(rowe)


            '*********************************************************
            Me.LBDossier.Items.Clear()

            For re = 0 To tablee.Rows.Count - 1
                ' Each entry reads "date eve^info".
                Me.LBDossier.Items.Add(tablee.Rows(re)(0) & " " & tablee.Rows(re)(1) & "^" & tablee.Rows(re)(2))
            Next
            ' Selects the last entry, which is the row for today added above.
            Me.LBDossier.SelectedIndex = Me.LBDossier.Items.Count - 1

            Cursor = Cursors.Default
            Me.LBDossier.Enabled = True
        Catch ex As Exception
            ' On error the list box stays disabled because the re-enable step above is skipped;
            ' only the cursor is reset.
            MsgBox(ex.Message & ControlChars.Cr & ex.Source & " erreur dans la procédure Form_EntreeMultiple.dossier()", MsgBoxStyle.Critical)
            ClasseDSA.Outils.ErrorLOG(ex.Message & ex.Source & " Erreur dans la procédure Form_EntreeMultiple.dossier()")
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
