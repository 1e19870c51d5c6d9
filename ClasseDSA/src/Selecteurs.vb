' Loads the herd settings row from the Selecteurs table into shared fields, mixing yes/no flags
' with text values, and writes each change back column by column. The constructor must run first
' to fill the cache; after that, getters return the shared fields and setters update the field and
' then call Sauve. Boolean setters convert their value to the text "-1" or "0" before calling
' Sauve, while text setters pass their value through unchanged. Sauve skips empty text, so
' clearing a text setting changes only the in-memory copy, not the file.
Imports System.Data.OleDb

Public Class Selecteurs : Inherits DSA

    Protected Shared NomDeLaTable As String = "Selecteurs"

    ''' <summary>
    ''' Shared across all instances. Booleans default to False and strings to Nothing until a
    ''' construction loads a non-null column.
    ''' </summary>
    Private Shared V_Cle As String
    Private Shared V_CreationAutoVeau As Boolean
    Private Shared V_PurSang As Boolean
    Private Shared V_ControleMammite As Boolean
    Private Shared V_ControleMaladie As Boolean
    Private Shared V_Stabulation As String
    Private Shared V_ControleLaitier As String
    Private Shared V_Selection As String
    Private Shared V_Avortement As Boolean
    Private Shared V_CycleAnormal As Boolean
    Private Shared V_PostPartum As String
    Private Shared V_RetardVelage As String
    Private Shared V_AnoestrusTaure As String
    Private Shared V_AnoestrusTaureSans As String
    Private Shared V_AnoestrusVache As String
    Private Shared V_AnoestrusVacheSans As String
    Private Shared V_Gestation As String
    Private Shared V_SailliesRepetees As String
    Private Shared V_VerificationGst As String
    Private Shared V_ConfirmationGst As String
    Private Shared V_Probleme As Boolean
    Private Shared V_ExmPreSaillie As String
    Private Shared V_ChaleurTaure As String
    Private Shared V_ChaleurVache As String
    Private Shared V_PeriodeAttenteVache As String
    Private Shared V_PeriodeAttentePrimipare As String
    Private Shared V_PeriodeAttenteTaure As String
    Private Shared V_ExmLocomoteur As Boolean
    Private Shared V_ExmMammaire As Boolean
    Private Shared V_CCSMinimum As String
    Private Shared V_CCSAugmentation As String
    Private Shared V_CCSMaximum As String

    ''' <summary>
    ''' Reads every row of Selecteurs through the herd-file connection and copies the non-null
    ''' columns into the shared fields, closing the reader and the connection in Finally.
    ''' </summary>
    Public Sub New()     'Constructeur

        Dim OleCnt As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        Dim OleCmd As OleDbCommand
        Dim dr As OleDbDataReader = Nothing

        OleCnt.Open()
        Try
        OleCmd = New OleDbCommand("SELECT * FROM Selecteurs", OleCnt)
        dr = OleCmd.ExecuteReader()

        ' If the table held more than one row, later rows would overwrite earlier ones. A null
        ' column keeps whatever value the field held before, and an empty table changes nothing.
        While dr.Read
            If dr.IsDBNull(0) = False Then V_Cle = dr.GetString(0)
            ' Ordinals 1 to 4, 8, 9, 20, 27 and 28 are read with GetBoolean, so those must be
            ' yes/no columns; every other ordinal is read as text. The column order in the table
            ' must match these ordinals exactly.
            If dr.IsDBNull(1) = False Then V_CreationAutoVeau = dr.GetBoolean(1)
            If dr.IsDBNull(2) = False Then V_PurSang = dr.GetBoolean(2)
            If dr.IsDBNull(3) = False Then V_ControleMammite = dr.GetBoolean(3)
            If dr.IsDBNull(4) = False Then V_ControleMaladie = dr.GetBoolean(4)
            If dr.IsDBNull(5) = False Then V_Stabulation = dr.GetString(5)
            If dr.IsDBNull(6) = False Then V_ControleLaitier = dr.GetString(6)
            If dr.IsDBNull(7) = False Then V_Selection = dr.GetString(7)
            If dr.IsDBNull(8) = False Then V_Avortement = dr.GetBoolean(8)
            If dr.IsDBNull(9) = False Then V_CycleAnormal = dr.GetBoolean(9)
            If dr.IsDBNull(10) = False Then V_PostPartum = dr.GetString(10)
            If dr.IsDBNull(11) = False Then V_RetardVelage = dr.GetString(11)
            If dr.IsDBNull(12) = False Then V_AnoestrusTaure = dr.GetString(12)
            If dr.IsDBNull(13) = False Then V_AnoestrusTaureSans = dr.GetString(13)
            If dr.IsDBNull(14) = False Then V_AnoestrusVache = dr.GetString(14)
            If dr.IsDBNull(15) = False Then V_AnoestrusVacheSans = dr.GetString(15)
            If dr.IsDBNull(16) = False Then V_Gestation = dr.GetString(16)
            If dr.IsDBNull(17) = False Then V_SailliesRepetees = dr.GetString(17)
            If dr.IsDBNull(18) = False Then V_VerificationGst = dr.GetString(18)
            If dr.IsDBNull(19) = False Then V_ConfirmationGst = dr.GetString(19)
            If dr.IsDBNull(20) = False Then V_Probleme = dr.GetBoolean(20)
            If dr.IsDBNull(21) = False Then V_ExmPreSaillie = dr.GetString(21)
            If dr.IsDBNull(22) = False Then V_ChaleurTaure = dr.GetString(22)
            If dr.IsDBNull(23) = False Then V_ChaleurVache = dr.GetString(23)
            If dr.IsDBNull(24) = False Then V_PeriodeAttenteVache = dr.GetString(24)
            If dr.IsDBNull(25) = False Then V_PeriodeAttentePrimipare = dr.GetString(25)
            If dr.IsDBNull(26) = False Then V_PeriodeAttenteTaure = dr.GetString(26)
            If dr.IsDBNull(27) = False Then V_ExmLocomoteur = dr.GetBoolean(27)
            If dr.IsDBNull(28) = False Then V_ExmMammaire = dr.GetBoolean(28)
            ' Ordinals 29 to 31 are read with GetString, so the CCS values are held and written as
            ' text; callers must convert them before comparing them as numbers.
            If dr.IsDBNull(29) = False Then V_CCSMinimum = dr.GetString(29)
            If dr.IsDBNull(30) = False Then V_CCSAugmentation = dr.GetString(30)
            If dr.IsDBNull(31) = False Then V_CCSMaximum = dr.GetString(31)
        End While
        Finally
            ' dr is still Nothing if ExecuteReader threw, so the check avoids a
            ' NullReferenceException inside Finally.
            If dr IsNot Nothing Then dr.Close()
            OleCnt.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Updates one column in every row of Selecteurs, since the UPDATE has no WHERE clause.
    ''' NomColonne is concatenated into the SQL, so it must be an exact column name, as the literals
    ''' in the setters are.
    ''' </summary>
    Private Shared Sub Sauve(ByVal NomColonne As String, ByVal Valeur As String)
        Dim OleCnt As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        Dim OleCmd As New OleDbCommand
        Dim CommandStr As String

        OleCnt.Open()
        Try
        OleCmd.Connection = OleCnt
        ' In VB, Nothing compares equal to "", so both a null and an empty value skip the UPDATE.
        ' The setter has already changed the cached field, but the file keeps its previous value,
        ' which the next construction reads back. Example: setting Gestation to "" leaves the
        ' cache empty while the column still holds the old text.
        If Not Valeur = "" Then
            CommandStr = "UPDATE Selecteurs" & " Set " & NomColonne & "=?"
            OleCmd.CommandText = CommandStr
            ' The value is always sent as text. Boolean setters pass "-1" or "0", which the
            ' provider must convert for the yes/no columns.
            OleCmd.Parameters.AddWithValue("?", Valeur)
            OleCmd.ExecuteNonQuery()
        End If
        Finally
            ' This runs whether or not the UPDATE was issued, and an exception from
            ' ExecuteNonQuery still reaches the setter's caller.
            OleCnt.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Every property below follows this pattern: the cached field is set first, then Sauve runs,
    ''' so a failed write leaves the cached value out of step with the file.
    ''' </summary>
    Public Property Cle() As String
        Get
            Return V_Cle
        End Get
        Set(ByVal Valeur As String)
            V_Cle = Valeur
            Sauve("Cle", Valeur)
        End Set
    End Property

    Public Property CreationAutoVeau() As Boolean
        Get
            Return V_CreationAutoVeau
        End Get
        Set(ByVal Valeur As Boolean)
            V_CreationAutoVeau = Valeur
            ' CInt(True) is -1 and CInt(False) is 0, so Sauve receives "-1" or "0". Neither is
            ' empty, so every boolean change is written.
            Sauve("CreationAutoVeau", CStr(CInt(Valeur)))
        End Set
    End Property

    Public Property PurSang() As Boolean
        Get
            Return V_PurSang
        End Get
        Set(ByVal Valeur As Boolean)
            V_PurSang = Valeur
            Sauve("PurSang", CStr(CInt(Valeur)))
        End Set
    End Property

    Public Property ControleMammite() As Boolean
        Get
            Return V_ControleMammite
        End Get
        Set(ByVal Valeur As Boolean)
            V_ControleMammite = Valeur
            Sauve("ControleMammite", CStr(CInt(Valeur)))
        End Set
    End Property

    Public Property ControleMaladie() As Boolean
        Get
            Return V_ControleMaladie
        End Get
        Set(ByVal Valeur As Boolean)
            V_ControleMaladie = Valeur
            Sauve("ControleMaladie", CStr(CInt(Valeur)))
        End Set
    End Property

    ''' <summary>
    ''' Text setters pass Valeur unchanged, so an empty or Nothing value updates only the cache and
    ''' is not saved, because Sauve skips it.
    ''' </summary>
    Public Property Stabulation() As String
        Get
            Return V_Stabulation
        End Get
        Set(ByVal Valeur As String)
            V_Stabulation = Valeur
            Sauve("Stabulation", Valeur)
        End Set
    End Property

    Public Property ControleLaitier() As String
        Get
            Return V_ControleLaitier
        End Get
        Set(ByVal Valeur As String)
            V_ControleLaitier = Valeur
            Sauve("ControleLaitier", Valeur)
        End Set
    End Property

    Public Property Selection() As String
        Get
            Return V_Selection
        End Get
        Set(ByVal Valeur As String)
            V_Selection = Valeur
            Sauve("Selection", Valeur)
        End Set
    End Property

    Public Property Avortement() As Boolean
        Get
            Return V_Avortement
        End Get
        Set(ByVal Valeur As Boolean)
            V_Avortement = Valeur
            Sauve("Avortement", CStr(CInt(Valeur)))
        End Set
    End Property

    Public Property CycleAnormal() As Boolean
        Get
            Return V_CycleAnormal
        End Get
        Set(ByVal Valeur As Boolean)
            V_CycleAnormal = Valeur
            Sauve("CycleAnormal", CStr(CInt(Valeur)))
        End Set
    End Property

    Public Property PostPartum() As String
        Get
            Return V_PostPartum
        End Get
        Set(ByVal Valeur As String)
            V_PostPartum = Valeur
            Sauve("PostPartum", Valeur)
        End Set
    End Property

    Public Property RetardVelage() As String
        Get
            Return V_RetardVelage
        End Get
        Set(ByVal Valeur As String)
            V_RetardVelage = Valeur
            Sauve("RetardVelage", Valeur)
        End Set
    End Property

    Public Property AnoestrusTaure() As String
        Get
            Return V_AnoestrusTaure
        End Get
        Set(ByVal Valeur As String)
            V_AnoestrusTaure = Valeur
            Sauve("AnoestrusTaure", Valeur)
        End Set
    End Property

    Public Property AnoestrusTaureSans() As String
        Get
            Return V_AnoestrusTaureSans
        End Get
        Set(ByVal Valeur As String)
            V_AnoestrusTaureSans = Valeur
            Sauve("AnoestrusTaureSans", Valeur)
        End Set
    End Property

    Public Property AnoestrusVache() As String
        Get
            Return V_AnoestrusVache
        End Get
        Set(ByVal Valeur As String)
            V_AnoestrusVache = Valeur
            Sauve("AnoestrusVache", Valeur)
        End Set
    End Property

    Public Property AnoestrusVacheSans() As String
        Get
            Return V_AnoestrusVacheSans
        End Get
        Set(ByVal Valeur As String)
            V_AnoestrusVacheSans = Valeur
            Sauve("AnoestrusVacheSans", Valeur)
        End Set
    End Property

    Public Property Gestation() As String
        Get
            Return V_Gestation
        End Get
        Set(ByVal Valeur As String)
            V_Gestation = Valeur
            Sauve("Gestation", Valeur)
        End Set
    End Property

    Public Property SailliesRepetees() As String
        Get
            Return V_SailliesRepetees
        End Get
        Set(ByVal Valeur As String)
            V_SailliesRepetees = Valeur
            Sauve("SailliesRepetees", Valeur)
        End Set
    End Property

    Public Property VerificationGst() As String
        Get
            Return V_VerificationGst
        End Get
        Set(ByVal Valeur As String)
            V_VerificationGst = Valeur
            Sauve("VerificationGst", Valeur)
        End Set
    End Property

    Public Property ConfirmationGst() As String
        Get
            Return V_ConfirmationGst
        End Get
        Set(ByVal Valeur As String)
            V_ConfirmationGst = Valeur
            Sauve("ConfirmationGst", Valeur)
        End Set
    End Property

    Public Property Probleme() As Boolean
        Get
            Return V_Probleme
        End Get
        Set(ByVal Valeur As Boolean)
            V_Probleme = Valeur
            Sauve("Probleme", CStr(CInt(Valeur)))
        End Set
    End Property

    Public Property ExmPreSaillie() As String
        Get
            Return V_ExmPreSaillie
        End Get
        Set(ByVal Valeur As String)
            V_ExmPreSaillie = Valeur
            Sauve("ExmPreSaillie", Valeur)
        End Set
    End Property

    Public Property ChaleurTaure() As String
        Get
            Return V_ChaleurTaure
        End Get
        Set(ByVal Valeur As String)
            V_ChaleurTaure = Valeur
            Sauve("ChaleurTaure", Valeur)
        End Set
    End Property

    Public Property ChaleurVache() As String
        Get
            Return V_ChaleurVache
        End Get
        Set(ByVal Valeur As String)
            V_ChaleurVache = Valeur
            Sauve("ChaleurVache", Valeur)
        End Set
    End Property

    Public Property PeriodeAttenteVache() As String
        Get
            Return V_PeriodeAttenteVache
        End Get
        Set(ByVal Valeur As String)
            V_PeriodeAttenteVache = Valeur
            Sauve("PeriodeAttenteVache", Valeur)
        End Set
    End Property

    Public Property PeriodeAttentePrimipare() As String
        Get
            Return V_PeriodeAttentePrimipare
        End Get
        Set(ByVal Valeur As String)
            V_PeriodeAttentePrimipare = Valeur
            Sauve("PeriodeAttentePrimipare", Valeur)
        End Set
    End Property

    Public Property PeriodeAttenteTaure() As String
        Get
            Return V_PeriodeAttenteTaure
        End Get
        Set(ByVal Valeur As String)
            V_PeriodeAttenteTaure = Valeur
            Sauve("PeriodeAttenteTaure", Valeur)
        End Set
    End Property

    Public Property ExmLocomoteur() As Boolean
        Get
            Return V_ExmLocomoteur
        End Get
        Set(ByVal Valeur As Boolean)
            V_ExmLocomoteur = Valeur
            Sauve("ExmLocomoteur", CStr(CInt(Valeur)))
        End Set
    End Property

    Public Property ExmMammaire() As Boolean
        Get
            Return V_ExmMammaire
        End Get
        Set(ByVal Valeur As Boolean)
            V_ExmMammaire = Valeur
            Sauve("ExmMammaire", CStr(CInt(Valeur)))
        End Set
    End Property

    ''' <summary>
    ''' As with the other text settings, assigning "" keeps the previous threshold in the file while
    ''' the cache holds the empty string.
    ''' </summary>
    Public Property CCSMinimum() As String
        Get
            Return V_CCSMinimum
        End Get
        Set(ByVal Valeur As String)
            V_CCSMinimum = Valeur
            Sauve("CCSMinimum", Valeur)
        End Set
    End Property

    Public Property CCSAugmentation() As String
        Get
            Return V_CCSAugmentation
        End Get
        Set(ByVal Valeur As String)
            V_CCSAugmentation = Valeur
            Sauve("CCSAugmentation", Valeur)
        End Set
    End Property

    Public Property CCSMaximum() As String
        Get
            Return V_CCSMaximum
        End Get
        Set(ByVal Valeur As String)
            V_CCSMaximum = Valeur
            Sauve("CCSMaximum", Valeur)
        End Set
    End Property

End Class
