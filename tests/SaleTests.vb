<Collection("register")>
Public Class SaleTests

    Private Function Line(i As Integer) As String
        Dim r = Pos.DataGridView1.Rows(i)
        Return Trim(r.Cells(0).Value) & "|" & r.Cells(1).Value & "|" & Val(r.Cells(2).Value) & "|" & Val(r.Cells(4).Value) & "|" & Val(r.Cells(6).Value)
    End Function

    <Fact>
    Public Sub NewSaleGetsReceiptNumberAndEdcList()
        Ui(Sub()
               Sql("delete from sang where nota like ?", "G01" & DateTime.Now.ToString("yyMMdd") & "%")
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
               Assert.Equal("8991001|SABUN MANDI|2|5000|10000", Line(0))
               Assert.Equal("8991002|KOPI SACHET|1|9000|9000", Line(1))
               Assert.Equal(19000D, lorbetra.POSGarvarex.var.subTotalTop)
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

End Class
