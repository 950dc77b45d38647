Imports System.Data.Odbc

''' <summary>
''' Test helpers: SQL against the stand-in database, and a pump that answers the program's own
''' dialogs (message boxes and forms opened with ShowDialog) the way a cashier would.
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
    Private ReadOnly steps As New Queue(Of Func(Of Form, Boolean))
    Private WithEvents pump As Timer
    Public Answer As DialogResult = DialogResult.Yes

    ''' <summary>
    ''' Queues a step for the next dialog form: it gets the open form and returns True once done.
    ''' Message boxes are recorded in Messages and answered with Answer.
    ''' </summary>
    Public Sub OnDialog(stepAction As Func(Of Form, Boolean))
        steps.Enqueue(stepAction)
        StartPump()
    End Sub

    Public Sub StartPump()
        If pump Is Nothing Then
            pump = New Timer With {.Interval = 50}
            pump.Start()
        End If
    End Sub

    Private Sub pump_Tick(sender As Object, e As EventArgs) Handles pump.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse Not f.Modal Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(MessageText(f))
                ClickAnswer(f)
            ElseIf steps.Count > 0 Then
                If steps.Peek()(f) Then steps.Dequeue()
            End If
        Next
    End Sub

    Private Function MessageText(f As Form) As String
        Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(fld IsNot Nothing, CStr(fld.GetValue(f)), f.Text)
    End Function

    Private Sub ClickAnswer(f As Form)
        Dim names = {Answer.ToString(), "OK", "Yes"}
        For Each n In names
            For Each b In AllControls(f).OfType(Of Button)()
                If b.DialogResult.ToString() = n Then
                    b.PerformClick()
                    Return
                End If
            Next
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

    ''' <summary>
    ''' Lets queued keys, timers and dialogs run for a while on this thread.
    ''' </summary>
    Public Sub Pause(Optional ms As Integer = 300)
        StartPump()
        Dim until = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' A step that fills Auth with a supervisor's (or anyone's) id and password and presses Proses.
    ''' </summary>
    Public Function Approve(user As String, pass As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim a = TryCast(f, lorbetra.Auth)
                   If a Is Nothing Then Return False
                   a.txtUserId.Text = user
                   a.txtPassword.Text = pass
                   a.btnProses.PerformClick()
                   Return True
               End Function
    End Function

End Module
