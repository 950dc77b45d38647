' Records a cash sale in a background worker, then shows and prints it once the worker finishes.
' DoWork opens con and starts one ODBC transaction shared by three commands. It queues one detail
' call per row of DataGridView1. Between that step and the header it runs optional outside calls:
' an XML payment POST when var.isMcash is 1, a detail lookup under var.alterraUrl when
' var.isAltera is 1, and a voucher POST when var.voucher is positive. It then runs the detail
' batch and the header and commits, and sets e.Result to True only after the commit.
' RunWorkerCompleted uses e.Result to choose between re-enabling btnBatalBayar and printing,
' posting and displaying the sale, with var as the state both handlers share.
Imports Newtonsoft.Json.Linq
Imports System.Net
Imports System.IO
Imports System.Threading

Imports System.Data.Odbc
Imports System.Net.Mail
Imports System.Text
Imports System.Xml
Imports System.Drawing.Printing


Partial Public Class POSGarvarex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs off the UI thread. Each failure before the commit leaves through Exit Sub or the outer
    ''' Catch without setting e.Result, and the Finally closes con. Closing a connection with a
    ''' pending transaction rolls that transaction back, so nothing becomes permanent without the
    ''' commit at the end.
    ''' </summary>
    Private Sub mainTunaiBW_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles mainTunaiBW.DoWork
        Try

            Dim TransTunai As OdbcTransaction
            con.Open()

            Dim command As OdbcCommand
            Dim cmdPenj As OdbcCommand
            Dim cmdMcash As OdbcCommand
            ' All three commands, plus command2 when it is created, share this transaction, so the
            ' detail rows, any psALTERRA or psELB row and the header commit or roll back together.
            TransTunai = con.BeginTransaction
            command = con.CreateCommand
            command.Transaction = TransTunai
            ' With the ODBC provider, the ? markers inside a {call ...} string are bound by
            ' position, not by the @names passed to AddWithValue. The order of the AddWithValue
            ' calls must therefore match the procedure's parameter order.
            command.CommandType = CommandType.StoredProcedure

            cmdPenj = con.CreateCommand
            cmdPenj.Transaction = TransTunai

            cmdMcash = con.CreateCommand
            cmdMcash.Transaction = TransTunai
            cmdMcash.CommandType = CommandType.StoredProcedure

            Dim tglJam As Date
            Dim tgl As Date
            ' Assigning this text to a Date gives today at midnight; tgl below holds the same
            ' day. The time of sale is sent separately as @JAMD.
            tglJam = System.DateTime.Now.ToString("yyyy-MM-dd") & " 00:00:00"


            tgl = DateTime.Now.ToString("yyyy/MM/dd")


            Dim row As Integer

            row = 0
            Dim insertPenj, insertDetail As String

            ' cmdPenj adds exactly 31 values further down, one per marker of this call, in this
            ' order.
            insertPenj = "{call itera_psSANG(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
            ' Each grid row adds 17 values to command, matching one copy of this call.
            insertDetail = "{call itera_psTBILL(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"

            Dim STOTAL As Integer = 0
            ' Count - 1 leaves out the grid's last row. With one row or none, the loop does not
            ' run, command stays empty and STOTAL stays 0.
            While row < (DataGridView1.Rows.Count - 1)
                ' Column use by index: 0 to @BARA, 1 to @NAMA, 2 to @QTY, 3 to @SATUAN, 5 to
                ' @DISC, 6 to @TOTAL and STOTAL, 7 to @HAVER, 11 to @HARGA, and 12 to @HARGAE and
                ' @TOTALE.
                Dim disc As Decimal = DataGridView1.Item(5, row).Value
                Dim qty As Decimal = DataGridView1.Item(2, row).Value


                ' Every pass adds to the same command, so after N rows it holds 17×N values; three
                ' rows give 51 values, bound in order across three appended calls.
                command.Parameters.AddWithValue("@NOTA", var.nota)
                command.Parameters.AddWithValue("@TGL", tglJam)
                command.Parameters.AddWithValue("@BARA", DataGridView1.Item(0, row).Value)
                command.Parameters.AddWithValue("@NAMA", DataGridView1.Item(1, row).Value)
                command.Parameters.AddWithValue("@QTY", qty)
                command.Parameters.AddWithValue("@SATUAN", DataGridView1.Item(3, row).Value)

                command.Parameters.AddWithValue("@HARGA", DataGridView1.Item(11, row).Value)
                command.Parameters.AddWithValue("@DISC", disc)
                command.Parameters.AddWithValue("@TOTAL", DataGridView1.Item(6, row).Value)
                command.Parameters.AddWithValue("@HARGAE", CDec(DataGridView1.Item(12, row).Value))

                ' When var.isMcash is 1, the trimmed column-7 text is sent as is. Otherwise a cell
                ' that trims to nothing is sent as "0".
                If var.isMcash = 1 Then
                    command.Parameters.AddWithValue("@HAVER", Trim(DataGridView1.Item(7, row).Value))
                Else
                    If Trim(DataGridView1.Item(7, row).Value) = "" Then

                        command.Parameters.AddWithValue("@HAVER", "0")

                    Else
                        command.Parameters.AddWithValue("@HAVER", Trim(DataGridView1.Item(7, row).Value))
                    End If
                End If

                ' Late-bound product of column 12 and column 2: a price of 2500 with quantity 3
                ' gives 7500.
                command.Parameters.AddWithValue("@TOTALE", DataGridView1.Item(12, row).Value * DataGridView1.Item(2, row).Value)

                command.Parameters.AddWithValue("@LKBP", "T")
                command.Parameters.AddWithValue("@BARA1", "-")
                command.Parameters.AddWithValue("@SNV", "-")
                command.Parameters.AddWithValue("@TIMBANG", "F")
                ' 1-based position of the row, so the first item is 1 and the third is 3.
                command.Parameters.AddWithValue("@URUT", (row + 1))

                ' CommandText starts empty, so after the loop it holds the detail call once per
                ' row, and all of them run as one batch at the commit step.
                command.CommandText = command.CommandText + insertDetail

                ' STOTAL is Integer, so each running sum is rounded to a whole number when stored;
                ' it later feeds @STOTAL and @GTOTAL.
                STOTAL = STOTAL + DataGridView1.Item(6, row).Value

                row = row + 1

            End While

            ' This request runs before any command has executed, so if it fails and the Sub exits,
            ' no row has been sent to the database.
            If var.isMcash = "1" Then
                ' WebRequest.Create picks the request type from the URL scheme; the method is set
                ' to POST before the body is written.
                Dim request As WebRequest = WebRequest.Create(var.commElbUrl)
                Dim requestStream As Stream

                ' Set the Method property of the request to POST.

                request.Method = "POST"
                Dim stringxml As String

                ' The var values go into the XML as they stand, and the reply parsed below
                ' overwrites the same var fields.
                stringxml = "
 <billerpayreq>
 <trxid>" & var.trxidMcash & "</trxid>
 <date>" & var.timestampMcash & "</date>
 <data>
 <ordercode>" & var.ordercodeMcash & "</ordercode>
 <barcode>" & var.barcodeMcash & "</barcode>
 <price>" & var.priceMcash & "</price>
 <noreff>" & var.noreffMcash & "</noreff>
 </data>
 <trxtype>1</trxtype>
