Option Strict Off
Option Explicit On 
Imports Microsoft.VisualBasic.Compatibility
Partial Module ModuleRapport

    ''' <summary>
    ''' Builds a table named "resul" with nine string columns, each defaulting to an empty string,
    ''' in the order RanID, Chal, Chin, REF, NAIS, SAIL, SAILF, NGST, AVOR.
    ''' </summary>
    Public Function FaireTableVirtuelle() As DataTable
        'Cree en memoire une table virtuelle identique 4 la table Peuplement
        Dim Dcou As DataTable
        Dim myColumn As DataColumn
        Dim AVOR As DataColumn

        Dim NAIS As DataColumn
		Dim SAIL As DataColumn
		Dim NGST As DataColumn
		Dim SAILF As DataColumn


        Dcou = New DataTable("resul")

        myColumn = New DataColumn
        With myColumn
            .DataType = Type.GetType("System.String")
            .ColumnName = "RanID"
            .DefaultValue = ""
            ' RanID cannot be changed once its row is in the table, so it must be set before the
            ' row is added.
            .ReadOnly = True
        End With
        Dcou.Columns.Add(myColumn)

        myColumn = New DataColumn
        With myColumn
            .DataType = Type.GetType("System.String")
            .ColumnName = "Chal"
		    .DefaultValue = ""
		End With
		Dcou.Columns.Add(myColumn)

		myColumn = New DataColumn
		With myColumn
			.DataType = Type.GetType("System.String")
			.ColumnName = "Chin"
			.DefaultValue = ""
		End With
		Dcou.Columns.Add(myColumn)

		myColumn = New DataColumn
		With myColumn
			.DataType = Type.GetType("System.String")
			.ColumnName = "REF"
			.DefaultValue = ""
		End With
		Dcou.Columns.Add(myColumn)

		NAIS = New DataColumn
		With NAIS
			.DataType = Type.GetType("System.String")
			.ColumnName = "NAIS"
			.DefaultValue = ""
		End With
		Dcou.Columns.Add(NAIS)


		SAIL = New DataColumn
		With SAIL
			.DataType = Type.GetType("System.String")
			.ColumnName = "SAIL"
			.DefaultValue = ""
		End With
		Dcou.Columns.Add(SAIL)

		SAILF = New DataColumn
		With SAILF
			.DataType = Type.GetType("System.String")
			.ColumnName = "SAILF"
			.DefaultValue = ""
		End With
		Dcou.Columns.Add(SAILF)

		NGST = New DataColumn
		With NGST
			.DataType = Type.GetType("System.String")
			.ColumnName = "NGST"
			.DefaultValue = ""
		End With
		Dcou.Columns.Add(NGST)

		' AVOR is declared first but added here, so it is the last column.
		AVOR = New DataColumn
		With AVOR
			.DataType = Type.GetType("System.String")
			.ColumnName = "AVOR"
			.DefaultValue = ""
		End With
		Dcou.Columns.Add(AVOR)

		FaireTableVirtuelle = Dcou

        Exit Function
    End Function
	
    Public Sub FormImpression_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each load replaces myTable with a new, empty table.
        myTable = FaireTableVirtuelle()
	End Sub
	
	
	Public Sub CalculNBPageChaleur(ByVal cbpages As System.Windows.Forms.ComboBox)
        'Selon les types de donnees choisis, on affecte 4 cbxpage le nombre de pages correspondant
        Dim Resul As Decimal
        Dim i As Integer

        LigneParPage = 58

        Try
            ' This is the last index, one less than the number of lines.
            MAXLIGNE = TableResul.GetUpperBound(0)
            cbpages.Items.Clear()

            Resul = CDec(MAXLIGNE / LigneParPage)
            ' Pages are the truncated quotient plus one: 116 lines give 115 / 58 = 1.98, so 2
            ' pages; an empty array gives -1 / 58, which truncates to 0, so 1 page.
            MAXPAGE = CInt(System.Decimal.Add(System.Decimal.Truncate(Resul), 1))
            For i = 1 To MAXPAGE
                cbpages.Items.Add(i.ToString)
            Next
            ' Ensures an entry exists so that selecting index 0 cannot go out of range.
            If cbpages.Items.Count = 0 Then
                cbpages.Items.Add("1")
            End If
            cbpages.SelectedIndex = 0

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub AfficheChaleur_OLD(ByVal canva As System.Windows.Forms.PictureBox, ByVal cbpages As System.Windows.Forms.ComboBox)

	End Sub
	
End Module
