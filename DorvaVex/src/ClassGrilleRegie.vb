Imports System.Data.OleDb
Imports System.Drawing
Imports System.Windows.Forms
Imports ClassePRIVIVAN
Imports ClassePRIVIVAN.PRIVIVANCalcul
Imports ClassePRIVIVAN.SystemePRIVIVAN
Imports DorvaVex.Module1
Imports DorvaVex.ModuleRapport

Public Class ClassGrilleRegie
    Inherits DataGrid

    ''' <summary>
    ''' Cached copy of the current row's ten cells as strings, refreshed by GetLigneActuel and read
    ''' by PreparerAssistant, the Combinaison overloads and the Get…Actuel properties.
    ''' </summary>
    Private IndActuel, RanidActuel, IdActuel, DateActuel, TypeActionActuel, DetailActuel, EtatActuel, CodeAentrerActuel, StatutActuel, PeriodeActuel As String
    ''' <summary>
    ''' Name of the table inside das1 that receives the query result; it must equal the MappingName
    ''' set in UnStyle or the custom column style is not applied.
    ''' </summary>
    Private NomDelaTable As String = "Regie1"
    ''' <summary>
    ''' Rebuilt on every PreparerAssistant call and filled by the Combinaison overloads, so it only
    ''' ever holds the entries for the latest selection.
    ''' </summary>
    Private ListeCombine As TStringList

    ''' <summary>
    ''' Counters set only by Stat; until Stat runs, the GetPasse… and GetPresent… properties return
    ''' their previous values.
    ''' </summary>
    Private PasseAfaire, PasseAffiches As Integer
    Private PresentAfaire, PresentAffiches As Integer


    Public Sub New()
        Top = 45 : Left = 11 : Height = 384
        Visible = True
        Me.ReadOnly = True
        BackgroundColor = Color.Silver
        CaptionForeColor = Color.Black
        CaptionText = "Actions de régie à faire"
        ResizeRedraw = True

    End Sub

    ''' <summary>
    ''' Same look as the parameterless constructor, but the caller supplies the caption text and the
    ''' geometry.
    ''' </summary>
    Public Sub New(ByVal titre As String, ByVal top As Integer, ByVal left As Integer, ByVal Width As Integer, ByVal Height As Integer)
        Me.Top = top : Me.Left = left : Me.Width = Width : Me.Height = Height
        Visible = True
        Me.ReadOnly = True
        BackgroundColor = Color.Silver
        CaptionForeColor = Color.Black
        CaptionText = titre
        ResizeRedraw = True
    End Sub
    ''' <summary>
    ''' Meant to be attached to the Resize event: the Detail and Etat widths are computed from the
    ''' current Width, so the style has to be rebuilt when the grid changes size.
    ''' </summary>
    Public Sub DGRegieResize(ByVal sender As Object, ByVal e As System.EventArgs)
        UnStyle()
    End Sub
    Public Sub UnStyle()
        'Style personnalisé
        Try
            ' Columns are added in the same order as the SELECT in ChargerLaTable; the Me(row, n)
            ' indexes used throughout the class (0 Ind … 6 Etat … 9 Periode) depend on that order.
            Dim regie As New Windows.Forms.DataGridTableStyle
            regie.MappingName = "Regie1"
            regie.ColumnHeadersVisible = False
            regie.RowHeadersVisible = False
            regie.RowHeaderWidth = 0
            regie.PreferredRowHeight = 30
            regie.AllowSorting = True

            Dim Pliste1 As New DataGridTextBoxColumn
            ' Width 0 hides the column but keeps its index, so code can still read Ind through
            ' Me(row, 0).
            Pliste1.MappingName = "Ind" : Pliste1.HeaderText = "Ind" : Pliste1.Width = 0 : Pliste1.ReadOnly = True
            regie.GridColumnStyles.Add(Pliste1)

            Dim Pdonnees As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
            Pdonnees.MappingName = "Ranid"  ' cette coonne reste à 0 mais il y a une sécurité > la 1ère colonne de doit pas disparaitre et ne doit pas être ajustable 
            Pdonnees.HeaderText = "animal" : Pdonnees.Width = 0 : Pdonnees.ReadOnly = True
            regie.GridColumnStyles.Add(Pdonnees)

            Dim PColonneDate As New DataGridTextBoxColumnInheritPASCAL
            PColonneDate.MappingName = "Datee" : PColonneDate.HeaderText = "Date"
            PColonneDate.Width = 75
            PColonneDate.ReadOnly = True : PColonneDate.TextBox.Enabled = False
            PColonneDate.Alignment = HorizontalAlignment.Center
            PColonneDate.NullText = ""
            regie.GridColumnStyles.Add(PColonneDate)

            Dim pliste2 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
            pliste2.MappingName = "ID" : pliste2.HeaderText = "Animal" : pliste2.Width = 90
            pliste2.ReadOnly = True : pliste2.TextBox.Enabled = False
            pliste2.NullText = ""
            regie.GridColumnStyles.Add(pliste2)

            Dim pliste4 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
            pliste4.MappingName = "TypeAction" : pliste4.HeaderText = "Action" : pliste4.Width = 0
            pliste4.ReadOnly = True : pliste4.TextBox.Enabled = False
            pliste4.NullText = ""
            regie.GridColumnStyles.Add(pliste4)

            Dim pliste3 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
            pliste3.MappingName = "Detail" : pliste3.HeaderText = "Information sur le traitement" : pliste3.NullText = ""
            ' The Detail column takes half of the width left after the fixed columns, plus 50. For
            ' a Width of 800: (800 - 315) / 2 = 242.5, which Math.Round makes 242, giving 292.
            ' Math.Abs keeps the result positive on narrow grids: for 200, round(-57.5) is -58,
            ' which gives 108.
            pliste3.Width = CInt(50 + Math.Abs(Math.Round(((Me.Width) - (pliste4.Width + pliste2.Width + PColonneDate.Width + 150)) / 2, 0)))
            pliste3.ReadOnly = True
            pliste3.TextBox.ReadOnly = True : pliste3.TextBox.Enabled = False
            pliste3.Alignment = HorizontalAlignment.Center
            regie.GridColumnStyles.Add(pliste3)

            Dim pliste5 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
            pliste5.MappingName = "Etat" : pliste5.HeaderText = "Message sur l'état du traitement" : pliste5.NullText = ""
            ' Etat takes whatever width remains after the other columns. For a Width of 800 with
            ' Detail at 292: 75 + |800 - 577| = 298.
            pliste5.Width = 75 + Math.Abs((Me.Width) - (pliste4.Width + pliste2.Width + PColonneDate.Width + pliste3.Width + 120))
            pliste5.ReadOnly = True : pliste5.TextBox.Enabled = False
            regie.GridColumnStyles.Add(pliste5)

            Dim pliste6 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
            pliste6.MappingName = "CodeAentrer" : pliste6.HeaderText = "Codes" : pliste6.Width = 0
            pliste6.ReadOnly = False
            regie.GridColumnStyles.Add(pliste6)

            Dim pliste7 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
            pliste7.MappingName = "Statut" : pliste7.HeaderText = "Statut" : pliste7.NullText = ""
            pliste7.Width = 0
            pliste7.ReadOnly = False
            regie.GridColumnStyles.Add(pliste7)

            Dim pliste8 As New DorvaVex.DataGridBrowser.DataGridNoActiveCellColumn
            pliste8.MappingName = "Periode" : pliste8.HeaderText = "Periode" : pliste8.NullText = ""
            pliste8.Width = 0
            pliste8.ReadOnly = False
            regie.GridColumnStyles.Add(pliste8)

            ' Replacing the whole collection means repeated calls leave a single style mapped to
            ' Regie1.
            TableStyles.Clear() : TableStyles.Add(regie)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ChargerLaTable(ByVal dateDebut As String, ByVal dateFin As String, ByVal indexfiltre As Integer)
        ' If REGIE reports that the table is missing, the method leaves quietly and the grid keeps
        ' its current contents.
        Dim XyZ As New ClasseDSA.REGIE
        If Not XyZ.TableEXISTE Then
            Exit Sub
        End If
        Try
            Dim leConnect As OleDb.OleDbConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)
            Dim ChargeAdaptateur As New OleDb.OleDbDataAdapter

            'On pourrait y ajouter la condition que ID soit vide ou possède une date
            Dim filtretype As String = " ((TypeAction ='CH')or(TypeAction like 'RX%')) and "
            ' indexfiltre 1 keeps only RE… actions; 2 removes the type condition altogether; any
            ' other value keeps CH and RX… actions.
            If indexfiltre = 1 Then filtretype = " ((TypeAction<>'CH')and(TypeAction like 'RE%')) and "
            If indexfiltre = 2 Then filtretype = ""

            ' The stored datee is shifted by a fixed offset before CDate formats it as yyyy-mm-dd.
            ' When the Selecteurs lookup returns 4, ID is cut to its last ATQ4 characters; with
            ' ATQ4 at 4, "AB1234567" becomes "4567" through MID(ID, 9 - 3).
            dap1.SelectCommand = New OleDb.OleDbCommand("SELECT ind, Ranid, Format(CDate(datee-21548),'yyyy-mm-dd') as [Datee], iif(DLookup('Selection','Selecteurs','')=4,IIF(len(ID)<" & ATQ4 & ",ID,MID(ID,len(ID)-(" & ATQ4 & "-1))),ID) as [ID] ,TypeAction,Detail,Etat,CodeAentrer,Statut,Periode " & _
                                             " FROM Regie Where " & filtretype & " (datee>= CDbl(?))and(datee<=CDbl(?))  Order by datee,TypeAction,Detail,ID ", leConnect)
            ' The date bounds arrive as strings and are converted by CDbl inside the SQL, so they
            ' must be numbers in the same scale as the stored datee, not formatted dates.
            dap1.SelectCommand.Parameters.AddWithValue("@dateDebut", dateDebut)
            dap1.SelectCommand.Parameters.AddWithValue("@dateFin", dateFin)
            ' Fill adds rows to an existing table, so rows and columns are cleared first;
            ' otherwise a reload would duplicate rows and keep the old schema. The grid lets go of
            ' the table meanwhile, so that it never keeps the rows of the emptied table.
            If Not das1.Tables(NomDelaTable) Is Nothing Then
                Me.DataSource = Nothing
                das1.Tables(NomDelaTable).Clear()
                das1.Tables(NomDelaTable).Columns.Clear()
            End If
            dap1.Fill(das1, NomDelaTable)
            ' Constitution de la table 'REGIE'" 
            Me.DataSource = das1.Tables(NomDelaTable)
            ' The style is reapplied after each load so the mapping matches the newly filled
            ' table.
            UnStyle()
        Catch
            ' Every failure lands here, including an unreachable herd file or a failing query, and
            ' the user sees a single generic message.
            MsgBox("Les données de la table " & NomDelaTable & " ne sont pas accessibles.")

        End Try
    End Sub
    Private Sub GetLigneActuel()
        ' With no current row the cached fields keep the values of the last row that was read.
        If CurrentRowIndex = -1 Then Exit Sub
        ' Concatenating with "" turns null cells into empty strings, so the comparisons with ""
        ' elsewhere work on blank Etat or Periode cells.
        IndActuel = Me(CurrentRowIndex, 0) & ""
        RanidActuel = Me(CurrentRowIndex, 1) & ""
        DateActuel = Me(CurrentRowIndex, 2) & ""
        IdActuel = Me(CurrentRowIndex, 3) & ""
        TypeActionActuel = Me(CurrentRowIndex, 4) & ""
        DetailActuel = Me(CurrentRowIndex, 5) & ""
        EtatActuel = Me(CurrentRowIndex, 6) & ""
        CodeAentrerActuel = Me(CurrentRowIndex, 7) & ""
        StatutActuel = Me(CurrentRowIndex, 8) & ""
        PeriodeActuel = Me(CurrentRowIndex, 9) & ""
    End Sub

    Public Sub SelectionSynchronise(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Returns through ByRef the wizard to open (the action type, or "Auncun" when nothing can be
    ''' done) together with Ind and Ranid of the selected row. The returned list holds
    ''' "ID&lt;spaces&gt;,Ind,Ranid" entries for every untreated row that belongs in the same batch.
    ''' </summary>
    Public Function PreparerAssistant(ByRef QuelAssistant As String, ByRef indSelection As String, ByRef RanidSelection As String) As ArrayList
        GetLigneActuel()
        ListeCombine = New TStringList
        Dim ArListe As ArrayList = ListeCombine
        QuelAssistant = TypeActionActuel
        indSelection = IndActuel
        RanidSelection = RanidActuel
        ' An empty Etat means the row has not been handled yet; AjusterApresEnregistrement fills
        ' it in after saving.
        If EtatActuel = "" Then
            Select Case TypeActionActuel
                Case "CH"
                    ' CH actions are never grouped: only the selected row is sent.
                    ListeCombine.Ajouter(IdActuel & "                                                                             ," & IndActuel & "," & RanidActuel)
                Case "RE"
                    ' Rows whose Periode is "future" are refused with an empty list. RE types are
                    ' then grouped across every date shown, not only the selected one.
                    If PeriodeActuel = "future" Then MsgBox("L'action sélectionnée ne peut pas être traitée pour une date dans le futur. [RE]", MsgBoxStyle.Information, "") : QuelAssistant = "Auncun" : Return ArListe
                    Combinaison()
                Case "RE+TAR"
                    If PeriodeActuel = "future" Then MsgBox("L'action sélectionnée ne peut pas être traitée pour une date dans le futur. [RE+TAR] ", MsgBoxStyle.Information) : QuelAssistant = "Auncun" : Return ArListe
                    Combinaison()
                Case "RE+VACCIN"
                    If PeriodeActuel = "future" Then MsgBox("L'action sélectionnée ne peut pas être traitée pour une date dans le futur. [RE+VACCIN]", MsgBoxStyle.Information) : QuelAssistant = "Auncun" : Return ArListe
                    Combinaison()
                Case "RX"
                    If PeriodeActuel = "future" Then MsgBox("L'action sélectionnée ne peut pas être traitée pour une date dans le futur. [RX] ", MsgBoxStyle.Information) : QuelAssistant = "Auncun" : Return ArListe
                    ' RX types are grouped only with rows that have the same displayed date as the
                    ' selected one.
                    Combinaison(DateActuel)
                Case "RX+"
                    If PeriodeActuel = "future" Then MsgBox("L'action sélectionnée ne peut pas être traitée pour une date dans le futur.  [RX+]", MsgBoxStyle.Information) : QuelAssistant = "Auncun" : Return ArListe
                    Combinaison(DateActuel)
                Case "RX+IA"
                    If PeriodeActuel = "future" Then MsgBox("L'action sélectionnée ne peut pas être traitée pour une date dans le futur. [RX+IA] ", MsgBoxStyle.Information) : QuelAssistant = "Auncun" : Return ArListe
                    Combinaison(DateActuel)
                Case "RX+HORMONE"
                    If PeriodeActuel = "future" Then MsgBox("L'action sélectionnée ne peut pas être traitée pour une date dans le futur. [RX+HORMONE]", MsgBoxStyle.Information) : QuelAssistant = "Auncun" : Return ArListe
                    Combinaison(DateActuel)
                Case "RX+VACCIN"
                    If PeriodeActuel = "future" Then MsgBox("L'action sélectionnée ne peut pas être traitée pour une date dans le futur. [RX+VACCIN] ", MsgBoxStyle.Information) : QuelAssistant = "Auncun" : Return ArListe
                    Combinaison(DateActuel)
                Case "RX+TAR"
                    If PeriodeActuel = "future" Then MsgBox("L'action sélectionnée ne peut pas être traitée pour une date dans le futur. [RX+TAR]", MsgBoxStyle.Information) : QuelAssistant = "Auncun" : Return ArListe
                    Combinaison(DateActuel)
                Case Else
                    ' Any other action type gives "Auncun" and an empty list.
                    QuelAssistant = "Auncun"
            End Select
            ArListe = ListeCombine
        Else
            QuelAssistant = "Auncun"
            MsgBox("Cette ligne a déjà été traitée.", MsgBoxStyle.Information)
        End If
        Return ArListe
    End Function
    ''' <summary>
    ''' Gathers every untreated, non-future row with the same TypeAction and Detail as the current
    ''' row, whatever its date; the selected row matches itself and is included.
    ''' </summary>
    Private Sub Combinaison()
        Dim dt As DataTable = DataSource
        For i As Integer = 0 To dt.Rows.Count - 1
            ' Loops over the DataTable row count but reads through the grid indexer, so i follows
            ' the grid's current row order.
            If Me(i, 6) = "" AndAlso (Me(i, 4) = (TypeActionActuel) And Me(i, 5) = DetailActuel And Not Me(i, 9) = "future") Then ListeCombine.Ajouter(Me(i, 3) & "                                                                             ," & Me(i, 0) & "," & Me(i, 1))
        Next
    End Sub
    ''' <summary>
    ''' Same selection as the other overload, except that rows must share the date dateAc instead of
    ''' excluding the future ones.
    ''' </summary>
    Private Sub Combinaison(ByVal dateAc As String)
        'construire une combinaison des animaux à traiter de la même date
        Dim dt As DataTable = DataSource
        For i As Integer = 0 To dt.Rows.Count - 1
            If Me(i, 6) = "" AndAlso (Me(i, 4) = (TypeActionActuel) And Me(i, 5) = DetailActuel And Me(i, 2) = dateAc) Then
                ListeCombine.Ajouter(Me(i, 3) & "                                                                             ," & Me(i, 0) & "," & Me(i, 1)) 'les colonnes 9 et 10 ne peuvent pas être envoyées
            End If
        Next
    End Sub

    Public ReadOnly Property GetCodeAentrerActuel() As String
        Get
            ' Each property rereads the current row first, so it reflects the selection at the
            ' moment of the call.
            GetLigneActuel() : Return CodeAentrerActuel
        End Get
    End Property
    Public ReadOnly Property GetDetailActuel() As String
        Get
            GetLigneActuel() : Return DetailActuel
        End Get
    End Property
    Public ReadOnly Property GetDateActuel() As String
        Get
            GetLigneActuel() : Return DateActuel
        End Get
    End Property
    Public ReadOnly Property GetANIDActuel() As String
        Get
            GetLigneActuel() : Return RanidActuel
        End Get
    End Property
    ''' <summary>
    ''' Deletes every row of the table named by NomDelaTable in the herd file, without any
    ''' condition.
    ''' </summary>
    Public Sub EffacerTousLesEnregistrements()
        Dim leConnect As OleDb.OleDbConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)
        Try
            leConnect.Open()
            Dim commande2Sup As New OleDb.OleDbCommand("DELETE * FROM " & NomDelaTable & " ", leConnect)
            commande2Sup.ExecuteNonQuery()
        Finally
            leConnect.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes info into the Etat cell of the untreated row whose Ind matches. After that,
    ''' PreparerAssistant refuses the row and Stat counts it. Only the bound DataTable in memory
    ''' changes here.
    ''' </summary>
    Public Sub AjusterApresEnregistrement(ByVal Ind As String, ByVal info As String)
        Dim dt As DataTable = DataSource
        For i As Integer = 0 To dt.Rows.Count - 1
            ' Rows that already have an Etat are left as they are, even when their Ind matches.
            If Me(i, 6) = "" Then If Me(i, 0) = Ind Then Me(i, 6) = info
        Next
    End Sub

    ''' <summary>
    ''' Counts the displayed rows by Periode. For example, three "passe" rows of which one has an
    ''' Etat give PasseAffiches 3 and PasseAfaire 1. Rows in any other period, such as "future", are
    ''' not counted.
    ''' </summary>
    Public Sub Stat()
        Try
            ' If DataSource is not a DataTable the cast fails before the reset, and the counters
            ' keep their old values; a null table fails after the reset and leaves them at 0.
            Dim dt As DataTable = DataSource
            PasseAffiches = 0 : PasseAfaire = 0
            PresentAffiches = 0 : PresentAfaire = 0
            For i As Integer = 0 To dt.Rows.Count - 1
                If Me(i, 9) = "passe" Then
                    PasseAffiches += 1
                    If Not Me(i, 6) = "" Then PasseAfaire += 1
                End If
                If Me(i, 9) = "present" Then
                    PresentAffiches += 1
                    If Not Me(i, 6) = "" Then PresentAfaire += 1
                End If
            Next
        Catch
            MsgBox("Le calcul de l'état de l'achèvement s'est mal terminé.", MsgBoxStyle.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Value from the last Stat call; Stat has to run again after loading new data or after
    ''' AjusterApresEnregistrement.
    ''' </summary>
    Public ReadOnly Property GetPasseAffiches As Integer
        Get
            Return PasseAffiches
        End Get
    End Property
    Public ReadOnly Property GetPasseAfaire As Integer
        Get
            Return PasseAfaire
        End Get
    End Property

    Public ReadOnly Property GetPresentAffiches As Integer
        Get
            Return PresentAffiches
        End Get
    End Property
    Public ReadOnly Property GetPresentAfaire As Integer
        Get
            Return PresentAfaire
        End Get
    End Property

End Class