</billerpayreq>
"

                Try

                    Dim postStr As Byte() = System.Text.Encoding.UTF8.GetBytes(stringxml)

                    request.ContentType = "application/xml"
                    request.ContentLength = postStr.Length
                    requestStream = request.GetRequestStream()
                    requestStream.Write(postStr, 0, postStr.Length)
                    requestStream.Close()

                    Dim response As WebResponse
                    response = request.GetResponse()
                    requestStream = response.GetResponseStream()
                    Dim responseReader As StreamReader = New StreamReader(requestStream)
                    Dim responseString = responseReader.ReadToEnd()
                    Dim xmldoc As XmlDocument = New XmlDocument()
                    ' With no resolver, the parser does not fetch any external DTD or entity named
                    ' in the reply.
                    xmldoc.XmlResolver = Nothing
                    Dim data As XmlNodeList
                    Dim data2 As XmlNodeList
                    xmldoc.LoadXml(responseString)
                    ' Both lists use absolute paths from the document root. If the root is not
                    ' billerpayres, data(0) throws and the Catch below ends the sale.
                    data = xmldoc.DocumentElement.SelectNodes("/billerpayres")
                    data2 = xmldoc.DocumentElement.SelectNodes("/billerpayres/data")

                    ' These assignments replace the sent values in var, so the psELB row written
                    ' later records what the reply returned.
                    var.trxidMcash = (data(0).SelectSingleNode("trxid").InnerText)
                    var.ordercodeMcash = (data(0).SelectSingleNode("ordercode").InnerText)
                    var.barcodeMcash = (data(0).SelectSingleNode("barcode").InnerText)
                    var.priceMcash = (data(0).SelectSingleNode("price").InnerText)
                    var.noreffMcash = (data(0).SelectSingleNode("noreff").InnerText)
                    var.statusMcash = (data(0).SelectSingleNode("status").InnerText)
                    var.timestampMcash = (data(0).SelectSingleNode("timestamp").InnerText)

                    var.msgMcash = (data2(0).SelectSingleNode("msg").InnerText)

                    Console.WriteLine(responseString)
                    responseReader.Close()
                    requestStream.Close()
                    response.Close()



                Catch ex As Exception

                    ' Exit Sub leaves e.Result unset, so RunWorkerCompleted re-enables the cancel
                    ' button instead of printing.
                    sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
                    MsgBox("Gagal mendapatkan return pembayaran, Tidak dapat tersambung ke server. Cek Koneksi Internet", vbCritical + vbOKOnly, "ERROR")
                    Exit Sub
                End Try
            End If

            ' var.alteraJns picks the endpoint: 1 mobileDetail, 2 pdamDetail, 3 telkomDetail. Each
            ' is a GET carrying var.transaction_id and var.macAddress in the query. Any other
            ' value leaves id_trx, nominal, oc and msg as Nothing when they are shown and written.
            If var.isAltera = 1 Then
                Dim datein As String = DateTime.Now.ToString("yyyy/MM/dd")
                Dim lokasi As String = var.lok
                Dim id_trx, nominal, msg, oc As String

                If var.alteraJns = 1 Then
                    Dim json As String
                    Dim requestTelkomsel As HttpWebRequest
                    Dim responseTelkomsel As HttpWebResponse = Nothing
                    Dim readerTelkomsel As StreamReader

                    Try
                        ' Only branch 1 wraps its request in its own Try. In branches 2 and 3, a
                        ' failed request goes to the outer Catch, which also leaves without
                        ' committing.
                        requestTelkomsel = CType(WebRequest.Create(var.alterraUrl & "mobileDetail?transaction_id=" & var.transaction_id & "&mac_address=" & var.macAddress), HttpWebRequest)

                        responseTelkomsel = CType(requestTelkomsel.GetResponse(), HttpWebResponse)
                        readerTelkomsel = New StreamReader(responseTelkomsel.GetResponseStream)
                        json = readerTelkomsel.ReadToEnd
                        readerTelkomsel.Close()
                        responseTelkomsel.Close()

                    Catch ex As Exception
                        sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
                        MsgBox(ex.Message)
                        Exit Sub
                    End Try
                    'parsing data hasil dari API ke json
                    Dim json_telkomsel As JObject
                    ' If the body is not a JSON object, JObject.Parse throws and the outer Catch
                    ' ends the sale.
                    json_telkomsel = JObject.Parse(json)

                    ' mengatur API error response ke bentuk variabel
                    Dim response_telkomsel As String
                    ' If the reply has no data object, indexing into it throws, and the outer
                    ' Catch handles that.
                    response_telkomsel = json_telkomsel("data")("response_code")

                    ' Code "00" copies the reply's fields into var and builds the result text.
                    ' Code "10" builds the text from order_id and status without changing those
                    ' var fields. Any other code takes data.data.message.
                    If response_telkomsel = "00" Then
                        var.transaction_id = json_telkomsel("data")("transaction_id")
                        var.customer_numberAltera = json_telkomsel("data")("customer_number")
                        var.labelAltera = json_telkomsel("data")("product_id")("label")
                        var.statusAltera = json_telkomsel("data")("status")
                        var.serial_numberAltera = json_telkomsel("data")("serial_number")

                        var.resultAltera = vbNewLine & "Transaction Id = " & var.transaction_id & vbNewLine &
                        "Tipe = " & var.labelAltera & vbNewLine &
                        "Customer Number = " & var.customer_numberAltera & vbNewLine &
                        "Status = " & var.statusAltera & vbNewLine &
                        "SN = " & var.serial_numberAltera & vbNewLine

                        id_trx = json_telkomsel("data")("transaction_id")
                        ' The local subtotal, not an amount from the reply, is what psALTERRA
                        ' receives as @TRXHRG.
                        nominal = var.subTotal
                        oc = json_telkomsel("data")("order_id")
                        msg = var.resultAltera
                    Else

                        If response_telkomsel = "10" Then
                            Dim order_id_trx As String
                            Dim status_trx As String
                            Dim type_trx As String
                            Dim customer_number_trx As String

                            order_id_trx = json_telkomsel("data")("order_id")
                            status_trx = json_telkomsel("data")("status")
                            type_trx = json_telkomsel("data")("product_id")("label")
                            customer_number_trx = json_telkomsel("data")("customer_number")

                            var.resultAltera = vbNewLine & "Transaction Id = " & var.transaction_id & vbNewLine &
                        "Tipe     = " & type_trx & vbNewLine &
                        "Customer Number   = " & customer_number_trx & vbNewLine &
                        "Order Id = " & order_id_trx & vbNewLine &
                        "Status   = " & status_trx & vbNewLine
                            id_trx = json_telkomsel("data")("transaction_id")
                            nominal = var.subTotal
                            oc = json_telkomsel("data")("order_id")
                            msg = var.resultAltera
                        Else

                            Dim error_message As String
                            error_message = json_telkomsel("data")("data")("message")
                            var.resultAltera = vbNewLine & "Message = " & error_message & vbNewLine
                            id_trx = json_telkomsel("data")("transaction_id")
                            nominal = var.subTotal
                            oc = json_telkomsel("data")("order_id")
                            msg = var.resultAltera
                        End If

                    End If
                ElseIf var.alteraJns = 2 Then
                    Dim request As HttpWebRequest
                    Dim response As HttpWebResponse = Nothing
                    Dim reader As StreamReader

                    request = CType(WebRequest.Create(var.alterraUrl & "pdamDetail?transaction_id=" & var.transaction_id & "&mac_address=" & var.macAddress), HttpWebRequest)

                    response = CType(request.GetResponse(), HttpWebResponse)
                    reader = New StreamReader(response.GetResponseStream)
                    Dim json As String
                    json = reader.ReadToEnd
                    reader.Close()
                    response.Close()


                    'parsing data hasil dari API ke json
                    Dim json_telkomsel As JObject
                    json_telkomsel = JObject.Parse(json)

                    ' mengatur API error response ke bentuk variabel
                    Dim response_telkomsel As String
                    response_telkomsel = json_telkomsel("data")("response_code")

                    If response_telkomsel = "00" Then
                        var.transaction_id = json_telkomsel("data")("transaction_id")
                        var.customer_numberAltera = json_telkomsel("data")("customer_number")
                        var.labelAltera = json_telkomsel("data")("product_id")("label")
                        var.statusAltera = json_telkomsel("data")("status")
                        var.serial_numberAltera = json_telkomsel("data")("serial_number")

                        var.resultAltera = vbNewLine &
                        "Tipe = " & var.labelAltera & vbNewLine &
                        "Customer Number = " & var.customer_numberAltera & vbNewLine &
                        "Status = " & var.statusAltera & vbNewLine &
                        "SN = " & var.serial_numberAltera & vbNewLine
                    Else
                        If response_telkomsel = "10" Then
                            ' Code "10" jumps past the assignments and saves no result text.
                            var.resultAltera = ""
                            GoTo gagal
                        Else

                            Dim error_message As String
                            error_message = json_telkomsel("data")("data")("message")
                            var.resultAltera = vbNewLine & "Message = " & error_message & vbNewLine
                        End If

                    End If
