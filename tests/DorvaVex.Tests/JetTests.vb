' The Jet SQL of the program's own classes, run through the OleDb stand-in on a herd file.
Public Class JetTests

    Private Shared Function Lire(ByVal sql As String) As List(Of String)
        Dim lignes As New List(Of String)
        Dim cnx As OleDb.OleDbConnection = ClassDSAConnextion.ConnectToTroupeau()
        cnx.Open()
        Dim dr As OleDb.OleDbDataReader = New OleDb.OleDbCommand(sql, cnx).ExecuteReader()
        While dr.Read()
            lignes.Add(CStr(dr(0)) & "|" & CStr(dr(1)))
        End While
        cnx.Close()
        Return lignes
    End Function

    <Fact>
    Public Sub Medic_et_Taureaux_numerotent_a_la_suite_et_se_vident()
        NouveauTroupeau("7")
        Module1.start()
        ' iif(Max(Ind)+1 is null, 1, ...) starts at 1 on an empty table; the values go in as typed.
        Dim medic As New ClasseDSA.Medic
        medic.ajouterUnEnregistrement("INFM", "INFM|Pénicilline")
        medic.ajouterUnEnregistrement("VACC", "VACC|Bovi")
        Assert.Equal(New String() {"1|INFM|Pénicilline", "2|VACC|Bovi"}, Lire("SELECT Ind, [Desc] FROM Medic ORDER BY Ind").ToArray())

        Dim taureaux As New ClasseDSA.Taureaux
        taureaux.ajouterUnEnregistrement("HO123", "Taureau A", "x")
        taureaux.ajouterUnEnregistrement("HO456", "Taureau d'Alsace", "x")
        Assert.Equal(New String() {"1|HO123", "2|HO456"}, Lire("SELECT Ind, ID FROM Taureaux ORDER BY Ind").ToArray())
        taureaux.modifierUnEnregistrement("HO456", "Taureau d'Anjou", "2", "x")
        Assert.Equal("2|Taureau d'Anjou", Lire("SELECT Ind, [Desc] FROM Taureaux WHERE Ind = 2")(0))

        ' DELETE * empties the table.
        taureaux.EffacerTousLesEnregistrements()
        Assert.Empty(Lire("SELECT Ind, ID FROM Taureaux"))
    End Sub

    <Fact>
    Public Sub La_liste_de_choix_se_construit_par_SELECT_INTO()
        NouveauTroupeau("8")
        Module1.start()
        Call New ClasseDSA.Medic().ajouterUnEnregistrement("INFM", "INFM|Pénicilline")

        LOV.ChoixDateRechercher = ClassListeDeChoix.TYPE_DATE.TOUT_LES_DONNEES
        LOV.CreerTable_ListeDeChoix()
        ' Built twice: the table made by the first SELECT INTO is dropped before the second.
        LOV.CreerTable_ListeDeChoix()
        Assert.Contains("INFM|1", Lire("SELECT type, tri FROM ListeDeChoix WHERE info1='INFM'"))
    End Sub
End Class
