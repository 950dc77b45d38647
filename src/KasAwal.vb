Imports System.Data.Odbc

Public Class KasAwal

    Private Sub btnSimpan_Click(sender As Object, e As EventArgs) Handles btnSimpan.Click
        Try
            If txtUserid.Text = "" Then
                MsgBox("User id Kosong")
                Exit Sub
            End If
            If Not IsNumeric(txtJumlah.Text) Then
                MsgBox("Jumlah Kas Awal Harus Angka")
                Exit Sub
            End If

            ' Only a user id that exists in KASIR can open a drawer. Init.ambil runs while con is
            ' closed, because the adapter's Fill opens and closes it itself.
            If Init.ambil("SELECT * FROM KASIR WHERE USERID=?", txtUserid.Text).Rows.Count = 0 Then
                MsgBox("User id Kasir Tidak Ditemukan")
                Exit Sub
            End If

            ' One opening per cashier and day; btnBaru reads this row by USERID and TGL.
            If Init.ambil("SELECT * FROM DRAWER WHERE USERID=? AND TGL=?", txtUserid.Text, DateTime.Now.ToString("yyyyMMdd")).Rows.Count > 0 Then
                MsgBox("Kasir Sudah Kas Awal Hari Ini")
                Exit Sub
            End If

            ' The connection is opened by hand for the insert and closed after it. The Catch
            ' closes it too, so an error leaves it closed for the next Init.ambil or Open.
            Init.con.Open()
            Dim cmd As New OdbcCommand("INSERT INTO DRAWER (USERID, TGL, KASAWAL, TUTUP) VALUES (?,?,?,'F')", Init.con)
            cmd.Parameters.AddWithValue("@USERID", txtUserid.Text)
            ' TGL is eight-digit yyyyMMdd text, the same form the duplicate check above compares
            ' against.
            cmd.Parameters.AddWithValue("@TGL", DateTime.Now.ToString("yyyyMMdd"))
            cmd.Parameters.AddWithValue("@KASAWAL", CDec(txtJumlah.Text))
            cmd.ExecuteNonQuery()
            Init.con.Close()

            MsgBox("Kas Awal Berhasil Disimpan", vbInformation, "Message")
            txtUserid.Text = ""
            txtJumlah.Text = ""
            Me.Close()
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
