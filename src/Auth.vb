Imports System.Data.Odbc

Public Class Auth

    ''' <summary>
    ''' Shared state read by btnProses_Click. Nothing in this class sets is_newUser to 1 or 2, and
    ''' nothing here assigns is_useridNew or is_passwordNew, so they must hold their values before
    ''' Proses is clicked.
    ''' </summary>
    Public Class var

        ''' <summary>
        ''' Chooses the branch in btnProses_Click: 1 creates a user, 2 resets a user's login flags,
        ''' and any other value runs the ordinary authorization. Both cancel and closing the form
        ''' put it back to 0.
        ''' </summary>
        Public Shared is_newUser As Integer = 0
        Public Shared is_useridNew As String
        Public Shared is_passwordNew As String
    End Class
    ''' <summary>
    ''' Cancel locks grid columns 2, 4 and 5 of POSGarvarex again and clears its isLogin and isTrue
    ''' flags, undoing what a successful ordinary authorization sets, then resets the mode before
    ''' closing.
    ''' </summary>
    Private Sub btnBatal_Click(sender As Object, e As EventArgs) Handles btnBatal.Click

        'dont update
        POSGarvarex.DataGridView1.Columns.Item(2).ReadOnly = True
        POSGarvarex.DataGridView1.Columns.Item(4).ReadOnly = True
        POSGarvarex.DataGridView1.Columns.Item(5).ReadOnly = True
        POSGarvarex.var.isLogin = 0
        POSGarvarex.var.isTrue = 0
        var.is_newUser = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every branch checks the typed credentials the same way. The password goes through Init.md5,
    ''' and both values are bound to the ODBC ? placeholders in order, so a row is read only for a
    ''' kasir entry with that userid and pass0.
    ''' </summary>
    Private Sub btnProses_Click(sender As Object, e As EventArgs) Handles btnProses.Click

        If var.is_newUser = 1 Then

            'buat user baru

            Init.con.Open()
            Dim passx = Init.md5(txtPassword.Text)
            Dim cmd As OdbcCommand = Init.con.CreateCommand
            cmd.CommandText = "select * from kasir where userid =? and pass0=?"
            cmd.Parameters.AddWithValue("@userid", txtUserId.Text)
            cmd.Parameters.AddWithValue("@pass0", passx)
            Dim dr As OdbcDataReader = cmd.ExecuteReader

            If dr.Read() Then
                ' Only an authorizer with posisi 1 or 6 may create an account. The shared
                ' connection is closed and opened again so the stored procedure runs on a fresh
                ' open after the check query.
                If dr.Item("posisi") = 1 Or dr.Item("posisi") = 6 Then
                    Init.con.Close()
                    'create profile
                    Init.con.Open()

                    Dim commandx As OdbcCommand
                    ' The pending password is hashed with Init.md5, the same function applied to
                    ' the typed password in the check.
                    Dim new_pass = Init.md5(var.is_passwordNew)

                    commandx = Init.con.CreateCommand()
                    commandx.CommandText = "{call cylaro_createuser(?,?,?)}"
                    commandx.CommandType = CommandType.StoredProcedure

                    commandx.Parameters.AddWithValue("@xuserid", var.is_useridNew)
                    ' The new account always gets posisi 9, which the ordinary branch below
                    ' refuses as an authorizer.
                    commandx.Parameters.AddWithValue("@xnposisi", 9)
                    commandx.Parameters.AddWithValue("@pass", new_pass)

                    commandx.ExecuteNonQuery()
                    Init.con.Close()
                    MsgBox("User Berhasil DiBuat", vbInformation, "Message")

                    ' Clears the Login form's fields after creation.
                    Login.txtUserid.Text = ""
                    Login.txtPassword.Text = ""
                    Me.Close()
                Else
                    MsgBox("Untuk Pembuatan User Baru Gunakan Otorisasi MOD", vbInformation, "Message")
                End If
            Else
                ' Wrong credentials clear both boxes and return focus to the user id, leaving this
                ' form open for another try.
                MsgBox("ops salah")
                txtUserId.Text = ""
                txtPassword.Text = ""
                txtUserId.Focus()
            End If

            Init.con.Close()


        ElseIf var.is_newUser = 2 Then

            'reset password

            Init.con.Close()
            Init.con.Open()
            Dim passx = Init.md5(txtPassword.Text)
            Dim cmd As OdbcCommand = Init.con.CreateCommand
            cmd.CommandText = "select * from kasir where userid =? and pass0=?"
            cmd.Parameters.AddWithValue("@userid", txtUserId.Text)
            cmd.Parameters.AddWithValue("@pass0", passx)
            Dim dr As OdbcDataReader = cmd.ExecuteReader

            If dr.Read() Then
                If dr.Item("posisi") = 1 Or dr.Item("posisi") = 6 Then

                    Init.con.Close()

                    Dim command As OdbcCommand
                    ' The reset sets LOGIN to 'F' and NLOG to '0' for is_useridNew, and a Nothing
                    ' value is bound as an empty string. The connection was just closed, so Fill
                    ' opens it itself to run the UPDATE, and dt stays empty.
                    command = New OdbcCommand("update kasir set LOGIN='F', NLOG='0' where userid=?", Init.con)
                    command.Parameters.AddWithValue("@userid", If(var.is_useridNew, ""))
                    Dim da As OdbcDataAdapter
                    da = New OdbcDataAdapter(command)
                    Dim dt As New DataTable

                    da.Fill(dt)

                    MsgBox("Berhasil Reset Password", vbInformation, "Message")

                    Login.txtUserid.Text = ""
                    Login.txtPassword.Text = ""
                    Me.Close()
                Else
                    MsgBox("Reset Kasir menggunakan Otorisasi MOD", vbInformation, "Message")
                End If
            Else
                MsgBox("ops salah")
                txtUserId.Text = ""
                txtPassword.Text = ""
                txtUserId.Focus()
            End If

            Init.con.Close()

        Else


            Init.con.Open()
            Dim passx = Init.md5(txtPassword.Text)
            Dim cmd As OdbcCommand = Init.con.CreateCommand
            cmd.CommandText = "select * from kasir where userid =? and pass0=?"
            cmd.Parameters.AddWithValue("@userid", txtUserId.Text)
            cmd.Parameters.AddWithValue("@pass0", passx)
            Dim dr As OdbcDataReader = cmd.ExecuteReader

            If dr.Read() Then

                ' Any posisi other than 9 is accepted here. For example, posisi 1 or 6 passes,
                ' while posisi 9 gets the higher-authority message and the form stays open.
                If dr.Item("posisi") = 9 Then

                    MsgBox("Butuh Otoritas Lebih Tinggi")

                Else

                    ' Records which user authorized, unlocks grid columns 2, 4 and 5 for editing,
                    ' and sets isTrue to 1 for POSGarvarex before closing.
                    POSGarvarex.var.isAuth = txtUserId.Text
                    txtUserId.Text = ""
                    txtPassword.Text = ""

                    POSGarvarex.DataGridView1.Columns.Item(2).ReadOnly = False
                    POSGarvarex.DataGridView1.Columns.Item(4).ReadOnly = False
                    POSGarvarex.DataGridView1.Columns.Item(5).ReadOnly = False
                    POSGarvarex.var.isTrue = 1
                    Me.Close()
                End If

            Else
                MsgBox("ops salah")
                txtUserId.Text = ""
                txtPassword.Text = ""
                txtUserId.Focus()
            End If

            Init.con.Close()

        End If

    End Sub

    Private Sub txtUserId_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUserId.KeyDown
        ' Enter with an empty user id only shows a message; otherwise focus moves on to the
        ' password box.
        If e.KeyCode = Keys.Enter Then
            If txtUserId.Text = "" Then
                MsgBox("User id Kosong")
            Else

                txtPassword.Focus()
            End If
        End If
    End Sub

    Private Sub txtPassword_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPassword.KeyDown
        ' Enter here never submits. It moves focus to the Proses button once a password is typed.
        If e.KeyCode = Keys.Enter Then
            If txtPassword.Text = "" Then
                MsgBox("Password Kosong")
            Else

                btnProses.Focus()

            End If
        End If

    End Sub

    Private Sub Auth_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtUserId.Select()
        txtUserId.Text = ""
        txtPassword.Text = ""

    End Sub

    ''' <summary>
    ''' Closing by any path resets the mode to 0, so the next opening runs the ordinary
    ''' authorization unless is_newUser is set again.
    ''' </summary>
    Private Sub Auth_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        var.is_newUser = 0
        txtUserId.Focus()
        txtUserId.Text = ""
        txtPassword.Text = ""

    End Sub
End Class
