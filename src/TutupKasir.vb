Imports System.Data.Odbc

Public Class TutupKasir

    ''' <summary>
    ''' The closing report of the cashier in txtUserid for today, from DRAWER, the saved receipts
    ''' (SANG) and the withdrawals logged with JNS 2; Nothing, after a message, when it cannot be made.
    ''' </summary>
    Private Function laporan() As String
        Dim kasir As String = Trim(txtUserid.Text)
        If ambil("SELECT * FROM KASIR WHERE USERID=?", kasir).Rows.Count = 0 Then
            MsgBox("User id Kasir Tidak Ditemukan")
            Return Nothing
        End If
        Dim drawer As DataTable = ambil("SELECT * FROM DRAWER WHERE USERID=? AND TGL=?", kasir, DateTime.Now.ToString("yyyyMMdd"))
        If drawer.Rows.Count = 0 Then
            MsgBox("Kasir Belum Kas Awal")
            Return Nothing
        End If
        Dim j As DataRow = ambil("SELECT COUNT(*) AS JML, SUM(NTUNAI - NKEMBALI) AS TUNAI, SUM(NDEBET) AS DEBET, SUM(NKREDIT) AS KREDIT, " &
                                 "SUM(NVOC) AS VOUCHER, SUM(NPB) AS DONASI FROM SANG WHERE USERID=? AND LVOID='F' AND TGL>=? AND TGL<?",
                                 kasir, DateTime.Today, DateTime.Today.AddDays(1)).Rows(0)
        Dim v As DataRow = ambil("SELECT COUNT(*) AS JML, SUM(GTOTAL) AS TOTAL FROM SANG WHERE USERID=? AND LVOID='T' AND TGL>=? AND TGL<?",
                                 kasir, DateTime.Today, DateTime.Today.AddDays(1)).Rows(0)
        Dim tarik As Object = ambil("SELECT SUM(NILAI) FROM LOG WHERE KASIR=? AND JNS=2 AND TGL>=? AND TGL<?",
                                    kasir, DateTime.Today, DateTime.Today.AddDays(1)).Rows(0)(0)
        Dim kasAwal As Decimal = drawer.Rows(0)("KASAWAL")
        Dim setoran As Decimal = kasAwal + Val(j("TUNAI") & "") - Val(tarik & "")

        Dim sb As New System.Text.StringBuilder
        Dim baris = Sub(kiri As String, kanan As Object) sb.AppendLine(kiri.PadRight(22) & Format(Val(kanan & ""), "#,##0").PadLeft(18))
        sb.AppendLine(POSGarvarex.var.gudang)
        sb.AppendLine("TUTUP KASIR " & kasir.ToUpper & " " & DateTime.Now.ToString("dd/MM/yyyy HH:mm"))
        sb.AppendLine(New String("-"c, 40))
        baris("Jumlah Nota", j("JML"))
        baris("Kas Awal", kasAwal)
        baris("Tunai", j("TUNAI"))
        baris("Debet", j("DEBET"))
        baris("Kredit", j("KREDIT"))
        baris("Voucher", j("VOUCHER"))
        baris("Donasi", j("DONASI"))
        baris("Tarik Tunai", tarik)
        baris("Void (" & v("JML") & " nota)", v("TOTAL"))
        sb.AppendLine(New String("-"c, 40))
        baris("Uang Di Laci", setoran)
        Return sb.ToString()
    End Function

    Private Sub btnTampil_Click(sender As Object, e As EventArgs) Handles btnTampil.Click
        Try
            txtLaporan.Text = laporan()
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnTutup_Click(sender As Object, e As EventArgs) Handles btnTutup.Click
        Try
            Dim teks As String = laporan()
            If teks Is Nothing Then Exit Sub
            txtLaporan.Text = teks
            If ambil("SELECT * FROM DRAWER WHERE USERID=? AND TGL=? AND TUTUP='T'", Trim(txtUserid.Text), DateTime.Now.ToString("yyyyMMdd")).Rows.Count > 0 Then
                MsgBox("Kasir Sudah Close Hari Ini", MsgBoxStyle.Critical, "Message")
                Exit Sub
            End If
            If MessageBox.Show("Tutup Kasir " & txtUserid.Text & " ?", "Alert", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Init.con.Open()
                Dim cmd As New OdbcCommand("UPDATE DRAWER SET TUTUP='T' WHERE USERID=? AND TGL=?", Init.con)
                cmd.Parameters.AddWithValue("@USERID", Trim(txtUserid.Text))
                cmd.Parameters.AddWithValue("@TGL", DateTime.Now.ToString("yyyyMMdd"))
                cmd.ExecuteNonQuery()
                Init.con.Close()
                mdlprint.RawPrinter.PrintRaw(New Printing.PrinterSettings().PrinterName, teks & vbLf & vbLf & vbLf)
                MsgBox("Kasir Berhasil Ditutup", vbInformation, "Message")
                txtUserid.Text = ""
                txtLaporan.Text = ""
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
