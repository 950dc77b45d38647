Imports System.Data.Odbc

''' <summary>
''' Test helpers: SQL against the stand-in database, one thread for all forms, and a pump that
''' answers the program's own dialogs (message boxes and ShowDialog forms) as a cashier would.
''' </summary>
Module Helpers

    Public ReadOnly Property Pos As lorbetra.POSGarvarex
        Get
            Return lorbetra.My.MyProject.Forms.POSGarvarex
        End Get
    End Property

    Public Function Sql(text As String, ParamArray values As Object()) As DataTable
        Using c As New OdbcConnection("Dsn=POS;uid=sa;pwd=x")
            Dim cmd As New OdbcCommand(text, c)
            For Each v In values
                cmd.Parameters.AddWithValue("@p", v)
            Next
            Dim dt As New DataTable
            c.Open()
            If text.TrimStart().StartsWith("select", StringComparison.OrdinalIgnoreCase) Then
                dt.Load(cmd.ExecuteReader())
            Else
                cmd.ExecuteNonQuery()
            End If
            Return dt
        End Using
    End Function

    Public Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes
    Public InputAnswer As String
    Private ReadOnly steps As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private WithEvents pump As Timer

    ''' <summary>
    ''' Queues what to do with the next dialog of form type T once it is shown. Message boxes are
    ''' recorded in Messages and answered with Answer.
    ''' </summary>
    Public Sub OnDialog(Of T As Form)(todo As Action(Of T))
        steps.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) todo(DirectCast(f, T))))
    End Sub

    Private Sub pump_Tick(sender As Object, e As EventArgs) Handles pump.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                If f.Tag Is Nothing Then
                    f.Tag = "answered"
                    Messages.Add(MessageText(f))
                    f.DialogResult = Answer
                End If
            ElseIf f.GetType() Is GetType(Form) AndAlso InputAnswer IsNot Nothing AndAlso f.Tag Is Nothing Then
                ' InputBox: type the answer and press its OK button.
                f.Tag = "answered"
                Dim answerText = InputAnswer
                f.BeginInvoke(New Action(Sub()
                                             Dim boxes = AllControls(f).ToList()
                                             boxes.OfType(Of TextBox)().First().Text = answerText
                                             boxes.OfType(Of Button)().First(Function(b) b.DialogResult = DialogResult.OK OrElse b.Text = "OK").PerformClick()
                                         End Sub))
            ElseIf f.Modal Then
                Dim i = steps.FindIndex(Function(s) s.Key Is f.GetType())
                If i >= 0 Then
                    Dim todo = steps(i).Value
                    steps.RemoveAt(i)
                    ' Posted, not called: a dialog opened from inside Tick would stop the timer.
                    f.BeginInvoke(todo, f)
                End If
            End If
        Next
    End Sub

    Private Iterator Function AllControls(c As Control) As IEnumerable(Of Control)
        For Each x As Control In c.Controls
            Yield x
            For Each y In AllControls(x)
                Yield y
            Next
        Next
    End Function

    Private Function MessageText(f As Form) As String
        Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(fld IsNot Nothing, CStr(fld.GetValue(f)), f.Text)
    End Function

    ''' <summary>
    ''' Lets queued keys, timers and dialogs run for a while.
    ''' </summary>
    Public Sub Pause(Optional ms As Integer = 300)
        Dim until = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' Answers the next Auth with this user id and password.
    ''' </summary>
    Public Sub Approve(user As String, pass As String)
        OnDialog(Of lorbetra.Auth)(Sub(a)
                                       a.txtUserId.Text = user
                                       a.txtPassword.Text = pass
                                       a.btnProses.PerformClick()
                                   End Sub)
    End Sub

    ''' <summary>
    ''' Logs a user in through the main window's Log-In button and the Login form.
    ''' </summary>
    Public Sub LogInAs(user As String, pass As String)
        Pos.Show()
        Pos.standBy()
        Pos.notLogin()
        Sql("update kasir set login='F' where userid=?", user)
        OnDialog(Of lorbetra.Login)(Sub(l)
                                        l.txtUserid.Text = user
                                        l.txtPassword.Text = pass
                                        l.btnLogin.PerformClick()
                                    End Sub)
        Pos.btnLogIn.PerformClick()
    End Sub

    Private ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private uiThread As Threading.Thread

    ''' <summary>
    ''' Runs a test body on the one thread that owns every form, and rethrows its failure.
    ''' </summary>
    Public Sub Ui(body As Action)
        If uiThread Is Nothing Then
            uiThread = New Threading.Thread(Sub()
                                                pump = New Timer With {.Interval = 50}
                                                pump.Start()
                                                For Each w In work.GetConsumingEnumerable()
                                                    w()
                                                Next
                                            End Sub)
            uiThread.SetApartmentState(Threading.ApartmentState.STA)
            uiThread.IsBackground = True
            uiThread.Start()
        End If
        Dim err As Exception = Nothing
        Dim done As New Threading.ManualResetEvent(False)
        work.Add(Sub()
                     Try
                         Messages.Clear()
                         Answer = DialogResult.Yes
                         InputAnswer = Nothing
                         ' Every test starts from a freshly loaded main window.
                         Pos.Dispose()
                         Pos.Show()
                         Pause(100)
                         body()
                     Catch ex As Exception
                         err = ex
                     Finally
                         steps.Clear()
                         done.Set()
                     End Try
                 End Sub)
        If Not done.WaitOne(30000) Then Throw New TimeoutException("the form is stuck in a dialog")
        If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ''' <summary>
    ''' Types a code into the barcode cell of the entry row and presses Enter, as a scanner does.
    ''' </summary>
    Public Sub Scan(code As String, Optional row As Integer = -1)
        Dim g = Pos.DataGridView1
        If row >= 0 Then
            g.EndEdit()
            g.CurrentCell = g("barcode", row)
            g.BeginEdit(True)
        ElseIf Not g.IsCurrentCellInEditMode Then
            g.CurrentCell = g("barcode", g.Rows.Count - 1)
            g.BeginEdit(True)
        End If
        g.EditingControl.Text = code
        g.EndEdit()
        Pause(300)
    End Sub

    Public Sub NewSale()
        Sql("delete from drawer where userid='kasir01'")
        Sql("insert into drawer values ('kasir01', ?, 200000, 'F')", DateTime.Now.ToString("yyyyMMdd"))
        LogInAs("kasir01", "kasir123")
        Pos.btnBaru.PerformClick()
    End Sub

    ''' <summary>
    ''' Presses a key in one of a form's boxes (the main window's by default), through that box's own KeyDown handler.
    ''' </summary>
    Public Sub Press(box As String, Optional k As Keys = Keys.Enter, Optional f As Form = Nothing)
        f = If(f, Pos)
        Dim handler = f.GetType().GetMethod(box & "_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        handler.Invoke(f, {f.Controls.Find(box, True)(0), New KeyEventArgs(k)})
    End Sub

    ''' <summary>
    ''' Waits for the Result window that ends a payment, and returns its four figures.
    ''' </summary>
    Public Function AwaitResult() As String()
        Dim figures As String() = Nothing
        OnDialog(Of lorbetra.Result)(Sub(r)
                                         figures = {r.lblTotal.Text, r.lblBayar.Text, r.lblVoucher.Text, r.lblKembali.Text}
                                         r.Close()
                                     End Sub)
        Dim until = DateTime.Now.AddSeconds(20)
        While figures Is Nothing AndAlso DateTime.Now < until
            Pause(100)
        End While
        Pause(1500)
        Return figures
    End Function

    ''' <summary>
    ''' The newest print job in the spool folder.
    ''' </summary>
    Public Function LastJob() As String
        Dim spool = Environment.GetEnvironmentVariable("RAWPRINT_SPOOL")
        Return IO.File.ReadAllText(IO.Directory.GetFiles(spool).OrderBy(Function(f) f).Last(), Text.Encoding.GetEncoding(28591))
    End Function

End Module
