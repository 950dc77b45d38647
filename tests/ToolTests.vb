<Collection("register")>
Public Class ToolTests

    <Fact>
    Public Sub KalkulatorOpensTheCalculatorAndRegisterStays()
        Ui(Sub()
               LogInAs("kasir01", "kasir123")
               Pos.btnKalkulator.PerformClick()
               Pause(1500)
               ' Mono names a process by its file, with or without the path.
               Dim calc = Diagnostics.Process.GetProcesses().Where(Function(p) p.ProcessName.EndsWith("xcalc")).ToList()
               Assert.NotEmpty(calc)
               calc.ForEach(Sub(p) p.Kill())
               Assert.True(Pos.Visible)
           End Sub)
    End Sub

End Class
