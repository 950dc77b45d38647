Imports System.IO
Imports RawPrint

Module mdlprint

    ''' <summary>
    ''' Sends text to a printer as raw bytes, one byte per character, so control codes such as the
    ''' drawer kick reach the device unchanged.
    ''' </summary>
    Public Class RawPrinter
        Public Shared Sub PrintRaw(printerName As String, text As String)
            Dim bytes As Byte() = System.Text.Encoding.GetEncoding(28591).GetBytes(text)
            Using ms As New MemoryStream(bytes)
                Dim p As New Printer()
                p.PrintRawStream(printerName, ms, "lorbetra")
            End Using
        End Sub
    End Class

End Module
