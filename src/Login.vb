Imports System.Data.Odbc

Public Class Login

    ''' <summary>
    ''' Checks the user id and the MD5 of the password against kasir, and refuses a user whose LOGIN
    ''' is 'T'. Otherwise it sets LOGIN to 'T', keeps userid and posisi in Init, and hands over to
    ''' POSGarvarex.standBy.
    ''' </summary>
    Private Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnLogin.Click
        If Not isiLengkap() Then Exit Sub
        Try
            ' The Finally closes con on every path, whether the login succeeds, is refused or
            ' throws.
            Init.con.Open()
            Dim cmd As OdbcCommand = Init.con.CreateCommand
            cmd.CommandText = "select * from kasir where userid=? and pass0=?"
            cmd.Parameters.AddWithValue("@userid", txtUserid.Text)
            ' The password is compared only as the lowercase hex hash Init.md5 gives, so pass0
            ' must hold that same form.
            cmd.Parameters.AddWithValue("@pass0", Init.md5(txtPassword.Text))
            Dim dr As OdbcDataReader = cmd.ExecuteReader

            If dr.Read() Then
                ' LOGIN 'T' means the user is still logged in elsewhere; Reset in Auth clears it.
                If Trim(dr.Item("LOGIN")) = "T" Then
                    MsgBox("User Sedang Login, Reset Kasir Dengan Otorisasi MOD", vbInformation, "Message")
                Else
                    Init.userid = Trim(dr.Item("userid"))
                    Init.posisi = dr.Item("posisi")
                    ' The reader must be closed before the update runs on the same connection,
                    ' because an open reader keeps that connection busy.
                    dr.Close()

                    Dim command As New OdbcCommand("update kasir set LOGIN='T' where userid=?", Init.con)
                    command.Parameters.AddWithValue("@userid", Init.userid)
                    command.ExecuteNonQuery()

                    POSGarvarex.ToolStripLabel2.Text = Init.userid.ToUpper
                    POSGarvarex.standBy()
                    txtUserid.Text = ""
                    txtPassword.Text = ""
                    Me.Close()
                End If
            Else
                MsgBox("User id atau Password Salah")
                txtUserid.Text = ""
                txtPassword.Text = ""
                txtUserid.Focus()
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        Finally
            Init.con.Close()
        End Try
    End Sub

    Private Sub btnUserBaru_Click(sender As Object, e As EventArgs) Handles btnUserBaru.Click
        If Not isiLengkap() Then Exit Sub
        ' Auth receives its mode through shared fields set before ShowDialog. Mode 1 comes with
        ' both the user id and the password.
        Auth.var.is_newUser = 1
        Auth.var.is_useridNew = txtUserid.Text
        Auth.var.is_passwordNew = txtPassword.Text
        Auth.ShowDialog()
    End Sub

    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        If txtUserid.Text = "" Then
            MsgBox("User id Kosong")
            Exit Sub
        End If
        ' Mode 2 sends only the user id, so this path skips isiLengkap's password check.
        Auth.var.is_newUser = 2
        Auth.var.is_useridNew = txtUserid.Text
        Auth.ShowDialog()
    End Sub

    Private Sub btnBatal_Click(sender As Object, e As EventArgs) Handles btnBatal.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the first missing field and returns False; the user id is checked before the password.
    ''' </summary>
    Private Function isiLengkap() As Boolean
        If txtUserid.Text = "" Then
            MsgBox("User id Kosong")
            Return False
        ElseIf txtPassword.Text = "" Then
            MsgBox("Password Kosong")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Enter moves from user id to password and then to the Login button, where a further Enter
    ''' presses it.
    ''' </summary>
    Private Sub txtUserid_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUserid.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtUserid.Text = "" Then
                MsgBox("User id Kosong")
            Else
                txtPassword.Focus()
            End If
        End If
    End Sub

    Private Sub txtPassword_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtPassword.Text = "" Then
                MsgBox("Password Kosong")
            Else
                btnLogin.Focus()
            End If
        End If
    End Sub

    Private Sub Login_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtUserid.Select()
    End Sub
End Class
