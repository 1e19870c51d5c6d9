Option Strict On
Imports System.Data.OleDb
Imports ADOX
Imports ADODB
Namespace WELRIMEX
	Public Class Informations
		''' <summary>
		''' Builds the about text with two carriage returns between the title line and the
		''' description.
		''' </summary>
		Public Shared Function Apropos() As String
			Dim RES As String
			RES = "À propos de la ClasseDSA " & StrDup(2, vbCr) & _
			"Cette class a été dévloppé pas WELRIMEX inc. Elle est utilisé par le logiciel DSALP."
			Return RES
		End Function
	End Class
End Namespace

Public Class Util
	''' <summary>
	''' Returns the ind-th field of str, counting from 1, as an Object holding a String. A
	''' separator is appended first, so the last field ends like the others and a trailing
	''' separator adds one empty final field. Any index outside the fields yields an empty
	''' string.
	''' </summary>
	Protected Function Extraire(ByVal str As String, ByVal SousStr As String, ByVal ind As Integer) As Object
		'renvoie la ind-ieme sous-chaine de str separee par SousStr
		' si SousStr comprend 1 caractere
		' Ligne delimitee par de = 3: ligne.split("=")(2) remplace Extraire(ligne,"=",3)

		Dim i As Integer
		Dim D() As Integer
		Dim F() As Integer
		Dim DD() As Integer

		Dim Liste As String
		Dim C As Char
		Dim TAB() As String
		Dim ERREUR As System.Exception
		str = str & SousStr
		If Len(SousStr) = 1 Then
			Liste = str
			C = CChar(SousStr)
			Extraire = ""
			Try
				TAB = Liste.Split(C)
				' Zero, a negative or a too-large ind raises an index error, and the Catch
				' turns it into an empty string.
				Extraire = TAB(ind - 1)
			Catch ERREUR
				Extraire = ""
			End Try
		Else
			' Multi-character path. D(k) holds the 1-based position of the last character of
			' the k-th separator, which is also the 0-based start of the field after it. The
			' arrays have slots up to index 100.
			ReDim D(100), F(100), DD(100)
			'pointeurs de debut
			Dim B As Integer = 0
			Dim A As Integer
			'definition de D()
			D(1) = InStr(str, SousStr, CompareMethod.Text) + (Len(SousStr) - 1)
			B = 1 'iteration
			' Matching is case-insensitive (CompareMethod.Text). When InStr finds nothing it
			' returns 0, and adding Len(SousStr)-1 turns that into Len(SousStr)-1 rather than
			' 0. The loop therefore ends because the guard below leaves D(B) at 0, not through
			' Exit While.
			While D(B) > 0
				B += 1
				A = InStr(D(B - 1), str, SousStr, CompareMethod.Text) + (Len(SousStr) - 1)
				If A = 0 Then Exit While 'sort de la boucle d'iteration
				If A > (Len(SousStr) - 1) Then D(B) = A
			End While
			' B is now the field count, including the empty field after the appended
			' separator. The last slot receives the string length.
			D(B) = Len(str)


			DD(0) = 0
			F(0) = 0
			' DD(i) is the 0-based start of field i+1, and F(i) is the 1-based position where
			' the following separator begins. The last F is forced to Len(str)+1, so that the
			' length F-DD-1 reaches the end of the string.
			For i = 0 To B - 1
				DD(i) = D(i)
				F(i) = D(i + 1) - (Len(SousStr) - 1)
				If i = B - 1 Then F(i) = Len(str) + 1
			Next i
			Extraire = ""
			If ind <= B Then
				Try
					' For "a::b" with "::", str becomes "a::b::", D(1)=3, D(2)=6 and B=3.
					' Index 2 gives Substring(3, 5-3-1) = "b", and index 3 gives Substring(6,
					' 0) = "".
					Extraire = str.Substring(DD(ind - 1), F(ind - 1) - DD(ind - 1) - 1)
				Catch
					Extraire = ""
				End Try

			End If
		End If
	End Function
	Protected Function ExtraireOLD(ByVal ligne As String, ByVal sep As String, ByVal ind As Integer) As String
		Dim pos As Integer = 1
		Dim cpt, longsep As Integer
		Dim ligne2 As String
		ligne2 = ligne & sep
		longsep = Len(sep)
		cpt = 0
		'traduction page 131
		'livre porte sur les donnes de l' analyste
		Do
			'cherche le separteur dans le reste de la ligne
			pos = InStr(1, ligne2, sep, CompareMethod.Text)
			ExtraireOLD = Mid(ligne2, 1, pos - 1)
			ligne2 = Mid(ligne2, pos + longsep, 500)
			cpt += 1
		Loop Until cpt = ind
	End Function
