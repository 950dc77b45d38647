''' <summary>
''' The drawer button is checked by counting the files in the RAWPRINT_SPOOL directory before and
''' after each attempt. A wrong supervisor password must add no file, and an approved attempt must
''' add exactly one file holding the expected bytes.
''' </summary>
<Collection("register")>
Public Class PrinterTests

    Private ReadOnly spool As String = Environment.GetEnvironmentVariable("RAWPRINT_SPOOL")

    ''' <summary>
    ''' Returns an empty array while the spool directory does not exist. Otherwise the files are
    ''' sorted by name, and the job taken as newest is the one whose name sorts last.
    ''' </summary>
    Private Function Jobs() As String()
        If Not IO.Directory.Exists(spool) Then Return {}
        Return IO.Directory.GetFiles(spool).OrderBy(Function(f) f).ToArray()
    End Function

    <Fact>
    Public Sub DrawerOpensOnlyWithSupervisorApproval()
        Ui(Sub()
               LogInAs("kasir01", "kasir123")
               Dim before = Jobs().Length
               OnDialog(Of lorbetra.Auth)(Sub(a)
                                              a.txtUserId.Text = "spv01"
                                              a.txtPassword.Text = "salah"
                                              a.btnProses.PerformClick()
                                              a.btnBatal.PerformClick()
                                          End Sub)
               Pos.btnDrawer.PerformClick()
               Assert.Equal({"ops salah"}, Messages)
               Assert.Equal(before, Jobs().Length)

               Approve("spv01", "spv123")
               Pos.btnDrawer.PerformClick()
               Assert.Equal(before + 1, Jobs().Length)
               ' The whole content of the newest spool file must equal these five bytes.
               Assert.Equal(New Byte() {27, AscW("p"c), AscW("0"c), AscW("@"c), AscW("@"c)}, IO.File.ReadAllBytes(Jobs().Last()))
           End Sub)
    End Sub

End Class
