Option Strict On
Public Class Outils
	Public Shared Sub ErrorLOG(ByVal messageERR As String)
		Dim log As System.IO.StreamWriter
		' Opens the fixed log path in append mode, creating the file if it is absent but not
		' its folder, then writes a timestamp, the message and a separator.
		log = System.IO.File.AppendText("C:\DorvaVex\Erreurs.txt")
		Try

		log.Write(" ")
		log.Write("DATE DU MESSAGE D'ERREUR: ")
		log.WriteLine(Date.Now)
		log.Write(" ")
		log.WriteLine(messageERR)
		log.WriteLine("--------------------------------------")
		Finally
		log.Close()
		End Try
	End Sub
End Class
