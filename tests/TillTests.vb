''' <summary>
''' A supervisor opens and closes a cashier's till in the drawer table, and cash withdrawals are
''' logged as jns 2. Each test first deletes the drawer, log or sang rows it depends on, so that
''' Rows(0) and the totals refer only to what the test itself creates. The dialog handlers are
''' registered with OnDialog before the button that opens each dialog is clicked. After the
''' supervisor acts, LogInAs switches to the cashier to show the effect.
''' </summary>
<Collection("register")>
Public Class TillTests

    ''' <summary>
    ''' The drawer's tgl is matched against this yyyyMMdd string, taken once when the class is
    ''' constructed.
    ''' </summary>
    Private ReadOnly today As String = DateTime.Now.ToString("yyyyMMdd")

    <Fact>
    Public Sub SupervisorOpensTillThenCashierCanSell()
        Ui(Sub()
               Sql("delete from drawer where userid='kasir01'")
               LogInAs("spv01", "spv123")
               OnDialog(Of lorbetra.KasAwal)(Sub(k)
                                                 k.txtUserid.Text = "kasir01"
                                                 k.txtJumlah.Text = "500000"
                                                 k.btnSimpan.PerformClick()
                                             End Sub)
               Pos.btnKasAwal.PerformClick()
               ' The select reads back today's opening for kasir01. The tutup flag of "F" shows
               ' the till is still open.
               Dim row = Sql("select kasawal::int as kasawal, tutup from drawer where userid='kasir01' and tgl=?", today).Rows(0)
               Assert.Equal(500000, row("kasawal"))
               Assert.Equal("F", row("tutup"))

               LogInAs("kasir01", "kasir123")
               Pos.btnBaru.PerformClick()
               Assert.NotEqual("", Pos.stripNota.Text)
               Assert.True(Pos.btnBayar.Enabled)
           End Sub)
    End Sub

    <Fact>
    Public Sub WithdrawalIsApprovedLoggedAndOpensDrawer()
        Ui(Sub()
               ' Old withdrawal rows are removed, so the only jns 2 row is the one this test
               ' creates.
               Sql("delete from log where jns=2")
               LogInAs("kasir01", "kasir123")
               OnDialog(Of lorbetra.TarikTunai)(Sub(t)
                                                    t.txtJumlah.Text = "100000"
                                                    t.btnProses.PerformClick()
                                                End Sub)
               Approve("spv01", "spv123")
               Pos.btnTarikTunai.PerformClick()
               Dim row = Sql("select kasir, spv, memo, nilai::int as nilai from log where jns=2").Rows(0)
               Assert.Equal({"kasir01", "spv01", "Tarik Tunai"}, {row("kasir"), row("spv"), row("memo")})
               Assert.Equal(100000, row("nilai"))
               ' The withdrawal prints the same five-character drawer job that PrinterTests
               ' expects from btnDrawer.
               Assert.Equal(ChrW(27) & "p0@@", LastJob())
           End Sub)
    End Sub

    <Fact>
    Public Sub SupervisorClosesTillWithReportAndCashierIsStopped()
        Ui(Sub()
               Sql("delete from drawer where userid='kasir01'")
               Sql("delete from log where jns=2")
               Sql("delete from sang where userid='kasir01'")
               Sql("insert into drawer values ('kasir01', ?, 200000, 'F')", today)
               ' The seeded sale takes 60000 in cash and gives 10000 back, so it keeps 50000 in
               ' cash, with 25000 paid by debit.
               Sql("insert into sang (nota, tgl, userid, ntunai, nkembali, ndebet, nkredit, nvoc, npb, gtotal, lvoid) values ('T1', now(), 'kasir01', 60000, 10000, 25000, 0, 0, 0, 75000, 'F')")
               Sql("insert into log (kasir, spv, tgl, jam, memo, jns, nilai) values ('kasir01', 'spv01', current_date, '10:00:00', 'Tarik Tunai', 2, 30000)")
               LogInAs("spv01", "spv123")
               OnDialog(Of lorbetra.TutupKasir)(Sub(t)
                                                    t.txtUserid.Text = "kasir01"
                                                    t.btnTutup.PerformClick()
                                                End Sub)
               Pos.btnTutupKasir.PerformClick()
               Assert.Equal("T", Sql("select tutup from drawer where userid='kasir01'").Rows(0)(0))
               Dim report = LastJob()
               Assert.Contains("TUTUP KASIR KASIR01", report)
               Assert.Matches("Tunai +50\.000", report)
               Assert.Matches("Debet +25\.000", report)
               Assert.Matches("Tarik Tunai +30\.000", report)
               ' The drawer total is the opening float plus net cash minus the withdrawal: 200000
               ' + 50000 − 30000 = 220000. Debit money is not counted in the drawer.
               Assert.Matches("Uang Di Laci +220\.000", report)

               LogInAs("kasir01", "kasir123")
               Pos.btnBaru.PerformClick()
               ' The closed till blocks a new sale for the cashier, and the login button is
               ' enabled again.
               Assert.Contains("Kasir Sudah Close Hari Ini", Messages)
               Assert.True(Pos.btnLogIn.Enabled)
           End Sub)
    End Sub

    <Fact>
    Public Sub OpeningRefusesSecondOpeningUnknownCashierAndEmptyAmount()
        Ui(Sub()
               Sql("delete from drawer where userid='kasir01'")
               Sql("insert into drawer values ('kasir01', ?, 200000, 'F')", today)
               LogInAs("spv01", "spv123")
               ' Three saves are tried in one dialog: a second opening for today, an unknown user
               ' id, and an empty amount. The dialog is then cancelled. Messages keeps the three
               ' refusals in that order.
               OnDialog(Of lorbetra.KasAwal)(Sub(k)
                                                 k.txtUserid.Text = "kasir01"
                                                 k.txtJumlah.Text = "100000"
                                                 k.btnSimpan.PerformClick()
                                                 k.txtUserid.Text = "tidakada"
                                                 k.btnSimpan.PerformClick()
                                                 k.txtUserid.Text = "kasir01"
                                                 k.txtJumlah.Text = ""
                                                 k.btnSimpan.PerformClick()
                                                 k.btnBatal.PerformClick()
                                             End Sub)
               Pos.btnKasAwal.PerformClick()
               Assert.Equal({"Kasir Sudah Kas Awal Hari Ini", "User id Kasir Tidak Ditemukan", "Jumlah Kas Awal Harus Angka"}, Messages)
               ' None of the refused saves changed the existing 200000 opening.
               Assert.Equal(200000, Sql("select kasawal::int from drawer where userid='kasir01'").Rows(0)(0))
           End Sub)
    End Sub

End Class