' All three outcomes of branch 2 arrive here, so transaction_id and order_id are read the same way
' for success, code 10 and error.
gagal:
                    id_trx = json_telkomsel("data")("transaction_id")
                    nominal = var.subTotal
                    oc = json_telkomsel("data")("order_id")
                    msg = var.resultAltera

                ElseIf var.alteraJns = 3 Then
                    Dim requestTelkomsel As HttpWebRequest
                    Dim responseTelkomsel As HttpWebResponse = Nothing
                    Dim readerTelkomsel As StreamReader

                    requestTelkomsel = CType(WebRequest.Create(var.alterraUrl & "telkomDetail?transaction_id=" & var.transaction_id & "&mac_address=" & var.macAddress), HttpWebRequest)

                    responseTelkomsel = CType(requestTelkomsel.GetResponse(), HttpWebResponse)
                    readerTelkomsel = New StreamReader(responseTelkomsel.GetResponseStream)
                    Dim json As String
                    json = readerTelkomsel.ReadToEnd
                    readerTelkomsel.Close()
                    responseTelkomsel.Close()
                    'parsing data hasil dari API ke json
                    Dim json_telkomsel As JObject
                    json_telkomsel = JObject.Parse(json)

                    ' mengatur API error response ke bentuk variabel
                    Dim response_telkomsel As String
                    response_telkomsel = json_telkomsel("data")("response_code")

                    Dim adm, amount, total As String
                    If response_telkomsel = "00" Then
                        var.transaction_id = json_telkomsel("data")("transaction_id")
                        var.customer_numberAltera = json_telkomsel("data")("customer_number")
                        var.labelAltera = json_telkomsel("data")("product_id")("label")
                        var.statusAltera = json_telkomsel("data")("status")
                        var.serial_numberAltera = json_telkomsel("data")("serial_number")
                        ' Each amount goes through Val and is formatted with the Rp prefix and
                        ' group separators; only branch 3's result text carries these three
                        ' amounts.
                        amount = Format$(Val(json_telkomsel("data")("amount")), "Rp, ###,###")
                        adm = Format$(Val(json_telkomsel("data")("data")("jumlah_adm")), "Rp, ###,###")
                        total = Format$(Val(json_telkomsel("data")("price")), "Rp, ###,###")

                        var.resultAltera = vbNewLine & "Tipe = " & var.labelAltera & vbNewLine &
                        "Customer Number = " & var.customer_numberAltera & vbNewLine &
                        "Status = " & var.statusAltera & vbNewLine &
                        "SN = " & var.serial_numberAltera & vbNewLine &
                        "AMOUNT = " & amount & vbNewLine &
                        "ADMIN = " & adm & vbNewLine &
                        "JUMLAH = " & total & vbNewLine


                    Else
                        Dim error_message As String
                        error_message = json_telkomsel("data")("data")("message")
                        var.resultAltera = vbNewLine & "Message = " & error_message & vbNewLine


                    End If
                    id_trx = json_telkomsel("data")("transaction_id")
                    nominal = var.subTotal
                    oc = json_telkomsel("data")("order_id")
                    msg = var.resultAltera
                End If

                ' Shows the collected values joined with no separators before they are written.
                MsgBox(id_trx & nominal & oc & msg & datein & lokasi)

                Dim command2 As OdbcCommand
                command2 = con.CreateCommand
                command2.Transaction = TransTunai
                command2.CommandType = CommandType.StoredProcedure

                Dim insertAlterra As String
                ' Eight markers matched in order by the eight values below; oc fills both @TRXREFF
                ' and @TRXOC.
                insertAlterra = "{call psALTERRA(?,?,?,?,?,?,?,?)}"
                command2.Parameters.AddWithValue("@TRXID", id_trx)
                command2.Parameters.AddWithValue("@TRXHRG", nominal)
                command2.Parameters.AddWithValue("@TRXREFF", oc)
                command2.Parameters.AddWithValue("@TRXMSG", msg)
                command2.Parameters.AddWithValue("@TRXOC", oc)
                command2.Parameters.AddWithValue("@TRXDATE", datein)
                command2.Parameters.AddWithValue("@TRXLOK", lokasi)
                command2.Parameters.AddWithValue("@TRXKASIR", userid)

                command2.CommandText = command2.CommandText + insertAlterra

                ' This executes inside TransTunai at once, but it becomes permanent only if the
                ' later commit runs. A voucher or header failure leaves it uncommitted.
                command2.ExecuteNonQuery()

            End If

            ' A positive var.voucher triggers one POST listing every entry of var.nVoucher, sent
            ' to var.uVoucherUrl.
            If var.voucher > 0 Then

                Dim requestVoucher As WebRequest = WebRequest.Create(var.uVoucherUrl)

                ' Set the Method property of the request to POST.
                requestVoucher.Method = "POST"
                Dim stringxml As String
                Dim datapos As String = "<Data>"
                Dim datapos2 As String = "</Data>"
                Dim countVoucher As Integer
                countVoucher = var.nVoucher.Count
                Dim datapos3 As String

                ' One Voucher element per entry, read with the 0-based index counter - 1, so two
                ' entries give two elements. stringxml starts as Nothing, which string + treats as
                ' empty, so an empty list posts only the Data tags.
                For counter As Integer = 1 To countVoucher
                    datapos3 = "