End Class
''' <summary>
''' Converts between dd-MM-yyyy text and an internal day number using fixed offsets. The output
''' pattern FormatD is shared by every instance.
''' </summary>
Public Class DSADate
	Inherits Util
	Protected Julien As New Int32
	Protected Shared FormatD As String = "dd-MM-yyyy"
	'CPTR_D -> date
	Public Sub New()
		' JulienToDate subtracts this offset before calling DateTime.FromOADate; DateToJulien
		' does not use it.
		Julien = 21548
	End Sub
	''' <summary>
	''' Reads the day, month and year at fixed positions 0-1, 3-4 and 6-9, so the separator
	''' characters are never checked. Returns "A" for a string that is too short, a non-numeric
	''' part, a year outside 1949-2099, a month outside 1-12, or a day beyond the month's
	''' length.
	''' </summary>
	Public Function DateToJulien(ByVal sdate As String) As String
		'Traduction VBA-VB des fonction de donnees SUTILDAT.SAMPROJECT
		Dim ageannee, agemois, agejour, jourannee As Integer
		Dim jours As Double

		Try
			ageannee = CType(sdate.Substring(6, 4), Int32)
		Catch
			ageannee = 0
		End Try
		If ageannee < 1949 Or ageannee > 2099 Then
			DateToJulien = "A"
			Exit Function
		End If
		Try
			agemois = CType(sdate.Substring(3, 2), Int32)
		Catch
			agemois = 0
		End Try

		If agemois < 1 Or agemois > 12 Then
			DateToJulien = "A"
			Exit Function
		End If
		Try
			agejour = CType(sdate.Substring(0, 2), Int32)
		Catch
			agejour = 0
		End Try
		If agejour < 1 Or agejour > 31 Then
			DateToJulien = "A"
			Exit Function
		End If

		' A year counts as leap when (year-1948)*365.25 is a whole number, that is every
		' fourth year counted from 1948. Within the accepted years this gives the leap
		' Februaries.
		jours = (ageannee - 1948) * 365.25
		If jours = System.Math.Floor(jours) Then
			' The second table lists the days before each month. Extraire picks entry agemois,
			' and agemois is then reused to hold that offset.
			jourannee = CType(Extraire("31,29,31,30,31,30,31,31,30,31,30,31", ",", agemois), Int32)
			If agejour > jourannee Then
				DateToJulien = "A"
				Exit Function
			End If
			agemois = CType(Extraire("0,31,60,91,121,152,182,213,244,274,305,335", ",", agemois), Int32)
		Else
			jourannee = CType(Extraire("31,28,31,30,31,30,31,31,30,31,30,31", ",", agemois), Int32)
			If agejour > jourannee Then
				DateToJulien = "A"
				Exit Function
			End If
			agemois = CType(Extraire("0,31,59,90,120,151,181,212,243,273,304,334", ",", agemois), Int32)
			' In a non-leap year the fractional total is floored, and this extra day keeps the
			' numbering continuous. For example, 31-12-1951 gives 39080+1096+334+31 = 40541,
			' and 01-01-1952 (leap) gives 39080+1461+0+1 = 40542.
			jours += 1
		End If
		Return (CType(39080 + System.Math.Floor(jours) + agemois + agejour, String))
	End Function
	Public Function JulienToDate(ByVal sdate As Int32) As String
		Dim RES As System.DateTime

		' The day number is shifted down by Julien, read as an OLE Automation date, and
		' formatted with the shared FormatD pattern.
		RES = System.DateTime.FromOADate(sdate - Julien)
		Return Format(RES, FormatD)
	End Function
	Protected ReadOnly Property DateJulien() As Int32
		Get
			Return Julien
		End Get
	End Property
	''' <summary>
	''' Shared, so changing it alters the text returned by JulienToDate for every instance.
	''' </summary>
	Public Shared Property FormatDeDate() As String
		Get
			Return FormatD
		End Get
		Set(ByVal Value As String)
			FormatD = Value
		End Set
	End Property
End Class

''' <summary>
''' Classe de base DSA pour accès aux données
''' </summary>
''' <remarks></remarks>
Public Class DSA
	Inherits Util
	Private NomTableCourante As String
	''' <summary>
	''' Shared: the two-argument constructor sets the folder and file for every DSA-derived
	''' object, and the connection helpers read these values.
	''' </summary>
	Protected Shared CheminFichierTroupeau As String
	Protected Shared NomFichierTroupeau As String
	Private IndicatifTroupeau As String

	Public Sub New()
	End Sub

	''' <summary>
	''' Overwrites the shared folder and file name used by all instances. The parameterless
	''' constructor leaves whatever was set before.
	''' </summary>
	Public Sub New(ByVal Chemin As String, ByVal Fichier As String)
		CheminFichierTroupeau = Chemin
		NomFichierTroupeau = Fichier
	End Sub

	''' <summary>
	''' Returns an unopened connection that the caller must open and close. The folder is joined
	''' directly to the file name, so CheminFichierTroupeau must end with a path separator.
	''' </summary>
	Protected Shared Function ConnectFichierTroupeau(ByVal Fichier As String) As OleDbConnection


		Dim MyCnxTroupeau As String

		MyCnxTroupeau = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source =" & CheminFichierTroupeau & _
			Fichier & ";User ID=Admin;Password=;Jet OLEDB:Database Password=<DB_PASSWORD>"

		Dim oudbTroupeau As New OleDbConnection

		oudbTroupeau.ConnectionString = MyCnxTroupeau

		Return oudbTroupeau

	End Function
	''' <summary>
	''' Vérifie que la table courante existe
	''' </summary>
	''' <returns></returns>
	Public Function TableEXISTE() As Boolean

		Dim Res As Boolean = False
		Dim MyCnxTroupeau As String
		Dim oudbTroupeau As OleDbConnection
		oudbTroupeau = New OleDbConnection

		' Uses the fixed database folder with the shared file name, not CheminFichierTroupeau.
		MyCnxTroupeau = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source = " & _
			"C:\DorvaVex\DB\" & NomFichierTroupeau & ";User ID=Admin;Password=;Jet OLEDB:Database Password=<DB_PASSWORD>"

		oudbTroupeau.ConnectionString = MyCnxTroupeau
		oudbTroupeau.Open()

		Dim tableau As DataTable

		' Asks the provider for the column schema, restricted by catalog, schema and table
		' name. Any returned column row means the table exists.
		tableau = oudbTroupeau.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, NomTableCourante})
		oudbTroupeau.Close()

		If tableau.Rows.Count > 0 Then Res = True

		Return Res

	End Function
	'verifie l'existence d'une table du troupeau
	''' <summary>
	''' Vérifie que la table passée en argument existe
	''' </summary>
	''' <param name="NomTable"></param>
	''' <returns></returns>
	Public Function TableEXISTE(ByVal NomTable As String) As Boolean

		Dim Res As Boolean = False
		Dim MyCnxTroupeau As String
		Dim oudbTroupeau As OleDbConnection
		oudbTroupeau = New OleDbConnection

		MyCnxTroupeau = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source = " & _
			"C:\DorvaVex\DB\" & NomFichierTroupeau & ";User ID=Admin;Password=;Jet OLEDB:Database Password=<DB_PASSWORD>"

		oudbTroupeau.ConnectionString = MyCnxTroupeau
		oudbTroupeau.Open()

		Dim tableau As DataTable

		' Same schema lookup as the parameterless overload, but for the table name passed in.
		tableau = oudbTroupeau.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, NomTable})
		oudbTroupeau.Close()

		If tableau.Rows.Count > 0 Then Res = True

		Return Res

	End Function
