Imports System.Data.Odbc

Public Class NotaKaryawan

    ''' <summary>
    ''' A staff purchase on account: the sale's lines and header are saved as the cash worker
    ''' saves them, with no cash taken (NTUNAI 0, NPIUTANG the total, KODE the staff code). It is
    ''' posted later from Posting Nota Karyawan.
    ''' </summary>
    Private Sub btnSimpan_Click(sender As Object, e As EventArgs) Handles btnSimpan.Click
        ' The grid's last row is the empty new row, so data rows run from 0 to Count - 2.
        Dim g As DataGridView = POSGarvarex.DataGridView1
        If txtKode.Text = "" Then
            MsgBox("Kode Karyawan Kosong")
            Exit Sub
        End If
        ' Count - 1 = 0 means only the empty new row is present.
        If g.Rows.Count - 1 = 0 Then
            MsgBox("Belum Ada Barang")
            Exit Sub
        End If
        ' trans starts as Nothing, so when Open fails, Rollback in the Catch throws on Nothing and
        ' the inner Try swallows that error.
        Dim trans As OdbcTransaction = Nothing
        Try
            Init.con.Open()
            ' Lines and header are written under one transaction, so both procedures commit
            ' together or neither does.
            trans = Init.con.BeginTransaction()
            Dim cmdDetail As OdbcCommand = Init.con.CreateCommand
            cmdDetail.Transaction = trans
            cmdDetail.CommandType = CommandType.StoredProcedure
            Dim total As Decimal = 0
            ' Grid columns map to TBILL fields as 0 code, 1 name, 2 qty, 3 unit, 11 price, 5 disc,
            ' 6 total, 12 HARGAE and 7 HAVER. URUT is row + 1, so the first line is 1.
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
                cmdDetail.Parameters.AddWithValue("@HARGAE", CDec(g.Item(12, row).Value))
                ' An empty HAVER cell is stored as "0", the same value Choose gives Alterra bills.
                cmdDetail.Parameters.AddWithValue("@HAVER", If(Trim(g.Item(7, row).Value) = "", "0", Trim(g.Item(7, row).Value)))
                ' TOTALE is HARGAE times quantity, e.g. 12000 x 2 = 24000.
                cmdDetail.Parameters.AddWithValue("@TOTALE", g.Item(12, row).Value * g.Item(2, row).Value)
                cmdDetail.Parameters.AddWithValue("@LKBP", "T")
                cmdDetail.Parameters.AddWithValue("@BARA1", "-")
                cmdDetail.Parameters.AddWithValue("@SNV", "-")
                cmdDetail.Parameters.AddWithValue("@TIMBANG", "F")
                cmdDetail.Parameters.AddWithValue("@URUT", row + 1)
                cmdDetail.CommandText &= "{call itera_psTBILL(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
                ' The header total is the plain sum of the line TOTAL cells, e.g. lines of 27000
                ' and 18000 give 45000.
                total += g.Item(6, row).Value
            Next

            Dim cmdHeader As OdbcCommand = Init.con.CreateCommand
            cmdHeader.Transaction = trans
            cmdHeader.CommandType = CommandType.StoredProcedure
            ' Markers are bound by position, so the order of the Add calls below must follow
            ' itera_psSANG's parameter order.
            cmdHeader.CommandText = "{call itera_psSANG(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
            cmdHeader.Parameters.AddWithValue("@NOTA", POSGarvarex.var.nota)
            cmdHeader.Parameters.AddWithValue("@TGL", DateTime.Today)
            ' Concatenating with "" turns the current time of day into text for JAMD.
            cmdHeader.Parameters.AddWithValue("@JAMD", TimeOfDay & "")
            cmdHeader.Parameters.AddWithValue("@USERID", Init.userid)
            cmdHeader.Parameters.AddWithValue("@STOTAL", total)
            cmdHeader.Parameters.AddWithValue("@DCARD", 0)
            cmdHeader.Parameters.AddWithValue("@NDCARD", 0)
            cmdHeader.Parameters.AddWithValue("@NVOC", 0)
            cmdHeader.Parameters.AddWithValue("@GTOTAL", total)
            cmdHeader.Parameters.AddWithValue("@NTUNAI", 0)
            cmdHeader.Parameters.AddWithValue("@NDEBET", 0)
            cmdHeader.Parameters.AddWithValue("@NKREDIT", 0)
            cmdHeader.Parameters.AddWithValue("@NKEMBALI", 0)
            cmdHeader.Parameters.AddWithValue("@NOCARD1", "-")
            cmdHeader.Parameters.AddWithValue("@NMCARD1", "-")
            cmdHeader.Parameters.AddWithValue("@JNCARD1", "-")
            cmdHeader.Parameters.AddWithValue("@APPR1", "-")
            cmdHeader.Parameters.AddWithValue("@NOCARD2", "-")
            cmdHeader.Parameters.AddWithValue("@NMCARD2", "-")
            cmdHeader.Parameters.AddWithValue("@JNCARD2", "-")
            cmdHeader.Parameters.AddWithValue("@APPR2", "-")
            cmdHeader.Parameters.AddWithValue("@NPIUTANG", total)
            cmdHeader.Parameters.AddWithValue("@KODE", txtKode.Text)
            cmdHeader.Parameters.AddWithValue("@LVOID", "F")
            cmdHeader.Parameters.AddWithValue("@NPB", 0)
            cmdHeader.Parameters.AddWithValue("@LOK", POSGarvarex.var.lok)
            cmdHeader.Parameters.AddWithValue("@STOTALP", 0)
            cmdHeader.Parameters.AddWithValue("@TRXMSG", "-")
            cmdHeader.Parameters.AddWithValue("@PROMOTM", "F")
            cmdHeader.Parameters.AddWithValue("@NOHP", "-")
            cmdHeader.Parameters.AddWithValue("@EMAIL", "-")
            ' The detail procedure runs before the header, and both run inside the transaction.
            cmdDetail.ExecuteNonQuery()
            cmdHeader.ExecuteNonQuery()
            trans.Commit()
            ' con is closed before printTunai, whose struk reads the saved receipt back through
            ' adapters that open and close it themselves.
            Init.con.Close()

            ' The receipt is read back from what was just saved, so when the total is not zero it
            ' shows a Piutang line with the staff code.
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
