''' <summary>
''' The tests ring up scanned items on Pos, then take them through the payment keys: voucher, cash,
''' debit, credit, card number, EDC, owner name and approval. They check what was saved in sang and
''' tbill, the posting flag, the receipt printed to the spool, and the messages raised. PayByCard is
''' shared by the card tests. Before it is called, a sale must have been started with NewSale and
''' given items. Like the other classes in the "register" collection, these tests do not run in
''' parallel with them.
''' </summary>
<Collection("register")>
Public Class PaymentTests


    <Fact>
    Public Sub CashWithVoucherAndDonationIsSavedPostedPrinted()
        Ui(Sub()
               NewSale()
               Dim nota = Pos.stripNota.Text
               Scan("8991001")
               Scan("8991011")
               Pos.btnBayar.PerformClick()
               Pos.txtVoucher.Text = "V002"
               Press("txtVoucher")
               ' V002 takes 5000 off the bill. Pressing txtVoucher again with an empty box ends
               ' voucher entry, and the donation prompt then appears.
               Assert.Equal(5000D, lorbetra.POSGarvarex.var.voucher)
               Pos.txtVoucher.Text = ""
               Press("txtVoucher")
               Assert.Contains("Pembulatan Donasi Sebesar Rp 50 ?", Messages)
               ' The subtotal of 8450 is rounded up to 8500 by the 50 donation, and the 5000
               ' voucher is taken off that. This leaves 3500 to pay, so the cash of 5000 gives
               ' 1500 in change.
               Assert.Equal(3500D, lorbetra.POSGarvarex.var.total)
               Pos.txtTunai.Text = "5000"
               Press("txtTunai")
               Dim result = AwaitResult()
               Assert.Contains("1.500", result(3))

               Dim h = Sql("select stotal::int, nvoc::int, npb::int, gtotal::int, ntunai::int, nkembali::int, posting from sang where nota=?", nota).Rows(0)
               ' The first six columns are cast to Integer in the order of the select: subtotal
               ' 8450, voucher 5000, donation 50, grand total 8500, cash 5000 and change 1500.
               Assert.Equal({8450, 5000, 50, 8500, 5000, 1500}, Enumerable.Range(0, 6).Select(Function(i) CInt(h(i))).ToArray())
               Assert.Equal("T", h("posting"))
               Assert.Equal(2, Sql("select count(*)::int from tbill where nota=?", nota).Rows(0)(0))
               ' Once the sale is posted, the voucher stub on port 58080 is expected to answer
               ' V002 with an empty Voucher element.
               Assert.Contains("<Voucher></Voucher>", New Net.WebClient().DownloadString("http://127.0.0.1:58080/voucher?noseri=V002"))
               Dim struk = LastJob()
               Assert.Contains(nota, struk)
               Assert.Matches("Donasi +50", struk)
               Assert.Matches("Voucher +5\.000", struk)
           End Sub)
    End Sub

    ''' <summary>
    ''' The cash box is cleared and passed over, so the card pays the amount. Every card step uses
    ''' the fixed number, the BCA EDC and the approval code AP77 that the tests later read back.
    ''' </summary>
    Private Sub PayByCard(debit As Boolean)
        Pos.btnBayar.PerformClick()
        Press("txtVoucher")
        Pos.txtTunai.Text = ""
        Press("txtTunai")
        ' For a credit payment the debit box is cleared and the flow moves on to txtKkredit. For a
        ' debit payment the amount stays in the debit box.
        If Not debit Then Pos.txtKdebet.Text = ""
        Press("txtKdebet")
        If Not debit Then Press("txtKkredit")
        Pos.txtNoKartu.Text = "4111222233334444"
        Press("txtNoKartu")
        Pos.cmbEdc.Text = "BCA"
        Press("cmbEdc")
        Press("txtNamaPemilik")
        Pos.txtApproval.Text = "AP77"
        Press("txtApproval")
    End Sub

    <Fact>
    Public Sub DebitCardPaymentSavesCardFields()
        Ui(Sub()
               NewSale()
               Dim nota = Pos.stripNota.Text
               Scan("8991001")
               Scan("8991004")
               PayByCard(True)
               AwaitResult()
               ' The two scanned items, 5000 and 10000, make 15000. All of it is expected in
               ' ndebet, with 0 in both credit and cash.
               Dim h = Sql("select ndebet::int, nkredit::int, ntunai::int, nocard1, jncard1, appr1 from sang where nota=?", nota).Rows(0)
               Assert.Equal({"15000", "0", "0", "4111222233334444", "BCA", "AP77"}, h.ItemArray.Select(Function(x) x.ToString()).ToArray())
           End Sub)
    End Sub

    <Fact>
    Public Sub PromotionBonusLineIsSavedForCash()
        Ui(Sub()
               NewSale()
               Dim nota = Pos.stripNota.Text
               Scan("3+")
               Scan("8991005", 0)
               Pos.btnBayar.PerformClick()
               Press("txtVoucher")
               Pos.txtTunai.Text = "20000"
               Press("txtTunai")
               AwaitResult()
               Assert.Equal(1, Sql("select count(*)::int from sang where nota=?", nota).Rows(0)(0))
               Assert.Equal(2000, Sql("select hargae::int from tbill where nota=? and bara='8991006'", nota).Rows(0)(0))
           End Sub)
    End Sub

    <Fact>
    Public Sub UnsavedSaleIsNotPrintedPostedOrShownAsPaid()
        Ui(Sub()
               NewSale()
               Dim nota = Pos.stripNota.Text
               Scan("8991001")
               ' The receipt number is already taken, so saving the sale fails and rolls back.
               Sql("insert into sang (nota, userid, lvoid, posting) values (?, 'kasir01', 'F', 'F')", nota)
               Dim shown = 0
               ' The counter records each Result dialog that appears. This shows whether a failed
               ' save still showed the sale as paid.
               OnDialog(Of lorbetra.Result)(Sub(r)
                                                shown += 1
                                                r.Close()
                                            End Sub)
               ' The same refused save is tried first by cash and then by credit card. Each
               ' attempt must end with the payment cancel button still enabled, and it is clicked
               ' to return to the sale.
               For Each credit In {False, True}
                   If credit Then
                       PayByCard(False)
                   Else
                       Pos.btnBayar.PerformClick()
                       Press("txtVoucher")
                       Pos.txtTunai.Text = "5000"
                       Press("txtTunai")
                   End If
                   ' A fixed wait is used instead of AwaitResult, because no Result dialog is
                   ' expected on this path.
                   Pause(3000)
                   Assert.Equal(0, shown)
                   Assert.True(Pos.btnBatalBayar.Enabled)
                   Pos.btnBatalBayar.PerformClick()
               Next
               Assert.Equal(2, Messages.Where(Function(m) m = "Error Transaksi Tidak Masuk di Penjualan, Silahkan Coba Lagi").Count)
               ' The row inserted to block the number keeps its "F" posting flag. The failed
               ' attempts did not post it.
               Assert.Equal("F", Sql("select posting from sang where nota=?", nota).Rows(0)(0))

               ' Once the number is free again the same sale saves, by debit card with no credit
               ' left from the failed attempt.
               Sql("delete from sang where nota=?", nota)
               PayByCard(True)
               Pause(5000)
               ' Only this third attempt saves the sale, so the Result dialog counter goes from 0
               ' to 1.
               Assert.Equal(1, shown)
               Assert.Equal("T|5000|0", String.Join("|", Sql("select posting, ndebet::int, nkredit::int from sang where nota=?", nota).Rows(0).ItemArray))
           End Sub)
    End Sub

    <Fact>
    Public Sub CardAmountShortOfTotalIsRefusedAndPaymentCancelled()
        Ui(Sub()
               NewSale()
               Dim nota = Pos.stripNota.Text
               Scan("8991004")
               Pos.btnBayar.PerformClick()
               Press("txtVoucher")
               Pos.txtTunai.Text = ""
               Press("txtTunai")
               ' The item costs 10000 and only 6000 is put on the debit card. The sale is refused,
               ' the grid and pay button are enabled again, and no sang row is written.
               Pos.txtKdebet.Text = "6000"
               Press("txtKdebet")
               Pos.txtNoKartu.Text = "1"
               Press("txtNoKartu")
               Pos.cmbEdc.Text = "BRI"
               Press("cmbEdc")
               Press("txtNamaPemilik")
               Pos.txtApproval.Text = "X"
               Press("txtApproval")
               Assert.Contains("Cek Ulang Pembayaran !", Messages)
               Assert.True(Pos.DataGridView1.Enabled)
               Assert.True(Pos.btnBayar.Enabled)
               Assert.Equal(0, Sql("select count(*)::int from sang where nota=?", nota).Rows(0)(0))
           End Sub)
    End Sub

    <Fact>
    Public Sub VoidWithApprovalSavesVoidedReceipt()
        Ui(Sub()
               NewSale()
               Dim nota = Pos.stripNota.Text
               Scan("8991001")
               ' Supervisor approval is given before btnVoid is clicked, so the void runs without
               ' asking for it.
               Approve("spv01", "spv123")
               Pos.btnVoid.PerformClick()
               Press("txtVoucher")
               Pos.txtTunai.Text = "5000"
               Press("txtTunai")
               AwaitResult()
               Assert.Equal("T", Sql("select lvoid from sang where nota=?", nota).Rows(0)(0))
               Assert.Equal(1, Sql("select count(*)::int from bjl where nota=?", nota).Rows(0)(0))
               Assert.Equal(1, Sql("select count(*)::int from log where memo like 'Pembatalan:8991001%' and spv='spv01'").Rows(0)(0))
               Assert.Contains("VOID", LastJob())
           End Sub)
    End Sub

    <Fact>
    Public Sub ExpiredUnknownAndRepeatedVouchersAreRefused()
        Ui(Sub()
               NewSale()
               Scan("8991009")
               Pos.btnBayar.PerformClick()
               ' The four serials give three refusals: V003 has expired, TIDAKADA is unknown, and
               ' V001 is used twice. The first V001 is accepted, which is why only three messages
               ' are recorded.
               For Each serial In {"V003", "TIDAKADA", "V001", "V001"}
                   Pos.txtVoucher.Text = serial
                   Press("txtVoucher")
               Next
               Assert.Equal({"Voucher Sudah Kadaluarsa", "No seri tidak ditemukan", "No Seri Sudah Dipakai"}, Messages)
               ' The 10000 comes from the single accepted V001.
               Assert.Equal(10000D, lorbetra.POSGarvarex.var.voucher)
               ' The cash box shows what is left to pay once the voucher is taken.
               Assert.Equal("55.000", Pos.txtTunai.Text)
           End Sub)
    End Sub

End Class
