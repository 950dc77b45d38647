''' <summary>
''' Prints a saved receipt again as a cash invoice addressed to a typed customer name. The trimmed
''' receipt number is first checked in SANG, then POSGarvarex.struk builds the text under a "NOTA
''' TUNAI - Kepada:" title and it goes raw to the default printer. An empty name or an unknown
''' number stops with a message.
''' </summary>
Public Class NotaTunai

    ''' <summary>
    ''' A cash invoice of a saved receipt: its lines and totals under the customer's name.
    ''' </summary>
    Private Sub btnCetak_Click(sender As Object, e As EventArgs) Handles btnCetak.Click
        Try
            If txtNama.Text = "" Then
                MsgBox("Nama Pelanggan Kosong")
                Exit Sub
            End If
            If Init.ambil("SELECT NOTA FROM SANG WHERE NOTA=?", Trim(txtNota.Text)).Rows.Count = 0 Then
                MsgBox("Nota Tidak Ditemukan")
                Exit Sub
            End If
            mdlprint.RawPrinter.PrintRaw(New Printing.PrinterSettings().PrinterName, POSGarvarex.struk(Trim(txtNota.Text), "NOTA TUNAI - Kepada: " & txtNama.Text))
            txtNota.Text = ""
            txtNama.Text = ""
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
