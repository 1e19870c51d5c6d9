' Loads the herd-information record from the InfoTroupeau table into shared fields and writes each
' edited value straight back to the file. The constructor reads the table by column position.
' After that, every property getter returns the cached shared value, so an instance must be
' constructed before the values mean anything; until then the text fields are Nothing and the
' animal count is 0. Each setter updates its cached field and then calls Sauve with the matching
' column name, which issues an UPDATE on that one column. Because the state is Shared, every
' instance sees the same values, and constructing another instance reloads them for all.
Imports System.Data.OleDb

Public Class InfoTroupeau : Inherits DSA

    Protected Shared NomDeLaTable As String = "InfoTroupeau"

    ''' <summary>
    ''' These are Shared, not per-instance: a value set through any InfoTroupeau object is visible
    ''' through every other one. A field also keeps its previous value across constructions when the
    ''' matching column is null.
    ''' </summary>
    Private Shared V_Indicatif As String
    Private Shared V_NomTroupeau As String
    Private Shared V_NomProducteur As String
    Private Shared V_Adresse As String
    Private Shared V_Ville As String
    Private Shared V_Province As String
    Private Shared V_CodePostal As String
    Private Shared V_Telephone As String
    Private Shared V_TelephoneNuit As String
    Private Shared V_Fax As String
    Private Shared V_Courriel As String
    Private Shared V_CP12 As String
    Private Shared V_CCL As String
    Private Shared V_NoControle As String
    Private Shared V_NoRepertoire As String
    Private Shared V_NipControle As String
    Private Shared V_FPLQ As String
    Private Shared V_NIM As String
    Private Shared V_Veterinaire As String
    Private Shared V_CPvet As String
    Private Shared V_AlimCompagnie As String
    Private Shared V_AlimResponsable As String
    Private Shared V_AlimTel As String
    Private Shared V_AlimFax As String
    Private Shared V_AlimCourriel As String
    Private Shared V_CtrlCompagnie As String
    Private Shared V_CtrlResponsable As String
    Private Shared V_CtrlTel As String
    Private Shared V_CtrlFax As String
    Private Shared V_CtrlCourriel As String
    Private Shared V_TraiteCompagnie As String
    Private Shared V_TraiteResponsable As String
    Private Shared V_TraiteTel As String
    Private Shared V_TraiteFax As String
    Private Shared V_TraiteCourriel As String
    Private Shared V_TraiteDesc As String
    Private Shared V_NombreAnimaux As Integer
   
    ''' <summary>
    ''' Opens the herd file, reads every row of InfoTroupeau and copies the non-null columns into
    ''' the shared fields. The Finally block closes the reader and the connection even when a read
    ''' throws.
    ''' </summary>
    Public Sub New()     'Constructeur

        Dim OleCnt As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        Dim OleCmd As OleDbCommand
        Dim dr As OleDbDataReader = Nothing

        ' The connection is opened before Try, so the Finally block only runs once the connection
        ' is actually open.
        OleCnt.Open()
        Try
        OleCmd = New OleDbCommand("SELECT * FROM InfoTroupeau", OleCnt)
        dr = OleCmd.ExecuteReader()

        ' The table is treated as one record. If it held several rows, each row would overwrite
        ' the previous one: the last row's non-null values win, and a null in the last row leaves
        ' the earlier row's value in place. An empty table leaves every field unchanged.
        While dr.Read
            ' Columns are read by ordinal, 0 through 36, so the physical column order of
            ' InfoTroupeau must match this sequence. A reordered or inserted column would load the
            ' wrong value or make GetString throw on a non-text type. Null columns are skipped
            ' rather than cleared.
            If dr.IsDBNull(0) = False Then V_Indicatif = dr.GetString(0)
            If dr.IsDBNull(1) = False Then V_NomTroupeau = dr.GetString(1)
            If dr.IsDBNull(2) = False Then V_NomProducteur = dr.GetString(2)
            If dr.IsDBNull(3) = False Then V_Adresse = dr.GetString(3)
            If dr.IsDBNull(4) = False Then V_Ville = dr.GetString(4)
            If dr.IsDBNull(5) = False Then V_Province = dr.GetString(5)
            If dr.IsDBNull(6) = False Then V_CodePostal = dr.GetString(6)
            If dr.IsDBNull(7) = False Then V_Telephone = dr.GetString(7).ToString
            If dr.IsDBNull(8) = False Then V_TelephoneNuit = dr.GetString(8).ToString
            If dr.IsDBNull(9) = False Then V_Fax = dr.GetString(9)
            If dr.IsDBNull(10) = False Then V_Courriel = dr.GetString(10)
            If dr.IsDBNull(11) = False Then V_CP12 = dr.GetString(11)
            If dr.IsDBNull(12) = False Then V_CCL = dr.GetString(12)
            If dr.IsDBNull(13) = False Then V_NoControle = dr.GetString(13)
            If dr.IsDBNull(14) = False Then V_NoRepertoire = dr.GetString(14)
            If dr.IsDBNull(15) = False Then V_NipControle = dr.GetString(15)
            If dr.IsDBNull(16) = False Then V_FPLQ = dr.GetString(16)
            If dr.IsDBNull(17) = False Then V_NIM = dr.GetString(17)
            If dr.IsDBNull(18) = False Then V_Veterinaire = dr.GetString(18)
            If dr.IsDBNull(19) = False Then V_CPvet = dr.GetString(19)
            If dr.IsDBNull(20) = False Then V_AlimCompagnie = dr.GetString(20)
            If dr.IsDBNull(21) = False Then V_AlimResponsable = dr.GetString(21)
            If dr.IsDBNull(22) = False Then V_AlimTel = dr.GetString(22)
            If dr.IsDBNull(23) = False Then V_AlimFax = dr.GetString(23)
            If dr.IsDBNull(24) = False Then V_AlimCourriel = dr.GetString(24)
            If dr.IsDBNull(25) = False Then V_CtrlCompagnie = dr.GetString(25)
            If dr.IsDBNull(26) = False Then V_CtrlResponsable = dr.GetString(26)
            If dr.IsDBNull(27) = False Then V_CtrlTel = dr.GetString(27)
            If dr.IsDBNull(28) = False Then V_CtrlFax = dr.GetString(28)
            If dr.IsDBNull(29) = False Then V_CtrlCourriel = dr.GetString(29)
            If dr.IsDBNull(30) = False Then V_TraiteCompagnie = dr.GetString(30)
            If dr.IsDBNull(31) = False Then V_TraiteResponsable = dr.GetString(31)
            If dr.IsDBNull(32) = False Then V_TraiteTel = dr.GetString(32)
            If dr.IsDBNull(33) = False Then V_TraiteFax = dr.GetString(33)
            If dr.IsDBNull(34) = False Then V_TraiteCourriel = dr.GetString(34)
            If dr.IsDBNull(35) = False Then V_TraiteDesc = dr.GetString(35)
            ' Column 36 is read as a 32-bit integer, so it must be a numeric column in the file; a
            ' text column here would make GetInt32 throw.
            If dr.IsDBNull(36) = False Then V_NombreAnimaux = dr.GetInt32(36)
        End While
        Finally
            ' The reader is closed before the connection. dr is still Nothing if ExecuteReader
            ' threw, hence the check.
            If dr IsNot Nothing Then dr.Close()
            OleCnt.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Joins the producer name and the address with two spaces. VB concatenation treats a Nothing
    ''' field as empty, so with no address loaded, a producer "Ferme A" yields "Ferme A  " with the
    ''' two trailing spaces kept.
    ''' </summary>
    Public Shared Function NomAdresse() As String
        Return V_NomProducteur & "  " & V_Adresse
    End Function

    ''' <summary>
    ''' A Shared shortcut to the cached herd code, usable without an instance. It only returns what
    ''' the last construction loaded or what the last Indicatif setter stored.
    ''' </summary>
    Public Shared Function TroupeauIndicatif() As String
        Return V_Indicatif
    End Function

    ''' <summary>
    ''' Writes one column of the table. The UPDATE has no WHERE clause, so it changes that column in
    ''' every row of InfoTroupeau, matching the single-record view the constructor takes. NomColonne
    ''' is placed in the SQL text itself, so it must be an exact column name; every caller in this
    ''' class passes a literal.
    ''' </summary>
    Private Shared Sub Sauve(ByVal NomColonne As String, ByVal Valeur As String)
        Dim OleCnt As OleDbConnection = ConnectFichierTroupeau(NomFichierTroupeau)
        Dim CommandStr As String
        Dim OleCmd As New OleDbCommand

        OleCnt.Open()
        Try
        OleCmd.Connection = OleCnt
        ' Example: NomColonne "Ville" produces "UPDATE InfoTroupeau Set Ville=?", and the value is
        ' supplied through the positional parameter.
        CommandStr = "UPDATE InfoTroupeau" & " Set " & NomColonne & "=?"
        OleCmd.CommandText = CommandStr
        ' A Nothing value is stored as an empty string, so a setter never writes null to the file.
        ' The cached field, however, keeps Nothing until the next construction reloads "" from the
        ' file.
        OleCmd.Parameters.AddWithValue("?", If(Valeur, ""))
        OleCmd.ExecuteNonQuery()
        Finally
            ' The connection is closed in Finally so a failed UPDATE still releases the file; the
            ' exception itself propagates to the setter's caller.
            OleCnt.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Every property below follows the same pattern: the getter returns the cached shared field,
    ''' and the setter stores the value in memory before calling Sauve. If the write throws, the
    ''' cached value already differs from the file until the next construction.
    ''' </summary>
    Public Property Indicatif() As String
        Get
            Return V_Indicatif
        End Get
        Set(ByVal Valeur As String)
            V_Indicatif = Valeur
            ' The column name passed to Sauve must match the table column exactly, because Sauve
            ' builds it into the SQL text.
            Sauve("Indicatif", Valeur)
        End Set
    End Property

    Public Property NomTroupeau() As String
        Get
            Return V_NomTroupeau
        End Get
        Set(ByVal Valeur As String)
            V_NomTroupeau = Valeur
            Sauve("NomTroupeau", Valeur)
        End Set
    End Property

    Public Property NomProducteur() As String
        Get
            Return V_NomProducteur
        End Get
        Set(ByVal Valeur As String)
            V_NomProducteur = Valeur
            Sauve("NomProducteur", Valeur)
        End Set
    End Property

    Public Property Adresse() As String
        Get
            Return V_Adresse
        End Get
        Set(ByVal Valeur As String)
            V_Adresse = Valeur
            Sauve("Adresse", Valeur)
        End Set
    End Property

    Public Property Ville() As String
        Get
            Return V_Ville
        End Get
        Set(ByVal Valeur As String)
            V_Ville = Valeur
            Sauve("Ville", Valeur)
        End Set
    End Property

    Public Property Province() As String
        Get
            Return V_Province
        End Get
        Set(ByVal Valeur As String)
            V_Province = Valeur
            Sauve("Province", Valeur)
        End Set
    End Property

    Public Property CodePostal() As String
        Get
            Return V_CodePostal
        End Get
        Set(ByVal Valeur As String)
            V_CodePostal = Valeur
            Sauve("CodePostal", Valeur)
        End Set
    End Property

    Public Property Telephone() As String
        Get
            Return V_Telephone
        End Get
        Set(ByVal Valeur As String)
            V_Telephone = Valeur
            Sauve("Telephone", Valeur)
        End Set
    End Property

    Public Property TelephoneNuit() As String
        Get
            Return V_TelephoneNuit
        End Get
        Set(ByVal Valeur As String)
            V_TelephoneNuit = Valeur
            Sauve("TelephoneNuit", Valeur)
        End Set
    End Property

    Public Property Fax() As String
        Get
            Return V_Fax
        End Get
        Set(ByVal Valeur As String)
            V_Fax = Valeur
            Sauve("Fax", Valeur)
        End Set
    End Property

    Public Property Courriel() As String
        Get
            Return V_Courriel
        End Get
        Set(ByVal Valeur As String)
            V_Courriel = Valeur
            Sauve("Courriel", Valeur)
        End Set
    End Property

    Public Property CP12() As String
        Get
            Return V_CP12
        End Get
        Set(ByVal Valeur As String)
            V_CP12 = Valeur
            Sauve("CP12", Valeur)
        End Set
    End Property

    Public Property CCL() As String
        Get
            Return V_CCL
        End Get
        Set(ByVal Valeur As String)
            V_CCL = Valeur
            Sauve("CCL", Valeur)
        End Set
    End Property

    Public Property NoControle() As String
        Get
            Return V_NoControle
        End Get
        Set(ByVal Valeur As String)
            V_NoControle = Valeur
            Sauve("NoControle", Valeur)
        End Set
    End Property

    Public Property NoRepertoire() As String
        Get
            Return V_NoRepertoire
        End Get
        Set(ByVal Valeur As String)
            V_NoRepertoire = Valeur
            Sauve("NoRepertoire", Valeur)
        End Set
    End Property

    Public Property NipControle() As String
        Get
            Return V_NipControle
        End Get
        Set(ByVal Valeur As String)
            V_NipControle = Valeur
            Sauve("NipControle", Valeur)
        End Set
    End Property

    Public Property FPLQ() As String
        Get
            Return V_FPLQ
        End Get
        Set(ByVal Valeur As String)
            V_FPLQ = Valeur
            Sauve("FPLQ", Valeur)
        End Set
    End Property

    Public Property NIM() As String
        Get
            Return V_NIM
        End Get
        Set(ByVal Valeur As String)
            V_NIM = Valeur
            Sauve("NIM", Valeur)
        End Set
    End Property

    Public Property Veterinaire() As String
        Get
            Return V_Veterinaire
        End Get
        Set(ByVal Valeur As String)
            V_Veterinaire = Valeur
            Sauve("Veterinaire", Valeur)
        End Set
    End Property

    Public Property CPvet() As String
        Get
            Return V_CPvet
        End Get
        Set(ByVal Valeur As String)
            V_CPvet = Valeur
            Sauve("CPvet", Valeur)
        End Set
    End Property

    Public Property AlimCompagnie() As String
        Get
            Return V_AlimCompagnie
        End Get
        Set(ByVal Valeur As String)
            V_AlimCompagnie = Valeur
            Sauve("AlimCompagnie", Valeur)
        End Set
    End Property

    Public Property AlimResponsable() As String
        Get
            Return V_AlimResponsable
        End Get
        Set(ByVal Valeur As String)
            V_AlimResponsable = Valeur
            Sauve("AlimResponsable", Valeur)
        End Set
    End Property

    Public Property AlimTel() As String
        Get
            Return V_AlimTel
        End Get
        Set(ByVal Valeur As String)
            V_AlimTel = Valeur
            Sauve("AlimTel", Valeur)
        End Set
    End Property

    Public Property AlimFax() As String
        Get
            Return V_AlimFax
        End Get
        Set(ByVal Valeur As String)
            V_AlimFax = Valeur
            Sauve("AlimFax", Valeur)
        End Set
    End Property

    Public Property AlimCourriel() As String
        Get
            Return V_AlimCourriel
        End Get
        Set(ByVal Valeur As String)
            V_AlimCourriel = Valeur
            Sauve("AlimCourriel", Valeur)
        End Set
    End Property

    Public Property CtrlCompagnie() As String
        Get
            Return V_CtrlCompagnie
        End Get
        Set(ByVal Valeur As String)
            V_CtrlCompagnie = Valeur
            Sauve("CtrlCompagnie", Valeur)
        End Set
    End Property

    Public Property CtrlResponsable() As String
        Get
            Return V_CtrlResponsable
        End Get
        Set(ByVal Valeur As String)
            V_CtrlResponsable = Valeur
            Sauve("CtrlResponsable", Valeur)
        End Set
    End Property

    Public Property CtrlTel() As String
        Get
            Return V_CtrlTel
        End Get
        Set(ByVal Valeur As String)
            V_CtrlTel = Valeur
            Sauve("CtrlTel", Valeur)
        End Set
    End Property

    Public Property CtrlFax() As String
        Get
            Return V_CtrlFax
        End Get
        Set(ByVal Valeur As String)
            V_CtrlFax = Valeur
            Sauve("CtrlFax", Valeur)
        End Set
    End Property

    Public Property CtrlCourriel() As String
        Get
            Return V_CtrlCourriel
        End Get
        Set(ByVal Valeur As String)
            V_CtrlCourriel = Valeur
            Sauve("CtrlCourriel", Valeur)
        End Set
    End Property

    Public Property TraiteCompagnie() As String
        Get
            Return V_TraiteCompagnie
        End Get
        Set(ByVal Valeur As String)
            V_TraiteCompagnie = Valeur
            Sauve("TraiteCompagnie", Valeur)
        End Set
    End Property

    Public Property TraiteResponsable() As String
        Get
            Return V_TraiteResponsable
        End Get
        Set(ByVal Valeur As String)
            V_TraiteResponsable = Valeur
            Sauve("TraiteResponsable", Valeur)
        End Set
    End Property

    Public Property TraiteTel() As String
        Get
            Return V_TraiteTel
        End Get
        Set(ByVal Valeur As String)
            V_TraiteTel = Valeur
            Sauve("TraiteTel", Valeur)
        End Set
    End Property

    Public Property TraiteFax() As String
        Get
            Return V_TraiteFax
        End Get
        Set(ByVal Valeur As String)
            V_TraiteFax = Valeur
            Sauve("TraiteFax", Valeur)
        End Set
    End Property

    Public Property TraiteCourriel() As String
        Get
            Return V_TraiteCourriel
        End Get
        Set(ByVal Valeur As String)
            V_TraiteCourriel = Valeur
            Sauve("TraiteCourriel", Valeur)
        End Set
    End Property

    Public Property TraiteDesc() As String
        Get
            Return V_TraiteDesc
        End Get
        Set(ByVal Valeur As String)
            V_TraiteDesc = Valeur
            Sauve("TraiteDesc", Valeur)
        End Set
    End Property

    ''' <summary>
    ''' The count is exposed as text although it is stored as Integer; the getter returns "0" when
    ''' the column was null or was never loaded.
    ''' </summary>
    Public Property NombreAnimaux() As String
        Get
            Return CStr(V_NombreAnimaux)
        End Get
        Set(ByVal Valeur As String)
            ' CInt throws InvalidCastException on text that is not a number, and it does so before
            ' the assignment and before Sauve, so a bad value changes neither the cached count nor
            ' the file. Example: "45" becomes 45.
            V_NombreAnimaux = CInt(Valeur)
            ' The caller's text, not the converted integer, is passed to Sauve, so the column
            ' receives Valeur exactly as given, e.g. "45".
            Sauve("NombreAnimaux", Valeur)
        End Set
    End Property

End Class
