Option Strict Off
Option Explicit On
Imports System
Partial Public Class FormRapp

    ''' <summary>
    ''' Rebuilds the chosen report. It converts the date range, then lets Choix_Rapp prepare the
    ''' report and fill the page list, then draws page content according to the report index.
    ''' </summary>
    Public Sub LBRapp_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBRapp.SelectedIndexChanged

        ' Nothing happens until FinDeLoader is set, so selections raised while the form is still
        ' loading are ignored.
        If Not FinDeLoader Then Exit Sub
        Dim ErrRep As Exception
        Dim MessageErreur As String()
        GBDate.Visible = True
        BT_XML.Visible = True
        ' Both picker texts are converted to Julian values on every call, before the
        ' FlagRAPPaffiche check, so the register always works from the range currently shown.
        DateDebutRAPP = ClassDSADate.DateToJulien(DTDateRapp.Text)
        DateFinRAPP = ClassDSADate.DateToJulien(DTDateRapFin.Text)
        GBDate.Visible = False
        BT_XML.Visible = False
        ' FlagRAPPaffiche is cleared while a report is built. The page-list handler tests it
        ' before drawing a heat calendar, so page-list changes made during the build don't trigger
        ' a second drawing.
        If FlagRAPPaffiche Then
            Me.Cursor = Cursors.WaitCursor
            LBRapp.Enabled = False
            FlagRAPPaffiche = False
            If printFont IsNot Nothing Then printFont.Dispose()
            printFont = New System.Drawing.Font("Arial", 10)
            ' The title strip image is painted over in white so the new report draws on a blank
            ' strip.
            Dim MonGraphic As Graphics = Graphics.FromImage(PBRappTitre.Image)


            MonGraphic.FillRectangle(Brushes.Black, New Rectangle(0, 0, PBRappTitre.Image.Width, PBRappTitre.Image.Height))
            MonGraphic.FillRectangle(Brushes.White, New Rectangle(0, 0, PBRappTitre.Image.Width, PBRappTitre.Image.Height))
            MonGraphic.Dispose()

            Try

                Choix_Rapp(LBRapp.SelectedIndex, CBPagesRAPP)
                Select Case LBRapp.SelectedIndex
                    ' Indexes 3 to 5 are list reports drawn on a 1000-pixel-high canvas. Indexes 0
                    ' and 1 are heat calendars drawn at 870 pixels.
                    Case 3, 4, 5
                        GBDate.Visible = False
                        BT_XML.Visible = False
                        PBRApp.Height = 1000
                        DessinCanvas(PBRApp, PBRappTitre, CBPagesRAPP, Titre_Rapp, "list", NBCol_Rapp, NomDAS)
                    Case 0
                        GBDate.Visible = False
                        BT_XML.Visible = False
                        PBRApp.Height = 870
                        AfficheChaleur(PBRApp, CBPagesRAPP)
                    Case 1
                        GBDate.Visible = False
                        BT_XML.Visible = False
                        PBRApp.Height = 870
                        AfficheChaleur(PBRApp, CBPagesRAPP)
                    ' The register draws nothing here beyond what Choix_Rapp prepared; it only
                    ' reveals the date range and the XML button.
                    Case 2
                        GBDate.Visible = True
                        BT_XML.Visible = True

                End Select
                PBRappTitre.Refresh()
                PBRApp.Refresh()

            Catch err As Exception
                ErrRep = err
                ' Chr(13) puts the exception message, its source and the fixed notice on separate
                ' lines of one message box.
                MessageErreur = New String() {ErrRep.Message, Chr(13), ErrRep.Source, Chr(13), "Le rapport n'as pas pu être produit correctement."}
                MsgBox(String.Concat(MessageErreur), MsgBoxStyle.Exclamation)
                FlagRAPPaffiche = True

            End Try

            ' Runs after both success and failure, so the flag, the report list and the cursor are
            ' always restored.
            FlagRAPPaffiche = True
            LBRapp.Enabled = True
            Me.Cursor = Cursors.Default

        End If

    End Sub

    Public Sub CBPagesRAPP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBPagesRAPP.SelectedIndexChanged


        ' Any index above 1, including the register, redraws the selected page through
        ' DessinCanvas in "cbpage" mode.
        If LBRapp.SelectedIndex > 1 Then
            Me.Cursor = Cursors.WaitCursor


            PBRApp.Height = 1000
            DessinCanvas(PBRApp, PBRappTitre, CBPagesRAPP, Titre_Rapp, "cbpage", NBCol_Rapp, NomDAS)

            PBRApp.Refresh()
            PBRappTitre.Refresh()
            Me.Cursor = Cursors.Default


        End If

        ' Heat calendars are redrawn only when no report build is in progress.
        If FlagRAPPaffiche And (LBRapp.SelectedIndex = 1 Or LBRapp.SelectedIndex = 0) Then
            PBRApp.Height = 870
            AfficheChaleur(PBRApp, CBPagesRAPP)
        End If
        PBRappTitre.Refresh()
        PBRApp.Refresh()


    End Sub

    Public Sub BTImpRapp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTImpRapp.Click

        ' Printing is driven by the page list, so it works from whichever report was last built.
        Imprimer(CBPagesRAPP, sender, e)

    End Sub

    ''' <summary>
    ''' Handles both pickers and reruns the report selection, so changing either date reconverts the
    ''' range and rebuilds the current report.
    ''' </summary>
    Public Sub DTDateRapp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTDateRapp.ValueChanged, DTDateRapFin.ValueChanged
        LBRapp_SelectedIndexChanged(Me.LBRapp, e)
    End Sub

    Public Sub BT_XML_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_XML.Click

        ' Only a stored value of "1" opens FormXML as a modal dialog. Any other value, or an
        ' exception while reading or opening, shows the same notice.
        Dim lecture As String = LireRegistre("Software\\WELRIMEX\\DSALP\\", "REGISTRE_XML", "0")
        Try
            If lecture = "1" Then
                Dim FormXML As New FormXML
                FormXML.ShowDialog()
            Else
                MsgBox("Cette fonction est présentement en période de test." + Chr(13) _
                       + "Pour activer cette fonction vous devez en faire la demande à WELRIMEX." + Chr(13) _
                       + "Écrivez un courriel à l'adresse suivante :  info@welrimex.com ", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Nothing)
            End If
        Catch
            MsgBox("Cette fonction est présentement en période de test." + Chr(13) + "Pour activer cette fonction vous devez en faire la demande à WELRIMEX." + Chr(13) + "Écrivez un courriel à l'adresse suivante :  info@welrimex.com ", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Nothing)
        End Try

    End Sub


End Class
