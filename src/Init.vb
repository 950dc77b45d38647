Imports System.Data.Odbc
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Module Init

    Public con As New OdbcConnection("Dsn=POS;uid=sa;pwd=<password>")
    Public userid As String = ""
    Public posisi As Integer

    ''' <summary>
    ''' Lowercase hex MD5 of the text, as stored in kasir.pass0.
    ''' </summary>
    Public Function md5(text As String) As String
        Using h As MD5 = System.Security.Cryptography.MD5.Create()
            Dim sb As New StringBuilder
            For Each b As Byte In h.ComputeHash(Encoding.UTF8.GetBytes(If(text, "")))
                sb.Append(b.ToString("x2"))
            Next
            Return sb.ToString()
        End Using
    End Function

    ''' <summary>
    ''' Appends a dated line to error.log beside the program.
    ''' </summary>
    Public Sub sendError(message As String)
        Try
            File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "error.log"), DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & Environment.NewLine)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Rows of a query whose "?" markers take the given values in order.
    ''' </summary>
    Public Function ambil(sql As String, ParamArray nilai As Object()) As DataTable
        Dim cmd As New OdbcCommand(sql, Init.con)
        For Each n In nilai
            cmd.Parameters.AddWithValue("@p", n)
        Next
        Dim dt As New DataTable
        Dim adp As New OdbcDataAdapter(cmd)
        adp.Fill(dt)
        Return dt
    End Function

End Module
