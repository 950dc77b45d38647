''' <summary>
''' Lists this location's receipts from SANG for today, meaning TGL from midnight up to but not
''' including the next midnight. It shows the TBILL lines of whichever receipt is selected. Both
''' queries go through Init.ambil with positional parameters, and any error is logged and shown.
''' </summary>
Public Class Ejurnal

    Private Sub Ejurnal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            dgvDetail.DataSource = Nothing
            dgvNota.DataSource = Init.ambil("SELECT NOTA, JAMD, USERID, GTOTAL, LVOID FROM SANG WHERE LOK=? AND TGL>=? AND TGL<? ORDER BY NOTA",
                                            POSGarvarex.var.lok, DateTime.Today, DateTime.Today.AddDays(1))
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub dgvNota_SelectionChanged(sender As Object, e As EventArgs) Handles dgvNota.SelectionChanged
        Try
            ' SelectionChanged can fire while the grid is being bound or emptied, when there may
            ' be no current row.
            If dgvNota.CurrentRow Is Nothing Then Exit Sub
            dgvDetail.DataSource = Init.ambil("SELECT URUT, BARA, NAMA, QTY, HARGA, DISC, TOTAL FROM TBILL WHERE NOTA=? ORDER BY URUT",
                                              Trim(dgvNota.CurrentRow.Cells("NOTA").Value))
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnTutup_Click(sender As Object, e As EventArgs) Handles btnTutup.Click
        Me.Close()
    End Sub
End Class
