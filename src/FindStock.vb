Imports System.Data.Odbc

Public Class FindStock

    ''' <summary>
    ''' var.i must hold a valid row index of POSGarvarex.DataGridView1 before pilih or Escape runs,
    ''' or the Rows indexer throws.
    ''' </summary>
    Public Class var
        ''' <summary>
        ''' The grid row of POSGarvarex that receives the chosen barcode.
        ''' </summary>
        Public Shared i As Integer
    End Class

    Private Sub FindStock_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtCari.Text = ""
        dgvHasil.DataSource = Nothing
        txtCari.Select()
    End Sub

    ''' <summary>
    ''' Matches the text anywhere in the upper-cased name or anywhere in BARA1 as typed; only items
    ''' with AKTIF='T' appear.
    ''' </summary>
    Private Sub cari()
        Try
            Dim cmd As New OdbcCommand("SELECT BARA1, NAMA, SATUAN, HJUAL FROM V_SKSR WHERE AKTIF='T' AND (UPPER(NAMA) LIKE ? OR BARA1 LIKE ?) ORDER BY NAMA", Init.con)
            ' ODBC binds by position, so the name value must be added before the barcode value to
            ' match the two markers in order.
            cmd.Parameters.AddWithValue("@NAMA", "%" & txtCari.Text.ToUpper & "%")
            cmd.Parameters.AddWithValue("@BARA1", "%" & txtCari.Text & "%")
            Dim adp As New OdbcDataAdapter(cmd)
            Dim dt As New DataTable
            ' Fill opens and closes Init.con itself when it is closed.
            adp.Fill(dt)
            dgvHasil.DataSource = dt
            If dt.Rows.Count = 0 Then
                MsgBox("Barang Tidak ditemukan")
            Else
                ' Focus moves to the results, so Enter there picks the current row instead of
                ' searching again.
                dgvHasil.Focus()
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the chosen barcode into the sale's row var.i; the grid prices it once this closes.
    ''' </summary>
    Private Sub pilih()
        If dgvHasil.CurrentRow Is Nothing Then Exit Sub
        POSGarvarex.DataGridView1.Rows(var.i).Cells(0).Value = Trim(dgvHasil.CurrentRow.Cells("BARA1").Value)
        Me.Close()
    End Sub

    Private Sub txtCari_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCari.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cari()
        End If
    End Sub

    Private Sub dgvHasil_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvHasil.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            pilih()
        End If
    End Sub

    Private Sub dgvHasil_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvHasil.CellDoubleClick
        pilih()
    End Sub

    Private Sub FindStock_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Escape chooses nothing: the "?" is cleared so the row waits for a new scan.
        If e.KeyCode = Keys.Escape Then
            POSGarvarex.DataGridView1.Rows(var.i).Cells(0).Value = ""
            Me.Close()
        End If
    End Sub
End Class
