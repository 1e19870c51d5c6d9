' Stand-in for the outside clipboard metafile helper that ExportCharte calls: it puts the chart's
' picture on the clipboard, drawn from the metafile as a bitmap (Mono's clipboard takes no
' enhanced metafile).
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Public Class ClipboardMetafileHelper
    Public Shared Function PutEnhMetafileOnClipboard(ByVal hWnd As IntPtr, ByVal mf As Metafile) As Boolean
        Dim image As New Bitmap(Math.Max(1, mf.Width), Math.Max(1, mf.Height))
        Using g As Graphics = Graphics.FromImage(image)
            g.Clear(Color.White)
            g.DrawImage(mf, 0, 0, image.Width, image.Height)
        End Using
        Clipboard.SetImage(image)
        Return True
    End Function
End Class
