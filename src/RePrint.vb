Public Class RePrint

    Private Sub btnCetak_Click(sender As Object, e As EventArgs) Handles btnCetak.Click
        Try
            If Init.ambil("SELECT NOTA FROM SANG WHERE NOTA=?", Trim(txtNota.Text)).Rows.Count = 0 Then
                MsgBox("Nota Tidak Ditemukan")
                Exit Sub
            End If
            POSGarvarex.printTunai(Trim(txtNota.Text))
            txtNota.Text = ""
            Me.Close()
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnBatal_Click(sender As Object, e As EventArgs) Handles btnBatal.Click
        Me.Close()
    End Sub
End Class
