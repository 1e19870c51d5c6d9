''' <summary>
''' User control that holds the chart options, builds the chart through GenerateurSQL_Production
''' and GraphProdCharte, and paints it in PictureBoxGraphique. It draws an error message instead
''' whenever no chart exists or numeroErreur is nonzero.
''' </summary>
Public Class DSAGraphProd
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised by every setter that changes what data is charted (subjects, period, lactation,
    ''' animal) and after a chart file replaces the chart.
    ''' </summary>
    Public Event OptionsModifiees()
    ''' <summary>
    ''' Raised only by the NumeroAnimal setter, right after OptionsModifiees.
    ''' </summary>
    Public Event OptionNumeroAnimalModifie()
    ''' <summary>
    ''' Raised by the display wrappers stored in parametres and after openCharteXML replaces
    ''' parametres.
    ''' </summary>
    Public Event OptionsAffichageModifiees()

#Region "Propriétés et declarations"
    ''' <summary>
    ''' Declared WithEvents so redessiner receives its optionsAffichagesModifiees event; when
    ''' openCharteXML assigns a new instance, the WithEvents field moves that handler to the new
    ''' object.
    ''' </summary>
    Private WithEvents parametres As ParametresPersonnalises = New ParametresPersonnalises

    ' Sauvegarder des données pour la génération de la charte
    Private donnees As GraphProdDonnees
    ''' <summary>
    ''' Nothing whenever no chart can be shown; paint, resize, print and setTitres test it
    ''' first, while getTitre, getSousTitre and getNomProducteur use it directly.
    ''' </summary>
    Private charte As GraphProdCharte
    ''' <summary>
    ''' Message drawn by paintMessageErreur; written by verifierParametres,
    ''' afficherMessageErreur and the paint and resize error handlers.
    ''' </summary>
    Private erreurValidation As String
    ''' <summary>
    ''' 0 lets PaintCharte draw the chart. Other values are -1 (message shown or too many
    ''' subjects), -2 (no subject), 3 (paint or resize failure) and 4 (animal without production
    ''' data); any nonzero value sends painting to the error message.
    ''' </summary>
    Private numeroErreur As Integer = 0

    ' Propriétés publiques
    Private connexionBD As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' The password is read only when connecterParChemin runs, which happens each time
    ''' CheminDSA is assigned.
    ''' </summary>
    Private cheminFichierAccess As String
    Private motPasse As String
    Private serieCharte As Integer = 2
    ''' <summary>
    ''' 1 is lactation-based and 2 monthly, as the Categorie setter's message states; it starts
    ''' at 1.
    ''' </summary>
    Private categorieCharte As Integer = 1
    Private sujetLaitCharte As Boolean
    Private sujetGrasCharte As Boolean
    Private sujetProteinesCharte As Boolean
    Private sujetCCSCharte As Boolean
    Private sujetL2SCharte As Boolean
    Private sujetUreeCharte As Boolean
    Private sujetMatureCharte As Boolean
    ''' <summary>
    ''' 0 is all lactations, 1 three lactations, and 2 the lactation in choixLactationCharte, as
    ''' the setter's message states.
    ''' </summary>
    Private regroupementLactationnelCharte As Short
    Private choixLactationCharte As Integer
    ''' <summary>
    ''' ChoixLactation by name: Naturel (0) picks no particular lactation and is the value a new
    ''' chart starts with; only grouping 2 reads the choice, which choisirDerniereLactationAnimal
    ''' or the panel then sets to a real lactation.
    ''' </summary>
    Public Enum typeChoixLactation
        Naturel = 0
    End Enum
    ''' <summary>
    ''' Days back from today covered by the chart, recomputed by the Periode setter. The initial
    ''' 183 stands for the default "6 mois" because the setter is not run at construction.
    ''' </summary>
    Protected Friend NombreJours As Integer = 183
    Private PeriodeCharte As String = "6 mois"
    Private numeroAnimalCharte As Integer
    Private afficherMoyenneTroupeauCharte As Boolean
#End Region

#Region "Gestion de la connexion DSA"
    ''' <summary>
    ''' Opens a Jet 4.0 connection on the Access file. An empty path leaves ConnexionDSA as it
    ''' is, and an Open failure propagates to whoever assigned CheminDSA.
    ''' </summary>
    Private Sub connecterParChemin()
        If cheminFichierAccess <> "" Then
            Dim chaineConnexion As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & cheminFichierAccess & ";User ID=Admin;Password=;"
            ' The base string already ends with "Password=;", so the database password option
            ' is appended directly. MotDePasse must be set before CheminDSA to take effect.
            If motPasse <> "" Then
                chaineConnexion &= "Jet OLEDB:Database Password=" & motPasse
            End If
            Me.ConnexionDSA = New System.Data.OleDb.OleDbConnection(chaineConnexion)
            Me.ConnexionDSA.Open()
        End If
    End Sub

    ''' <summary>
    ''' Assigning directly neither closes the previous connection nor opens the new one;
    ''' identifierLactationsAnimal uses whatever is stored here.
    ''' </summary>
    Public Property ConnexionDSA() As System.Data.OleDb.OleDbConnection
        Get
            Return connexionBD
        End Get
        Set(ByVal Value As System.Data.OleDb.OleDbConnection)
            connexionBD = Value
        End Set
    End Property
    Public Property CheminDSA() As String
        Get
            Return cheminFichierAccess
        End Get
        Set(ByVal Value As String)
            cheminFichierAccess = Value
            ' Every assignment reconnects, even with the same path. An existing connection is
            ' closed and dropped first, so an empty path leaves the control with no connection
            ' at all.
            If connexionBD Is Nothing Then
                connecterParChemin()
            Else
                connexionBD.Close()
                connexionBD = Nothing
                connecterParChemin()
            End If
        End Set
    End Property
    Public Property MotDePasse() As String
        Get
            Return motPasse
        End Get
        Set(ByVal Value As String)
            ' Only stored. Assigning it after CheminDSA changes nothing until the path is
            ' assigned again.
            motPasse = Value
        End Set
    End Property
#End Region

#Region "Gestion des options de la charte"
    Public Property Serie() As Integer
        Get
            Return serieCharte
        End Get
        Set(ByVal Value As Integer)
            ' Stored without a range check, unlike Categorie. As with every option setter,
            ' this only raises OptionsModifiees and regenerates nothing itself.
            serieCharte = Value
            RaiseEvent OptionsModifiees()
        End Set
    End Property
    Public Property Categorie() As Integer
        Get
            Return categorieCharte
        End Get
        Set(ByVal Value As Integer)
            ' An invalid value throws before the field changes and before OptionsModifiees is
            ' raised.
            If (Value = 1 Or Value = 2) Then
                categorieCharte = Value
            Else
                Throw New Exception("Une catégorie doit absolument être 1 (lactationnel) ou 2 (mensuel)")
            End If
            RaiseEvent OptionsModifiees()
        End Set
    End Property
    Public Property SujetLait() As Boolean
        Get
            Return sujetLaitCharte
        End Get
        Set(ByVal Value As Boolean)
            sujetLaitCharte = Value
            RaiseEvent OptionsModifiees()
        End Set
    End Property
    Public Property SujetGras() As Boolean
        Get
            Return sujetGrasCharte
        End Get
        Set(ByVal Value As Boolean)
            sujetGrasCharte = Value
            RaiseEvent OptionsModifiees()
        End Set
    End Property
    Public Property SujetProteines() As Boolean
        Get
            Return sujetProteinesCharte
        End Get
        Set(ByVal Value As Boolean)
            sujetProteinesCharte = Value
            RaiseEvent OptionsModifiees()
        End Set
    End Property
    Public Property SujetCCS() As Boolean
        Get
            Return sujetCCSCharte
        End Get
        Set(ByVal Value As Boolean)
            sujetCCSCharte = Value
            RaiseEvent OptionsModifiees()
        End Set
    End Property
    Public Property SujetL2S() As Boolean
        Get
            Return sujetL2SCharte
        End Get
        Set(ByVal Value As Boolean)
            sujetL2SCharte = Value
            RaiseEvent OptionsModifiees()
        End Set
    End Property
    Public Property SujetUree() As Boolean
        Get
            Return sujetUreeCharte
        End Get
        Set(ByVal Value As Boolean)
            sujetUreeCharte = Value
            RaiseEvent OptionsModifiees()
        End Set
    End Property
    Public Property SujetMature() As Boolean
        Get
            Return sujetMatureCharte
        End Get
        Set(ByVal Value As Boolean)
            sujetMatureCharte = Value
            RaiseEvent OptionsModifiees()
        End Set
    End Property
    Public Property RegroupementLactationnel() As Short
        Get
            Return regroupementLactationnelCharte
        End Get
        Set(ByVal Value As Short)
            ' Same rule as Categorie: only 0, 1 or 2 are stored, and anything else throws
            ' without raising the event.
            If (Value = 0 Or Value = 1 Or Value = 2) Then
                regroupementLactationnelCharte = Value
            Else
                Throw New Exception("Le regroupement lactationnel peut seulement être 0 (tous), 1 (3 lactations) ou 2 (choisir la lactation)")
            End If
            RaiseEvent OptionsModifiees()
        End Set
    End Property
    Public Property ChoixLactation() As Integer
        Get
            Return choixLactationCharte
        End Get
        Set(ByVal Value As Integer)
            ' Used with regroupement 2; choisirDerniereLactationAnimal fills it from the
            ' database.
            choixLactationCharte = Value
            RaiseEvent OptionsModifiees()
        End Set
    End Property
    Public Property Periode() As String
        Get
            Return PeriodeCharte
        End Get
        Set(ByVal Value As String)
            ' The text is stored before parsing. A value without a recognised unit still
            ' replaces PeriodeCharte while NombreJours keeps its old value.
            PeriodeCharte = Value
            ' Determiner le nombre de jours avant aujourd'hui.
            Dim nombreAnneesObj, nombreMoisObj As Object
            Dim differenceDates As System.TimeSpan
            ' Units are tested in the order jour, mois, an. Val reads the leading number and
            ' stops at the first non-numeric character, so "3 jours" gives 3 and text without
            ' a leading number gives 0.
            If PeriodeCharte.IndexOf("jour") > -1 Then
                NombreJours = Val(PeriodeCharte.Substring(0, PeriodeCharte.IndexOf("jour")))
            ElseIf PeriodeCharte.IndexOf("mois") > -1 Then
                ' Months become calendar days counted back from today, so the count follows
                ' month lengths. For example, "6 mois" gives between 181 and 184 days
                ' depending on today's date.
                nombreMoisObj = Val(PeriodeCharte.Substring(0, PeriodeCharte.IndexOf("mois")))
                differenceDates = Today.Subtract(Today.AddMonths(-nombreMoisObj))
                NombreJours = differenceDates.Days
            ElseIf PeriodeCharte.IndexOf("an") > -1 Then
                nombreAnneesObj = Val(PeriodeCharte.Substring(0, PeriodeCharte.IndexOf("an")))
                ' A year counts 365 or 366 days depending on whether a 29 February falls in
                ' the range. "1 an" reaches this branch because it contains neither "jour" nor
                ' "mois".
                differenceDates = Today.Subtract(Today.AddYears(-nombreAnneesObj))
                NombreJours = differenceDates.Days
            Else
                ' PeriodeCharte has already been updated when this throws, and
                ' OptionsModifiees is not raised.
                Throw New Exception("Il faut spécifier si la période est en jours, mois ou années")
            End If
            RaiseEvent OptionsModifiees()
        End Set
    End Property
    Public Property NumeroAnimal() As Integer
        Get
            Return numeroAnimalCharte
        End Get
        Set(ByVal Value As Integer)
            ' Only stores the number. The lactation choice is not touched here;
            ' choisirDerniereLactationAnimal derives it from this number.
            numeroAnimalCharte = Value
            RaiseEvent OptionsModifiees()
            RaiseEvent OptionNumeroAnimalModifie()
        End Set
    End Property
    Public Property AfficherMoyenneTroupeau() As Boolean
        Get
            Return afficherMoyenneTroupeauCharte
        End Get
        Set(ByVal Value As Boolean)
            afficherMoyenneTroupeauCharte = Value
            RaiseEvent OptionsModifiees()
        End Set
    End Property
#End Region

#Region "Gestion des paramètres personnalisés"
    ''' <summary>
    ''' Returns the instance itself, the same object the chart is built with, not a copy.
    ''' </summary>
    Public Function getParametres() As ParametresPersonnalises
        Return Me.parametres
    End Function

    ''' <summary>
    ''' The display wrappers below store into parametres and raise OptionsAffichageModifiees
    ''' rather than OptionsModifiees.
    ''' </summary>
    Public Property afficherTitres() As Boolean
        Get
            Return Me.parametres.getAfficherTitres
        End Get
        Set(ByVal value As Boolean)
            Me.parametres.setAfficherTitres(value)
            RaiseEvent OptionsAffichageModifiees()
        End Set
    End Property

    Public Property afficherLegende() As Boolean
        Get
            Return Me.parametres.getAfficherLegende
        End Get
        Set(ByVal value As Boolean)
            Me.parametres.setAfficherLegende(value)
            RaiseEvent OptionsAffichageModifiees()
        End Set
    End Property

    Public Property afficherGrilleX() As Boolean
        Get
            Return Me.parametres.getAfficherGrilleX
        End Get
        Set(ByVal value As Boolean)
            Me.parametres.setAfficherGrilleX(value)
            RaiseEvent OptionsAffichageModifiees()
        End Set
    End Property

    Public Property afficherGrilleY1() As Boolean
        Get
            Return Me.parametres.getAfficherGrilleY1
        End Get
        Set(ByVal value As Boolean)
            Me.parametres.setAfficherGrilleY1(value)
            RaiseEvent OptionsAffichageModifiees()
        End Set
    End Property

    Public Property afficherGrilleY2() As Boolean
        Get
            Return Me.parametres.getAfficherGrilleY2
        End Get
        Set(ByVal value As Boolean)
            Me.parametres.setAfficherGrilleY2(value)
            RaiseEvent OptionsAffichageModifiees()
        End Set
    End Property

    Public Property barrerTailleRelative() As Boolean
        Get
            Return Me.parametres.barrerTailleRelative
        End Get
        Set(ByVal Value As Boolean)
            ' Unlike the other wrappers, it raises no event.
            Me.parametres.barrerTailleRelative = Value
        End Set
    End Property
#End Region

#Region "Initialisation"
    ' Constructeur
    Public Sub New()
        MyBase.New()

        ' Interface et données
        Call Me.InitializeComponent()

        RaiseEvent OptionsModifiees()
        RaiseEvent OptionsAffichageModifiees()
    End Sub

    ' Récupérer les paramètres par défaut à l'ouverture
    Private Sub DSAGraphProd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On failure, erreurValidation and numeroErreur are already set and charte is still
        ' Nothing, so the first paint draws that message without going through genererCharte.
        If verifierParametres() Then
            genererCharte()
        End If
    End Sub

#End Region

#Region "Gestion des points d'information (événement MouseDown)"     ' Traiter si c'est le clic droit
    Private Sub PictureBoxGraphique_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxGraphique.MouseLeave
        ' Hides the point details as soon as the pointer leaves the chart.
        ToolTipInfoPoint.SetToolTip(Me.PictureBoxGraphique, Nothing)
    End Sub
    Public Sub GraphiqueMouseDown(ByVal sender As Object, ByVal mea As System.Windows.Forms.MouseEventArgs) _
    Handles PictureBoxGraphique.MouseDown
        ' Only a right-click on an existing chart asks for details at the click point; any
        ' other click, or no details found, clears the tooltip.
        If mea.Button = Windows.Forms.MouseButtons.Right And charte IsNot Nothing Then ' Voir s'il y aurait un point à regarder
            Dim text As String = charte.getPopup(New Point(mea.X, mea.Y))
            If text IsNot Nothing Then
                ' Only multi-line text is shown. Text without a line break, or starting with
                ' one, clears the tooltip.
                If text.IndexOf(vbCrLf) > 0 Then
                    ' 30000 ms keeps details visible for 30 s instead of the 5000 ms set in
                    ' the designer; the value is never set back.
                    ToolTipInfoPoint.AutoPopDelay = 30000
                    ToolTipInfoPoint.SetToolTip(Me.PictureBoxGraphique, text)
                Else
                    ToolTipInfoPoint.SetToolTip(Me.PictureBoxGraphique, Nothing)
                End If
            Else
                ToolTipInfoPoint.SetToolTip(Me.PictureBoxGraphique, Nothing)
            End If
        Else
            ToolTipInfoPoint.SetToolTip(Me.PictureBoxGraphique, Nothing)
        End If
    End Sub
#End Region

#Region "Afficher et redessiner le graphique"
    ''' <summary>
    ''' Draws onto any Graphics, for example a printer or image surface. regenerer forces a new
    ''' query; if no chart results, the error state is reset and an exception is thrown to the
    ''' caller.
    ''' </summary>
    Private Sub afficher(ByRef destination As System.Drawing.Graphics, ByVal zone As System.Drawing.Rectangle, ByVal regenerer As Boolean)
        If charte Is Nothing Or regenerer Then
            genererCharte()
        End If
        If charte IsNot Nothing Then
            charte.afficher(destination, zone)
        Else
            ' nettoyer puts numeroErreur back to 0 and clears the message left by
            ' genererCharte before throwing.
            Call Me.nettoyer()
            Throw New Exception("La charte n'a pas pu être générée." & vbCrLf & "Il n'y a peut-être pas de données pour les paramètres choisis.")
        End If
    End Sub
    Public Sub afficher(ByRef destination As System.Drawing.Graphics, ByVal zone As System.Drawing.Rectangle)
        ' The public entry always regenerates, so callers draw a chart built from the current
        ' options.
        Call afficher(destination, zone, True)
    End Sub
    ''' <summary>
    ''' Without a destination the chart is shown in its own PictureBoxGraphique: genererCharte
    ''' rebuilds it from the current options and repaints it, or the error message.
    ''' </summary>
    Public Sub afficher()
        Call genererCharte()
    End Sub
    Public Sub redessiner() Handles parametres.optionsAffichagesModifiees
        ' Also handles the display-change event of parametres. The chart's popup data is
        ' invalidated, then Invalidate queues a Paint handled by PaintCharte.
        If Not (charte Is Nothing) Then charte.invaliderPopup()
        Me.PictureBoxGraphique.Invalidate()
    End Sub
#End Region

#Region "Dessiner la charte et gestion des erreurs"

    Private Sub PaintCharte(ByVal sender As Object, ByVal pe As System.Windows.Forms.PaintEventArgs) Handles PictureBoxGraphique.Paint
        Try
            ' Not binds only to the Is test, so this reads as "a chart exists and no error is
            ' pending".
            If Not charte Is Nothing And Me.numeroErreur = 0 Then
                charte.afficher(sender, pe)
            Else
                Call paintMessageErreur(sender, pe)
            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine(ex)
            ' Setting 3 before redessiner makes the queued repaint take the message branch
            ' instead of failing again. It stays 3 until nettoyer or a successful
            ' verifierParametres resets it.
            Me.numeroErreur = 3
            Me.erreurValidation = "Une erreur est survenue pendant l'affichage." & vbCrLf & _
            "Les données ne semblent pas en cause." & vbCrLf & _
            "La combinaison de paramètres n'est pas supportée." & vbCrLf & _
            "Veuillez réessayer avec d'autres options."
            Call Me.redessiner()
        End Try
    End Sub


    Public Sub ResizeCharte(ByVal sender As Object, ByVal pe As System.EventArgs) Handles PictureBoxGraphique.Resize
        Try
            ' Same test as PaintCharte; a chart that fails to resize switches the control to
            ' the message in the same way.
            If Not charte Is Nothing And Me.numeroErreur = 0 Then
                charte.redimensionner(sender, pe)
            Else
                Call resizeMessageErreur(sender, pe)
            End If
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine(ex)
            Me.numeroErreur = 3
            Me.erreurValidation = "Une erreur est survenue pendant l'affichage." & vbCrLf & _
            "Les données ne semblent pas en cause." & vbCrLf & _
            "La combinaison de paramètres n'est pas supportée." & vbCrLf & _
            "Veuillez réessayer avec d'autres options."
            ' Here the repaint goes through resizeMessageErreur, which calls redessiner.
            Call resizeMessageErreur(sender, pe)
        End Try
    End Sub

    Public Sub afficherMessageErreur(ByVal message As String)
        ' Dropping chart and data makes every later paint show the message.
        charte = Nothing
        donnees = Nothing
        erreurValidation = message
        ' A code already set, such as 4 from choisirDerniereLactationAnimal, is kept; only 0
        ' becomes -1.
        If numeroErreur = 0 Then
            numeroErreur = -1
        End If
        Call redessiner()
    End Sub
    Private Sub paintMessageErreur(ByVal sender As Object, ByVal pe As System.Windows.Forms.PaintEventArgs)
        Dim affichageErreur As System.Windows.Forms.PictureBox = CType(sender, System.Windows.Forms.PictureBox)
        Dim affichageGraphiques As System.Drawing.Graphics = pe.Graphics
        ' Drawing uses the logical size from getTailleRelative, scaled to the picture box.
        ' With a logical 800 x 600 and a 400 x 300 box, both factors are 0.5 and the logical
        ' centre (400, 300) lands on pixel (200, 150).
        affichageGraphiques.ScaleTransform(affichageErreur.Width / (Me.parametres.getTailleRelative.Width), _
            affichageErreur.Height / (Me.parametres.getTailleRelative.Height))
        affichageGraphiques.Clear(Color.White)

        Dim texte As String = "Erreur : le graphique ne peut être affiché."
        Dim milieu As New System.Drawing.Point(Me.parametres.getTailleRelative.Width / 2, Me.parametres.getTailleRelative.Height / 2)
        Dim tailleTitre As New System.Drawing.Font("Verdana", 18, FontStyle.Bold)
        Dim tailleSous As New System.Drawing.Font("Verdana", 14)
        ' The title is centred horizontally one font height above the middle; the message is
        ' centred starting at the middle, just below it.
        Dim debut As System.Drawing.PointF = _
            New PointF(milieu.X - (affichageGraphiques.MeasureString(texte, tailleTitre)).Width / 2, _
                        milieu.Y - tailleTitre.Height)
        affichageGraphiques.DrawString(texte, tailleTitre, Brushes.Black, debut)
        debut = New PointF(milieu.X - (affichageGraphiques.MeasureString(erreurValidation, tailleSous)).Width / 2, _
                                            milieu.Y)
        affichageGraphiques.DrawString(erreurValidation, tailleSous, Brushes.Black, debut)
        tailleTitre.Dispose()
        tailleSous.Dispose()
    End Sub
    Private Sub resizeMessageErreur(ByVal sender As Object, ByVal pe As System.EventArgs)
        Dim affichageErreur As System.Windows.Forms.PictureBox = CType(sender, System.Windows.Forms.PictureBox)
        ' Only a repaint is needed, since paintMessageErreur rescales to the current box size
        ' on every paint.
        Call redessiner()
    End Sub
#End Region

#Region "Génération des données et charte"
    ''' <summary>
    ''' Validates the options, queries through GenerateurSQL_Production, then builds the chart
    ''' in initialiserCharte. Each failure ends in afficherMessageErreur, so the control shows a
    ''' message rather than an outdated chart.
    ''' </summary>
    Public Sub genererCharte()
        Try
            If verifierParametres() Then
                Try
                    Dim generateur As GenerateurSQL_Production = New GenerateurSQL_Production(Me)
                    Dim donneesGenerees As GraphProdDonnees = generateur.genererDonnees()
                    Try
                        initialiserCharte(donneesGenerees)
                    Catch ex As Exception
                        System.Diagnostics.Debug.WriteLine(ex.Message)
                        nettoyer()
                        afficherMessageErreur("Peut-être qu'il n'y a pas de données pour les " & vbCrLf _
                                            & "options que vous avez choisies. Veuillez réessayer.")
                    End Try
                Catch ex As Exception
                    System.Diagnostics.Debug.WriteLine(ex.Message)
                    afficherMessageErreur("Peut-être qu'il n'y a pas de données pour les " & vbCrLf _
                                        & "options que vous avez choisies. Veuillez réessayer.")
                End Try
            Else
                ' For -2 the chart and data are kept and no repaint is requested. Because
                ' numeroErreur is nonzero, the next paint still draws erreurValidation.
                If numeroErreur <> -2 Then
                    afficherMessageErreur(erreurValidation)
                End If
            End If
        Catch ex As System.NullReferenceException
            System.Diagnostics.Debug.WriteLine(ex)
            afficherMessageErreur("Une erreur interne est survenue.")
        End Try
    End Sub
    Private Sub nettoyer()
        ' Resets the error state and drops chart and data; callers assign new ones afterwards.
        numeroErreur = 0
        erreurValidation = ""
        donnees = Nothing
        If charte IsNot Nothing Then charte = Nothing
    End Sub

    Private Sub initialiserCharte(ByRef donnees As GraphProdDonnees)
        If Not donnees Is Nothing Then
            Try
                ' The chart is built before nettoyer runs, so the previous chart is cleared
                ' only once a new one exists. The ByRef parameter shadows the field, hence
                ' Me.donnees below.
                Dim charteCreee As GraphProdCharte = New GraphProdCharte(donnees, Me.parametres)
                Call nettoyer()
                Me.donnees = donnees
                Me.charte = charteCreee

                Call redessiner()
            Catch ex As Exception
                afficherMessageErreur("Peut-être qu'il n'y a pas de données pour les " & vbCrLf _
                                    & "options que vous avez choisies. " & vbCrLf _
                                    & "Veuillez réessayer.")
            End Try
        Else
            afficherMessageErreur("Aucune données n'ont été générées à partir des options choisies. " & vbCrLf _
                                & "Veuillez réessayer.")
        End If
    End Sub

    ''' <summary>
    ''' Returns the distinct lactation numbers of NumeroAnimal in ascending order. The
    ''' collection is empty when there is no connection, when the animal has no rows, or when
    ''' the query fails.
    ''' </summary>
    Public Function identifierLactationsAnimal() As Collection
        Dim lactationsAnimal As Collection = New Collection
        If Not Me.ConnexionDSA Is Nothing Then
            Dim requete As Object = "SELECT DISTINCT LACT FROM GraphProdDonnees WHERE ranid = " & Me.NumeroAnimal & " ORDER BY LACT"
            Try
                Dim lectureDonnees As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand(requete, Me.ConnexionDSA)
                Dim lectureDetailAnimal As System.Data.OleDb.OleDbDataReader = lectureDonnees.ExecuteReader
                Dim lactationAnimal As Integer
                Try
                    ' Lire les donnees LACT
                    While lectureDetailAnimal.Read
                        ' Trim yields a String, which is converted to Integer on assignment.
                        lactationAnimal = Trim(lectureDetailAnimal.Item("LACT"))
                        lactationsAnimal.Add(lactationAnimal)
                    End While
                Catch ex As Exception
                    ' A read failure is only logged; lactations read before it are still
                    ' returned.
                    System.Diagnostics.Debug.WriteLine(ex.Message)
                Finally
                    ' Fermer le lecteur de donnees
                    lectureDetailAnimal.Close()
                End Try
            Catch ex As Exception
                ' A failure to build or run the query clears the chart, shows this message and
                ' returns the empty collection.
                afficherMessageErreur("Impossible d'identifier les lactations de l'animal " & Me.NumeroAnimal & _
                                      vbCrLf & "Cet animal n'a peut-être aucunes informations de production.")
            End Try
        End If
        Return lactationsAnimal
    End Function

    Public Sub choisirDerniereLactationAnimal()
        Dim lactationsAnimal As Collection = identifierLactationsAnimal()
        If lactationsAnimal.Count > 0 Then
            ' Collection is 1-based and the query sorts ascending, so Item(Count) is the
            ' highest lactation: lactations 1, 2 and 4 give 4. Each of the two setters raises
            ' OptionsModifiees.
            Me.ChoixLactation = lactationsAnimal.Item(lactationsAnimal.Count)
            Me.RegroupementLactationnel = 2
        Else
            ' Code 4 is set first so afficherMessageErreur keeps it instead of writing -1.
            Me.numeroErreur = 4
            Me.afficherMessageErreur("Il n'y a aucunes données de production pour cet animal.")
        End If
    End Sub

#End Region

#Region "Validation des parametres avant la generation de la charte"
    ''' <summary>
    ''' Places each selected subject, in the order SujetLait to SujetMature, on axis Y1 or Y2.
    ''' sujetTropDeSujets holds the first subject of Y1 and sujetInterm the first of Y2. The
    ''' result is False when a subject fits neither axis.
    ''' </summary>
    Private Function verifierParametres() As Boolean

        ' Detecter s'il y a au moins deux sujets
        Dim verifier As Boolean = True
        Dim sujetTropDeSujets As SujetProduction
        Dim sujetInterm As SujetProduction
        If Me.SujetLait Then
            ' And does not short-circuit, so verifierSujet runs for every selected subject
            ' even after a failure. For example, if the second subject cannot combine with the
            ' first and the third combines with neither, the first takes Y1, the second Y2,
            ' and the third makes the result False.
            verifier = verifier And verifierSujet(sujetTropDeSujets, sujetInterm, (New SujetProduction(SujetProduction.enumSujetsProduction.L)))
        End If
        If Me.SujetGras Then
            verifier = verifier And verifierSujet(sujetTropDeSujets, sujetInterm, (New SujetProduction(SujetProduction.enumSujetsProduction.G)))
        End If
        If Me.SujetProteines Then
            verifier = verifier And verifierSujet(sujetTropDeSujets, sujetInterm, (New SujetProduction(SujetProduction.enumSujetsProduction.P)))
        End If
        If Me.SujetCCS Then
            verifier = verifier And verifierSujet(sujetTropDeSujets, sujetInterm, (New SujetProduction(SujetProduction.enumSujetsProduction.C)))
        End If
        If Me.SujetL2S Then
            verifier = verifier And verifierSujet(sujetTropDeSujets, sujetInterm, (New SujetProduction(SujetProduction.enumSujetsProduction.L2S)))
        End If
        If Me.SujetUree Then
            verifier = verifier And verifierSujet(sujetTropDeSujets, sujetInterm, (New SujetProduction(SujetProduction.enumSujetsProduction.Q)))
        End If
        If Me.SujetMature Then
            verifier = verifier And verifierSujet(sujetTropDeSujets, sujetInterm, (New SujetProduction(SujetProduction.enumSujetsProduction.M)))
        End If

        ' Erreur selon s'il y a trop de sujets ou s'il n'y a aucun sujets
        If verifier = False Or sujetTropDeSujets Is Nothing Then
            If Not sujetTropDeSujets Is Nothing Then
                ' -1 is also the code afficherMessageErreur would set, so genererCharte
                ' displays this message through its normal path.
                Me.erreurValidation = "Il y a trop de sujets sélectionnés en même temps." & vbCrLf & _
                    "Veuillez en enlever."
                Me.numeroErreur = -1
            Else
                verifier = False
                Me.erreurValidation = "Veuillez sélectionner un sujet."
                Me.numeroErreur = -2
            End If
        End If

        ' Tout réglé
        If verifier = True Then
            ' Success also clears earlier codes such as 3 or 4, so PaintCharte can draw the
            ' chart again.
            Me.erreurValidation = ""
            Me.numeroErreur = 0
        End If

        Return verifier
    End Function
    ' Déterminer si le sujet est combinable sujet1 OU sujet2
    Private Function verifierSujet(ByRef sujetY1 As SujetProduction, ByRef sujetY2 As SujetProduction, ByRef sujetActuel As SujetProduction) As Object
        Dim verifier As Boolean = True

        ' Essayer le sujet dans l'axe Y1
        If sujetY1 Is Nothing Then
            sujetY1 = sujetActuel
        ElseIf Not sujetY1.peutCombiner(sujetActuel.getSujet) Then
            ' Essayer dans l'axe Y2
            If sujetY2 Is Nothing Then
                sujetY2 = sujetActuel
            ElseIf Not sujetY2.peutCombiner(sujetActuel.getSujet) Then
                ' Mettre en erreur
                verifier = False
            End If
        End If

        Return verifier
    End Function
#End Region

#Region "Exportation de la charte : XML et ToClipboard ou Print"
    Public Sub sauvegarderXML(ByRef [out] As System.IO.StreamWriter)
        ' Writes a DSACharte root holding the chart's XML followed by the parameters. Any
        ' failure, including a missing chart, ends in a message box rather than an exception.
        Try
            Dim xdocument As System.Xml.XmlDocument = New System.Xml.XmlDocument

            ' Enregistrer le XML
            Dim elementCharte As System.Xml.XmlElement = xdocument.CreateElement("DSACharte")
            xdocument.AppendChild(elementCharte)
            Me.charte.genererXML(xdocument, elementCharte)

            ' Autre information
            Me.parametres.genererXML(xdocument, elementCharte)

            ' Sauvegarder le document dans un fichier
            xdocument.Save([out])
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine(ex)
            MsgBox("Une erreur de sauvegarde est survenue. Le fichier n'a" & vbCrLf & "pas pu être sauverdé en format .dsg.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation)
        End Try
    End Sub
    Public Sub openCharteXML(ByRef fichier As String)
        ' Reads Parametres and Charte elements anywhere under the root and rebuilds both
        ' objects from them.
        Try
            ' Ouvrir le fichier XML
            Dim sr As System.IO.StreamReader = System.IO.File.OpenText(fichier)
            Dim xdocument As New System.Xml.XmlDocument
            ' With no resolver, loading fetches no external resource named in the file.
            xdocument.XmlResolver = Nothing
            Try
                xdocument.Load(sr)
            Finally
                sr.Close()
            End Try

            ' Trouver les paramètres et reconstruire l'objet paramètres
            Dim paramXML As System.Xml.XmlNodeList = xdocument.DocumentElement.GetElementsByTagName("Parametres")
            ' Exactly one Parametres element is expected; none or several fall back to default
            ' parameters.
            If paramXML.Count = 1 Then
                Me.parametres = New ParametresPersonnalises(paramXML.Item(0))
            Else
                Me.parametres = New ParametresPersonnalises
            End If
            RaiseEvent OptionsAffichageModifiees()

            ' Trouver la charte et la récréer
            Dim chartesXML As System.Xml.XmlNodeList = xdocument.DocumentElement.GetElementsByTagName("Charte")
            ' Without exactly one Charte element, the current chart and data stay unchanged.
            If chartesXML.Count = 1 Then
                Call nettoyer()
                Me.charte = New GraphProdCharte(chartesXML.Item(0), Me.parametres)

                ' Reconstruire la base de données
                Me.donnees = charte.getDonnees

                ' The chart options stored in this control are not updated from the file; only
                ' the event is raised.
                RaiseEvent OptionsModifiees()
            End If
            Call redessiner()
        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine(ex)
            Call afficherMessageErreur("Erreur lors de l'ouverture du fichier de graphique.")
        End Try
    End Sub

    Private Sub SaveFileCharte_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileCharte.FileOk
        Dim fichier As String = Me.SaveFileCharte.FileName
        ' The type comes from the last three characters, compared without case: "Bilan.JPG"
        ' gives "jpg", while a name ending in ".jpeg" gives "peg" and throws.
        Dim extension As String = fichier.Substring(fichier.Length - 3)
        If extension.ToLower = "gif" Then
            ExportCharte.saveAsImage(Me, charte, fichier, System.Drawing.Imaging.ImageFormat.Gif)
        ElseIf extension.ToLower = "jpg" Then
            ExportCharte.saveAsImage(Me, charte, fichier, System.Drawing.Imaging.ImageFormat.Jpeg)
        ElseIf extension.ToLower = "dsg" Then
            ExportCharte.sauvegarderXML(fichier, Me)
        ElseIf extension.ToLower = "csv" Then
            ' CSV writes the stored data, and the image formats use the chart; dsg goes
            ' through ExportCharte with the whole control.
            ExportCharte.sauvegarderCSV(fichier, donnees)
        Else
            ' Thrown from inside the dialog's FileOk event.
            Throw New Exception("Le format ." & extension.ToLower & " n'est pas supporté.")
        End If
    End Sub

    Public Sub sendToClipBoard()
        Call sendToClipBoard(True)
    End Sub
    ''' <summary>
    ''' With regenerer False the current chart is reused, but one is still generated if none
    ''' exists.
    ''' </summary>
    Friend Sub sendToClipBoard(ByVal regenerer As Boolean)
        If charte Is Nothing Or regenerer Then
            genererCharte()
        End If

        ExportCharte.sendToClipboard(Me, charte)
    End Sub
    Private Sub PrintDocumentCharte_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
    Handles PrintDocumentCharte.PrintPage
        ' Prints a single page: the chart at the top-left of the margins, full margin width,
        ' height three quarters of it. A width of 650 hundredths of an inch gives 650 / 4 * 3
        ' = 487.5, stored as 488 by the Integer conversion.
        If Not charte Is Nothing Then
            Dim hauteur As Integer
            Dim largeur As Integer
            Dim debut As Point = New Point(e.MarginBounds.Left, e.MarginBounds.Top)
            largeur = e.MarginBounds.Width
            hauteur = largeur / 4 * 3
            Dim taille As Size = New Size(largeur, hauteur)
            Dim zone As Rectangle = New Rectangle(debut, taille)
            charte.afficher(e.Graphics, zone)
        End If
    End Sub
#End Region

#Region "Gerer les titres du graphique par l'interface"
    ''' <summary>
    ''' These three getters need an existing chart; unlike setTitres they do not test for
    ''' Nothing.
    ''' </summary>
    Public Function getTitre() As String
        Return charte.getTitre
    End Function
    Public Function getSousTitre() As String
        Return charte.getSousTitre
    End Function
    Public Function getNomProducteur() As String
        Return charte.getNomProducteur
    End Function
    Public Sub setTitres(ByVal titre As String, ByVal sousTitre As String, ByVal nomProducteur As String)
        ' Without a chart the call does nothing; with one, it invalidates popup data and
        ' repaints as redessiner does.
        If Not charte Is Nothing Then
            charte.setTitres(titre, sousTitre, nomProducteur)
            charte.invaliderPopup()
            Me.PictureBoxGraphique.Invalidate()
        End If
    End Sub
#End Region

#Region "Gerer les axes du graphique par l'interface"
    Public Function getAxes() As CollectionAxes
        ' With no chart the function reaches its end and returns Nothing.
        If Not charte Is Nothing Then
            Return charte.getAxesY
        End If
    End Function
#End Region

End Class