<Voucher>
	<noseri>" & var.nVoucher(counter - 1) & "</noseri>
	<lok>" & Label1.Text & "</lok>
	<userid>" & var.noMember & "</userid>
</Voucher>"
                    stringxml += datapos3
                Next

                stringxml = datapos + stringxml + datapos2
                Try

                    Dim postStr As Byte() = System.Text.Encoding.UTF8.GetBytes(stringxml)

                    requestVoucher.ContentType = "application/xml"
                    requestVoucher.ContentLength = postStr.Length
                    Dim requestStream As Stream = requestVoucher.GetRequestStream()
                    requestStream.Write(postStr, 0, postStr.Length)
                    requestStream.Close()
                    Dim response As WebResponse = requestVoucher.GetResponse()
                    requestStream = response.GetResponseStream()
                    Dim responseReader As StreamReader = New StreamReader(requestStream)
                    ' The reply is only written to the console. GetResponse throws on HTTP error
                    ' statuses, and those reach the Catch; any other reply counts as success.
                    Dim responseString = responseReader.ReadToEnd()

                    Console.WriteLine(responseString)

                    responseReader.Close()
                    requestStream.Close()
                    response.Close()

                Catch ex As Exception

                    sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
                    MsgBox("Gagal update voucher, Tidak dapat tersambung ke server. Cek Koneksi Interet", vbCritical + vbOKOnly, "ERROR")
                    Exit Sub
                End Try

            End If


            ' The psELB row uses the reply values the payment request stored in var, and it is
            ' dated with tglJam.
            If var.isMcash = "1" Then


                Dim insertMcash As String

                insertMcash = "{call psELB(?,?,?,?,?,?,?,?)}"
                cmdMcash.Parameters.AddWithValue("@TRXID", var.trxidMcash)
                cmdMcash.Parameters.AddWithValue("@TRXHRG", var.priceMcash)
                cmdMcash.Parameters.AddWithValue("@TRXREFF", var.noreffMcash)
                cmdMcash.Parameters.AddWithValue("@TRXMSG", var.msgMcash)
                cmdMcash.Parameters.AddWithValue("@TRXOC", var.ordercodeMcash)
                cmdMcash.Parameters.AddWithValue("@TRXDATE", tglJam)
                cmdMcash.Parameters.AddWithValue("@TRXLOK", var.lok)
                cmdMcash.Parameters.AddWithValue("@TRXKASIR", userid)

                cmdMcash.CommandText = cmdMcash.CommandText + insertMcash
                cmdMcash.ExecuteNonQuery()

            End If

            Dim kembali As Integer

            ' CType rounds any fraction in var.kembali to a whole number.
            kembali = CType(var.kembali, Integer)
            ' Dots are removed, so text such as "150.000" is sent as "150000".
            Dim valTun As String = txtTunai.Text.Replace(".", "")
            cmdPenj.Parameters.AddWithValue("@NOTA", var.nota)
            cmdPenj.Parameters.AddWithValue("@TGL", tgl)

            ' Concatenating with an empty string turns the current time into its string form for
            ' @JAMD.
            cmdPenj.Parameters.AddWithValue("@JAMD", TimeOfDay & "")
            cmdPenj.Parameters.AddWithValue("@USERID", userid)
            cmdPenj.Parameters.AddWithValue("@STOTAL", STOTAL)
            cmdPenj.Parameters.AddWithValue("@DCARD", 0)
            cmdPenj.Parameters.AddWithValue("@NDCARD", 0)
            cmdPenj.Parameters.AddWithValue("@NVOC", var.voucher)
            ' @GTOTAL adds var.donasi to the item sum: an STOTAL of 50000 with var.donasi 500
            ' gives 50500. @NPB carries var.donasi separately.
            cmdPenj.Parameters.AddWithValue("@GTOTAL", STOTAL + var.donasi)
            cmdPenj.Parameters.AddWithValue("@NTUNAI", valTun)
            cmdPenj.Parameters.AddWithValue("@NDEBET", 0)
            cmdPenj.Parameters.AddWithValue("@NKREDIT", 0)
            cmdPenj.Parameters.AddWithValue("@NKEMBALI", kembali)
            cmdPenj.Parameters.AddWithValue("@NOCARD1", "-")
            cmdPenj.Parameters.AddWithValue("@NMCARD1", "-")
            cmdPenj.Parameters.AddWithValue("@JNCARD1", "-")
            cmdPenj.Parameters.AddWithValue("@APPR1", "-")
            cmdPenj.Parameters.AddWithValue("@NOCARD2", "-")
            cmdPenj.Parameters.AddWithValue("@NMCARD2", "-")
            cmdPenj.Parameters.AddWithValue("@JNCARD2", "-")
            cmdPenj.Parameters.AddWithValue("@APPR2", "-")
            cmdPenj.Parameters.AddWithValue("@NPIUTANG", 0)
            cmdPenj.Parameters.AddWithValue("@KODE", var.noMember & "")
            cmdPenj.Parameters.AddWithValue("@LVOID", "F")

            cmdPenj.Parameters.AddWithValue("@NPB", var.donasi)
            cmdPenj.Parameters.AddWithValue("@LOK", var.lok)
            cmdPenj.Parameters.AddWithValue("@STOTALP", 0)

            ' @TRXMSG takes the text from whichever outside call ran; when isAltera is not 1,
            ' var.msgMcash is used as it stands.
            If var.isAltera = 1 Then
                cmdPenj.Parameters.AddWithValue("@TRXMSG", var.resultAltera)
            Else
                cmdPenj.Parameters.AddWithValue("@TRXMSG", var.msgMcash)
            End If


            cmdPenj.Parameters.AddWithValue("@PROMOTM", "F")
            cmdPenj.Parameters.AddWithValue("@NOHP", var.nohp) 'no hp
            cmdPenj.Parameters.AddWithValue("@EMAIL", var.email)
            cmdPenj.CommandText = cmdPenj.CommandText + insertPenj

            ' Detail rows run first, then the header, then the commit. e.Result is set only after
            ' Commit returns, and that is the value RunWorkerCompleted checks.
            Try

                command.ExecuteNonQuery()

                cmdPenj.ExecuteNonQuery()

                TransTunai.Commit()
                e.Result = True

                con.Close()

            Catch ex As Exception
                sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
                MsgBox("error: " & ex.Message)
                Try

                    ' Rollback undoes the detail rows and any psALTERRA or psELB row already run
                    ' in this transaction.
                    TransTunai.Rollback()

                    MsgBox("Error Transaksi Tidak Masuk di Penjualan, Silahkan Coba Lagi", vbCritical + vbOKOnly, "ERROR")

                    ' Exit Sub inside this Try still runs the outer Finally, which closes con.
                    Exit Sub

                Catch ex2 As Exception

                End Try
                ' Reached only when Rollback itself throws; that second error is dropped.
                con.Close()
            End Try


        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        Finally
            ' Runs on every exit, Exit Sub included. Close on a connection that is already closed
            ' does nothing, so the repeated Close calls are allowed.
            con.Close()
        End Try

    End Sub


    ''' <summary>
    ''' BackgroundWorker raises this on the thread that owns the form, so the bar can be set
    ''' directly. A percentage outside the bar's Minimum to Maximum range makes the setter throw.
    ''' </summary>
    Private Sub mainTunaiBW_ProgressChanged(sender As System.Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles mainTunaiBW.ProgressChanged
        Me.ToolStripProgressBar1.Value = e.ProgressPercentage
    End Sub


    ''' <summary>
    ''' DoWork catches its own exceptions and leaves through Exit Sub on failure; it sets e.Result
    ''' only once the sale is committed. A sale that was rolled back or never written is not
    ''' printed, posted or shown as paid: the cashier cancels the payment and tries again.
    ''' </summary>
    Private Sub mainTunaiBW_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles mainTunaiBW.RunWorkerCompleted

        Try

            ' The loading form is closed on both outcomes, before e.Result is checked.
            loadingForm.Close()
            ' Nothing here means DoWork left before the commit, so only btnBatalBayar is
            ' re-enabled.
            If e.Result Is Nothing Then
                btnBatalBayar.Enabled = True
                Exit Sub
            End If
            ' Printing runs on the UI thread and completes before the posting worker starts.
            printTunai(Trim(var.nota))

            ' var.nota is handed over as the worker argument before it is cleared below. If
            ' postingNotaBW is still busy, RunWorkerAsync throws and the Catch skips the rest of
            ' the display and reset.
            postingNotaBW.RunWorkerAsync(var.nota)

            Result.lblTotal.Text = Format$(Val(var.subTotal), "Rp, ###,###")
            Result.lblBayar.Text = Format$(Val(var.tunai), "Rp, ###,###")

            ' A ###,### pattern prints no digits for 0, so zero amounts use the fixed "Rp, 0"
            ' pattern instead.
            If Val(var.voucher) = 0 Then
                Result.lblVoucher.Text = Format$(Val(var.voucher), "Rp, 0")
            Else
                Result.lblVoucher.Text = Format$(Val(var.voucher), "Rp, ###,###")
            End If


            If Val(var.kembali) = 0 Then
                Result.lblKembali.Text = Format$(Val(var.kembali), "Rp, 0")
            Else
                Result.lblKembali.Text = Format$(Val(var.kembali), "Rp, ###,###")
            End If

            Result.MdiParent = Me.MdiParent
            ' ShowDialog blocks until the result form closes, so the reset steps below run only
            ' after that.
            Result.ShowDialog()

            disableTxtAll()
            standBy()


            ' Clearing var.nota here does not change the value the posting worker already
            ' received.
            var.nota = ""
            stripNota.Text = ""

            ' The sleep runs on the UI thread, so the form does not respond for 800 ms before the
            ' bar is set back to 0.
            System.Threading.Thread.Sleep(800)

            ToolStripProgressBar1.Value = 0

        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try

    End Sub



End Class
