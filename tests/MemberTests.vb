''' <summary>
''' These tests apply a member code to a sale through btnMember, whose InputBox the pump fills from
''' InputAnswer. They then check the repriced line, the sale totals and the member fields, and one
''' test follows the sale through payment to the saved rows and the spooled receipt. var.isPromo is
''' shared state, so each test resets it before starting the sale.
''' </summary>
<Collection("register")>
Public Class MemberTests

    <Fact>
    Public Sub LocalMemberPriceIsSavedWithTheSale()
        Ui(Sub()
               ' var.isPromo carries over from earlier sales; these start as after a fresh start.
               lorbetra.POSGarvarex.var.isPromo = Nothing
               NewSale()
               Dim nota = Pos.stripNota.Text
               ' The item's total before any member is applied is 5000, as the unknown-member test
               ' shows.
               Scan("8991001")
               InputAnswer = "M001"
               Pos.btnMember.PerformClick()
               Assert.Equal("BUDI SANTOSO", Pos.lblNameMember.Text)
               ' The member price brings the line total from 5000 to 4500.
               Assert.Equal(4500, CInt(Pos.DataGridView1.Rows(0).Cells("TOTAL").Value))
               Assert.Equal(4500D, lorbetra.POSGarvarex.var.subTotalTop)
               Assert.Equal("M001", lorbetra.POSGarvarex.var.noMember)
               ' The repriced line total is computed (a Double), and is saved as any other.
               Pos.btnBayar.PerformClick()
               Press("txtVoucher")
               Pos.txtTunai.Text = "5000"
               Press("txtTunai")
               AwaitResult()
               ' The ::int casts are done by the database. The row shows total 4500, member code
               ' M001 and posting 'T'.
               Assert.Equal("4500|M001|T", String.Join("|", Sql("select stotal::int, kode, posting from sang where nota=?", nota).Rows(0).ItemArray))
               Assert.Equal(4500, Sql("select total::int from tbill where nota=?", nota).Rows(0)(0))
               Assert.Contains(nota, LastJob())
           End Sub)
    End Sub

    <Fact>
    Public Sub WebMemberRepricesAndUnknownMemberIsTold()
        Ui(Sub()
               lorbetra.POSGarvarex.var.isPromo = Nothing
               NewSale()
               Scan("8991001")
               InputAnswer = "TIDAKADA"
               Pos.btnMember.PerformClick()
               ' The message has the same text as WebStub's /member reply for a code that is not
               ' in its data.
               Assert.Contains("KODE MEMBER TIDAK DITEMUKAN", Messages)
               Assert.Equal(5000D, lorbetra.POSGarvarex.var.subTotalTop)

               InputAnswer = "W001"
               Pos.btnMember.PerformClick()
               Assert.Equal("SITI AMINAH", Pos.lblNameMember.Text)
               Assert.Equal(4500D, lorbetra.POSGarvarex.var.subTotalTop)
               ' Once a member is applied, btnMember is disabled, so a second code cannot be
               ' given.
               Assert.False(Pos.btnMember.Enabled)
           End Sub)
    End Sub

End Class
