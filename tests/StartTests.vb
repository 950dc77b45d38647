''' <summary>
''' Pos is disposed and shown again with an empty user id, and the test checks the store name, that
''' only the login and exit buttons are enabled, and that no message is raised.
''' </summary>
<Collection("register")>
Public Class StartTests

    <Fact>
    Public Sub MainWindowLoadsStoreAndLoggedOutState()
        Ui(Sub()
               ' As at a fresh start: nobody is logged in yet.
               lorbetra.Init.userid = ""
               Pos.Dispose()
               Pos.Show()
               Pause()
               Assert.Equal("TOKO GARVAREX PUSAT", Pos.Label1.Text)
               Assert.True(Pos.btnLogIn.Enabled)
               Assert.True(Pos.btnKeluar.Enabled)
               Assert.False(Pos.btnBaru.Enabled)
               Assert.False(Pos.btnBayar.Enabled)
               Assert.Empty(Messages)
           End Sub)
    End Sub

End Class
