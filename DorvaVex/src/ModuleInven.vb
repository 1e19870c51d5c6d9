Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports RentaRen

''' <summary>
''' Loads a saved inventory query from an XML file, fills its results into the caller's data set,
''' and builds DataGrid column styles from the column definitions and saved widths. It also builds
''' the fixed column style of the "Recherche" grid, draws one animal's health record onto a
''' PictureBox image or a print page, and fills a list view with the saved inventory files.
''' LireXML_Inventaire must run before Grid_style_Inven_Fichier, because it sets nomInven and
''' LesColonnes, which the style builder reads. The drawing routine takes the animal from vaani, the
''' surface from ouca and the graph from GRA, so these must be set before it is called. Every
''' database query goes through OLE DB adapters, and each result is filled into a named DataTable.
''' </summary>
Module ModuleInven
    ''' <summary>
    ''' Selects the surface MDessinDossier_Imprimer draws on: "ecran" draws into PBDossier.Image and
    ''' "imp" draws into the print page's Graphics. Only these two values are handled.
    ''' </summary>
    Public ouca As String = "ecran"
    'pictureBox du dossier
    Public PBDossier As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Graph drawn inside the record: on screen near the top of the sheet, in print at the end. Any
    ''' exception it throws is ignored so that the record still draws.
    ''' </summary>
    Public GRA As DSAGraphProd
    ''' <summary>
    ''' Animal identifier as text; MDessinDossier_Imprimer reads it through Val, so only its leading
    ''' number counts.
    ''' </summary>
    Public vaani As String
    ''' <summary>
    ''' Column count read from the XML file; it sizes LesColonnes.
    ''' </summary>
    Dim NBColonnes As String
    ''' <summary>
    ''' One entry per grid column from index 1 on. Each entry holds tab-joined fields in file order:
    ''' mapping, header, width and description. Index 0 stays empty.
    ''' </summary>
    Public LesColonnes() As String
    ' xml non encodé
    Public Function LireXML_Inventaire(ByVal sender As Object, ByVal nomInventaire As String, ByVal vaches As Boolean, ByVal taures As Boolean, ByVal actifs As Boolean, ByVal elim As Boolean, ByVal ref As Boolean) As Object
        ' PROCHAIN holds the name of the last opened element and suivant the name of the last
        ' closed one. Nombre is the current column index; it is held as a String and VB converts
        ' it when it is incremented.
        Dim PROCHAIN, suivant, SQL, description, NomInvenWhere, Nombre As String
        'lit la structure xml de l'inventaire
        Dim WhereEtat As String = "('L','E','R',)" 'TOUS
        ' Stays empty when neither taures nor vaches is set, so no lactation condition is added.
        Dim vacheTaure As String = ""

        If taures = True Then
            vacheTaure = "(animal.Lact =0) and "
        End If
        If vaches = True Then
            vacheTaure = vacheTaure & "(animal.Lact <>0) and "
        End If

        ' When both are set, ">=0" keeps every lactation but still ends with "and ", so the text
        ' the saved SQL puts after {%1} stays valid.
        If taures = True And vaches = True Then
            vacheTaure = "(animal.Lact >=0) and " 'identique au No lact>=0 mis pour conserver le and
        End If

        ' Example: with only elim False, the list becomes "('L','R',)" and then "('L','R')" after
        ' the ",)" fix. With all three False it becomes "()", which the next step turns into "",
        ' so no status condition is added.
        If elim = False Then WhereEtat = Replace(WhereEtat, "'E',", "")
        If ref = False Then WhereEtat = Replace(WhereEtat, "'R',", "")
        If actifs = False Then WhereEtat = Replace(WhereEtat, "'L',", "")
        WhereEtat = Replace(WhereEtat, ",)", ")")
        WhereEtat = Replace(WhereEtat, "()", "")

        ' Both fragments end in "and ", so the saved SQL can put further conditions after the {%1}
        ' slot.
        If WhereEtat <> "" Then WhereEtat = "(animal.statut in " & WhereEtat & ") and "
        WhereEtat = WhereEtat & vacheTaure

        ' The counter restarts on every read. The first MappingName makes it 1, so index 0 of
        ' LesColonnes is never filled.
        Nombre = 0

        Dim lireXml As System.Xml.XmlTextReader = Nothing
        Try
            ' The name is appended as it is to the fixed folder that listeDESInventaireXML lists,
            ' so it must carry the .xml extension that the list view removes.
            lireXml = New System.Xml.XmlTextReader("C:\DorvaVex\Inven\" & nomInventaire)
            ' With no resolver, no external resources such as DTDs are fetched while the file is
            ' read.
            lireXml.XmlResolver = Nothing

            ' Whitespace nodes are skipped, so any Text node seen here is element content.
            lireXml.WhitespaceHandling = System.Xml.WhitespaceHandling.None
            Dim PresenceDeText As String

            ' Element records the opening name, Text keeps the value and EndElement records the
            ' closing name. When the closing name equals the last opened name, the element is a
            ' leaf and its text is consumed. The text is then cleared so it does not carry over to
            ' the next leaf.
            Do While lireXml.Read
                ' lecture des propiétés des baslises
                Select Case lireXml.NodeType
                    Case Xml.XmlNodeType.Element
                        PROCHAIN = lireXml.Name
                    Case Xml.XmlNodeType.Text
                        PresenceDeText = lireXml.Value ' présence d'un text entre 2 bals
                    Case Xml.XmlNodeType.EndElement
                        suivant = lireXml.Name
                End Select
                If suivant = PROCHAIN Then
                    If suivant = "NomInven" Then
                        NomInvenWhere = PresenceDeText : PresenceDeText = ""
                    End If
                    If suivant = "SQL" Then SQL = PresenceDeText : PresenceDeText = ""

                    If suivant = "Description" Then
                        description = PresenceDeText : PresenceDeText = ""
                    End If
                    If suivant = "NBColonnes" Then
                        NBColonnes = PresenceDeText : PresenceDeText = ""
                        ' ReDim gives indices 0 to NBColonnes and discards earlier content, so
                        ' NBColonnes must come before the first MappingName in the file. For
                        ' example, 12 gives slots 0–12 and columns 1–12.
                        ReDim LesColonnes(CInt(NBColonnes))
                    End If
                    If suivant = "MappingName" Then
                        ' Each MappingName starts a new column. The HeaderText, Width and
                        ' ColDescription that follow are appended to the same entry, giving
                        ' "map<TAB>header<TAB>width<TAB>description<TAB>", which
                        ' Grid_style_Inven_Fichier splits in that order.
                        Nombre = Nombre + 1
                        LesColonnes(Nombre) = LesColonnes(Nombre) + PresenceDeText & VB.vbTab
                        PresenceDeText = ""
                    End If
                    If suivant = "HeaderText" Then
                        LesColonnes(Nombre) = LesColonnes(Nombre) + PresenceDeText & VB.vbTab
                        PresenceDeText = ""
                    End If
                    If suivant = "Width" Then
                        LesColonnes(Nombre) = LesColonnes(Nombre) + PresenceDeText & VB.vbTab
                        PresenceDeText = ""
                    End If
                    If suivant = "ColDescription" Then
                        LesColonnes(Nombre) = LesColonnes(Nombre) + PresenceDeText & VB.vbTab
                        PresenceDeText = ""
                    End If

                End If
            Loop

        Finally
            ' Finally closes the file even when reading throws. The exception itself is not caught
            ' here and goes to the caller.
            If Not lireXml Is Nothing Then lireXml.Close()
        End Try

        ' afficheFiltre records whether the query has the {%1} slot, that is, whether the status
        ' and lactation choices affect it at all.
        If InStr(SQL, "{%1}") = 0 Then
            afficheFiltre = False
        Else
            afficheFiltre = True
        End If

        SQL = Replace(SQL, "{%1}", WhereEtat)
        SQL = Replace(SQL, "{%2}", ATQ4, )
        ' The trailing -1 closes the IN list, so an empty SelectionListe still gives the valid
        ' clause "in (-1)".
        SQL = Replace(SQL, "{%3}", " ( animal.anid in (" & SelectionListe & "-1)) and ", )

        ' nomInven names the DataTable here. Grid_style_Inven_Fichier reuses it as the grid
        ' MappingName and as the INI key for saved widths.
        nomInven = NomInvenWhere

        Try
            ' sender is late bound. It must expose cnn1, dap1, das1 and LADescINVEN.
            Dim cmd2 As OleDbCommand = New OleDbCommand(SQL, sender.cnn1) ' conteneur SQL

            sender.dap1.SelectCommand = cmd2 ' "CREE" adaptateur
            Dim sqlCmd2 As New OleDbCommandBuilder()
            ' The builder is attached to dap1, so the adapter can derive update commands from this
            ' select.
            sqlCmd2 = New OleDbCommandBuilder(sender.dap1)

            ' When a table of the same name already exists, its rows and columns are cleared, so
            ' Fill rebuilds the schema from the new query instead of merging with the old columns.
            If sender.das1.Tables(nomInven) Is Nothing = False Then

                sender.das1.Tables(nomInven).Clear()
                sender.das1.Tables(nomInven).Columns.Clear()
            End If
            sender.dap1.Fill(sender.das1, nomInven) 'rempli les tables
            ' Returns the filled DataTable. If anything in this Try throws, the error is
            ' swallowed: the function returns Nothing and LADescINVEN keeps its old value.
            LireXML_Inventaire = sender.das1.Tables(nomInven)
            sender.LADescINVEN = description

        Catch myexecption As Exception
            ' un point de contrôle
        End Try

    End Function
    Public Function Grid_style_Inven_Fichier() As DataGridTableStyle
        ' objectif : initialiser les colonnes du grid 
        '           selon la définition trouvée dans le fichier inven.xml
        Dim datagridinven As New System.Windows.Forms.DataGridTableStyle()
        ' The style applies only when MappingName equals the DataTable name that
        ' LireXML_Inventaire used.
        datagridinven.MappingName = nomInven
        datagridinven.RowHeadersVisible = False
        datagridinven.RowHeaderWidth = 5
        datagridinven.AllowSorting = True
        datagridinven.ReadOnly = True

        datagridinven.BackColor = System.Drawing.Color.Gainsboro
        datagridinven.AlternatingBackColor = System.Drawing.Color.White
        Dim erreurDeConversion As Boolean = False

        ' Widths are indexed by column number from 0 to 90, so at most 90 columns fit. Slot 0
        ' holds the count read from the INI file, and slots 2–89 default to 50.
        Dim LesColWid(90) As Integer ' 1 a 90 plus de 50 colonnes  ' attention on sera compte les colonnes invisible qui débute auusi a 0 
        Dim i As Integer
        For i = 2 To 89
            LesColWid(i) = 50
        Next

        Dim nomMap, headText, largeur, ligne1 As String '(detail1)Lec1:12/3X21:1114
        ' The INI value has the form "count/w1/w2/...". For example, "3/0/80/120" gives a count of
        ' 3 and widths 0, 80 and 120 for columns 1–3; later columns keep 50.
        Dim Parametre As String = ModuleSYNCHRO.LireDANSINI("INVEN", nomInven)
        Try
            LesColWid(0) = CInt(Extraire(Parametre, "/", 1))
            For i = 1 To LesColWid(0)
                LesColWid(i) = CInt(Extraire(Parametre, "/", i + 1))
            Next
        Catch

            ' A missing or malformed entry makes CInt throw. Widths read before that point are
            ' kept, and from then on every column takes its width from the XML Width field
            ' instead.
            erreurDeConversion = True
        End Try

        ' The loop starts one past the lower bound because entry 0 is never filled.
        For i = LesColonnes.GetLowerBound(0) + 1 To LesColonnes.GetUpperBound(0)

            ligne1 = LesColonnes(i)
            nomMap = Extraire(ligne1, VB.vbTab, 1) 'le mapping c'est le nom du champs
            headText = Extraire(ligne1, VB.vbTab, 2) 'le headertext c'est le titre du champs affiché dans le header
            largeur = Extraire(ligne1, VB.vbTab, 3) '3eme position
            ' An XML width of "0" hides the column even when the INI file gives it a width.
            If largeur = "0" Then LesColWid(i) = 0 ' colonne invisible
            ' In this fallback, a Width field that is empty or not numeric makes CInt throw, and
            ' nothing here catches it.
            If erreurDeConversion = True Then LesColWid(i) = CInt(largeur)
            ' Column 1 is always hidden, whatever the settings say.
            If i = 1 Then LesColWid(i) = 0 'truc ne sert plus
            ligne1 = Extraire(ligne1, VB.vbTab, 4) '4eme position
            ' Each column's edit box is disabled and nulls show as blanks. Together with the
            ' ReadOnly table, this makes the grid display-only.
            Dim col As New DataGridBrowser.DataGridNoActiveCellColumn

            With col
                .MappingName = nomMap
                .HeaderText = headText ' Header 
                .Width = LesColWid(i)
                .TextBox.Enabled = False
                .NullText = ""
            End With

            datagridinven.GridColumnStyles.Add(col)
        Next
        Grid_style_Inven_Fichier = datagridinven
    End Function
    ''' <summary>
    ''' Builds a fixed column set for the "Recherche" table. not1 and not2 label the two note
    ''' columns. With no As clause, the return type is Object.
    ''' </summary>
    Public Function Grid_style_Recherche(ByVal not1 As String, ByVal not2 As String)
        '*Objectif:Créer une table Grid le Header et la grille de recherche

        Dim colWid(15) As Integer ' 1 a 15 colonnes  ' attention on sera compte les colonnes invisible qui débute auusi a 0 
        Dim i As Integer
        For i = 2 To 15
            colWid(i) = 50
        Next
        ' Uses the same "count/w1/w2/..." format under CONFIG/DGRECHERCHE. A parse failure is
        ' ignored, so widths read so far and the defaults of 50 stay. Column k of the style uses
        ' colWid(k), with anid as column 1.
        Dim ligne As String = ModuleSYNCHRO.LireDANSINI("CONFIG", "DGRECHERCHE")
        Try
            colWid(0) = CInt(Extraire(ligne, "/", 1))
            ' A count above 15 throws when colWid(16) is reached. The exception is caught, and the
            ' widths up to 15 are kept.
            For i = 1 To colWid(0)
                colWid(i) = CInt(Extraire(ligne, "/", i + 1))
            Next
        Catch
        End Try

        ' Construction de la grille
        Dim datagridinven As New System.Windows.Forms.DataGridTableStyle()
        datagridinven.MappingName = "Recherche"
        datagridinven.RowHeadersVisible = False
        datagridinven.RowHeaderWidth = 5
        datagridinven.AllowSorting = True
        datagridinven.ReadOnly = True
        datagridinven.BackColor = System.Drawing.Color.Gainsboro
        datagridinven.AlternatingBackColor = System.Drawing.Color.White

        'le champ no d'animal(invisible)----------------------------------------
        Dim tbcAnID As New DataGridBrowser.DataGridNoActiveCellColumn
        With tbcAnID
            .MappingName = "anid" ' nom interne du champ
            .HeaderText = "" ' ce qui sera affiche dans l'entete de la colonne
            ' The anid column is kept in the style but hidden by width 0.
            .Width = 0 'largeur de la colonne
            .ReadOnly = True

        End With
        datagridinven.GridColumnStyles.Add(tbcAnID)
        'le champ Animal(visible)-----------------------------------------------
        Dim tbcAnimal As New DataGridBrowser.DataGridNoActiveCellColumn
        With tbcAnimal
            .MappingName = "Animal" ' nom interne du champ
            .HeaderText = "Animal" ' ce qui sera affiche dans l'entete de la colonne
            .NullText = "" 'laisser vide si null
            .Width = colWid(2) 'largeur de la colonne
            .TextBox.Enabled = False
            .ReadOnly = True

        End With

        datagridinven.GridColumnStyles.Add(tbcAnimal)
        'le champs Date---------------------------------------------------------
        Dim tbcDate As New DataGridBrowser.DataGridNoActiveCellColumn
        With tbcDate
            .MappingName = "Date" ' nom interne du champ
            .HeaderText = "Date" ' ce qui sera affiche dans l'entete de la colonne
            .NullText = "" 'laisser vide si null
            .Width = colWid(3) 'largeur de la colonne
            .TextBox.Enabled = False

        End With
        datagridinven.GridColumnStyles.Add(tbcDate)
        'le champs Eve--------------------------------------------------------
        Dim tbcEve As New DataGridBrowser.DataGridNoActiveCellColumn
        With tbcEve
            .MappingName = "Événement" ' nom interne du champ
            .HeaderText = "Événement" ' ce qui sera affiche dans l'entete de la colonne
            .NullText = "" 'laisser vide si null
            .Width = colWid(4) 'largeur de la colonne
            .TextBox.Enabled = False
        End With
        datagridinven.GridColumnStyles.Add(tbcEve)
        'le champs Détail----------------------------------------------------
        Dim tbcInfo As New DataGridBrowser.DataGridNoActiveCellColumn
        With tbcInfo
            .MappingName = "Détail" ' nom interne du champ
            .HeaderText = "Détail" ' ce qui sera affiche dans l'entete de la colonne
            .NullText = "" 'laisser vide si null
            .Width = colWid(5) 'largeur de la colonne
            .TextBox.Enabled = False
        End With
        datagridinven.GridColumnStyles.Add(tbcInfo)
        'le champs Note 1---------------------------------------------------
        Dim tbcNote1 As New DataGridBrowser.DataGridNoActiveCellColumn
        With tbcNote1
            .MappingName = "Note_1" ' nom interne du champ
            .HeaderText = "Notes1 (" & not1 & ")" ' ce qui sera affiche dans l'entete de la colonne
            .NullText = "" 'laisser vide si null
            .Width = colWid(6) 'largeur de la colonne
            .TextBox.Enabled = False
            ' When a second note label is given, the first note column is fixed at 75 and the
            ' saved width is overridden.
            If not2 <> "" Then .Width = 75
        End With
        datagridinven.GridColumnStyles.Add(tbcNote1)
        'le champs Note 2---------------------------------------------------
        Dim tbcNote2 As New DataGridBrowser.DataGridNoActiveCellColumn
        With tbcNote2
            .MappingName = "Note_2" ' nom interne du champ
            .HeaderText = "Notes2 (" & not2 & ")" ' ce qui sera affiche dans l'entete de la colonne
            .NullText = "" 'laisser vide si null

            ' Without not2, Note_2 is hidden. With it, Note_2 uses the saved width, or 75 when the
            ' saved width is 0.
            If not2 <> "" Then
                If colWid(7) = 0 Then colWid(7) = 75
                .Width = colWid(7) 'largeur de la colonne
            Else
                .Width = 0 'largeur de la colonne
            End If
            .TextBox.Enabled = False
        End With
        datagridinven.GridColumnStyles.Add(tbcNote2)
        '
        'le champs sexe-------------------------------------------------------
        Dim tbcSexe As New DataGridBrowser.DataGridNoActiveCellColumn
        With tbcSexe
            .MappingName = "S" ' nom interne du champ
            .HeaderText = "S" ' ce qui sera affiche dans l'entete de la colonne
            .NullText = "" 'laisser vide si null
            .Width = colWid(8) 'largeur de la colonne
            .TextBox.Enabled = False
        End With
        datagridinven.GridColumnStyles.Add(tbcSexe)
        'le champs Statut---------------------------------------------------
        Dim tbcStatut As New DataGridBrowser.DataGridNoActiveCellColumn
        With tbcStatut
            .MappingName = "L" ' nom interne du champ
            .HeaderText = "L" ' ce qui sera affiche dans l'entete de la colonne
            .NullText = "" 'laisser vide si null
            .Width = colWid(9) 'largeur de la colonne
            .TextBox.Enabled = False
        End With
        datagridinven.GridColumnStyles.Add(tbcStatut)
        'le champs TRI---------------------------------------------------
        Dim tbcTri As New DataGridBrowser.DataGridNoActiveCellColumn
        With tbcTri
            .MappingName = "Tri" ' nom interne du champ
            .HeaderText = "Tri-Numéro" ' ce qui sera affiche dans l'entete de la colonne
            .NullText = "" 'laisser vide si null
            .Width = colWid(10) 'largeur de la colonne
            .TextBox.Enabled = False
        End With
        datagridinven.GridColumnStyles.Add(tbcTri)

        Grid_style_Recherche = datagridinven 'assem déclare la styletable complete pour retourner les données

    End Function
    ''' <summary>
    ''' Draws the record in this order from the top: identification, graph area, reproduction,
    ''' production, udder, prevention, footer. ev is read only in print mode.
    ''' </summary>
    Public Sub MDessinDossier_Imprimer(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim p As New Pen(Color.Black, 1)
        Dim pc As New Pen(Color.LightGray, 2)
        Dim sqlCmd As OleDbCommandBuilder
        Dim cnn As OleDbConnection
        Dim da, da2 As OleDbDataAdapter
        Dim ds As DataSet

        Dim depart As Integer

        Dim pg As New Pen(Color.Gray, 2)
        Dim nancol As Integer
        Dim i, j, m, MM, k, n, o, G2, K1, G3, K2 As Integer
        Dim longeurdossier As Integer
        Dim Gtroupeau As Graphics
        Dim fo As Object
        Dim fo2 As Object
        fo = New Font("Arial", 12, FontStyle.Bold)
        fo2 = New Font("Arial", 8, FontStyle.Bold)
        Dim f2 As New Font("Arial", 8)
        Dim nbdiv1 As Integer
        Dim sql, sql2 As String
        Dim dt As DataTable
        ' Val reads leading digits, so "12abc" gives 12 and non-numeric text gives 0. The
        ' invariant culture keeps the number's text free of locale formatting. The result is
        ' concatenated into every query below.
        Dim idAnimal As String = Val(vaani).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Dim Largeur, LB, Ldr, DebutListe, DebutG3, DebutG4, HauteurListe, colAt, Haut1 As Integer
        Dim Hautfeuille As Integer = 50
        Dim TopFeuille As Integer
        Dim ToP As Integer = 50
        Dim BotomFeuille As Integer
        Largeur = 630
        longeurdossier = 900

        ' Print layout: G2 65 and K1 825 give a frame width of K1 - 2*G2 = 695. That is the same
        ' width as on screen (735 - 40 = 695); only the left margin moves.
        If ouca = "imp" Then
            Gtroupeau = ev.Graphics
            G2 = 65 ' colonne 2 de dessins
            G3 = 30 ' On part plus haut pour avoir une ligne e plus sur 12 ligne
            K1 = 825 'Positione les grandes lignes (verticales) 
        End If
        Dim BR As Rectangle
        Dim BP As Rectangle

        '-------------------------------------------------------------
        If ouca = "ecran" Then
            ' On screen, drawing goes into PBDossier.Image, which must already be set. The image
            ' is cleared to white first.
            Gtroupeau = Graphics.FromImage(PBDossier.Image)
            Gtroupeau.FillRectangle(Brushes.Black, 0, 0, PBDossier.Image.Width, PBDossier.Image.Height)
            Gtroupeau.FillRectangle(Brushes.White, 0, 0, PBDossier.Image.Width, PBDossier.Image.Height)


            G2 = 20 'Positione la colonne 2 de dessins
            G3 = 30 ' On part plus haut pour avoir une ligne e plus sur 12 ligne
            K1 = 735 'Positione les grandes lignes (verticales)

        End If
        ' depart = G3 + 80 = 110 is the top of the graph area; the reproduction box is placed 250
        ' px below it.
        depart = G3 + 80

        Gtroupeau.DrawString("GRAPHIQUES", fo2, Brushes.Black, G2, depart, New StringFormat)
        BR = New Rectangle(New Point(85, depart + 30), New Size(541, 200))
        BP = New Rectangle(New Point(130, depart + 50), New Size(541, 200))
        ' On screen the graph is drawn first, in BR at (85, 140). In print it is drawn last, in
        ' BP. Failures are ignored in both cases.
        If ouca = "ecran" Then
            Try
                GRA.afficher(Gtroupeau, BR)
            Catch exSave As Exception

            End Try
        End If
        If ouca = "imp" Then
            Gtroupeau = ev.Graphics
        End If
        If ouca = "ecran" Then
            Gtroupeau.Dispose()
            Gtroupeau = Graphics.FromImage(PBDossier.Image)
        End If
        ' The 940 px frame starts at G3 = 30 and ends at 970, just above the footer line at y =
        ' 980.
        Gtroupeau.DrawRectangle(p, G2, G3, K1 - G2 * 2, 940) 'Feuillle
        nbdiv1 = ClassDSADate.DateToJulien(Format(Date.Today, "dd-MM-yyyy"))
        Gtroupeau.DrawString("Dossier de santé", fo, Brushes.Black, G2 + 280, 13, New StringFormat)

        '----fin titre-------

        i = 0 ' identification
        ' These flags are fixed, so every section is always drawn. j is reused later as a loop
        ' counter once its test has passed.
        j = 1 'Haut
        MM = 2 'production
        m = 3 'Repro
        n = 4 'Regie

        'connextion Troupeau
        cnn = ClassDSAConnextion.ConnectToTroupeau

        'Declaration des tables (dataSet) du troupeau
        ds = New DataSet
        ' da2 serves every query in turn. Each Fill writes a table with its own name into ds, so
        ' earlier results stay available.
        da = New OleDbDataAdapter
        da2 = New OleDbDataAdapter
        sqlCmd = New OleDbCommandBuilder
        '--------------------------------------------------------------------------
        'Les Identifications------
        Haut1 = G3
        If i = 0 Then
            Gtroupeau.DrawString("IDENTIFICATIONS", fo2, Brushes.Black, G2, Haut1, New StringFormat)
            sql = "SELECT * "
            sql += "FROM Animal  "
            sql += "WHERE Animal.AnID=" & idAnimal & " "
            Dim cmdPA As OleDbCommand = New OleDbCommand(sql, cnn) ' conteneur SQL
            da2.SelectCommand = cmdPA 'adaptateur
            sqlCmd = New OleDbCommandBuilder(da2)
            da2.Fill(ds, "Identifications") 'rempli la table
            ' Row 0 is read directly, so the animal row must exist. Its fields are taken by
            ' position 1–7, each drawn beside its label.
            dt = ds.Tables("Identifications")

            ' Only the first Chr(0)-separated field of the result is kept: the info of the
            ' animal's NAIS event. The MER# and TAU# values are then taken from it by UnDetail.
            Dim MerTau As String = FetchUneLigne("Select info FROM Evenement WHERE (ranid=" & idAnimal & ") and (EVE='NAIS'); ")
            MerTau = Extraire(MerTau, Chr(0), 1)
            Dim mere As String = UnDetail(MerTau, "MER#", "")
            Dim tau As String = UnDetail(MerTau, "TAU#", "")
            Gtroupeau.DrawRectangle(p, G2, Haut1, K1 - G2 * 2, 80)
            Gtroupeau.DrawString("Numéro : ", f2, Brushes.Black, G2 + 10, Haut1 + 20)
            Gtroupeau.DrawString(dt.Rows(0).Item(1) & "", f2, Brushes.Black, G2 + 55, Haut1 + 20)
            ' The number is repeated in the page header and shifted left about 10 px per
            ' character, so its end lands near G2 + 705.
            Gtroupeau.DrawString("Numéro : " & dt.Rows(0).Item(1), fo, Brushes.Black, G2 + 705 - Len("Numéro : " & dt.Rows(0).Item(1)) * 10, 13, New StringFormat)
            Gtroupeau.DrawString("Nom : ", f2, Brushes.Black, G2 + 10, Haut1 + 32)
            Gtroupeau.DrawString(dt.Rows(0).Item(2) & "", f2, Brushes.Black, G2 + 55, Haut1 + 32)

            Gtroupeau.DrawString("Contrôle: ", f2, Brushes.Black, G2 + 10, Haut1 + 44)
            Gtroupeau.DrawString(dt.Rows(0).Item(3) & "", f2, Brushes.Black, G2 + 55, Haut1 + 44)

            '
            Gtroupeau.DrawString("ATQ : ", f2, Brushes.Black, G2 + 10, Haut1 + 56)
            Dim ANIATQ As String
            ANIATQ = dt.Rows(0).Item(4) & ""
            ' Keeps only the last ATQ4 characters. For example, with ATQ4 "5", "123456789" gives
            ' Mid from position 5, which is "56789". Shorter values are kept unchanged. ATQ4 must
            ' convert to an integer.
            If Len(ANIATQ) <= CInt(ATQ4) Then
                ANIATQ = ANIATQ
            Else
                ANIATQ = Mid(ANIATQ, Len(ANIATQ) - (CInt(ATQ4) - 1))
            End If
            Gtroupeau.DrawString(ANIATQ & "", fo2, Brushes.Black, G2 + 55, Haut1 + 56)

            Gtroupeau.DrawString("Naissance : ", f2, Brushes.Black, G2 + 250, Haut1 + 8)
            ' Birth is stored as a day number and turned into a date by
            ' ClassDSADate.JulienToDate.
            Gtroupeau.DrawString(ClassDSADate.JulienToDate(CInt(dt.Rows(0).Item(5))) & "", f2, Brushes.Black, G2 + 320, Haut1 + 8)

            Gtroupeau.DrawString("Lact. : ", f2, Brushes.Black, G2 + 250, Haut1 + 20)
            Gtroupeau.DrawString(dt.Rows(0).Item(7) & "", f2, Brushes.Black, G2 + 320, Haut1 + 20)

            Gtroupeau.DrawString("Statut : ", f2, Brushes.Black, G2 + 250, Haut1 + 32)
            Gtroupeau.DrawString(dt.Rows(0).Item(6) & "", f2, Brushes.Black, G2 + 320, Haut1 + 32)


            Gtroupeau.DrawString("Mère No. : ", f2, Brushes.Black, G2 + 250, Haut1 + 44)
            Gtroupeau.DrawString(mere & "", f2, Brushes.Black, G2 + 320, Haut1 + 44)

            Gtroupeau.DrawString("Père No. : ", f2, Brushes.Black, G2 + 250, Haut1 + 56)
            Gtroupeau.DrawString(tau & "", f2, Brushes.Black, G2 + 320, Haut1 + 56)

            'SP -LEUC--------------------------
            sql = "SELECT top 1 'LEUC:' & IIf(InStr('\' & info,'LEUC|')>0,Mid('\' & info,InStr('\' & info,'LEUC|')+5,InStr(Mid('\' & info,InStr('\' & info,'LEUC|')+6),'\')),'') AS Com2 "
            sql += "FROM Animal INNER JOIN Evenement ON Animal.AnID = Evenement.RAnID "
            sql += "WHERE  (Animal.AnID=" & idAnimal & ")and  (InStr('\' & info,'LEUC|')>0) "
            sql += "order by datee desc "
            sql += "Union "
            sql += "(SELECT top 1 'SP:'  & IIf(InStr('\' & info,'SP|')>0,Mid('\' & info,InStr('\' & info,'SP|')+3,InStr(Mid('\' & info,InStr('\' & info,'SP|')+4),'\')),'') AS Com "
            sql += "FROM Animal INNER JOIN Evenement ON Animal.AnID = Evenement.RAnID "
            sql += "WHERE  (Animal.AnID=" & idAnimal & ")and (InStr('\' & info,'SP|')>0) "
            sql += "order by datee desc )"
            sql += "Union "
            sql += "SELECT  'AIM:' & IIf(eve='AIM','AIMANT',' ') AS Com "
            sql += "FROM Animal INNER JOIN Evenement ON Animal.AnID = Evenement.RAnID "
            sql += "WHERE  (Animal.AnID=" & idAnimal & ")and(evenement.eve='AIM') "
            sql += "Union "
            sql += "(SELECT  top 1 eve&':'& max(datee) AS Com "
            sql += "FROM (Animal LEFT JOIN VelaD ON Animal.AnID = VelaD.RAnID) INNER JOIN Evenement ON Animal.AnID = Evenement.RAnID "
            sql += "WHERE  (Animal.AnID=" & idAnimal & ")and (evenement.eve in ('GST','NGST')) and  (Evenement.dateE>=(iif(Velad.velad is NULL,animal.nais,Velad.velad))) "
            sql += "group by eve "
            sql += "order by max(datee) desc) "
            Dim cmdPP As OleDbCommand = New OleDbCommand(sql, cnn) ' conteneur SQL
            da2.SelectCommand = cmdPP 'adaptateur
            sqlCmd = New OleDbCommandBuilder(da2)
            da2.Fill(ds, "SP_LEUC_AIM") 'rempli la table
            dt = ds.Tables("SP_LEUC_AIM")
            Dim Pv As String = ""
            ' The prefix before ':' picks the line at x = G2 + 550: AIM at +20, SP at +32, LEUC at
            ' +44, GST at +56. NGST rows have no case and are not drawn. For GST only the word is
            ' drawn, not the date. A value containing ':' is cut at its first colon.
            For nbdiv1 = 0 To dt.Rows.Count - 1
                Pv = Extraire(dt.Rows(nbdiv1).Item(0), ":", 1)
                Select Case Pv
                    Case "LEUC"
                        Gtroupeau.DrawString(Extraire(dt.Rows(nbdiv1).Item(0), ":", 2), f2, Brushes.Black, G2 + 550, Haut1 + 44)
                    Case "AIM"
                        Gtroupeau.DrawString(Extraire(dt.Rows(nbdiv1).Item(0), ":", 2), f2, Brushes.Black, G2 + 550, Haut1 + 20)
                    Case "SP"
                        Gtroupeau.DrawString(Extraire(dt.Rows(nbdiv1).Item(0), ":", 2), f2, Brushes.Black, G2 + 550, Haut1 + 32)
                    Case "GST"
                        Gtroupeau.DrawString("GST", f2, Brushes.Black, G2 + 550, Haut1 + 56)
                End Select
            Next


        End If
        '---- fin identificatsion----------------------------------
        'Repro
        LB = depart + 250
        If j = 1 Then
            '----Calendrier 
            sql = "SELECT Format(CDate([DateE]-21548),'dd-MM-yyyy') AS [Date], "
            sql += "Evenement.Eve, "
            sql += "Evenement.Info, "
            sql += "DateE "
            sql += "FROM (Animal LEFT JOIN VelaD ON Animal.AnID = VelaD.RAnID) INNER JOIN Evenement ON Animal.AnID = Evenement.RAnID "
            ' Only events on or after the last VelaD calving are kept. When there is no VelaD row,
            ' the LEFT JOIN gives NULL and birth is used instead.
            sql += "WHERE  (Animal.AnID=" & idAnimal & ")and ((Evenement.Eve In ('RP','DYST','VELA','SAIL','SAILF','SAILA','AVOR')) and (Evenement.dateE>=(iif(Velad.velad is NULL,animal.nais,Velad.velad)))  ) "
            sql += "ORDER BY Evenement.DateE, Evenement.Eve ; "

            Dim cmd As OleDbCommand = New OleDbCommand(sql, cnn) ' conteneur SQL
            da2.SelectCommand = cmd 'adaptateur
            sqlCmd = New OleDbCommandBuilder(da2)
            da2.Fill(ds, "REpro") 'rempli la table
            dt = ds.Tables("REpro")
            Gtroupeau.DrawRectangle(p, G2, LB, K1 - G2 * 2, 150)
            Gtroupeau.DrawString("REPRODUCTION", fo2, Brushes.Black, G2, LB, New StringFormat)
            ' The 150 px box holds 10 lines of 12 px starting at LB + 22. Rows from 10 on move to
            ' a second column at G2 + 350 and start again at the top, so rows from 20 on fall
            ' below the box.
            For nbdiv1 = 0 To dt.Rows.Count - 1
                If nbdiv1 < 10 Then
                    Gtroupeau.DrawString(dt.Rows(nbdiv1).Item(0) & "  " & dt.Rows(nbdiv1).Item(1), f2, Brushes.Black, G2 + 10, LB + 22 + (nbdiv1 * 12))
                    ' Info has the form "KEY|value\KEY|value"; it is shown with ':' between key
                    ' and value and spaces between pairs.
                    Gtroupeau.DrawString(Replace(Replace((dt.Rows(nbdiv1).Item(2) & " "), "|", ":"), "\", " "), f2, Brushes.Black, G2 + 110, LB + 22 + (nbdiv1 * 12))
                Else
                    Gtroupeau.DrawString(dt.Rows(nbdiv1).Item(0) & "  " & dt.Rows(nbdiv1).Item(1), f2, Brushes.Black, G2 + 350, LB + 22 + ((nbdiv1 - 10) * 12))
                    Gtroupeau.DrawString(Replace(Replace((dt.Rows(nbdiv1).Item(2) & " "), "|", ":"), "\", " "), f2, Brushes.Black, G2 + 450, LB + 22 + ((nbdiv1 - 10) * 12))
                End If
            Next
        End If

        Dim nbd As Integer = 0
        '-----Production--------

        DebutListe = LB + 150
        If MM = 2 Then
            ' The production table starts right under the reproduction box, at DebutListe = LB +
            ' 150 = 510.
            Gtroupeau.DrawString("PRODUCTION", fo2, Brushes.Black, G2, DebutListe, New StringFormat)
            Gtroupeau.DrawString("Lact", fo2, Brushes.Black, G2 + 10, DebutListe + 18, New StringFormat)
            Gtroupeau.DrawString("CCS", fo2, Brushes.Black, G2 + 70, DebutListe + 18, New StringFormat)
            Gtroupeau.DrawString("P305", fo2, Brushes.Black, G2 + 130, DebutListe + 18, New StringFormat)
            Gtroupeau.DrawString("Gras", fo2, Brushes.Black, G2 + 190, DebutListe + 18, New StringFormat)
            Gtroupeau.DrawString("Prot", fo2, Brushes.Black, G2 + 250, DebutListe + 18, New StringFormat)

            Gtroupeau.DrawString("#S", fo2, Brushes.Black, G2 + 360, DebutListe + 18, New StringFormat)
            Gtroupeau.DrawString("IVV", fo2, Brushes.Black, G2 + 400, DebutListe + 18, New StringFormat)
            Gtroupeau.DrawString("FV", fo2, Brushes.Black, G2 + 450, DebutListe + 18, New StringFormat) 'FV

            ' The flag headers are spaced 30 px apart from x = 450 to x = 660, matching the 450 +
            ' 30*j positions where X marks are drawn later.
            Gtroupeau.DrawString("RP", fo2, Brushes.Black, G2 + 480, DebutListe + 18, New StringFormat) 'RP
            Gtroupeau.DrawString("M", fo2, Brushes.Black, G2 + 510, DebutListe + 18, New StringFormat) 'PREP
            Gtroupeau.DrawString("MA", fo2, Brushes.Black, G2 + 540, DebutListe + 18, New StringFormat) 'MAMM
            Gtroupeau.DrawString("DC", fo2, Brushes.Black, G2 + 570, DebutListe + 18, New StringFormat) 'DC
            Gtroupeau.DrawString("A", fo2, Brushes.Black, G2 + 600, DebutListe + 18, New StringFormat) 'ACT PDIG
            Gtroupeau.DrawString("Bo", fo2, Brushes.Black, G2 + 630, DebutListe + 18, New StringFormat) 'Ploc
            Gtroupeau.DrawString("K", fo2, Brushes.Black, G2 + 660, DebutListe + 18, New StringFormat) 'KO

            ' One row per calving date DateV. Tests taken less than 306 days after calving are
            ' averaged and counted, and periode is that calving's lactation from velage. Columns
            ' by position: 0 CCS, 1 fat, 2 protein, 3 count, 4 pc305, 5 lactation.
            sql = "SELECT round(Avg(pp.CCS)) AS MCCs, round(Avg(pp.gras),1) AS MGras, round(Avg(pp.proteine),1) AS Mprot,count(*) as co,round(round(avg(pp.pc305)*1,1)) as lepc305, "
            sql += "(select last(lact) from velage where velage.ranid= " & idAnimal & " and pp.datev=velage.datev ) as [periode] "
            sql += "FROM  production as pp "
            sql += "WHERE (pp.RAnID = " & idAnimal & ") and (pp.dateP<(pp.datev+306)) "
            sql += "GROUP BY pp.DateV "

            Dim cmdPro As OleDbCommand = New OleDbCommand(sql, cnn) ' conteneur SQL
            da2.SelectCommand = cmdPro 'adaptateur
            sqlCmd = New OleDbCommandBuilder(da2)
            da2.Fill(ds, "mproduction") 'rempli la table
            dt = ds.Tables("mproduction")
            Dim velaD As String = FetchUneLigne("Select VelaDepart,Lact From animal where anid=" & idAnimal & " ")
            ' nbd is the first lactation row: VelaDepart + 1, or 0 when VelaDepart is 0. nancol =
            ' Lact - nbd is the number of extra rows. For example, VelaDepart 2 and Lact 5 give
            ' nbd 3 and nancol 2, so rows are drawn for lactations 3, 4 and 5.
            nbd = CInt(Extraire(velaD, Chr(0), 1)) + 1
            nancol = CInt(Extraire(velaD, Chr(0), 2))
            If nbd = 1 Then nbd = nbd - 1
            nancol = nancol - nbd

            Gtroupeau.DrawString(nbd.ToString(), f2, Brushes.Black, G2 + 10, DebutListe + 30, New StringFormat)
            ' Draws the labels nbd+1 to Lact and a dash under every flag on nancol + 1 rows. X
            ' marks are drawn over these dashes later.
            For nbdiv1 = 0 To nancol
                If nbdiv1 < nancol Then Gtroupeau.DrawString((nbd + 1 + nbdiv1).ToString(), f2, Brushes.Black, G2 + 10, DebutListe + 30 + ((nbdiv1 + 1) * 12), New StringFormat)

                Gtroupeau.DrawString("-", f2, Brushes.Black, G2 + 450, DebutListe + 30 + ((nbdiv1 + 0) * 12), New StringFormat) 'FV
                Gtroupeau.DrawString("-", f2, Brushes.Black, G2 + 480, DebutListe + 30 + ((nbdiv1 + 0) * 12), New StringFormat) 'RP
                Gtroupeau.DrawString("-", f2, Brushes.Black, G2 + 510, DebutListe + 30 + ((nbdiv1 + 0) * 12), New StringFormat) 'PREP
                Gtroupeau.DrawString("-", f2, Brushes.Black, G2 + 540, DebutListe + 30 + ((nbdiv1 + 0) * 12), New StringFormat) 'MAMM
                Gtroupeau.DrawString("-", f2, Brushes.Black, G2 + 570, DebutListe + 30 + ((nbdiv1 + 0) * 12), New StringFormat) 'DC
                Gtroupeau.DrawString("-", f2, Brushes.Black, G2 + 600, DebutListe + 30 + ((nbdiv1 + 0) * 12), New StringFormat) 'ACT
                Gtroupeau.DrawString("-", f2, Brushes.Black, G2 + 630, DebutListe + 30 + ((nbdiv1 + 0) * 12), New StringFormat) 'PLOC
                '---------------------------
                Gtroupeau.DrawString("-", f2, Brushes.Black, G2 + 660, DebutListe + 30 + ((nbdiv1 + 0) * 12), New StringFormat) 'KO

            Next
            For nbdiv1 = 0 To dt.Rows.Count - 1

                ' A lactation's row is periode - nbd. For example, lactation 4 with nbd 3 goes to
                ' row 1, at y = DebutListe + 42.
                colAt = CInt(dt.Rows(nbdiv1).Item(5)) - nbd
                Gtroupeau.DrawString(dt.Rows(nbdiv1).Item(0) & "  ", f2, Brushes.Black, G2 + 70, DebutListe + 30 + (colAt * 12), New StringFormat)
                Gtroupeau.DrawString(dt.Rows(nbdiv1).Item(4) & "  ", f2, Brushes.Black, G2 + 130, DebutListe + 30 + (colAt * 12), New StringFormat)
                Gtroupeau.DrawString(dt.Rows(nbdiv1).Item(1) & "  ", f2, Brushes.Black, G2 + 190, DebutListe + 30 + (colAt * 12), New StringFormat)
                Gtroupeau.DrawString(dt.Rows(nbdiv1).Item(2) & "  ", f2, Brushes.Black, G2 + 250, DebutListe + 30 + (colAt * 12), New StringFormat)
                Gtroupeau.DrawString("(" & dt.Rows(nbdiv1).Item(3) & ")  ", f2, Brushes.Black, G2 + 310, DebutListe + 30 + (colAt * 12), New StringFormat)
            Next

            ' RP DC PREP MAM DC ACT KO
            sql = "SELECT IIf(eve='FV','X','-') AS FV, "
            sql += "IIf(eve='RP','X','-') AS RP, "
            sql += "IIf(eve='PREP','X','-') AS M, "
            sql += "IIf(eve='MAMM','X','-') AS MA, "
            sql += "IIf(eve='DC','X','-') AS DC, "
            sql += "IIf(eve In ('ACT','PDIG'),'X','-') AS A, "
            sql += "IIf(eve='PLOC','X','-') AS Bo, "
            sql += "IIf(eve='KO','X','-') AS K, "
            sql += "Evenement.Eve  , "
            sql += "(select last(lact) from velage where velage.ranid=" & idAnimal & " and datee>(datev-1) )& ',0' as [periode] "
            sql += "FROM Evenement  "
            sql += "WHERE ( (Evenement.RAnID=" & idAnimal & "))and((Evenement.Eve) In ('FV','RP','PREP','MAMM','DC','ACT','PDIG','PLOC','KO')); "

            Dim cmdD As OleDbCommand = New OleDbCommand(sql, cnn) ' conteneur SQL
            da2.SelectCommand = cmdD 'adaptateur
            sqlCmd = New OleDbCommandBuilder(da2)
            da2.Fill(ds, "MAL") 'rempli la table
            dt = ds.Tables("MAL")
            For nbdiv1 = 0 To dt.Rows.Count - 1
                For j = 0 To 7
                    ' j from 0 to 7 walks the flag columns in header order, so each X lands at 450
                    ' + 30*j. ",0" puts the mark on row 0; otherwise the row is the lactation
                    ' before the comma minus nbd.
                    If dt.Rows(nbdiv1).Item(j) = "-" = False Then
                        colAt = 0
                        Dim Pvel As String = dt.Rows(nbdiv1).Item(9) & ""
                        If Pvel <> ",0" Then colAt = CInt(Extraire(dt.Rows(nbdiv1).Item(9), ",", 1)) - nbd
                        Gtroupeau.DrawString("X", fo2, Brushes.Black, G2 + (450 + (j * 30)), DebutListe + 30 + (colAt * 12), New StringFormat)
                    End If
                Next
            Next
            '--Insemination-------
            sql = "SELECT * "
            sql += "FROM IVV "
            sql += "WHERE IVV.ranid=" & idAnimal & "; "

            Dim cmd As OleDbCommand = New OleDbCommand(sql, cnn) ' conteneur SQL
            da2.SelectCommand = cmd 'adaptateur
            sqlCmd = New OleDbCommandBuilder(da2)
            da2.Fill(ds, "IVV") 'rempli la table
            dt = ds.Tables("IVV")
            ' nbd is lowered so that index nbd + nbdiv1 lines up with the rows. For example, nbd 3
            ' becomes 2, and the first value drawn (nbdiv1 = 2) comes from column 4 onto row 0;
            ' nbd 0 becomes -1, and the first value comes from column 1. Index nbdiv1 = 1 is never
            ' drawn, and the loop stops at the first "||" cell.
            nbd = nbd - 1
            If nbd = 0 Then nbd = nbd - 1
            If dt.Rows.Count > 0 Then
                For nbdiv1 = 1 To dt.Columns.Count - 1
                    If dt.Rows(0).Item(nbd + nbdiv1) & "" = "||" Then Exit For
                    If nbdiv1 <> 1 Then Gtroupeau.DrawString(Extraire(dt.Rows(0).Item(nbd + nbdiv1), "|", 2) & "  ", f2, Brushes.Black, G2 + 400, DebutListe + 30 + ((nbdiv1 - 2) * 12), New StringFormat)

                Next

            End If
            '---------NbChaleurs---------------------------
            sql = "SELECT "
            ' Column k counts heat events (SAIL, SAILA, SAILF) dated between the last five
            ' characters of IVV column k-1 and those of column k; column 0 uses its own first and
            ' last five characters. A bound containing "||" becomes 99999. Without GROUP BY, the
            ' query returns one row even when nothing matches.
            sql += "sum( iif(datee Between iif(left([IVV.0],5) LIKE '%||%',99999,left([IVV.0],5)) and iif(right([IVV.0],5)LIKE '%||%',99999,right([IVV.0],5)),1,'0')) as 0, "
            sql += "sum( iif(datee Between iif(right([IVV.0],5) LIKE '%||%',99999,right([IVV.0],5)) and iif(right([IVV.1],5)LIKE '%||%',99999,right([IVV.1],5)),1,'0')) as 1, "
            sql += "sum( iif(datee Between iif(right([IVV.1],5) LIKE '%||%',99999,right([IVV.1],5)) and iif(right([IVV.2],5)LIKE '%||%',99999,right([IVV.2],5)),1,'0')) as 2, "
            sql += "sum( iif(datee Between iif(right([IVV.2],5) LIKE '%||%',99999,right([IVV.2],5)) and iif(right([IVV.3],5)LIKE '%||%',99999,right([IVV.3],5)),1,'0')) as 3, "
            sql += "sum( iif(datee Between iif(right([IVV.3],5)LIKE '%||%',99999,right([IVV.3],5)) and iif(right([IVV.4],5)LIKE '%||%',99999,right([IVV.4],5)),1,'0')) as 4, "
            sql += "sum( iif(datee Between iif(right([IVV.4],5)LIKE '%||%',99999,right([IVV.4],5)) and iif(right([IVV.5],5)LIKE '%||%',99999,right([IVV.5],5)),1,'0')) as 5, "
            sql += "sum( iif(datee Between iif(right([IVV.5],5)LIKE '%||%',99999,right([IVV.5],5)) and iif(right([IVV.6],5)LIKE '%||%',99999,right([IVV.6],5)),1,'0')) as 6, "
            sql += "sum( iif(datee Between iif(right([IVV.6],5)LIKE '%||%',99999,right([IVV.6],5)) and iif(right([IVV.7],5)LIKE '%||%',99999,right([IVV.7],5)),1,'0')) as 7, "
            sql += "sum( iif(datee Between iif(right([IVV.7],5)LIKE '%||%',99999,right([IVV.7],5)) and iif(right([IVV.8],5)LIKE '%||%',99999,right([IVV.8],5)),1,'0')) as 8, "
            sql += "sum( iif(datee Between iif(right([IVV.8],5)LIKE '%||%',99999,right([IVV.8],5)) and iif(right([IVV.9],5)LIKE '%||%',99999,right([IVV.9],5)),1,'0')) as 9, "
            sql += "sum( iif(datee Between iif(right([IVV.9],5)LIKE '%||%',99999,right([IVV.9],5)) and iif(right([IVV.10],5)LIKE '%||%',99999,right([IVV.10],5)),1,'0')) as 10, "
            sql += "sum( iif(datee Between iif(right([IVV.10],5)LIKE '%||%',99999,right([IVV.10],5)) and iif(right([IVV.11],5)LIKE '%||%',99999,right([IVV.11],5)),1,'0')) as 11, "
            sql += "sum( iif(datee Between iif(right([IVV.11],5)LIKE '%||%',99999,right([IVV.11],5)) and iif(right([IVV.12],5)LIKE '%||%',99999,right([IVV.12],5)),1,'0')) as 12, "
            sql += "sum( iif(datee Between iif(right([IVV.12],5)LIKE '%||%',99999,right([IVV.12],5)) and iif(right([IVV.13],5)LIKE '%||%',99999,right([IVV.13],5)),1,'0')) as 13, "
            sql += "sum( iif(datee Between iif(right([IVV.13],5)LIKE '%||%',99999,right([IVV.13],5)) and iif(right([IVV.14],5)LIKE '%||%',99999,right([IVV.14],5)),1,'0')) as 14, "
            sql += "sum( iif(datee Between iif(right([IVV.14],5)LIKE '%||%',99999,right([IVV.14],5)) and iif(right([IVV.15],5)LIKE '%||%',99999,right([IVV.15],5)),1,'0')) as 15, "
            sql += "sum( iif(datee Between iif(right([IVV.15],5)LIKE '%||%',99999,right([IVV.15],5)) and iif(right([IVV.16],5)LIKE '%||%',99999,right([IVV.16],5)),1,'0')) as 16 "
            sql += "FROM IVV INNER JOIN Evenement ON IVV.ranid = Evenement.RAnID "
            sql += "WHERE (((IVV.ranid)=" & idAnimal & ") AND ((Evenement.Eve) In ('SAIL','SAILA','SAILF')))"

            Dim cmdN As OleDbCommand = New OleDbCommand(sql, cnn) ' conteneur SQL
            da2.SelectCommand = cmdN 'adaptateur
            sqlCmd = New OleDbCommandBuilder(da2)
            da2.Fill(ds, "nbsail") 'rempli la table
            dt = ds.Tables("nbsail")
            ' nbd is restored, so the column index equals the lactation number: with nbd 3, column
            ' "3" is drawn on row 0.
            nbd = nbd + 1
            For nbdiv1 = 0 To nancol
                Gtroupeau.DrawString(dt.Rows(0).Item(nbdiv1 + nbd) & "  ", f2, Brushes.Black, G2 + 360, DebutListe + 30 + (nbdiv1 * 12), New StringFormat)
            Next
            ' nbdiv1 ends at 0 only when the loop body never ran, that is, when nancol is
            ' negative. In that case the count is taken from Inven_NBSail instead.
            If nbdiv1 = 0 Then
                Dim nbSail As String = Extraire(FetchUneLigne("SELECT NBSail FROM Inven_NBSail WHERE RAnID=" & idAnimal & " "), Chr(0), 1)
                Gtroupeau.DrawString(nbSail & "  ", f2, Brushes.Black, G2 + 360, DebutListe + 30 + (nbdiv1 * 12), New StringFormat)
            End If
        End If
        ' The udder box starts below the last production row. For example, nancol 2 gives 510 + 40
        ' + 12 + 20 = 582.
        HauteurListe = DebutListe + 40 + ((nancol - 1) * 12)
        HauteurListe = HauteurListe + 20
        '----fin Prod---------------

        If m = 3 Then
            Gtroupeau.DrawRectangle(p, G2, HauteurListe, K1 - G2 * 2, 80)
            Gtroupeau.DrawString("MAMMAIRE ET PRODUCTION", fo2, Brushes.Black, G2, HauteurListe, New StringFormat)
            ' Both lists are repeated twice, so the index month + 1 + j stays inside them;
            ' December gives at most 12 + 1 + 11 = 24.
            Dim m1 As String = "Janv.,Fév.,Mars,Avr.,Mai,Juin,Juil,Août,Sept,Oct.,Nov.,Déc.,Janv.,Fév.,Mars,Avr.,Mai,Juin,Juil,Août,Sept,Oct.,Nov.,Déc."
            Dim m2 As String = "1,2,3,4,5,6,7,8,9,10,11,12,1,2,3,4,5,6,7,8,9,10,11,12"
            Dim laDate As Date = Date.Now
            Dim DebutDate, LeMois As String : Dim jour, Ajour As Integer
            Dim temp, PROCHAIN As String
            i = 0

            ' Tests from the last 365 days, with milk, CCS, month, day, and days since the test.
            ' Date()+21548 puts today on the stored day-number scale.
            sql = "SELECT lait,ccs ,format(cdate(datep-21548),'MM') as Mois,format(cdate(datep-21548),'dd') as jour, "
            sql += "CLng((Date()+21548))-datep as depuisXjours "
            sql += "FROM Production "
            sql += "where (ranid=" & idAnimal & ")and (datep between (CLng((Date()+21548)-365)) and (CLng((Date()+21548))));"
            Dim cmdAM As OleDbCommand = New OleDbCommand(sql, cnn) ' conteneur SQL
            da2.SelectCommand = cmdAM 'adaptateur
            sqlCmd = New OleDbCommandBuilder(da2)
            da2.Fill(ds, "MAMM") 'rempli la table
            dt = ds.Tables("MAMM")
            '------Les grille
            Gtroupeau.DrawLine(p, G2 + 35, HauteurListe + 18, K1 - G2, HauteurListe + 18)
            Gtroupeau.DrawLine(p, G2 + 35, HauteurListe + 30, K1 - G2, HauteurListe + 30)
            For j = 0 To 11
                ' Labels start with next month and end with the current one, in 55 px columns. For
                ' example, in March, j 0 is "Avr." and j 11 is "Mars".
                LeMois = laDate.Month + 1 + j
                Gtroupeau.DrawLine(p, G2 + 35 + j * 55, HauteurListe + 18, G2 + 35 + j * 55, HauteurListe + 80)
                Gtroupeau.DrawString(Extraire(m1, ",", LeMois), fo2, Brushes.Black, G2 + 35 + (j * 55), HauteurListe + 18, New StringFormat)
            Next

            For nbdiv1 = 0 To dt.Rows.Count - 1


                temp = dt.Rows(nbdiv1).Item(0) & "  "
                PROCHAIN = dt.Rows(nbdiv1).Item(1) & "  "

                DebutDate = dt.Rows(nbdiv1).Item(2)
                jour = dt.Rows(nbdiv1).Item(3)
                Ajour = dt.Rows(nbdiv1).Item(4)
                ' A test in the current month that is more than 40 days old belongs to last year.
                ' Its month is set to -10, which matches no column, so that column shows only this
                ' year's tests. For example, on 15 March a test from 20 March of last year (about
                ' 360 days back) is not drawn.
                If laDate.Month = CDbl(DebutDate) And Ajour > 40 Then DebutDate = 10 * -1 'Debut Mois -montre seulement text
                For j = 0 To 11
                    ' x is the column start plus the day of the month in pixels, so a test on the
                    ' 20th sits 20 px inside its column.
                    If CInt(DebutDate) = CInt(Extraire(m2, ",", laDate.Month + 1 + j)) Then
                        Gtroupeau.DrawString(temp, f2, Brushes.Black, G2 + 35 + (j * 55) + CDbl(jour), HauteurListe + 35, New StringFormat)
                        Gtroupeau.DrawString(PROCHAIN, f2, Brushes.Black, G2 + 35 + (j * 55) + CDbl(jour), HauteurListe + 55, New StringFormat)
                    End If
                Next
            Next

            Gtroupeau.DrawString("Kg", fo2, Brushes.Black, G2 + 6 + 0, HauteurListe + 35, New StringFormat)
            Gtroupeau.DrawString("CCS", fo2, Brushes.Black, G2 + 6 + 0, HauteurListe + 55, New StringFormat)
        End If
        '---- fin
        colAt = HauteurListe + 80
        ' nbd is reused as the number of lines per column in the prevention list; it defaults to
        ' 20.
        nbd = 20

        ' Each 12 px lower start removes one line, so the list ends at y = 968, above the footer
        ' at 980. For example, 638 + 18 + 26*12 = 968 and 830 + 18 + 10*12 = 968; nancol 2 gives
        ' colAt 662 and 24 lines. Positions not listed keep 20.
        Select Case colAt
            Case 638
                nbd = 26
            Case 650
                nbd = 25
            Case 662
                nbd = 24
            Case 674
                nbd = 23
            Case 686
                nbd = 22
            Case 698
                nbd = 21
            Case 710
                nbd = 20
            Case 722
                nbd = 19
            Case 734
                nbd = 18
            Case 746
                nbd = 17
            Case 758
                nbd = 16
            Case 770
                nbd = 15
            Case 782
                nbd = 14
            Case 794
                nbd = 13
            Case 806
                nbd = 12
            Case 818
                nbd = 11
            Case 830
                nbd = 10
        End Select
        '----Regie-------------------
        If n = 4 Then
            Gtroupeau.DrawString("PRÉVENTION ET RÉGIE", fo2, Brushes.Black, G2, colAt, New StringFormat)
            '-------------------------
            sql = "SELECT Format(CDate([DateE]-21548),'dd-MM-yyyy') AS [Date], Evenement.Eve, Evenement.Info  "
            sql += "FROM Animal INNER JOIN Evenement ON Animal.AnID = Evenement.RAnID "
            ' Prevention and management events of all dates, in date order.
            sql += "WHERE ( ((Animal.AnID)=" & idAnimal & ")and((Evenement.Eve) In ('VACC','ANTH','AIM','VE','ECN','ACH','CLAS','ELIM','PARE','REF','VERM')))  "
            sql += "ORDER BY Evenement.DateE, Evenement.Eve;"

            Dim cmdR As OleDbCommand = New OleDbCommand(sql, cnn) ' conteneur SQL
            da2.SelectCommand = cmdR 'adaptateur
            sqlCmd = New OleDbCommandBuilder(da2)
            da2.Fill(ds, "REgir") 'rempli la table
            dt = ds.Tables("REgir")
            For nbdiv1 = 0 To dt.Rows.Count - 1
                ' The first nbd events fill the left column; the rest go to a second column at G2
                ' + 350, starting again at the top.
                If nbdiv1 < nbd Then
                    Gtroupeau.DrawString(dt.Rows(nbdiv1).Item(0) & "  " & dt.Rows(nbdiv1).Item(1), f2, Brushes.Black, G2 + 10, colAt + 18 + (nbdiv1 * 12))
                    Gtroupeau.DrawString(Replace(Replace((dt.Rows(nbdiv1).Item(2) & " "), "|", ":"), "\", " "), f2, Brushes.Black, G2 + 110, colAt + 18 + (nbdiv1 * 12))
                Else
                    Gtroupeau.DrawString(dt.Rows(nbdiv1).Item(0) & "  " & dt.Rows(nbdiv1).Item(1), f2, Brushes.Black, G2 + 350, colAt + 18 + ((nbdiv1 - nbd) * 12))
                    Gtroupeau.DrawString(Replace(Replace((dt.Rows(nbdiv1).Item(2) & " "), "|", ":"), "\", " "), f2, Brushes.Black, G2 + 450, colAt + 18 + ((nbdiv1 - nbd) * 12))

                End If
            Next
        End If
        ' The footer line at y = 980 sits below the frame: the date in the middle, the NomTroupeau
        ' of cTrou on the left, and its Veterinaire right-aligned at about 10 px per character.
        Gtroupeau.DrawString(Format(Date.Today, "dd-MM-yyyy"), f2, Brushes.Black, 330, 980, New StringFormat)
        Gtroupeau.DrawString(cTrou.NomTroupeau, f2, Brushes.Black, G2, 980, New StringFormat)
        Gtroupeau.DrawString(cTrou.Veterinaire, f2, Brushes.Black, G2 + 705 - Len(cTrou.Veterinaire) * 10, 980, New StringFormat)
        '------------------------------------------
        'resume--------------------------
        If ouca = "imp" Then
            Try
                ' In print the graph is drawn last, in BP at (130, 160); a failure is ignored.
                GRA.afficher(Gtroupeau, BP)
            Catch exSave As Exception

            End Try
        End If
        ' fin rsume ----------------------------------
        If ouca = "ecran" Then Gtroupeau.Dispose()
        p.Dispose() : pc.Dispose() : pg.Dispose()
        fo.Dispose() : fo2.Dispose() : f2.Dispose()
    End Sub
    ''' <summary>
    ''' Fills a late-bound list view with the XML files of the inventory folder. Names are shown
    ''' without ".xml", and the icon is chosen by prefix.
    ''' </summary>
    Public Sub listeDESInventaireXML(ByVal listview1 As Object)
        Dim X As Integer
        Dim FichInven As System.IO.DirectoryInfo
        Dim FichierInvens As System.IO.FileInfo
        Dim Mot As String
        Try
            ' The list is cleared first, so repeated calls do not add duplicates.
            listview1.Items.Clear()
            X = 0
            FichInven = New System.IO.DirectoryInfo("C:\DorvaVex\Inven")
            ' The prefixes start with different letters, so at most one branch adds an item.
            ' Exactly one item is added per file, which keeps X equal to the index of the item
            ' just added.
            For Each FichierInvens In FichInven.GetFiles("*.xml")
                Mot = ""
                ' Icon indices by prefix: Custom_ 0, "Inventaire " 1, "Liste " 2, "Utilitaire " 3,
                ' "X " 4, any other name 5.
                If FichierInvens.Name.StartsWith("Custom_") Then
                    Mot = "Custom"
                    listview1.Items.Add(Replace(FichierInvens.Name, ".xml", ""))
                    listview1.Items.Item(X).ImageIndex = 0
                End If
                If FichierInvens.Name.StartsWith("Inventaire ") Then
                    Mot = "Inventaire"
                    listview1.Items.Add(Replace(FichierInvens.Name, ".xml", ""))
                    listview1.Items.Item(X).ImageIndex = 1
                End If
                If FichierInvens.Name.StartsWith("Liste ") Then
                    Mot = "Liste"
                    listview1.Items.Add(Replace(FichierInvens.Name, ".xml", ""))
                    listview1.Items.Item(X).ImageIndex = 2
                End If
                If FichierInvens.Name.StartsWith("Utilitaire ") Then
                    Mot = "Utilitaire"
                    listview1.Items.Add(Replace(FichierInvens.Name, ".xml", ""))
                    listview1.Items.Item(X).ImageIndex = 3
                End If
                If FichierInvens.Name.StartsWith("X ") Then
                    Mot = "X"
                    listview1.Items.Add(Replace(FichierInvens.Name, ".xml", ""))
                    listview1.Items.Item(X).ImageIndex = 4
                End If
                If Mot = "" Then
                    listview1.Items.Add(Replace(FichierInvens.Name, ".xml", ""))
                    listview1.Items.Item(X).ImageIndex = 5
                End If

                X = X + 1 'lieu = X

            Next

        Catch

            ' Any exception, not only a missing folder, shows this message. Items added before the
            ' error stay in the list.
            MsgBox("La liste des inventaires restera vide, car le répertoire C:\DorvaVex\Inven semble absent de votre ordinateur. ", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)

        End Try
    End Sub
End Module
