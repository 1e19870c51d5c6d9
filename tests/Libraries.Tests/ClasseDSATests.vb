' Rules of ClasseDSA that need no herd file: the day numbers of DSADate and the field split of
' Util.Extraire.
Public Class ClasseDSATests

    ' Util.Extraire is protected: reached through a derived class, as the program's classes do.
    Private Class Extracteur
        Inherits ClasseDSA.Util
        Public Function Champ(ByVal ligne As String, ByVal sep As String, ByVal ind As Integer) As String
            Return Extraire(ligne, sep, ind)
        End Function
    End Class

    <Fact>
    Public Sub DateToJulien_et_JulienToDate_font_l_aller_retour()
        Dim d As New ClasseDSA.DSADate
        ' 2000 is a leap year, 2001 is not: both month tables are used.
        Assert.Equal("58074", d.DateToJulien("01-01-2000"))
        Assert.Equal("58513", d.DateToJulien("15-03-2001"))
        Assert.Equal("29-02-2000", d.JulienToDate(CInt(d.DateToJulien("29-02-2000"))))
        Assert.Equal("31-12-2023", d.JulienToDate(CInt(d.DateToJulien("31-12-2023"))))
    End Sub

    <Fact>
    Public Sub DateToJulien_refuse_une_date_invalide()
        Dim d As New ClasseDSA.DSADate
        Assert.Equal("A", d.DateToJulien("29-02-2001"))
        Assert.Equal("A", d.DateToJulien("01-13-2001"))
        Assert.Equal("A", d.DateToJulien("01-01-1900"))
        Assert.Equal("A", d.DateToJulien("n'importe"))
    End Sub

    <Fact>
    Public Sub Extraire_rend_le_champ_demande()
        Dim e As New Extracteur
        Assert.Equal("b", e.Champ("a^b^c", "^", 2))
        Assert.Equal("c", e.Champ("a^b^c", "^", 3))
        Assert.Equal("", e.Champ("a^b^c", "^", 4))
        Assert.Equal("", e.Champ("a^b^c", "^", 0))
        ' Several-character separators, matched without case.
        Assert.Equal("b", e.Champ("a::b::c", "::", 2))
        Assert.Equal("deux", e.Champ("unXYdeuxxytrois", "xy", 2))
        Assert.Equal("", e.Champ("a::b", "::", 3))
    End Sub
End Class
