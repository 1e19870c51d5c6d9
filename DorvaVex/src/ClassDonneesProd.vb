Imports ClasseDSA.Troupeau
Imports ClasseDSA.Outils
Imports ClasseDSA.ClassVaches
Imports ClasseDSA.Vache
Imports ClassText.ClassMsgBox
Imports ClasseDSA.ClassAlertes
Imports ClasseDSA.ClassImageVie
Imports ClasseDSA.CDSA
Imports System.Data.OleDb
Imports System.Data
Imports System.Web.Mail

''' <summary>
''' Owner-drawn list of milk test rows, built on ClassEvenementSante. Faire_Dossier fills Items with
''' encoded strings, Interne_DrawItem decodes and paints them, and PlacerDansDossierPROD selects the
''' row that matches ClassVie.LigneVie.
''' </summary>
Public Class ClassDonneesProd
    Inherits ClassEvenementSante

    Enum DONNEE_PROD
        LAIT ' = 0
        CCS
        GRAS
        PROTEINE
        UREE
    End Enum

    ''' <summary>
    ''' Shared by every instance, so changing the bold measure affects all such lists at once. Only
    ''' rows painted after the change show it.
    ''' </summary>
    Public Shared TypeDonnProd As ClassDonneesProd.DONNEE_PROD = ClassDonneesProd.DONNEE_PROD.LAIT

    Public Sub New()
        MyBase.New()
        Me.BackColor = Color.SteelBlue
        Me.Width = 320
        Me.Height = 200
        ' PlacerDansDossierPROD compares Name with "Sante", so a list named "Prod" is made visible
        ' there.
        Me.Name = "Prod"

    End Sub


    Public Sub Faire_Dossier(ByVal vaani As String, ByVal Type As TYPE_DOSSIER)
        Dim mySelectQuery As String
        Dim myConnection As OleDbConnection

        Try

            ' Disabled while Items is rebuilt, and re-enabled only at the end of the Try block.
            Me.Enabled = False

            ' Column 0 formats the stored numeric date as dd-MM-yyyy. Interne_DrawItem reads that
            ' as the first 10 characters of each item.
            mySelectQuery += "SELECT  Format(CDate([GraphProdDonnees].[date]-21548),'dd-MM-yyyy') AS [datee] , 'Prod' as [eve],  "


            ' Builds one text column "Lait(x) CCS(x) Gras(x) Prot(x) Uree(x) Lactation(x)". A null
            ' value gives empty parentheses such as "CCS()", which the draw code shows as blank.
            mySelectQuery += "'Lait(' & iif(Lait is null,'',lait) & ') "
            mySelectQuery += " CCS(' & iif(CCS is null,'',CCS)  & ') "
            mySelectQuery += " Gras(' & iif(Gras is null,'',Gras) & ') "
            mySelectQuery += " Prot(' & iif(Proteine is null,'',Proteine)  & ') "
            mySelectQuery += " Uree(' & iif(Uree is null,'',Uree) & ') "
            mySelectQuery += " Lactation(' & iif(lact is null,'',lact) & ')' "

            mySelectQuery += "  "
            mySelectQuery += "  as [info] , [GraphProdDonnees].[date] "
            mySelectQuery += " "


            ' Ordered by the raw date, so rows run from oldest to newest. The single ? placeholder
            ' is filled by position.
            mySelectQuery += "FROM GraphProdDonnees where ([GraphProdDonnees].[RAnID]=?) order by  [GraphProdDonnees].[date] ;"

            myConnection = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)


            Dim DatasetDossierLigneLait As New DataSet
            Dim comOle As New OleDbCommand(mySelectQuery, myConnection)
            Dim CmdBuilder As New OleDbCommandBuilder()
            Me.Items.Clear()

            myConnection.Open()
            Dim myCommand As New OleDbCommand(mySelectQuery, myConnection)
            ' OleDb binds by position and ignores the name, so this must stay the only parameter,
            ' matching the one ?.
            myCommand.Parameters.AddWithValue("@RAnID", vaani)

            Dim myOleDbDataReader As OleDbDataReader
            myOleDbDataReader = myCommand.ExecuteReader

            Do While myOleDbDataReader.Read
                ' Item layout is "date label^info", e.g. "05-03-2024 Prod^Lait(32) CCS(150)...".
                ' The space after the date and the "^" are the separators that Interne_DrawItem
                ' and PlacerDansDossierPROD split on.
                Me.Items.Add(myOleDbDataReader(0) & " " & myOleDbDataReader(1) & "^" & myOleDbDataReader(2))
            Loop
            myOleDbDataReader.Close()
            myConnection.Close()
            myOleDbDataReader = Nothing
            myCommand = Nothing

            ' Adds an extra last row with nothing between the date and "^". The draw code treats
            ' that empty label as the header row and prints column titles in it.
            Me.Items.Add(Strings.Format(Date.Today, "dd-MM-yyyy") & " ^")


            ' Selects today's header row, so a selection always exists when PlacerDansDossierPROD
            ' reads SelectedIndex.
            Me.SelectedIndex = Me.Items.Count - 1

            Me.Enabled = True
            Me.Cursor = Cursors.Default


        Catch ex As Exception
            MsgBox(ex.Message + Chr(13) + ex.Source + " error dans la procedure dossier()", MsgBoxStyle.Critical)
            ClasseDSA.Outils.ErrorLOG(ex.Message & ex.Source & " Error dans la procedure dossier()")
        Finally
            If myConnection IsNot Nothing Then myConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Decodes an item built by Faire_Dossier and paints the date, the lactation number and the
    ''' five measures in fixed columns.
    ''' </summary>
    Public Sub Interne_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)



        Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        e.DrawBackground()
        Dim font1 As Font = e.Font
        Dim finx As Integer = InStr(CType(Me.Items(e.Index), String), "^")
        Dim SDate As String
        Dim SApres As String = ""
        SDate = Mid(CType(Me.Items(e.Index), String), 1, 10)
        ' Takes the label between the date (characters 1 to 10, space at 11) and the "^". For
        ' "05-03-2024 Prod^..." finx is 16, so Mid(.., 12, 4) gives "Prod". For today's row finx
        ' is 12, so the length is 0 and the result is "".
        SApres = Mid(CType(Me.Items(e.Index), String), 12, finx - 1 - 11)

        Dim SAvant As String = ""
        ' Everything after "^", capped at 300 characters.
        SAvant = Mid(CType(Me.Items(e.Index), String), finx + 1, 300)
        Dim brosseMesures As Brush = Brushes.Black
        Dim brushLact As Brush = Nothing
        Dim brosseDate As Brush


        ' Part 3 of a dd-MM-yyyy date split on "-" is the year, so the date colour alternates by
        ' year: 2024 is even and draws Lime, 2023 draws White.
        Dim num As Integer = Extraire(SDate, "-", 3)

        If num Mod 2 = 0 Then
            brosseDate = Brushes.Lime
        Else
            brosseDate = Brushes.White
        End If

        ' The selected row's date is drawn in white.
        If SelectedIndex = e.Index Then
            brosseMesures = Brushes.White
            brosseDate = Brushes.White
        End If
        e.Graphics.DrawString(SDate, font1, brosseDate, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        ' Measures start in black, and the lactation colour below replaces it.
        brosseMesures = Brushes.Black
        Dim borne As Integer = e.Bounds.X + 70
        ' Each value is the text inside its "Name(...)" tag. Empty parentheses give "".
        Dim Lait As String = Extraire(Extraire(SAvant, "Lait(", 2), ")", 1)
        Dim Gras As String = Extraire(Extraire(SAvant, "Gras(", 2), ")", 1)
        Dim CCS As String = Extraire(Extraire(SAvant, "CCS(", 2), ")", 1)
        Dim Proteine As String = Extraire(Extraire(SAvant, "Prot(", 2), ")", 1)
        Dim Uree As String = Extraire(Extraire(SAvant, "Uree(", 2), ")", 1)
        Dim Lactation As String = Extraire(Extraire(SAvant, "Lactation(", 2), ")", 1)

        ' Lactations 1 to 10 each get their own colour. Any other value, including "", stays
        ' black.
        Select Case Lactation
            Case "1"
                brushLact = New SolidBrush(cool)
                brosseMesures = brushLact
            Case "2"
                brosseMesures = Brushes.LightPink
            Case "3"
                brosseMesures = Brushes.LightSkyBlue
            Case "4"
                brosseMesures = Brushes.LightSalmon
            Case "5"
                brosseMesures = Brushes.LightSeaGreen
            Case "6"
                brosseMesures = Brushes.LightCyan
            Case "7"
                brosseMesures = Brushes.LightGoldenrodYellow
            Case "8"
                brosseMesures = Brushes.LightGreen
            Case "9"
                brosseMesures = Brushes.LightGray
            Case "10"
                brosseMesures = Brushes.LightCoral

        End Select

        ' Header row: the values are replaced by column titles.
        If SApres = "" Then
            Lait = "lait"
            Gras = "Gras"
            CCS = "CCS"
            Proteine = "Proteine"
            Uree = "Uree"
            Lactation = "Lact."

        End If
        Dim fontt As Object
        Dim fontn As Object

        fontt = New Font("Arial", 11, FontStyle.Bold)
        fontn = New Font("Arial", 10, FontStyle.Regular)
        Dim fontLact As Font = fontn
        Dim fontLait As Font = fontn
        Dim fontGras As Font = fontn
        Dim fontCCS As Font = fontn
        Dim fontProt As Font = fontn
        Dim fontUree As Font = fontn

        ' Only the selected measure is drawn in bold Arial 11. The lactation column always stays
        ' regular.
        Select Case TypeDonnProd
            Case DONNEE_PROD.LAIT
                fontLait = fontt
            Case DONNEE_PROD.GRAS
                fontGras = fontt
            Case DONNEE_PROD.CCS
                fontCCS = fontt
            Case DONNEE_PROD.PROTEINE
                fontProt = fontt
            Case DONNEE_PROD.UREE
                fontUree = fontt

        End Select

        ' borne already holds e.Bounds.X + 70, and X is added again here. With X = 0 the columns
        ' start at 70 (lactation), 100 (lait), 140 (CCS), 180 (gras), 220 (urée) and 260
        ' (protein).
        e.Graphics.DrawString(Lactation, fontLact, brosseMesures, New RectangleF(e.Bounds.X + borne, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))


        borne += 30
        e.Graphics.DrawString(Lait, fontLait, brosseMesures, New RectangleF(e.Bounds.X + borne, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        borne += 40
        e.Graphics.DrawString(CCS, fontCCS, brosseMesures, New RectangleF(e.Bounds.X + borne, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        borne += 40
        e.Graphics.DrawString(Gras, fontGras, brosseMesures, New RectangleF(e.Bounds.X + borne, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        borne += 40
        e.Graphics.DrawString(Uree, fontUree, brosseMesures, New RectangleF(e.Bounds.X + borne, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        borne += 40
        e.Graphics.DrawString(Proteine, fontProt, brosseMesures, New RectangleF(e.Bounds.X + borne, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))


        e.DrawFocusRectangle()
        If brushLact IsNot Nothing Then brushLact.Dispose()
        CType(fontt, Font).Dispose()
        CType(fontn, Font).Dispose()


    End Sub
    ''' <summary>
    ''' Selects the row whose date and label match ClassVie.LigneVie. If no row matches, the current
    ''' selection is left as it is.
    ''' </summary>
    Public Sub PlacerDansDossierPROD(ByVal sender As Object)

        Dim I As Integer

        Dim TaiId As String
        Dim Date_Dossier As String

        Dim TaiId2 As String

        Dim Date_Dossier2 As String
        ' Despite the variable names, part 2 of LigneVie is compared with a row's date, and part 3
        ' with its label.
        TaiId = Extraire(ClassVie.LigneVie, "@@", 2)
        Date_Dossier = Extraire(ClassVie.LigneVie, "@@", 3)

        If Me.Name.ToString <> "Sante" Then
            Me.Visible = True
        End If

        ' Spaces become "^", so "05-03-2024 Prod^Lait(..." splits into the date (part 1) and
        ' "Prod" (part 2). This needs SelectedIndex to be 0 or more.
        Date_Dossier2 = Replace(CType(Me.Items(Me.SelectedIndex), String), " ", "^")
        TaiId2 = Extraire(Date_Dossier2, "^", 1)
        Date_Dossier2 = Extraire(Date_Dossier2, "^", 2)
        ' If the matching row is already selected, the method returns without reassigning
        ' SelectedIndex, so no selection change is raised.
        If TaiId2 = TaiId And Date_Dossier = Date_Dossier2 Then
            Exit Sub
        End If

        ' The first match wins, so when the same date and label repeat, the earliest row is
        ' selected.
        For I = 0 To Me.Items.Count - 1
            Date_Dossier2 = Replace(CType(Me.Items(I), String), " ", "^")
            TaiId2 = Extraire(Date_Dossier2, "^", 1)
            Date_Dossier2 = Extraire(Date_Dossier2, "^", 2)


            If TaiId2 = TaiId And Date_Dossier = Date_Dossier2 Then
                Me.SelectedIndex = I
                Return
            End If
        Next I


    End Sub


End Class
