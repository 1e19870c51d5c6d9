' The main window opening on a herd.
Public Class Form1Tests

    <Fact>
    Public Sub La_fenetre_principale_s_ouvre_sur_le_troupeau_choisi()
        NouveauTroupeau("321")
        ' Each string supplies AnID, Numero and Nom; the rest of the INSERT gives both animals the
        ' same status, lactation and sex.
        For Each ligne As String In New String() {"1, '101', 'Belle'", "2, '102', 'Douce'"}
            Executer("INSERT INTO Animal (AnID, Numero, Nom, Statut, Lact, VelaDepart, Sexe) VALUES (" & ligne & ", 'A', 1, 0, 'F')")
        Next

        ' OuvrirForm1 clicks OK in FormOuvrir, which preselects a321.dsa, the herd NouveauTroupeau
        ' recorded as the last one.
        Dim principale As Form1 = OuvrirForm1()
        Try
            Assert.Equal("a321.dsa", Module1.LeTroup)
            Dim numeros As New List(Of String)
            Dim table As DataTable = CType(principale.DGAnimaux.DataSource, DataTable)
            For Each r As DataRow In table.Rows
                numeros.Add(CStr(r("Numero")))
            Next
            Assert.Contains("101", numeros)
            Assert.Contains("102", numeros)
        Finally
            ' The window is disposed even when an assertion fails, so it does not outlive the
            ' test.
            principale.Dispose()
        End Try
    End Sub
End Class