End Class

Public Class DSAConnexion
	Inherits DSA
	Public Sub New()
		'Call base class constructor.
		MyBase.New()
	End Sub
	''' <summary>
	''' Builds the same unopened connection as the shared base helper, from
	''' CheminFichierTroupeau followed by the given file name.
	''' </summary>
	Public Shadows Function ConnectFichierTroupeauDSA(ByVal Fichier As String) As OleDbConnection


		Dim MyCnxTroupeau As String

		MyCnxTroupeau = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source =" & CheminFichierTroupeau & _
			Fichier & ";User ID=Admin;Password=;Jet OLEDB:Database Password=<DB_PASSWORD>"

		Dim oudbTroupeau As New OleDbConnection

		oudbTroupeau.ConnectionString = MyCnxTroupeau

		Return oudbTroupeau

	End Function
	''' <summary>
	''' Ignores CheminFichierTroupeau and points at the fixed database folder with the shared
	''' file name. The connection is returned unopened.
	''' </summary>
	Public Function ConnectToTroupeau() As OleDbConnection


		Dim MyCnxTroupeau As String

		MyCnxTroupeau = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source = " & _
			"C:\DorvaVex\DB\" & NomFichierTroupeau & ";User ID=Admin;Password=;Jet OLEDB:Database Password=<DB_PASSWORD>"

		Dim oudbTroupeau As New OleDbConnection

		oudbTroupeau.ConnectionString = MyCnxTroupeau

		Return oudbTroupeau

	End Function
