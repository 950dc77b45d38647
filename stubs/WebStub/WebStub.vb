' Stand-in for the store's web services (member lookup, voucher lookup and voucher update) and
' for the billing partners Mcash and Alterra, on 127.0.0.1. It answers from its own data file and
' writes back what it changes. Partner bills are answered as unpaid (Mcash status from the file,
' Alterra response_code "10"); nothing here marks a bill paid.
' Usage: WebStub <port> <data file>
Imports System.IO
Imports System.Net
Imports System.Security
Imports System.Text
Imports System.Xml

Module WebStub

    Private data As New XmlDocument
    Private dataFile As String

    Sub Main(args As String())
        dataFile = args(1)
        data.Load(dataFile)
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Dim answer As String
            Try
                Dim body As String = New StreamReader(ctx.Request.InputStream).ReadToEnd()
                SyncLock data
                    answer = Handle(ctx.Request.Url.AbsolutePath, ctx.Request.QueryString, body)
                End SyncLock
            Catch ex As Exception
                ctx.Response.StatusCode = 500
                answer = ex.Message
            End Try
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(answer)
            ctx.Response.ContentType = If(answer.StartsWith("{"), "application/json", "application/xml")
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.Close()
        Loop
    End Sub

    Private Function Handle(path As String, query As Specialized.NameValueCollection, body As String) As String
        Select Case path
            Case "/member"
                Dim m As XmlElement = data.SelectSingleNode("/WebStub/member[@kode=" & Lit(query("kode")) & "]")
                If m Is Nothing Then Return "<Garvarex><data><jenis>0</jenis><nama>KODE MEMBER TIDAK DITEMUKAN</nama></data></Garvarex>"
                Return "<Garvarex><data><jenis>" & Esc(m.GetAttribute("jenis")) & "</jenis><nama>" & Esc(m.GetAttribute("nama")) & "</nama></data></Garvarex>"
            Case "/voucher"
                Dim v As XmlElement = data.SelectSingleNode("/WebStub/voucher[@noseri=" & Lit(query("noseri")) & " and @used='F']")
                If v Is Nothing Then Return "<Voucher></Voucher>"
                Return "<Voucher><data><dvalid>" & Esc(v.GetAttribute("dvalid")) & "</dvalid><nilai>" & Esc(v.GetAttribute("nilai")) & "</nilai></data></Voucher>"
            Case "/voucher/update"
                Dim req As New XmlDocument
                req.LoadXml(body)
                Dim n As Integer = 0
                For Each s As XmlNode In req.SelectNodes("/Data/Voucher/noseri")
                    Dim v As XmlElement = data.SelectSingleNode("/WebStub/voucher[@noseri=" & Lit(s.InnerText) & "]")
                    If v IsNot Nothing Then
                        v.SetAttribute("used", "T")
                        n += 1
                    End If
                Next
                data.Save(dataFile)
                Return "<Result><updated>" & n & "</updated></Result>"
            Case "/mcash/inquiry", "/mcash/confirmation"
                Dim req As New XmlDocument
                req.LoadXml(body)
                Dim barcode As String = req.SelectSingleNode("//barcode").InnerText
                Dim b As XmlElement = data.SelectSingleNode("/WebStub/mcash[@code=" & Lit(barcode) & "]")
                If b Is Nothing Then Return "<billerpayres><status>error</status><data><msg>KODE BAYAR TIDAK DITEMUKAN</msg></data></billerpayres>"
                Dim pesan As String = If(path = "/mcash/inquiry", "TAGIHAN MCASH " & barcode, "PEMBAYARAN MCASH " & barcode & " " & b.GetAttribute("status").ToUpper)
                Return "<billerpayres><trxid>" & Esc(b.GetAttribute("trxid")) & "</trxid><ordercode>" & Esc(b.GetAttribute("ordercode")) &
                       "</ordercode><barcode>" & Esc(barcode) & "</barcode><price>" & Esc(b.GetAttribute("price")) & "</price><noreff>" &
                       Esc(b.GetAttribute("noreff")) & "</noreff><status>" & Esc(b.GetAttribute("status")) & "</status><timestamp>" &
                       DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "</timestamp><data><msg>" & Esc(pesan) & "</msg></data></billerpayres>"
            Case "/alterra/mobileDetail", "/alterra/pdamDetail", "/alterra/telkomDetail"
                Dim id As String = If(query("transaction_id"), "")
                Dim a As XmlElement = data.SelectSingleNode("/WebStub/alterra[@id=" & Lit(id) & " and @kind=" & Lit(path.Substring(9)) & "]")
                If a Is Nothing Then
                    Return "{""data"":{""response_code"":""99"",""transaction_id"":" & Js(id) & ",""order_id"":"""",""data"":{""message"":""TRANSAKSI TIDAK DITEMUKAN""}}}"
                End If
                Return "{""data"":{""response_code"":""10"",""transaction_id"":" & Js(id) & ",""order_id"":" & Js(a.GetAttribute("order")) &
                       ",""customer_number"":" & Js(a.GetAttribute("customer")) & ",""price"":" & Js(a.GetAttribute("price")) &
                       ",""amount"":" & Js(a.GetAttribute("amount")) & ",""status"":" & Js(a.GetAttribute("status")) &
                       ",""serial_number"":"""",""product_id"":{""label"":" & Js(a.GetAttribute("label")) & "},""data"":{""jumlah_adm"":" &
                       Js(a.GetAttribute("adm")) & ",""message"":""BELUM DIBAYAR""}}}"
            Case "/alterra/register"
                Dim mac As String = If(query("mac_address"), ""), nama As String = If(query("name"), "")
                If mac = "" Or nama = "" Then Return "{""data"":{""response_code"":""99"",""message"":""MAC ADDRESS DAN NAMA WAJIB DIISI""}}"
                Dim r As XmlElement = data.SelectSingleNode("/WebStub/register[@mac=" & Lit(mac) & "]")
                If r Is Nothing Then
                    r = data.CreateElement("register")
                    data.DocumentElement.AppendChild(r)
                End If
                r.SetAttribute("mac", mac)
                r.SetAttribute("name", nama)
                data.Save(dataFile)
                Return "{""data"":{""response_code"":""00"",""message"":""REGISTRASI BERHASIL"",""mac_address"":" & Js(mac) & ",""name"":" & Js(nama) & "}}"
        End Select
        Throw New ArgumentException("unknown path " & path)
    End Function

    Private Function Lit(s As String) As String
        s = If(s, "")
        If s.Contains("'") Then Return "concat('" & s.Replace("'", "', ""'"", '") & "')"
        Return "'" & s & "'"
    End Function

    Private Function Js(s As String) As String
        Return """" & s.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    Private Function Esc(s As String) As String
        Return SecurityElement.Escape(s)
    End Function

End Module
