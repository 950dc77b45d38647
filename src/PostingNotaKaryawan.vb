Public Class PostingNotaKaryawan

    Private Sub PostingNotaKaryawan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            dgvNota.DataSource = Init.ambil("SELECT NOTA, TGL, USERID, KODE, NPIUTANG FROM SANG WHERE NPIUTANG>0 AND POSTING='F' ORDER BY NOTA")
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Posts the chosen staff note through the register's own posting worker.
    ''' </summary>
    Private Sub btnPosting_Click(sender As Object, e As EventArgs) Handles btnPosting.Click
        If dgvNota.CurrentRow Is Nothing Then
            MsgBox("Pilih Nota Yang Akan Diposting")
        ElseIf POSGarvarex.postingNotaBW.IsBusy Then
            MsgBox("Posting Sedang Berjalan, Coba Lagi")
        Else
            POSGarvarex.postingNotaBW.RunWorkerAsync(Trim(dgvNota.CurrentRow.Cells("NOTA").Value))
            Me.Close()
        End If
    End Sub

    Private Sub btnBatal_Click(sender As Object, e As EventArgs) Handles btnBatal.Click
        Me.Close()
    End Sub
End Class
