Imports System.Data.Odbc

Public Class TarikTunai

    ''' <summary>
    ''' Cash taken out of the drawer during the day: a supervisor approves in Auth, the amount is
    ''' logged through spLOG with JNS 2 and the drawer opens.
    ''' </summary>
    Private Sub btnProses_Click(sender As Object, e As EventArgs) Handles btnProses.Click
        Try
            If Not IsNumeric(txtJumlah.Text) Then
                MsgBox("Jumlah Penarikan Harus Angka")
                Exit Sub
            End If

            POSGarvarex.var.isTrue = 0
            Auth.ShowDialog()
            If POSGarvarex.var.isTrue = 1 Then
                Init.con.Open()
                Dim cmdLOG As OdbcCommand = Init.con.CreateCommand
                cmdLOG.CommandType = CommandType.StoredProcedure
                cmdLOG.CommandText = "{call spLOG(?,?,?,?,?,?,?)}"
                cmdLOG.Parameters.AddWithValue("@KASIR", Init.userid.Replace(" ", ""))
                cmdLOG.Parameters.AddWithValue("@SPV", POSGarvarex.var.isAuth)
                cmdLOG.Parameters.AddWithValue("@TGL", DateTime.Today)
                cmdLOG.Parameters.AddWithValue("@JAM", DateTime.Now.ToString("HH:mm:ss"))
                cmdLOG.Parameters.AddWithValue("@MEMO", "Tarik Tunai")
                cmdLOG.Parameters.AddWithValue("@JNS", 2)
                cmdLOG.Parameters.AddWithValue("@NILAI", CDec(txtJumlah.Text))
                cmdLOG.ExecuteNonQuery()
                Init.con.Close()

                ' The approval is good for this withdrawal only.
                POSGarvarex.var.isTrue = 0
                POSGarvarex.OpenCashdrawer()
                MsgBox("Penarikan Tunai Berhasil", vbInformation, "Message")
                txtJumlah.Text = ""
                Me.Close()
            End If
        Catch ex As Exception
            Init.con.Close()
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnBatal_Click(sender As Object, e As EventArgs) Handles btnBatal.Click
        Me.Close()
    End Sub
End Class
