Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.IO
Imports System.Text
Imports System.Xml
Partial Public Class POSGarvarex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the BackgroundWorker thread and saves one sale. It opens the connection, starts a
    ''' single ODBC transaction, confirms an mcash payment with the server when that flag is set,
    ''' writes the psELB row, and queues one detail call per grid row. When vouchers are used, it
    ''' marks them as used on the voucher server, then fills the header call and runs the detail and
    ''' header calls before committing. e.Result is set to True only after Commit succeeds, and
    ''' RunWorkerCompleted treats a result of Nothing as an unsaved sale.
    ''' </summary>
    Private Sub mainKartuBW_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles mainKartuBW.DoWork
        Try
            con.Open()
            Dim TransKartu As OdbcTransaction
            ' ODBC requires every command run on a connection with an open transaction to carry
            ' that transaction. All three commands share it, so the psELB row, the detail rows and
            ' the header commit or roll back together.
            TransKartu = con.BeginTransaction()
            Dim cmdDetail As OdbcCommand
            Dim cmdPenj As OdbcCommand
            Dim cmdMcash As OdbcCommand
            cmdDetail = con.CreateCommand
            cmdDetail.Transaction = TransKartu
            cmdDetail.CommandType = CommandType.StoredProcedure
            cmdPenj = con.CreateCommand
            cmdPenj.Transaction = TransKartu
            cmdMcash = con.CreateCommand
            cmdMcash.Transaction = TransKartu
            cmdMcash.CommandType = CommandType.StoredProcedure


            Dim row As Integer = 0

            ' The ? markers are positional. An OdbcCommand binds parameters in the order they are
            ' added and ignores the @ names, so the AddWithValue calls below must follow the
            ' procedure's argument order.
            Dim insertPenj As String = "{call itera_psSANG(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
            Dim insertDetail As String = "{call itera_psTBILL(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"

            'CEK MCASH
            'IF MCASH = 1 THEN CONFIRM RESPONSE
            If var.isMcash = "1" Then
                ' Runs only when the flag holds the text "1". The reply overwrites the same var
                ' fields that the request was built from.
                Dim webAddr As String = var.commElbUrl
                Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(webAddr)
                request.Method = "POST"
                Dim postData As String = vbCrLf & " <billerpayreq>" & vbCrLf & " <trxid>" & var.trxidMcash & "</trxid>" & vbCrLf & " <date>" & var.timestampMcash & "</date>" & vbCrLf & " <data>" & vbCrLf & " <ordercode>" & var.ordercodeMcash & "</ordercode>" & vbCrLf & " <barcode>" & var.barcodeMcash & "</barcode>" & vbCrLf & " <price>" & var.priceMcash & "</price>" & vbCrLf & " <noreff>" & var.noreffMcash & "</noreff>" & vbCrLf & " </data>" & vbCrLf & " <trxtype>1</trxtype>" & vbCrLf & "</billerpayreq>" & vbCrLf
                Try
                    Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postData)
                    request.ContentType = "application/xml"
                    request.ContentLength = byteArray.Length
                    Dim reqStream As Stream = request.GetRequestStream()
                    reqStream.Write(byteArray, 0, byteArray.Length)
                    reqStream.Close()
                    Dim response As System.Net.WebResponse = request.GetResponse()
                    reqStream = response.GetResponseStream()
                    Dim reader As New StreamReader(reqStream)

                    Dim responseString As String = reader.ReadToEnd()
                    Dim xmldoc As New XmlDocument()
                    ' With no resolver, the parser fetches no external DTD or entity named in the
                    ' server's reply.
                    xmldoc.XmlResolver = Nothing
                    xmldoc.LoadXml(responseString)

                    ' A path that starts with / is evaluated from the document root whatever the
                    ' context node is. data(0) is therefore the billerpayres element, and msg is
                    ' read from its data child. A missing element makes SelectSingleNode return
                    ' Nothing, so the InnerText call throws, and the Catch below ends the method.
                    Dim data As XmlNodeList = xmldoc.DocumentElement.SelectNodes("/billerpayres")
                    Dim data2 As XmlNodeList = xmldoc.DocumentElement.SelectNodes("/billerpayres/data")

                    var.trxidMcash = data(0).SelectSingleNode("trxid").InnerText
                    var.ordercodeMcash = data(0).SelectSingleNode("ordercode").InnerText
                    var.barcodeMcash = data(0).SelectSingleNode("barcode").InnerText
                    var.priceMcash = data(0).SelectSingleNode("price").InnerText
                    var.noreffMcash = data(0).SelectSingleNode("noreff").InnerText
                    var.statusMcash = data(0).SelectSingleNode("status").InnerText
                    var.timestampMcash = data(0).SelectSingleNode("timestamp").InnerText
                    var.msgMcash = data2(0).SelectSingleNode("msg").InnerText

                    Console.WriteLine(responseString)
                    reader.Close()
                    reqStream.Close()
                    response.Close()
                Catch ex As Exception
                    sendError(System.Reflection.MethodBase.GetCurrentMethod.Name & " | " & ex.Message)
                    MsgBox("Gagal mendapatkan return pembayaran dari server, Tidak dapat tersambung ke server. Cek Koneksi Interet", MsgBoxStyle.Critical, "ERROR")
                    ' Leaving here skips every insert, so the transaction is never committed and
                    ' e.Result stays Nothing. The Finally block still closes the connection.
                    Exit Sub
                End Try
            End If

            If var.isMcash = "1" Then
                ' cmdMcash starts with no command text, so the concatenation leaves just this
                ' call. It executes inside the transaction, ahead of the detail and header calls.
                Dim insertMcash = "{call psELB(?,?,?,?,?,?,?,?)}"
                cmdMcash.Parameters.AddWithValue("@TRXID", var.trxidMcash)
                cmdMcash.Parameters.AddWithValue("@TRXHRG", var.priceMcash)
                cmdMcash.Parameters.AddWithValue("@TRXREFF", var.noreffMcash)
                cmdMcash.Parameters.AddWithValue("@TRXMSG", var.msgMcash)
                cmdMcash.Parameters.AddWithValue("@TRXOC", var.ordercodeMcash)
                cmdMcash.Parameters.AddWithValue("@TRXDATE", Date.Now.ToString("yyyyMMdd"))
                cmdMcash.Parameters.AddWithValue("@TRXLOK", var.lok)
                cmdMcash.Parameters.AddWithValue("@TRXKASIR", userid)

                cmdMcash.CommandText = cmdMcash.CommandText & insertMcash
                cmdMcash.ExecuteNonQuery()
            End If

            ' The total is an Integer, so each line total added from column 6 is rounded to a
            ' whole number on assignment. It later becomes both STOTAL and the base of GTOTAL.
            Dim totalSales As Integer = 0
            ' The last grid row is left out. With AllowUserToAddRows on, that row is the empty
            ' new-entry row.
            While (row < Me.DataGridView1.Rows.Count - 1)

                Dim disc As Decimal = CDec(DataGridView1.Item(5, row).Value)
                Dim qty As Decimal = CDec(DataGridView1.Item(2, row).Value)
                Dim totaldsc As Decimal = CDec(DataGridView1.Item(6, row).Value)
                Dim hargaE As Decimal = CDec(DataGridView1.Item(12, row).Value)
                Dim hAver As Decimal = If(var.isMcash = 1, 0, CDec(DataGridView1.Item(7, row).Value))
                cmdDetail.Parameters.AddWithValue("@NOTA", var.nota)
                cmdDetail.Parameters.AddWithValue("@TGL", Date.Now.ToString("yyyyMMdd"))
                cmdDetail.Parameters.AddWithValue("@BARA", DataGridView1.Item(0, row).Value)
                cmdDetail.Parameters.AddWithValue("@NAMA", DataGridView1.Item(1, row).Value)
                cmdDetail.Parameters.AddWithValue("@QTY", qty)
                cmdDetail.Parameters.AddWithValue("@SATUAN", DataGridView1.Item(3, row).Value)
                cmdDetail.Parameters.AddWithValue("@HARGA", DataGridView1.Item(11, row).Value)
                cmdDetail.Parameters.AddWithValue("@DISC", disc)
                cmdDetail.Parameters.AddWithValue("@TOTAL", totaldsc)
                cmdDetail.Parameters.AddWithValue("@HARGAE", hargaE)

                If var.isMcash = 1 Then
                    cmdDetail.Parameters.AddWithValue("@HAVER", Trim(DataGridView1.Item(7, row).Value))
                Else
                    cmdDetail.Parameters.AddWithValue("@HAVER", hAver)
                End If

                ' Multiplies the column 12 price by the column 2 quantity from the cell objects.
                ' For example, 12500 × 3 gives 37500.
                cmdDetail.Parameters.AddWithValue("@TOTALE", DataGridView1.Item(12, row).Value * DataGridView1.Item(2, row).Value)
                cmdDetail.Parameters.AddWithValue("@LKBP", "T")
                cmdDetail.Parameters.AddWithValue("@BARA1", "-")
                cmdDetail.Parameters.AddWithValue("@SNV", "-")
                cmdDetail.Parameters.AddWithValue("@TIMBANG", "F")
                ' Gives a 1-based position, so the first grid row is sent as 1.
                cmdDetail.Parameters.AddWithValue("@URUT", row + 1)
                ' Each pass appends another set of parameters and another copy of the call to the
                ' same command. The single ExecuteNonQuery after the loop sends every row's call
                ' in grid order.
                cmdDetail.CommandText = cmdDetail.CommandText & insertDetail

                totalSales = totalSales + DataGridView1.Item(6, row).Value
                row = row + 1
            End While

            'UPDATE TERPAKAI DI TB GEN VOUCHER
            If var.voucher > 0 Then
                ' One POST lists every serial in var.nVoucher, each paired with Label1's text and
                ' the member number. The loop reads indexes 0 to count − 1. With an empty list,
                ' postData stays Nothing, which concatenates as empty, so the body is just
                ' "<Data></Data>". The reply is only written to the console, and only an exception
                ' counts as failure.
                Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(var.uVoucherUrl)
                request.Method = "POST"
                Dim dataStart As String = "<Data>"
                Dim dataEnd As String = "</Data>"
                Dim countVoucher As Integer
                countVoucher = var.nVoucher.Count
                Dim postData As String
                For i As Integer = 1 To countVoucher
                    Dim voucherrawstring As String
                    voucherrawstring = vbCrLf & "<Voucher>" & vbCrLf & vbTab & "<noseri>" & var.nVoucher(i - 1) & "</noseri>" & vbCrLf & vbTab & "<lok>" & Label1.Text & "</lok>" & vbCrLf & vbTab & "<userid>" & var.noMember & "</userid>" & vbCrLf & "</Voucher>"
                    postData = postData + voucherrawstring

                Next
                Dim postDataSend As String = dataStart + postData + dataEnd
                Try
                    Dim byteArray As Byte() = Encoding.UTF8.GetBytes(postDataSend)
                    request.ContentType = "application/xml"
                    request.ContentLength = byteArray.Length
                    Dim reqStream As Stream = request.GetRequestStream()
                    reqStream.Write(byteArray, 0, byteArray.Length)
                    reqStream.Close()
                    Dim response As System.Net.WebResponse = request.GetResponse()
                    reqStream = response.GetResponseStream()
                    Dim reader As New StreamReader(reqStream)

                    Dim responseString As String = reader.ReadToEnd()
                    Console.WriteLine(responseString)
                    reader.Close()
                    reqStream.Close()
                    response.Close()
                Catch ex As Exception
                    sendError(System.Reflection.MethodBase.GetCurrentMethod.Name & " | " & ex.Message)
                    MsgBox("Gagal update voucher, Tidak dapat tersambung ke server. Cek Koneksi Interet", MsgBoxStyle.Critical, "ERROR")
                    ' Exiting here leaves the transaction uncommitted, including the psELB row
                    ' that has already run, and e.Result stays Nothing.
                    Exit Sub
                End Try
            End If


            Dim kembali As Integer
            kembali = var.kembali

            ' Only dots are removed from the cash text. Any other group separator stays in the
            ' value sent as NTUNAI.
            Dim tunai = txtTunai.Text.Replace(".", "")

            cmdPenj.Parameters.AddWithValue("@NOTA", var.nota)
            cmdPenj.Parameters.AddWithValue("@TGL", Date.Now.ToString("yyyyMMdd"))
            ' TimeOfDay carries the default date part, so CStr produces the time alone in the
            ' current culture's format.
            cmdPenj.Parameters.AddWithValue("@JAMD", CStr(TimeOfDay))
            cmdPenj.Parameters.AddWithValue("@USERID", userid)
            cmdPenj.Parameters.AddWithValue("@STOTAL", totalSales)
            cmdPenj.Parameters.AddWithValue("@DCARD", 0)
            cmdPenj.Parameters.AddWithValue("@NDCARD", 0)
            cmdPenj.Parameters.AddWithValue("@NVOC", var.voucher)
            ' The grand total is the rounded sales total plus the donation. For example, 150000 +
            ' 500 gives 150500.
            cmdPenj.Parameters.AddWithValue("@GTOTAL", (totalSales + var.donasi))
            cmdPenj.Parameters.AddWithValue("@NTUNAI", tunai)
            cmdPenj.Parameters.AddWithValue("@NDEBET", kdebet)
            cmdPenj.Parameters.AddWithValue("@NKREDIT", kkredit)
            cmdPenj.Parameters.AddWithValue("@NKEMBALI", kembali)

            cmdPenj.Parameters.AddWithValue("@NOCARD1", noCard1)
            cmdPenj.Parameters.AddWithValue("@NMCARD1", nmCard1)
            cmdPenj.Parameters.AddWithValue("@JNCARD1", jnCard1)
            cmdPenj.Parameters.AddWithValue("@APPR1", appr1)
            cmdPenj.Parameters.AddWithValue("@NOCARD2", noCard2)
            cmdPenj.Parameters.AddWithValue("@NMCARD2", nmCard2)
            cmdPenj.Parameters.AddWithValue("@JNCARD2", jnCard2)
            cmdPenj.Parameters.AddWithValue("@APPR2", appr2)
            cmdPenj.Parameters.AddWithValue("@NPIUTANG", 0)
            ' Appending "" turns Nothing into an empty string, so the parameter never receives a
            ' null reference.
            cmdPenj.Parameters.AddWithValue("@KODE", var.noMember & "")
            cmdPenj.Parameters.AddWithValue("@LVOID", "F")
            cmdPenj.Parameters.AddWithValue("@NPB", var.donasi)
            cmdPenj.Parameters.AddWithValue("@LOK", var.lok)
            cmdPenj.Parameters.AddWithValue("@STOTALP", 0)
            ' An Altera result takes precedence. Otherwise the message comes from var.msgMcash,
            ' which the mcash reply above fills in.
            If var.isAltera = 1 Then
                cmdPenj.Parameters.AddWithValue("@TRXMSG", var.resultAltera)
            Else
                cmdPenj.Parameters.AddWithValue("@TRXMSG", var.msgMcash)
            End If

            cmdPenj.Parameters.AddWithValue("@PROMOTM", "F")
            cmdPenj.Parameters.AddWithValue("@NOHP", var.nohp)
            cmdPenj.Parameters.AddWithValue("@EMAIL", var.email)

            cmdPenj.CommandText = cmdPenj.CommandText & insertPenj

            ' The detail calls run before the header, and Commit runs only after both succeed. Any
            ' exception in this block therefore leaves e.Result as Nothing.
            Try
                cmdDetail.ExecuteNonQuery()
                cmdPenj.ExecuteNonQuery()
                TransKartu.Commit()
                e.Result = True
                con.Close()
            Catch ex As Exception
                sendError(System.Reflection.MethodBase.GetCurrentMethod.Name & " | " & ex.Message)
                MsgBox("error: " & ex.Message)
                ' If Rollback itself throws, the empty Catch swallows the error and execution
                ' falls through to con.Close. The Exit Sub path still runs the outer Finally.
                Try
                    TransKartu.Rollback()
                    MsgBox("Error Transaksi Tidak Masuk di Penjualan, Silahkan Coba Lagi", MsgBoxStyle.Critical, "ERROR")
                    Exit Sub
                Catch ex1 As Exception
                End Try
                con.Close()
            End Try


        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod.Name & " | " & ex.Message)
            MsgBox(ex.Message)
        Finally
            con.Close()
        End Try
    End Sub

    Private Sub mainKartuBW_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles mainKartuBW.ProgressChanged
        ' Runs on the UI thread. The percentage must lie within the bar's Minimum and Maximum, or
        ' the assignment throws.
        ToolStripProgressBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork. Because DoWork catches its own exceptions, reading
    ''' e.Result here does not rethrow an error from the worker.
    ''' </summary>
    Private Sub mainKartuBW_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles mainKartuBW.RunWorkerCompleted
        Try

            loadingForm.Close()
            ' A sale that was not saved is not printed, posted or shown as paid.
            If e.Result Is Nothing Then
                btnBatalBayar.Enabled = True
                Exit Sub
            End If
            printTunai(Trim(var.nota))
            ' RunWorkerAsync throws if postingNotaBW is still busy, and that exception lands in
            ' the Catch below after the receipt has been printed.
            postingNotaBW.RunWorkerAsync(var.nota)
            Result.lblTotal.Text = Format(Val(var.total), "Rp, ###,###")
            ' The cash text is compared numerically. If both card boxes are empty and cash is 0,
            ' both conditions hold and the second assignment wins, so the debit amount is shown.
            ' When cash is nonzero, lblBayar is left untouched here.
            If txtKdebet.Text = "" And txtTunai.Text = 0 Then
                Result.lblBayar.Text = Format(Val(var.nKredit), "Rp, ###,###")
            End If
            If txtKkredit.Text = "" And txtTunai.Text = 0 Then
                Result.lblBayar.Text = Format(Val(var.nDebet), "Rp, ###,###")
            End If

            ' A zero value takes the "0" pattern because "###,###" prints no digits for zero.
            If Val(var.voucher) = 0 Then
                Result.lblVoucher.Text = Format(Val(var.voucher), "Rp, 0")
            Else
                Result.lblVoucher.Text = Format(Val(var.voucher), "Rp, ###,###")
            End If

            If Val(var.kembali) = 0 Then
                Result.lblKembali.Text = Format(Val(var.kembali), "Rp, 0")
            Else
                Result.lblKembali.Text = Format(Val(var.kembali), "Rp, ###,###")
            End If


            Result.MdiParent = Me.MdiParent
            ' ShowDialog blocks until the result form closes. The reset below therefore happens
            ' only after the cashier dismisses it.
            Result.ShowDialog()

            ' The posting worker already received the receipt number string as its argument, so
            ' clearing var.nota does not change what that worker posts.
            var.nota = ""
            stripNota.Text = ""
            ' Pauses the UI thread for 800 ms before the inputs are disabled and the form returns
            ' to standby.
            System.Threading.Thread.Sleep(800)
            disableTxtAll()
            standBy()
            ToolStripProgressBar1.Value = 0
        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod.Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Before an edit begins, this locks the first cell once it is selected and holds a value, and
    ''' it records a ratio that is used when the edit ends.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit

        Try
            Dim row As DataGridViewRow = Me.DataGridView1.Rows(e.RowIndex)
            Dim cell As DataGridViewCell = row.Cells(0)

            ' In VB string comparison Nothing equals "", so an empty new cell stays editable.
            If cell.Selected And cell.Value <> "" Then
                cell.ReadOnly = True
            End If

            ' The item's pack size, which the end of a QTY or DISC edit multiplies by the row's QTY.
            If (e.ColumnIndex = 2 Or e.ColumnIndex = 5) And Val(row.Cells("qty").Value) > 0 Then
                ' For example, a zqty of 24 with a qty of 2 stores 12. The qty > 0 guard avoids
                ' dividing by zero.
                row.Cells("zqty").Tag = row.Cells("zqty").Value / row.Cells("qty").Value
            End If

            If cell.Value <> "?" Then
                Return
            End If


        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod.Name & " | " & ex.Message)
            MsgBox(ex.Message)

        End Try

    End Sub
End Class
