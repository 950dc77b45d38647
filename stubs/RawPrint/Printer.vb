' Stand-in for the package RawPrint (raw jobs to a receipt printer, a device not on this machine).
' Each job is written unchanged as one file into a spool folder: RAWPRINT_SPOOL, or "spool" beside
' the program. File names sort in the order the jobs were sent and carry the printer's name.
Imports System.IO

Namespace RawPrint
    Public Class Printer
        Private Shared counter As Integer

        Public Sub PrintRawStream(printerName As String, stream As Stream, documentName As String)
            Dim folder As String = Environment.GetEnvironmentVariable("RAWPRINT_SPOOL")
            If String.IsNullOrEmpty(folder) Then folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "spool")
            Directory.CreateDirectory(folder)
            If String.IsNullOrEmpty(printerName) Then printerName = "default"
            For Each c As Char In Path.GetInvalidFileNameChars()
                printerName = printerName.Replace(c, "_"c)
            Next
            Dim n As Integer = Threading.Interlocked.Increment(counter)
            Dim name As String = DateTime.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & n.ToString("D6") & "-" & printerName & ".prn"
            Using f As FileStream = File.Create(Path.Combine(folder, name))
                stream.CopyTo(f)
            End Using
        End Sub
    End Class
End Namespace
