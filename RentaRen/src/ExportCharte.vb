Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO


''' <summary>
''' Exports a rendered chart, either as an image saved to a file or put on the clipboard, or as
''' XML or CSV text written by the control and data objects. Both image paths redraw the chart
''' through GraphProdCharte.afficher, so the export is a copy made apart from the on-screen
''' drawing.
''' </summary>
Public Class ExportCharte

    Public Shared Sub saveAsImage(ByRef controle As DSAGraphProd, ByRef charte As GraphProdCharte, ByVal fileName As String, ByVal format As ImageFormat)
        ' Both objects are required here; the clipboard overload below checks only charte.
        If charte Is Nothing = False And controle Is Nothing = False Then
            ' The image is drawn on a bitmap of the chart's size (Mono's GDI+ neither records
            ' nor encodes a metafile; GIF and JPEG hold a bitmap anyway)
            Dim rect As New Rectangle(New Point(0, 0), controle.getParametres.getTailleRelative)
            Dim image As New Bitmap(rect.Width + 1, rect.Height + 1)
            Dim g As Graphics = Graphics.FromImage(image)

            ' The white fill starts 15 pixels before the origin and runs 16 past the far edge on
            ' each axis, so the border and anything drawn just outside rect land on white.
            g.FillRectangle(Brushes.White, -15, -15, rect.Width + 31, rect.Height + 31)

            g.DrawRectangle(Pens.Black, rect)
            charte.afficher(g, rect)

            g.Dispose()
            ' Save the image to disk

            image.Save(fileName, format)

            image.Dispose()

        Else
            Throw New Exception("L'objet charte ou le contrôle sont Nothing")
        End If
    End Sub

    Public Shared Sub sendToClipboard(ByRef controle As DSAGraphProd, ByRef charte As GraphProdCharte)
        sendToClipboard(controle, charte, controle.getParametres.getTailleRelative)
    End Sub

    ''' <summary>
    ''' taille goes straight to afficher, so callers can copy at a size other than the control's
    ''' relative size, which the two-argument overload uses.
    ''' </summary>
    Public Shared Sub sendToClipboard(ByRef controle As DSAGraphProd, ByRef charte As GraphProdCharte, ByVal taille As Size)
        If charte Is Nothing = False Then

            ' The chart is drawn on a white bitmap of its size, as for the image exports (Mono's
            ' GDI+ records nothing in a metafile)
            Dim image As New Bitmap(taille.Width, taille.Height)
            Dim g As Graphics = Graphics.FromImage(image)
            g.Clear(Color.White)

            charte.afficher(g, taille)
            g.Dispose()

            ' put the image on the clipboard
            Clipboard.SetImage(image)

        Else
            Throw New Exception("L'objet charte est Nothing")
        End If
    End Sub

    Public Shared Sub sauvegarderXML(ByVal fichier As String, ByRef dsaCharte As DSAGraphProd)
        ' File.CreateText replaces any existing file; the control writes its XML into the writer,
        ' and this method flushes and closes it.
        Dim output As StreamWriter = File.CreateText(fichier)

        dsaCharte.sauvegarderXML(output)

        output.Flush()
        output.Close()
    End Sub

    Public Shared Sub sauvegarderCSV(ByVal fichier As String, ByRef donnees As GraphProdDonnees)
        ' Same pattern as the XML export: the data object writes its own CSV content, and this
        ' method only owns the file.
        Dim output As StreamWriter = File.CreateText(fichier)

        donnees.sauvegarderCSV(output)

        output.Flush()
        output.Close()
    End Sub

End Class
