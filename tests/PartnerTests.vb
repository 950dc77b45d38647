''' <summary>
''' Each test drives the register window Pos through the partner bill-payment flow, inside a body
''' passed to Ui, and then checks the grid, the shared flags on lorbetra.POSGarvarex.var, the
''' recorded Messages and the rows read back through Sql. Mitra picks a partner and a payment code
''' in the Choose dialog, and PayCash settles the sale in cash. Index 0 is the MCASH partner, 1 the
''' Alterra pulsa partner and 2 the PDAM partner. The xUnit collection "register" keeps these
''' classes from running in parallel, because they share one form and one database.
''' </summary>
<Collection("register")>
Public Class PartnerTests

    ''' <summary>
    ''' The handler is registered with OnDialog before btnMitra is clicked, so it is in place when
    ''' the Choose dialog opens. It selects the partner by combo index, enters the code and presses
    ''' btnProses.
    ''' </summary>
    Private Sub Mitra(item As Integer, code As String)
        OnDialog(Of lorbetra.Choose)(Sub(c)
                                         c.cmbMitra.SelectedIndex = item
                                         c.txtKode.Text = code
                                         c.btnProses.PerformClick()
                                         ' A code that is not found leaves the dialog open, so the
                                         ' handler clicks btnBatal to close it and the test can go
                                         ' on.
                                         If c.Visible Then c.btnBatal.PerformClick()
                                     End Sub)
        ' Clicking this button opens the Choose dialog that the handler above answers.
        Pos.btnMitra.PerformClick()
    End Sub

    ''' <summary>
    ''' The first Press on txtVoucher, with no serial entered, moves past the voucher step. The cash
    ''' amount then goes into txtTunai, and AwaitResult waits for the outcome of the sale.
    ''' </summary>
    Private Sub PayCash(amount As String)
        Pos.btnBayar.PerformClick()
        Press("txtVoucher")
        Pos.txtTunai.Text = amount
        Press("txtTunai")
        AwaitResult()
    End Sub

    <Fact>
    Public Sub McashBillIsSoldForCashWithPartnerRecord()
        Ui(Sub()
               NewSale()
               Dim nota = Pos.stripNota.Text
               Mitra(0, "MC001")
               Assert.Equal("MC001", Pos.DataGridView1.Rows(0).Cells(0).Value)
               Assert.Equal(25000D, lorbetra.POSGarvarex.var.subTotalTop)
               PayCash("25000")
               Assert.Equal("PEMBAYARAN MCASH MC001 UNPAID", Sql("select trxmsg from sang where nota=?", nota).Rows(0)(0))
               ' The elb row is found only by cashier and is not ordered, so this check relies on
               ' the first row being the MCASH transaction TRX001.
               Dim elb = Sql("select trxid, trxoc, trxhrg::int from elb where trxkasir='kasir01'").Rows(0)
               Assert.Equal({"TRX001", "ORD-MC001", "25000"}, elb.ItemArray.Select(Function(x) x.ToString()).ToArray())
           End Sub)
    End Sub

    <Fact>
    Public Sub McashBillIsSoldByDebitCard()
        Ui(Sub()
               NewSale()
               Dim nota = Pos.stripNota.Text
               ' The count is taken before the sale and compared after it, because earlier tests
               ' may already have left TRX001 rows in elb.
               Dim elbBefore As Integer = Sql("select count(*)::int from elb where trxid='TRX001'").Rows(0)(0)
               Mitra(0, "MC001")
               Pos.btnBayar.PerformClick()
               Press("txtVoucher")
               ' Clearing the cash box and pressing through it sends the whole 25000 bill to the
               ' debit fields that follow. The test later reads this back as ndebet.
               Pos.txtTunai.Text = ""
               Press("txtTunai")
               Press("txtKdebet")
               Pos.txtNoKartu.Text = "5555"
               Press("txtNoKartu")
               Pos.cmbEdc.Text = "BRI"
               Press("cmbEdc")
               Press("txtNamaPemilik")
               Pos.txtApproval.Text = "OK1"
               Press("txtApproval")
               AwaitResult()
               Assert.Equal(25000, Sql("select ndebet::int from sang where nota=?", nota).Rows(0)(0))
               Assert.Equal("TAGIHAN MCASH MC001", Sql("select haver from tbill where nota=?", nota).Rows(0)(0))
               Assert.Equal(elbBefore + 1, Sql("select count(*)::int from elb where trxid='TRX001'").Rows(0)(0))
           End Sub)
    End Sub

    <Fact>
    Public Sub AlterraPulsaAndPdamBillsAreSoldAndRecorded()
        Ui(Sub()
               NewSale()
               Dim nota = Pos.stripNota.Text
               Mitra(1, "ALT1")
               Assert.Equal(52000D, lorbetra.POSGarvarex.var.subTotalTop)
               PayCash("52000")
               Assert.Contains("Order Id = ORD-A1", CStr(Sql("select trxmsg from sang where nota=?", nota).Rows(0)(0)))
               Assert.Equal(1, Sql("select count(*)::int from alterra where trxid='ALT1' and trxreff='ORD-A1'").Rows(0)(0))

               ' PDAM records its transaction too.
               NewSale()
               Mitra(2, "ALT2")
               PayCash("85000")
               Assert.Equal(1, Sql("select count(*)::int from alterra where trxid='ALT2' and trxreff='ORD-A2'").Rows(0)(0))
           End Sub)
    End Sub

    <Fact>
    Public Sub UnknownPartnerCodeIsRefused()
        Ui(Sub()
               NewSale()
               Mitra(2, "TIDAKADA")
               Mitra(0, "TIDAKADA")
               ' The two refusals come from different partners, each with its own text: index 2
               ' gives "TRANSAKSI TIDAK DITEMUKAN" and index 0 gives "KODE BAYAR TIDAK DITEMUKAN".
               ' The order of the two Mitra calls fixes the order in Messages.
               Assert.Equal({"TRANSAKSI TIDAK DITEMUKAN", "KODE BAYAR TIDAK DITEMUKAN"}, Messages)
               Assert.Equal(0, lorbetra.POSGarvarex.var.isAltera)
               Assert.Equal(0, lorbetra.POSGarvarex.var.isMcash)
               ' Rows.Count minus 1 leaves out the grid's empty new row, so 0 here means no bill
               ' line was added.
               Assert.Equal(0, Pos.DataGridView1.Rows.Count - 1)
           End Sub)
    End Sub

    <Fact>
    Public Sub AlterraRegistrationAnswersWithMacAddress()
        Ui(Sub()
               Dim answer As String = Nothing
               LogInAs("kasir01", "kasir123")
               Pos.AlterraAddToolStripMenuItem.PerformClick()
               Dim f = lorbetra.My.MyProject.Forms.AddUserAlterra
               f.txtNama.Text = "KASIR DEPAN"
               f.btnDaftar.PerformClick()
               answer = f.txtHasil.Text
               f.Close()
               Assert.Contains("REGISTRASI BERHASIL", answer)
               ' webstub.xml sits in the parent of the RAWPRINT_SPOOL directory. The test expects
               ' the register's MAC address to appear in that file once registration succeeds.
               Assert.Contains(lorbetra.POSGarvarex.var.macAddress, IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(Environment.GetEnvironmentVariable("RAWPRINT_SPOOL")), "webstub.xml")))
           End Sub)
    End Sub

End Class
