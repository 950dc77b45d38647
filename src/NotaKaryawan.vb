Imports System.Data.Odbc

Public Class NotaKaryawan

    ''' <summary>
    ''' A staff purchase on account: the sale's lines and header are saved as the cash worker
    ''' saves them, with no cash taken (NTUNAI 0, NPIUTANG the total, KODE the staff code). It is
    ''' posted later from Posting Nota Karyawan.
    ''' </summary>
    Private Sub btnSimpan_Click(sender As Object, e As EventArgs) Handles btnSimpan.Click
        Dim g As DataGridView = POSGarvarex.DataGridView1
        If txtKode.Text = "" Then
            MsgBox("Kode Karyawan Kosong")
            Exit Sub
        End If
        If g.Rows.Count - 1 = 0 Then
            MsgBox("Belum Ada Barang")
            Exit Sub
        End If
        Dim trans As OdbcTransaction = Nothing
        Try
            Init.con.Open()
            trans = Init.con.BeginTransaction()
            Dim cmdDetail As OdbcCommand = Init.con.CreateCommand
            cmdDetail.Transaction = trans
            cmdDetail.CommandType = CommandType.StoredProcedure
            Dim total As Decimal = 0
            For row As Integer = 0 To g.Rows.Count - 2
                cmdDetail.Parameters.AddWithValue("@NOTA", POSGarvarex.var.nota)
                cmdDetail.Parameters.AddWithValue("@TGL", DateTime.Today)
                cmdDetail.Parameters.AddWithValue("@BARA", g.Item(0, row).Value)
                cmdDetail.Parameters.AddWithValue("@NAMA", g.Item(1, row).Value)
                cmdDetail.Parameters.AddWithValue("@QTY", CDec(g.Item(2, row).Value))
                cmdDetail.Parameters.AddWithValue("@SATUAN", g.Item(3, row).Value)
                cmdDetail.Parameters.AddWithValue("@HARGA", g.Item(11, row).Value)
                cmdDetail.Parameters.AddWithValue("@DISC", CDec(g.Item(5, row).Value))
                cmdDetail.Parameters.AddWithValue("@TOTAL", g.Item(6, row).Value)
                cmdDetail.Parameters.AddWithValue("@HARGAE", g.Item(12, row).Value)
                cmdDetail.Parameters.AddWithValue("@HAVER", If(Trim(g.Item(7, row).Value) = "", "0", Trim(g.Item(7, row).Value)))
                cmdDetail.Parameters.AddWithValue("@TOTALE", g.Item(12, row).Value * g.Item(2, row).Value)
                cmdDetail.Parameters.AddWithValue("@LKBP", "T")
                cmdDetail.Parameters.AddWithValue("@BARA1", "-")
                cmdDetail.Parameters.AddWithValue("@SNV", "-")
                cmdDetail.Parameters.AddWithValue("@TIMBANG", "F")
                cmdDetail.Parameters.AddWithValue("@URUT", row + 1)
                cmdDetail.CommandText &= "{call itera_psTBILL(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
                total += g.Item(6, row).Value
            Next

            Dim cmdHeader As OdbcCommand = Init.con.CreateCommand
            cmdHeader.Transaction = trans
            cmdHeader.CommandType = CommandType.StoredProcedure
            cmdHeader.CommandText = "{call itera_psSANG(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
            For Each p As Object() In {({"@NOTA", POSGarvarex.var.nota}), ({"@TGL", DateTime.Today}), ({"@JAMD", TimeOfDay & ""}),
                                       ({"@USERID", Init.userid}), ({"@STOTAL", total}), ({"@DCARD", 0}), ({"@NDCARD", 0}), ({"@NVOC", 0}),
                                       ({"@GTOTAL", total}), ({"@NTUNAI", 0}), ({"@NDEBET", 0}), ({"@NKREDIT", 0}), ({"@NKEMBALI", 0}),
                                       ({"@NOCARD1", "-"}), ({"@NMCARD1", "-"}), ({"@JNCARD1", "-"}), ({"@APPR1", "-"}),
                                       ({"@NOCARD2", "-"}), ({"@NMCARD2", "-"}), ({"@JNCARD2", "-"}), ({"@APPR2", "-"}),
                                       ({"@NPIUTANG", total}), ({"@KODE", txtKode.Text}), ({"@LVOID", "F"}), ({"@NPB", 0}),
                                       ({"@LOK", POSGarvarex.var.lok}), ({"@STOTALP", 0}), ({"@TRXMSG", "-"}), ({"@PROMOTM", "F"}),
                                       ({"@NOHP", "-"}), ({"@EMAIL", "-"})}
                cmdHeader.Parameters.AddWithValue(p(0), p(1))
            Next
            cmdDetail.ExecuteNonQuery()
            cmdHeader.ExecuteNonQuery()
            trans.Commit()
            Init.con.Close()

            POSGarvarex.printTunai(POSGarvarex.var.nota)
            POSGarvarex.standBy()
            txtKode.Text = ""
            Me.Close()
        Catch ex As Exception
            Try
                trans.Rollback()
            Catch
            End Try
            Init.con.Close()
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnBatal_Click(sender As Object, e As EventArgs) Handles btnBatal.Click
        Me.Close()
    End Sub
End Class
