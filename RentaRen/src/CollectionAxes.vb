Option Explicit On

Imports System.Collections

''' <summary>
''' Holds Y axes in a `Hashtable` keyed by each axis's subject. Subjects are sent to the axis
''' whose subject can combine with theirs, so compatible subjects share one axis.
''' `peutAfficherSujet` should be checked before `ajouterSujet`, which expects a matching axis
''' to exist.
''' </summary>
Public Class CollectionAxes
    Inherits Hashtable

    Public Sub New()
        MyBase.New()
    End Sub

    Overloads Sub Add(ByVal axe As AxeY)
        ' A second axis with the same subject key makes `Hashtable.Add` throw
        ' `ArgumentException`.
        MyBase.Add(axe.getSujet, axe)
    End Sub

    Function contains(ByVal axe As AxeY) As Boolean
        Return MyBase.Contains(axe.getSujet)
    End Function

    Public Function peutAfficherSujet(ByVal sujet As SujetProduction) As Boolean
        Dim peutAfficher As Boolean = True

        If Me.axeRepresenteSujet(sujet) Is Nothing Then
            peutAfficher = False
        End If

        Return peutAfficher
    End Function

    Public Function axeRepresenteSujet(ByVal sujet As SujetProduction) As AxeY
        Dim axeTrouve As AxeY
        Dim axe As AxeY
        ' The loop does not stop at the first match. If several axes fit, the last one visited
        ' wins, and `Hashtable` iteration order is not defined. The result is `Nothing` when
        ' no axis fits.
        For Each axe In Me.Values
            If axe.getSujet.peutCombiner(sujet.getSujet) Then
                axeTrouve = axe
            End If
        Next
        Return axeTrouve
    End Function

    Public Sub ajouterSujet(ByVal sujet As SujetProduction)
        Dim axePourSujet As AxeY = Me.axeRepresenteSujet(sujet)
        ' With no matching axis, `axePourSujet` is `Nothing` and this call raises
        ' `NullReferenceException`.
        axePourSujet.ajouterSujet(sujet)
    End Sub

    Public Sub resetSujets()
        Dim axe As AxeY
        For Each axe In Me.Values
            ' Clears only the subjects held by each axis; the axes themselves stay in the
            ' table.
            axe.resetSujets()
        Next
    End Sub

End Class