End Class

''' <summary>
''' Loads one Animal row into a cache and writes single columns back through Sauve.
''' </summary>
Public Class ANIMAL
	Inherits DSA
	Protected Shared NomDeLaTable As String = "Animal"
	''' <summary>
	''' Every V_ field is Shared, so all ANIMAL instances see one cached record. Loading another
	''' animal overwrites it, and the getters return whichever record was loaded last.
	''' </summary>
	Private Shared V_Anid As Int32
	Private Shared V_Numero As String
	Private Shared V_Nom As String
	Private Shared V_Controle As String
	Private Shared V_ATQ As String
	Private Shared V_Nais As Int32
	Private Shared V_Statut As String
	Private Shared V_Lact As Int32
	Private Shared V_Achat As Int32
	Private Shared V_Autre As String
	Private Shared V_IndexMere As Int32
	Private Shared V_IndexPere As Int32
	Private Shared V_Sexe As String
	Private Shared V_Photo As String
	Private Shared V_VelaDepart As Int32

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Loads the row whose Anid is va. Columns are read by ordinal 0-14, so the table's column
	''' order must match these fields, and columns 7 and 14 must hold bytes. A NULL column keeps
	''' the previously cached value, and if no row matches the cache is left unchanged.
	''' </summary>
	Public Sub New(ByVal va As String)


		Dim oudbTroupeau As OleDbConnection
		oudbTroupeau = ConnectFichierTroupeau(DSA.NomFichierTroupeau)
		oudbTroupeau.Open()

		Dim ocomStat As New OleDbCommand("SELECT * FROM Animal WHERE Anid=? ", oudbTroupeau)
		' OLE DB binds ? placeholders by position, and the parameter name is ignored.
		ocomStat.Parameters.AddWithValue("@Anid", va)
		Dim drLecteur As OleDbDataReader
		drLecteur = ocomStat.ExecuteReader
		While drLecteur.Read
			If Not drLecteur.IsDBNull(0) Then V_Anid = drLecteur.GetInt32(0)
			If Not drLecteur.IsDBNull(1) Then V_Numero = drLecteur.GetString(1)
			If Not drLecteur.IsDBNull(2) Then V_Nom = drLecteur.GetString(2)
			If Not drLecteur.IsDBNull(3) Then V_Controle = drLecteur.GetString(3)
			If Not drLecteur.IsDBNull(4) Then V_ATQ = drLecteur.GetString(4)
			If Not drLecteur.IsDBNull(5) Then V_Nais = drLecteur.GetInt32(5)
			If Not drLecteur.IsDBNull(6) Then V_Statut = drLecteur.GetString(6)
			If Not drLecteur.IsDBNull(7) Then V_Lact = drLecteur.GetByte(7)
			If Not drLecteur.IsDBNull(8) Then V_Achat = drLecteur.GetInt32(8)
			If Not drLecteur.IsDBNull(9) Then V_Autre = drLecteur.GetString(9)
			If Not drLecteur.IsDBNull(10) Then V_IndexMere = drLecteur.GetInt32(10)
			If Not drLecteur.IsDBNull(11) Then V_IndexPere = drLecteur.GetInt32(11)
			If Not drLecteur.IsDBNull(12) Then V_Sexe = drLecteur.GetString(12)
			If Not drLecteur.IsDBNull(13) Then V_Photo = drLecteur.GetString(13)
			If Not drLecteur.IsDBNull(14) Then V_VelaDepart = drLecteur.GetByte(14)
		End While

		drLecteur.Close()
		oudbTroupeau.Close()
	End Sub
	''' <summary>
	''' The next free Anid is the current maximum plus one, or 1 on an empty table, read on its own
	''' connection. The scalar is converted to Int32 before being widened to the Int64 result.
	''' </summary>
	Public Function IndexSuivant() As Int64
		Dim oudbTroupeau As OleDbConnection
		Dim ocomStat As OleDbCommand
		Dim ANIND As Int64 = 0

		oudbTroupeau = ConnectFichierTroupeau(DSA.NomFichierTroupeau)
		oudbTroupeau.Open()
		ocomStat = New OleDbCommand("SELECT iif(( Max(anid)+1) is null ,1, Max(anid)+1) FROM " & NomDeLaTable & " ", oudbTroupeau)

		ANIND = CType(ocomStat.ExecuteScalar, Int32)

		oudbTroupeau.Close()
		Return ANIND
	End Function
	''' <summary>
	''' Returns one identifying column of animal anid, chosen by IDIndex: "1" numero, "2" nom,
	''' "3" controle, "4" the ATQ cut to its last ATQ4 characters.
	''' </summary>
	Public Function IDSelection(ByVal anid As String, ByVal ATQ4 As String, ByVal IDIndex As String) As String
		Dim oudbTroupeau As OleDbConnection
		Dim ocomStat As OleDbCommand
		Dim ANIND As String

		Dim V_ID As String
		oudbTroupeau = ConnectFichierTroupeau(DSA.NomFichierTroupeau)
		V_ID = IDIndex
		Select Case V_ID
			Case "1" : ANIND = "SELECT [animal].[numero] from animal Where animal.anid= ? ;"
			Case "2" : ANIND = "SELECT [animal].[nom] from animal Where animal.anid= ? ;"
			Case "3" : ANIND = "SELECT [animal].[controle] from animal Where animal.anid= ? ;"
			Case "4"
				' ATQ4 is converted with CInt and written into the SQL text, so it must be
				' numeric when IDIndex is "4". Example: ATQ "123456789" with ATQ4 "4" has
				' length 9, which is not below 4, so MID starts at 9-(4-1)=6 and returns
				' "6789". A shorter ATQ is returned whole.
				ANIND = "SELECT  IIF(len([Animal].[ATQ])< " & CInt(ATQ4) & " ,[Animal].[ATQ],MID([Animal].[ATQ],len([Animal].[ATQ])-(" & CInt(ATQ4) & "-1)))   As ATQ  from animal Where animal.anid= ? ;"
		End Select
		oudbTroupeau.Open()
		ocomStat = New OleDbCommand(ANIND, oudbTroupeau)
		ocomStat.Parameters.AddWithValue("@anid", anid)

		ANIND = Convert.ToString(ocomStat.ExecuteScalar)
		oudbTroupeau.Close()
		' When no row matches, ExecuteScalar yields Nothing, which equals "" in a VB
		' comparison, so the caller receives "@" followed by the anid.
		If ANIND = "" Then ANIND = "@" & anid

		Return ANIND
	End Function
	''' <summary>
	''' Default property: instance(va) returns JDS from the Inven_JDS row whose ranid is va. If
	''' several rows match, the last non-null value read wins; if none match, the result is
	''' Nothing.
	''' </summary>
	Default Public ReadOnly Property JDS(ByVal va As String) As String
		Get
			Dim oudbTroupeau As OleDbConnection
			oudbTroupeau = ConnectFichierTroupeau(DSA.NomFichierTroupeau)
			oudbTroupeau.Open()

			Dim ocomStat As New OleDbCommand("SELECT JDS FROM Inven_JDS Where ranid=? ", oudbTroupeau)
			ocomStat.Parameters.AddWithValue("@ranid", va)
			Dim drLecteur As OleDbDataReader
			Dim resultat As String = Nothing

			drLecteur = ocomStat.ExecuteReader
			While drLecteur.Read
				If Not drLecteur.IsDBNull(0) Then resultat = drLecteur.GetString(0)
			End While
			drLecteur.Close()
			oudbTroupeau.Close()
			Return resultat
		End Get
	End Property
	''' <summary>
	''' Writes one column of the row whose Anid is va. The column name is concatenated into the
	''' SQL, while the value and key are parameters added in the same order as the ? marks. An
	''' empty Valeur leaves Requete empty, so nothing is executed.
	''' </summary>
	Private Shared Sub Sauve(ByVal va As String, ByVal NomColonne As String, ByVal Valeur As String)

		Dim oudbTroupeau As OleDbConnection
		Dim ocomStat As New OleDbCommand
		oudbTroupeau = ConnectFichierTroupeau(DSA.NomFichierTroupeau)
		oudbTroupeau.Open()

		ocomStat.Connection = oudbTroupeau
		Dim Requete As String = Nothing
		If Valeur <> "" Then
			Requete = "UPDATE Animal Set " & NomColonne & "=? WHERE Anid=?"
			ocomStat.Parameters.AddWithValue("@Valeur", Valeur)
			ocomStat.Parameters.AddWithValue("@Anid", va)
		End If
		ocomStat.CommandText = Requete
		If Requete <> "" Then ocomStat.ExecuteNonQuery()
		oudbTroupeau.Close()

	End Sub

	''' <summary>
	''' Pattern for every property below: the getter ignores va and returns the shared cached
	''' value. The setter updates the cache and then writes that column of row va through Sauve,
	''' converting numbers to text first.
	''' </summary>
	Property Anid(ByVal va As String) As Int32
		Get
			Return V_Anid
		End Get
		Set(ByVal Value As Int32)
			V_Anid = Value
			' This rewrites the key column of row va itself, so later calls for that animal
			' must pass the new value.
			Sauve(va, "Anid", CType(Value, String))
		End Set
	End Property

	Property Numero(ByVal va As String) As String
		Get
			Return V_Numero
		End Get
		Set(ByVal value As String)
			V_Numero = value
			' An empty string updates the cache, but Sauve then writes nothing, so the
			' database keeps its old value.
			Sauve(va, "Numero", value)
		End Set
	End Property
	Property Nom(ByVal va As String) As String
		Get
			Return V_Nom
		End Get
		Set(ByVal Value As String)
			V_Nom = Value
			Sauve(va, "Nom", Value)
		End Set
	End Property
	Property Controle(ByVal va As String) As String
		Get
			Return V_Controle
		End Get
		Set(ByVal Value As String)
			V_Controle = Value
			Sauve(va, "Controle", Value)
		End Set
	End Property
	Property ATQ(ByVal va As String) As String
		Get
			Return V_ATQ
		End Get
		Set(ByVal Value As String)
			V_ATQ = Value
			Sauve(va, "ATQ", Value)
		End Set
	End Property
	Property Nais(ByVal va As String) As Int32
		Get
			Return V_Nais
		End Get
		Set(ByVal Value As Int32)
			V_Nais = Value
			Sauve(va, "Nais", CType(Value, String))
		End Set
	End Property
	Property Statut(ByVal va As String) As String
		Get
			Return V_Statut
		End Get
		Set(ByVal Value As String)
			V_Statut = Value
			Sauve(va, "Statut", Value)
		End Set
	End Property
	Property Lact(ByVal va As String) As Int32
		Get
			Return V_Lact
		End Get
		Set(ByVal Value As Int32)
			V_Lact = Value
			Sauve(va, "Lact", CType(Value, String))
		End Set
	End Property
	Property Achat(ByVal va As String) As Int32
		Get
			Return V_Achat
		End Get
		Set(ByVal Value As Int32)
			V_Achat = Value
			Sauve(va, "Achat", CType(Value, String))
		End Set
	End Property
	Property Autre(ByVal va As String) As String
		Get
			Return V_Autre
		End Get
		Set(ByVal Value As String)
			V_Autre = Value
			Sauve(va, "Autre", Value)
		End Set
	End Property
	Property IndexMere(ByVal va As String) As Int32
		Get
			Return V_IndexMere
		End Get
		Set(ByVal Value As Int32)
			V_IndexMere = Value
			Sauve(va, "IndexMere", CType(Value, String))
		End Set
	End Property
	Property IndexPere(ByVal va As String) As Int32
		Get
			Return V_IndexPere
		End Get
		Set(ByVal Value As Int32)
			V_IndexPere = Value
			Sauve(va, "IndexPere", CType(Value, String))
		End Set
	End Property
	Property Sexe(ByVal va As String) As String
		Get
			Return V_Sexe
		End Get
		Set(ByVal Value As String)
			V_Sexe = Value
			Sauve(va, "Sexe", Value)
		End Set
	End Property
	Property Photo(ByVal va As String) As String
		Get
			Return V_Photo
		End Get
		Set(ByVal Value As String)
			V_Photo = Value
			Sauve(va, "Photo", Value)
		End Set
	End Property

	Property VelaDepart(ByVal va As String) As Int32
		Get
			Return V_VelaDepart
		End Get
		Set(ByVal Value As Int32)
			' The cache is assigned before Sauve runs, so if the write throws, the getter
			' already returns the new value.
			V_VelaDepart = Value
			Sauve(va, "VelaDepart", CType(Value, String))
		End Set
	End Property
End Class
