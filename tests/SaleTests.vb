''' <summary>
''' Items are scanned into the Pos grid, and each test checks pricing, merging, quantity prefixes,
''' promotions, approvals and the subtotal kept in lorbetra.POSGarvarex.var.subTotalTop. Line turns
''' a grid row into one string, "code|name|qty|price|total", so a whole row is checked in one
''' assertion. Quantity prefixes such as "3+" are scanned into a row index before the barcode, and
''' that index is the grid's empty new row, Rows.Count minus 1. Edits that need a supervisor are
''' approved with Approve first.
''' </summary>
<Collection("register")>
Public Class SaleTests

    ''' <summary>
    ''' Val reads cells 2, 4 and 6 as numbers, so an empty or non-numeric cell reads as 0. This is
    ''' how the bonus line's price and total come out as 0.
    ''' </summary>
    Private Function Line(i As Integer) As String
        Dim r = Pos.DataGridView1.Rows(i)
        Return Trim(r.Cells(0).Value) & "|" & r.Cells(1).Value & "|" & Val(r.Cells(2).Value) & "|" & Val(r.Cells(4).Value) & "|" & Val(r.Cells(6).Value)
    End Function

    <Fact>
    Public Sub NewSaleGetsReceiptNumberAndEdcList()
        Ui(Sub()
               Sql("delete from sang where nota like ?", "G01" & DateTime.Now.ToString("yyMMdd") & "%")
               ' Every receipt for today is deleted and then one with sequence 0007 is inserted.
               ' The next number, built from G01, yyMMdd and four digits, must then end in 0008.
               Sql("insert into sang (nota, userid, lvoid) values (?, 'kasir01', 'F')", "G01" & DateTime.Now.ToString("yyMMdd") & "0007")
               NewSale()
               Assert.Equal("G01" & DateTime.Now.ToString("yyMMdd") & "0008", Pos.stripNota.Text)
               Assert.Equal({"BCA", "BRI", "MANDIRI"}, Pos.cmbEdc.Items.Cast(Of String).OrderBy(Function(x) x).ToArray())
               Assert.False(Pos.btnKeluar.Enabled)
           End Sub)
    End Sub

    <Fact>
    Public Sub ScannedItemsArePricedMergedAndTotalled()
        Ui(Sub()
               NewSale()
               Scan("8991001")
               Scan("8991002")
               Scan("8991001")
               ' Scanning 8991001 twice merges into one line: 2 at 5000 is 10000, and adding 9000
               ' for the coffee gives the 19000 subtotal.
               Assert.Equal("8991001|SABUN MANDI|2|5000|10000", Line(0))
               Assert.Equal("8991002|KOPI SACHET|1|9000|9000", Line(1))
               Assert.Equal(19000D, lorbetra.POSGarvarex.var.subTotalTop)

               ' A merge of 3 takes the promo row past its MAXQ of 3; a later scan is a new line at
               ' the regular price.
               Dim r = Pos.DataGridView1.Rows.Count - 1
               ' The row of coffee at 9000 goes from 1 to 4 and totals 36000. The later scan adds
               ' 10000 at the regular price, so the subtotal is 10000 + 36000 + 10000 = 56000.
               Scan("3+", r)
               Scan("8991002", r)
               Scan("8991002")
               Assert.Equal({"8991002|KOPI SACHET|4|9000|36000", "8991002|KOPI SACHET|1|10000|10000"},
                            Enumerable.Range(0, Pos.DataGridView1.Rows.Count - 1).Select(AddressOf Line).Where(Function(l) l.StartsWith("8991002")).ToArray())
               Assert.Equal(56000D, lorbetra.POSGarvarex.var.subTotalTop)
           End Sub)
    End Sub

    <Fact>
    Public Sub RepeatedScanMergesAndLeavesTheCursorOnTheLastRow()
        Ui(Sub()
               NewSale()
               Scan("8991003")
               Scan("8991003")
               Assert.Empty(Messages)
               ' Two at 20000 would be 40000, but the merged line totals 36000. The line carries
               ' 4000 of discount and raises no message.
               Assert.Equal("8991003|MIE INSTAN|2|20000|36000", Line(0))
               Assert.Equal(Pos.DataGridView1.Rows.Count - 1, Pos.DataGridView1.CurrentCell.RowIndex)
           End Sub)
    End Sub

    <Fact>
    Public Sub RepeatedScanWithTypedQuantityTotalsTheMergedRow()
        Ui(Sub()
               ' The promotion flag is cleared first, so this merge is priced without a promotion.
               lorbetra.POSGarvarex.var.isPromo = Nothing
               NewSale()
               Scan("8991001")
               Dim r = Pos.DataGridView1.Rows.Count - 1
               ' The typed quantity of 2 is added to the 1 already on the row, which gives 3 at
               ' 5000, or 15000.
               Scan("2+", r)
               Scan("8991001", r)
               Assert.Equal("8991001|SABUN MANDI|3|5000|15000", Line(0))
               Assert.Equal(15000D, lorbetra.POSGarvarex.var.subTotalTop)
           End Sub)
    End Sub

    <Fact>
    Public Sub UnknownOrInactiveBarcodeIsRefused()
        Ui(Sub()
               NewSale()
               Scan("8991010")
               Assert.Contains("Barang Tidak ditemukan", Messages)
               Assert.Equal(0D, lorbetra.POSGarvarex.var.subTotalTop)
           End Sub)
    End Sub

    <Fact>
    Public Sub ExitIsRefusedWhileItemsRemain()
        Ui(Sub()
               NewSale()
               Scan("8991001")
               Pos.KeluarToolStripMenuItem.PerformClick()
               Assert.Contains("Batalkan Penjualan Terlebih Dahulu", Messages)
               Assert.True(Pos.Visible)
           End Sub)
    End Sub

    <Fact>
    Public Sub PromotionsQtyPrefixAndBonusLines()
        Ui(Sub()
               NewSale()
               Scan("3+")
               Scan("8991004", 0)
               Assert.Equal("8991004|TEH BOTOL|2|9000|18000", Line(0))
               ' The 3+ quantity is split: 2 are at the promotion price of 9000, and the third is
               ' on its own line at the regular 10000.
               Assert.Equal("8991004|TEH BOTOL|1|10000|10000", Line(1))
               Dim r = Pos.DataGridView1.Rows.Count - 1
               Scan("3+", r)
               Scan("8991005", r)
               Assert.Equal("8991005|SUSU KOTAK|3|6000|18000", Line(r))
               Assert.Equal("8991006|GELAS BONUS|1|0|0", Line(r + 1))
               ' The subtotal is 18000 + 10000 + 18000. The bonus glass line adds 0.
               Assert.Equal(46000D, lorbetra.POSGarvarex.var.subTotalTop)
               ' A prefix with anything after the plus sign is refused.
               Scan("3+4", Pos.DataGridView1.Rows.Count - 1)
               Assert.Contains("Salah format. Gunakan format 'qty+'", Messages)
           End Sub)
    End Sub

    <Fact>
    Public Sub QuantityChangeNeedsApprovalThenReprices()
        Ui(Sub()
               NewSale()
               Scan("2+")
               Scan("8991001", 0)
               ' The approval comes before the quantity cell is edited, so the change is accepted
               ' and the row is repriced.
               Approve("spv01", "spv123")
               Dim g = Pos.DataGridView1
               g.EndEdit()
               g.CurrentCell = g.Rows(0).Cells(2)
               Pause()
               g.BeginEdit(True)
               g.EditingControl.Text = "3"
               g.EndEdit()
               Pause()
               Assert.Equal("8991001|SABUN MANDI|3|5000|15000", Line(0))
               ' The hidden zqty column must follow the edited quantity.
               Assert.Equal(3, CInt(g.Rows(0).Cells("zqty").Value))
               Assert.Equal(15000D, lorbetra.POSGarvarex.var.subTotalTop)
           End Sub)
    End Sub

    <Fact>
    Public Sub FailedDiscountEditAndRepriceKeepTheTotals()
        Ui(Sub()
               lorbetra.POSGarvarex.var.isPromo = Nothing
               NewSale()
               Scan("2+")
               Scan("8991001", 0)
               Dim g = Pos.DataGridView1
               ' The discount cell is edited twice, with approval each time. The 10 percent takes
               ' the 10000 line to 9000, and the "x" that follows leaves that total unchanged.
               For Each disc In {"10", "x"}
                   Approve("spv01", "spv123")
                   g.EndEdit()
                   g.CurrentCell = g.Rows(0).Cells(5)
                   Pause()
                   g.BeginEdit(True)
                   g.EditingControl.Text = disc
                   g.EndEdit()
                   Pause()
               Next
               Assert.Equal("8991001|SABUN MANDI|2|5000|9000", Line(0))
               Assert.Equal(2, CInt(g.Rows(0).Cells("zqty").Value))
               Assert.Equal(9000D, lorbetra.POSGarvarex.var.subTotalTop)
               ' Member repricing fails on the unreadable discount and keeps the row's total.
               InputAnswer = "M001"
               Pos.btnMember.PerformClick()
               Assert.Contains("error", Messages)
               Assert.Equal(9000D, lorbetra.POSGarvarex.var.subTotalTop)
           End Sub)
    End Sub

    <Fact>
    Public Sub DeleteLineAndCancelSaleAreApprovedAndLogged()
        Ui(Sub()
               Sql("delete from log where memo like 'Batal Transaksi:%'")
               NewSale()
               Scan("8991003")
               Scan("8991004")
               Dim g = Pos.DataGridView1
               g.EndEdit()
               g.CurrentCell = g.Rows(1).Cells(1)
               Pause()
               Approve("spv01", "spv123")
               Pos.HAPUSToolStripMenuItem.PerformClick()
               ' Deleting the 8991004 line leaves only the 8991003 line at 18000. The deletion is
               ' logged with the approving supervisor.
               Assert.Equal(18000D, lorbetra.POSGarvarex.var.subTotalTop)
               Assert.Equal(1, Sql("select count(*)::int from log where memo like 'Batal Transaksi:8991004%' and spv='spv01'").Rows(0)(0))

               Approve("spv01", "spv123")
               Pos.btnBatal.PerformClick()
               ' The DUS discount leaves a computed (Double) line total for the log.
               Assert.Equal(1, Sql("select count(*)::int from log where memo like 'Batal Transaksi:8991003%' and nilai=18000").Rows(0)(0))
               Assert.True(Pos.btnBaru.Enabled)
               Assert.Equal(0, Pos.DataGridView1.Rows.Count - 1)
           End Sub)
    End Sub

    <Fact>
    Public Sub QuestionMarkFindsItemByName()
        Ui(Sub()
               NewSale()
               ' The FindStock handler is registered before "?" is scanned, and scanning "?" opens
               ' the dialog. The handler searches for "teh" and takes the first hit with Enter.
               OnDialog(Of lorbetra.FindStock)(Sub(f)
                                                   f.txtCari.Text = "teh"
                                                   Press("txtCari", Keys.Enter, f)
                                                   Press("dgvHasil", Keys.Enter, f)
                                               End Sub)
               Scan("?")
               ' The fixed wait gives the chosen item time to reach the grid after the dialog
               ' closes.
               Pause(800)
               Assert.Equal("8991004", Trim(Pos.DataGridView1.Rows(0).Cells(0).Value))
           End Sub)
    End Sub

End Class
