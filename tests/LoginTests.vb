''' <summary>
''' These tests drive the login paths of the main window. Each test queues the answer for a dialog
''' with OnDialog or Approve before it presses the button that opens that dialog, because ShowDialog
''' blocks until the pump's timer finds the shown form and runs the queued step. The tests then
''' check the window's buttons and label, the recorded message texts and the kasir table. Every test
''' in the "register" collection uses the same database rows and the same main window, so xUnit runs
''' them one after another.
''' </summary>
<Collection("register")>
Public Class LoginTests

    ''' <summary>
    ''' Reads the login column of the user's first row; it throws if the user has no row.
    ''' </summary>
    Private Function LoginFlag(user As String) As String
        Return Sql("select login from kasir where userid=?", user).Rows(0)(0)
    End Function

    <Fact>
    Public Sub CashierLogsInAndOff()
        Ui(Sub()
               ' LogInAs first sets login to 'F' for this user, so the test does not depend on the
               ' flag left by an earlier run.
               LogInAs("kasir01", "kasir123")
               Assert.Equal("KASIR01", Pos.ToolStripLabel2.Text)
               ' A kasir01 login leaves Init.posisi at 9, the same value the new-user test later
               ' expects in the stored posisi column.
               Assert.Equal(9, lorbetra.Init.posisi)
               Assert.True(Pos.btnBaru.Enabled And Pos.btnKasAwal.Enabled And Pos.btnTutupKasir.Enabled And Pos.btnLogOff.Enabled)
               Assert.False(Pos.btnLogIn.Enabled)
               Assert.Equal("T", LoginFlag("kasir01"))

               ' Logging off is checked in the window and in the database flag alike.
               Pos.btnLogOff.PerformClick()
               Assert.True(Pos.btnLogIn.Enabled)
               Assert.False(Pos.btnBaru.Enabled)
               Assert.Equal("", Pos.ToolStripLabel2.Text)
               Assert.Equal("F", LoginFlag("kasir01"))
           End Sub)
    End Sub

    <Fact>
    Public Sub NewUserCreatedWithSupervisorApprovalCanLogIn()
        Ui(Sub()
               ' Deleting baru01 first lets the user be created again on every run.
               Sql("delete from kasir where userid='baru01'")
               Pos.Show()
               Pos.notLogin()
               ' Both the Login step and the Auth step are queued before the click below, and the
               ' pump matches each by form type. The Login step presses New User, which opens
               ' Auth.
               OnDialog(Of lorbetra.Login)(Sub(l)
                                               l.txtUserid.Text = "baru01"
                                               l.txtPassword.Text = "rahasia"
                                               l.btnUserBaru.PerformClick()
                                               ' Closing Login after the user is created leaves
                                               ' nobody logged in, so the login further down is the
                                               ' first one for baru01.
                                               l.Close()
                                           End Sub)
               ' The supervisor mistypes once and retries on the same dialog.
               OnDialog(Of lorbetra.Auth)(Sub(a)
                                              a.txtUserId.Text = "spv01"
                                              a.txtPassword.Text = "salah"
                                              a.btnProses.PerformClick()
                                              a.txtUserId.Text = "spv01"
                                              a.txtPassword.Text = "spv123"
                                              a.btnProses.PerformClick()
                                          End Sub)
               Pos.btnLogIn.PerformClick()
               ' The order of the messages shows that the refused approval came before the
               ' success.
               Assert.Equal({"ops salah", "User Berhasil DiBuat"}, Messages)
               Dim row = Sql("select posisi, login, pass0 from kasir where userid='baru01'").Rows(0)
               Assert.Equal(9, row("posisi"))
               ' The stored password is compared against the program's own md5 helper instead of a
               ' fixed hash.
               Assert.Equal(lorbetra.Init.md5("rahasia"), row("pass0"))

               ' LogInAs shows and resets the window again, then logs in through the normal path
               ' with the new account.
               LogInAs("baru01", "rahasia")
               Assert.Equal("BARU01", Pos.ToolStripLabel2.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub LockedCashierIsRefusedThenAdmittedAfterReset()
        Ui(Sub()
               Pos.Show()
               Pos.notLogin()
               ' Clearing the label means the final label check can only pass through the login
               ' made in this test.
               Pos.ToolStripLabel2.Text = ""
               ' The user is marked as already logged in, so the first login attempt is refused
               ' with the message checked first below.
               Sql("update kasir set login='T', nlog='3' where userid='kasir01'")
               OnDialog(Of lorbetra.Login)(Sub(l)
                                               l.txtUserid.Text = "kasir01"
                                               l.txtPassword.Text = "kasir123"
                                               l.btnLogin.PerformClick()
                                               ' Reset asks for approval, and the Approve step
                                               ' queued below answers that Auth dialog. Login is
                                               ' then retried in the same dialog.
                                               l.btnReset.PerformClick()
                                               l.txtUserid.Text = "kasir01"
                                               l.txtPassword.Text = "kasir123"
                                               l.btnLogin.PerformClick()
                                           End Sub)
               Approve("spv01", "spv123")
               Pos.btnLogIn.PerformClick()
               ' Only the first message is fixed. The reset message is checked with Contains
               ' because other messages may come between.
               Assert.Equal("User Sedang Login, Reset Kasir Dengan Otorisasi MOD", Messages(0))
               Assert.Contains("Berhasil Reset Password", Messages)
               Assert.Equal("KASIR01", Pos.ToolStripLabel2.Text)
               Assert.Equal("T", LoginFlag("kasir01"))
           End Sub)
    End Sub

    <Fact>
    Public Sub WrongPasswordAndCashierApprovalAreRefused()
        Ui(Sub()
               Pos.Show()
               Pos.notLogin()
               ' The label is cleared for the same reason as in the locked-cashier test.
               Pos.ToolStripLabel2.Text = ""
               OnDialog(Of lorbetra.Login)(Sub(l)
                                               l.txtUserid.Text = "kasir01"
                                               l.txtPassword.Text = "salah"
                                               l.btnLogin.PerformClick()
                                               Assert.Equal("", l.txtUserid.Text)
                                               l.Close()
                                           End Sub)
               Pos.btnLogIn.PerformClick()
               ' Exactly one message is expected: the wrong password gives no other box.
               Assert.Equal({"User id atau Password Salah"}, Messages)
               Assert.True(Pos.btnLogIn.Enabled)

               ' A cashier cannot approve (Auth's approval branch), so the drawer stays shut.
               lorbetra.POSGarvarex.var.isTrue = 0
               ' The login messages are cleared, so only Auth's refusal is compared below.
               Messages.Clear()
               OnDialog(Of lorbetra.Auth)(Sub(a)
                                              a.txtUserId.Text = "kasir01"
                                              a.txtPassword.Text = "kasir123"
                                              a.btnProses.PerformClick()
                                              ' Cancel closes Auth after the refusal, since the
                                              ' refusal leaves it open.
                                              a.btnBatal.PerformClick()
                                          End Sub)
               ' Auth is opened directly, not through a window button. The queued step runs once
               ' the dialog is modal.
               lorbetra.My.MyProject.Forms.Auth.ShowDialog()
               Assert.Equal({"Butuh Otoritas Lebih Tinggi"}, Messages)
               ' isTrue stays 0, which shows the refused approval set nothing.
               Assert.Equal(0, lorbetra.POSGarvarex.var.isTrue)
           End Sub)
    End Sub

End Class
