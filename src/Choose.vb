Imports System.IO
Imports System.Net
Imports System.Xml
Imports Newtonsoft.Json.Linq

Public Class Choose

    ''' <summary>
    ''' The partner list opens on item 0 (Mcash) with an empty, focused code box, so a scanner can
    ''' type straight into it.
    ''' </summary>
    Private Sub Choose_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbMitra.SelectedIndex = 0
        txtKode.Text = ""
        txtKode.Select()
    End Sub

    ''' <summary>
    ''' Mcash (item 0) asks the payment code at reqElbUrl; Alterra Pulsa, PDAM and Telkom (items 1 to
    ''' 3, var.alteraJns) look the transaction id up at the detail address the sale worker uses. A
    ''' bill found becomes grid row 0; anything else gets a message and sets nothing.
    ''' </summary>
    Private Sub btnProses_Click(sender As Object, e As EventArgs) Handles btnProses.Click
        Try
            If txtKode.Text = "" Then
                MsgBox("Kode Kosong")
            ElseIf cmbMitra.SelectedIndex = 0 Then
                mcash()
            Else
                ' The combo index is passed on as the Alterra kind: 1 is mobileDetail, 2 is
                ' pdamDetail and 3 is telkomDetail.
                alterra(cmbMitra.SelectedIndex)
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Posts the code as an XML payment request. When the reply carries a trxid, it stores the
    ''' Mcash fields in POSGarvarex.var and then adds the bill.
    ''' </summary>
    Private Sub mcash()
        Dim request As WebRequest = WebRequest.Create(POSGarvarex.var.reqElbUrl)
        request.Method = "POST"
        request.ContentType = "application/xml"
        ' SecurityElement.Escape turns characters such as < and & into entities, so the typed code
        ' cannot break the XML body.
        Dim body As Byte() = System.Text.Encoding.UTF8.GetBytes("<billerpayreq><data><barcode>" & System.Security.SecurityElement.Escape(txtKode.Text) & "</barcode></data><trxtype>0</trxtype></billerpayreq>")
        Using s As Stream = request.GetRequestStream()
            s.Write(body, 0, body.Length)
        End Using
        Dim doc As New XmlDocument
        ' With no resolver, external entities or DTDs named in the reply are not fetched.
        doc.XmlResolver = Nothing
        Using response As WebResponse = request.GetResponse()
            doc.Load(response.GetResponseStream())
        End Using
        Dim res As XmlNode = doc.SelectSingleNode("/billerpayres")
        ' A reply without trxid counts as a refusal, and only data/msg is read and shown.
        If res.SelectSingleNode("trxid") Is Nothing Then
            MsgBox(res.SelectSingleNode("data/msg").InnerText)
            Exit Sub
        End If
        POSGarvarex.var.trxidMcash = res.SelectSingleNode("trxid").InnerText
        POSGarvarex.var.ordercodeMcash = res.SelectSingleNode("ordercode").InnerText
        POSGarvarex.var.barcodeMcash = res.SelectSingleNode("barcode").InnerText
        POSGarvarex.var.priceMcash = res.SelectSingleNode("price").InnerText
        POSGarvarex.var.noreffMcash = res.SelectSingleNode("noreff").InnerText
        POSGarvarex.var.timestampMcash = res.SelectSingleNode("timestamp").InnerText
        POSGarvarex.var.msgMcash = res.SelectSingleNode("data/msg").InnerText
        ' isMcash 1 marks the sale as Mcash, and the grid's delete handler refuses single-line
        ' deletes while it is set.
        POSGarvarex.var.isMcash = 1
        ' CDec throws on a non-numeric price text; that exception reaches btnProses_Click's Catch
        ' after the var fields above are already set.
        tagihan(POSGarvarex.var.barcodeMcash, "MCASH " & POSGarvarex.var.ordercodeMcash, CDec(POSGarvarex.var.priceMcash), POSGarvarex.var.msgMcash)
    End Sub

    Private Sub alterra(jns As Integer)
        ' Index 0 is an empty placeholder so the array lines up with the combo index; jns is never
        ' 0 here because item 0 goes to mcash.
        Dim detail As String = {"", "mobileDetail", "pdamDetail", "telkomDetail"}(jns)
        Dim json As String = New WebClient().DownloadString(POSGarvarex.var.alterraUrl & detail & "?transaction_id=" & Uri.EscapeDataString(txtKode.Text) & "&mac_address=" & POSGarvarex.var.macAddress)
        Dim d As JToken = JObject.Parse(json)("data")
        Dim kode As String = d("response_code")
        ' Response codes 00 and 10 both count as a bill found; any other code shows
        ' data.data.message instead.
        If kode <> "00" And kode <> "10" Then
            MsgBox(CStr(d("data")("message")))
            Exit Sub
        End If
        POSGarvarex.var.isAltera = 1
        POSGarvarex.var.alteraJns = jns
        POSGarvarex.var.transaction_id = txtKode.Text
        ' The line name is product_id.label, a space, then customer_number, and the message column
        ' gets "0".
        tagihan(txtKode.Text, CStr(d("product_id")("label")) & " " & CStr(d("customer_number")), CDec(d("price")), "0")
    End Sub

    ''' <summary>
    ''' The bill as grid row 0, one unit at its price; column 7 (HAVER) carries the partner message.
    ''' </summary>
    Private Sub tagihan(kode As String, nama As String, harga As Decimal, pesan As String)
        Dim g As DataGridView = POSGarvarex.DataGridView1
        ' The fifteen values fill the columns in order. Price fills columns 4, 6, 11 and 12 and
        ' the discount is 0, so the line TOTAL in column 6 equals the price.
        g.Rows.Insert(0, kode, nama, 1, "TRX", harga, 0, harga, pesan, kode, 1000, "T", harga, harga, 1, kode)
        POSGarvarex.var.subTotalTop = POSGarvarex.var.subTotalTop + harga
        POSGarvarex.lblSubTotalTop.Text = Format(Val(POSGarvarex.var.subTotalTop), "Rp, ###,###")
        ' The item count leaves out the grid's empty new row.
        POSGarvarex.lblTotItem.Text = g.Rows.Count - 1
        txtKode.Text = ""
        Me.Close()
    End Sub

    Private Sub btnBatal_Click(sender As Object, e As EventArgs) Handles btnBatal.Click
        Me.Close()
    End Sub
End Class
