Public Class GraphProdLegende

    Private alignement As Short = 1
    Private pointReference As Point
    Private fontLegende As New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
    Private donnees As GraphProdDonnees
    Private couleurs As GraphProdCouleurs

    Private largeurDebutLigne As Integer = 0  ' = variable en cas de type 1 de graphique
    Private largeurColonnes As Integer = 0    ' = variable egalement

    Public Sub New(ByRef donnees As GraphProdDonnees, ByRef couleurs As GraphProdCouleurs, _
            ByVal alignement As Short, ByVal pointReference As Point)
        Me.donnees = donnees
        Me.alignement = alignement
        Me.couleurs = couleurs
        Me.pointReference = pointReference
    End Sub

#Region "determination de la taille"

    Public Sub afficherLegende(ByRef charte As Graphics)
        Dim tailleLigne As Size
        Dim debutLigne As Point
        Dim cadreLegende As Rectangle
        Dim hauteurLigne As Integer        'hauteur commune a toutes les lignes
        Dim aUnDebutLigne As Boolean = False 'true si on a besoin d'un nom en debut de ligne

        tailleLigne = determinerTaille(charte)
        debutLigne = New Point(pointReference.X - tailleLigne.Width / 2, pointReference.Y - tailleLigne.Height)

        Dim pDebutCadre As Point = debutLigne
        Dim tailleCadre As New Size(tailleLigne.Width, tailleLigne.Height - 5)

        'determiner s'il y aura un debut de ligne qui sera different dans chaque ligne, il sera different
        'si on est en lactationnel avec un regroupement par sujet, ou si on est en serie
        If Not (donnees.getLactationnelRegroupement = 0) Or donnees.getSerie = 1 Then
            aUnDebutLigne = True
        End If

        cadreLegende = New Rectangle(pDebutCadre, tailleCadre)


        charte.DrawRectangle(Pens.Black, cadreLegende)

        'determination de l'etiquette de la derniere ligne
        hauteurLigne = fontLegende.Height
        Dim sujetPrecedent As Short = 0

        Dim pDebutLigne As New Point(debutLigne.X + 5, debutLigne.Y + 6)  'point a partir duquel on ecrit une ligne
        If Not (donnees.getLactationnelRegroupement = 0) Or donnees.getSerie = 1 Then pDebutLigne.Offset(0, -hauteurLigne)

        Dim pDebutDroiteLegende As Point
        Dim couleurSerie As GraphProdCouleurSerie
        Dim pMoyenne As Point
        Dim offsetTextLegende As PointF
        Dim simu As SizeF


        Dim serieCouleur As Collections.DictionaryEntry
        Dim emplacementProchaineLigne As Point

        Dim serie As GraphProdSerieDonnees
        Dim etiquetteCouleur As String

        For Each serieCouleur In couleurs.getSeriesTriees
            serie = CType(CType(serieCouleur, Object), Collections.DictionaryEntry).Value

            'determine le nom du debut de ligne s'il est necessaire
            If aUnDebutLigne And Not serie.getSujet.getSujet = sujetPrecedent Then
                sujetPrecedent = serie.getSujet.getSujet
                pDebutLigne.X = debutLigne.X
                pDebutLigne.Offset(0, hauteurLigne)
                Dim debutlli As String
                debutlli = getDebutLigne(serie)
                Dim ptDebutDeLigneLegende As New PointF(pDebutLigne.X, pDebutLigne.Y - fontLegende.Height / 2 + 3)
                charte.DrawString(debutlli, fontLegende, Brushes.Black, ptDebutDeLigneLegende)
                pDebutLigne.Offset(largeurDebutLigne + 5, 0)
            End If

            emplacementProchaineLigne = New Point(pDebutLigne.X, pDebutLigne.Y + 3)
            pDebutDroiteLegende = New Point(pDebutLigne.X + 30, pDebutLigne.Y + 3)
            couleurSerie = couleurs.getCouleurSerie(serie)
            charte.DrawLine(couleurSerie.crayon, emplacementProchaineLigne, pDebutDroiteLegende)

            pMoyenne = New Point(pDebutLigne.X + 12, pDebutLigne.Y)
            couleurSerie.dessinerForme(charte, pMoyenne)

            offsetTextLegende = New PointF(pDebutLigne.X + 35, pDebutLigne.Y - fontLegende.Height / 2 + 3)
            etiquetteCouleur = getEtiquetteCouleur(serie)
            charte.DrawString(etiquetteCouleur, fontLegende, Brushes.Black, offsetTextLegende)
            simu = charte.MeasureString(etiquetteCouleur, fontLegende)

            If aUnDebutLigne Then
                pDebutLigne.Offset(largeurColonnes, 0)
            Else
                pDebutLigne.Offset(30 + simu.Width + 5, 0)
            End If

        Next
    End Sub

    Public Function determinerTaille(ByRef charte As Graphics) As Size
        Dim tailleContenu As Size
        If (donnees.getLactationnelRegroupement = 0 And donnees.getSerie = 2) Then
            tailleContenu = determinerTailleType1(charte)
        Else
            tailleContenu = determinerTailleMultiLignes(charte)
        End If
        Dim tailleLegende As Size = New Size(tailleContenu.Width + 10, tailleContenu.Height + 8)

        determinerTaille = tailleLegende
    End Function

    Private Function determinerTailleType1(ByRef charte As Graphics) As Size
        Dim serie As GraphProdSerieDonnees
        Dim demiCarreLargeurEnPixels As Integer = 0

        For Each serie In donnees.getSerieDonnees
            Dim simu As Single = demiCarreLargeurEnPixels
            Dim textForText As SizeF = charte.MeasureString(getEtiquetteCouleur(serie), fontLegende)
            demiCarreLargeurEnPixels = simu + (textForText.Width + 35)

        Next

        Dim taille As New Size(demiCarreLargeurEnPixels, fontLegende.Height)
        Return taille
    End Function

    Private Function getDebutLigne(ByRef serie As GraphProdSerieDonnees) As String
        If donnees.getLactationnelRegroupement = 0 Then
            getDebutLigne = ""
        Else
            getDebutLigne = serie.getSujet.getNom
        End If
    End Function

    Private Function getEtiquetteCouleur(ByRef serie As GraphProdSerieDonnees) As String
        If donnees.getLactationnelRegroupement = 0 Then
            getEtiquetteCouleur = serie.getSujet.getNom
            If serie.getEstMoyenneTroupeau Then getEtiquetteCouleur &= " (troupeau)"
        ElseIf Not (donnees.getLactationnelRegroupement = 0) And serie.getEstMoyenneTroupeau Then
            getEtiquetteCouleur = "Troupeau"
            If serie.getLactation <> 0 Then getEtiquetteCouleur &= " " & CStr(serie.getLactation)
        Else
            getEtiquetteCouleur = "Lactation " & CStr(serie.getLactation)
            If donnees.getLactationnelRegroupement = 1 And serie.getLactation = 3 Then getEtiquetteCouleur &= "+"
            If serie.getEstMoyenneTroupeau Then getEtiquetteCouleur &= " (troupeau)"
        End If
    End Function

    Private Function determinerTailleMultiLignes(ByRef charte As Graphics) As Size
        Dim serie As GraphProdSerieDonnees
        Dim sujetPrecedent As SujetProduction
        Dim largeurLigne As Integer
        Dim largeurDebut As Integer
        Dim largeurDebutMax As Integer = 0
        Dim largeurColonne As Integer = 0
        Dim dimensionTexteDebut As SizeF
        Dim colonneCourante As Short = 0
        Dim nbColonnes As Short = 0
        Dim nbLignes As Short = 0

        For Each serie In couleurs.getSeriesTriees.Values
            If sujetPrecedent Is Nothing Then       'si il n'y a aucune serie pour l'instant
                sujetPrecedent = serie.getSujet     'on prend le sujet
                nbLignes = 1                        'on passe à la 1e ligne
            ElseIf Not sujetPrecedent.getSujet = serie.getSujet.getSujet Then   'sinon, s'il y a deja une serie lue,
                If colonneCourante > nbColonnes Then nbColonnes = colonneCourante   'si on a lu plus de colonnes que d'habitude on les prend
                colonneCourante = 0
                nbLignes = nbLignes + 1             'on va a la ligne suivante
                sujetPrecedent = serie.getSujet     'on est entré sur un autre sujet, d'on reinitialise le compteur de sujet (anti confusion)
            End If

            dimensionTexteDebut = charte.MeasureString(getDebutLigne(serie), fontLegende)           'on determine la longueur du texte
            largeurDebut = dimensionTexteDebut.Width                                                'on le met dans l'unité PIXEL
            If largeurDebut >= largeurDebutMax Then largeurDebutMax = largeurDebut                  'si la largeur est supérieure à la precedente, on l'enregistre

            dimensionTexteDebut = charte.MeasureString(getEtiquetteCouleur(serie), fontLegende)     'on calcule la longueur du texte
            largeurLigne = dimensionTexteDebut.Width + 35                                           'on ajoute 35 pixels entre le texte et la couleur
            If largeurLigne > largeurColonne Then largeurColonne = largeurLigne                     'les colonnes ont la meme taille, donc on teste la largeur minimale

            colonneCourante = colonneCourante + 1                                                   'on est allé a la colonne suivante
        Next
        If colonneCourante > nbColonnes Then nbColonnes = colonneCourante                           'si il manque une colonne a la fin de la derniere ligne, on l'ajoute

        largeurDebutLigne = largeurDebutMax                                                         'largeur du debut des lignes (unité PIXEL)
        largeurColonnes = largeurColonne                                                            'largeur des colonnes
        Dim taille As New Size(largeurDebutLigne + (largeurColonne * nbColonnes), fontLegende.Height * nbLignes)

        Return taille
    End Function

#End Region

End Class
