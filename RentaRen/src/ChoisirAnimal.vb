Option Explicit On

Imports System
Imports System.Data.OleDb
Imports System.Windows.Forms
''' <summary>
''' Dialog that lists the IDs of the animals with `Production` rows dated within the last
''' `nombreJours` days and returns the one the user picks. The caller passes an open connection,
''' shows the dialog and, when it returns OK, reads the choice with `getNumeroAnimal`. The note
''' label shows the same cutoff date that the query uses.
''' </summary>
Public Class ChoisirAnimal
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Stays 0 until Appliquer is pressed, and is also 0 when Appliquer is pressed with nothing
    ''' selected.
    ''' </summary>
    Private numeroAnimal As Integer

    Public Sub New(ByRef connexionDSA As OleDbConnection, ByVal nombreJours As Integer)
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        'Chargement de la liste des animaux
        Me.chargerListeAnimaux(connexionDSA, nombreJours)

        'Date a laquelle on commence à afficher les animaux
        Dim dateDepuis As Date
        Dim aujourdhui As Date = Today
        ' The cutoff is the same one used by the query: today's cached value minus `nombreJours`,
        ' converted back to a `Date` for display.
        dateDepuis = AxeTemporel.getDate( _
            AxeTemporel.getDateCache(aujourdhui) - nombreJours)
        LabelAvertissement.Text = "Note : Seuls les animaux avec des données de production depuis " & _
            dateDepuis.ToShortDateString & " sont affichés."
    End Sub

    Private Sub chargerListeAnimaux(ByRef connexionDSA As OleDbConnection, ByVal nombreJours As Integer)
        'Date a laquelle on commence à afficher les animaux
        Dim dateDepuis As Object
        Dim aujourdhui As Date = Today

        ' The parameter receives the cached value itself rather than a `Date`, so `DateP` is
        ' compared in that representation.
        dateDepuis = AxeTemporel.getDateCache(aujourdhui)
        dateDepuis = dateDepuis - nombreJours

        'requete pour avoir la lise des animaux selon le sujet
        Dim query As String = _
            "SELECT DISTINCT RAnID FROM Production" & _
            " WHERE DateP >= ? ORDER BY RAnID"

        'Creation de la commande
        Dim commande As OleDbCommand = New OleDbCommand(query, connexionDSA)
        ' OLE DB binds `?` placeholders by position, so the parameter name has no effect and only
        ' the order matters.
        commande.Parameters.AddWithValue("@DateP", dateDepuis)

        'Execution de la requete
        Dim tableResultats As OleDbDataReader = commande.ExecuteReader()

        'Traitement des resultats
        Dim numeroAnimal As Integer
        While (tableResultats.Read())

            ' A Null or non-numeric `RAnID` makes this cast throw.
            numeroAnimal = CType(tableResultats.Item(0), Integer)

            Me.ListBoxAnimaux.Items.Add(numeroAnimal)

        End While

        ' The reader must be closed before the connection can run another command.
        tableResultats.Close()
        tableResultats = Nothing
        commande = Nothing
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.DialogResult = DialogResult.OK
        ' With no selection, `SelectedItem` is `Nothing`, and `CType` turns that into 0.
        Me.numeroAnimal = CType(Me.ListBoxAnimaux.SelectedItem, Integer)
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' The designer already gives this button `DialogResult.Cancel`; setting it here again has
        ' the same effect.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Public Function getNumeroAnimal() As Integer
        Return Me.numeroAnimal
    End Function
End Class
