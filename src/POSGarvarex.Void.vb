' Records the cancellation of the current sale on a background worker, then finishes the void on
' the UI thread. The grid rows are read in voidBW_DoWork, which fills four ODBC stored-procedure
' commands inside one transaction and commits them together. It then posts the nota in a second
' transaction. Progress flows to the status-bar progress bar through ReportProgress.
' voidBW_RunWorkerCompleted acts only when DoWork set a result, and then resets the form for the
' next sale. The worker shares state with the rest of the form through the module-level con
' connection and fields such as var.nota, var.tunai and var.kembali.
Imports System.Data.Odbc

Partial Public Class POSGarvarex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives the grid the context menu on any click. It locks the first-column cell once it is
    ''' selected and already holds text, so a filled cell in that column cannot be edited in place.
    ''' A Nothing value compares equal to "" here, so empty cells stay editable.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            DataGridView1.ContextMenuStrip = ContextMenuStrip1
            Dim row As DataGridViewRow
            Dim cell As DataGridViewCell
            row = DataGridView1.Rows(e.RowIndex)
            cell = row.Cells(0)
            If cell.Selected And cell.Value <> "" Then
                cell.ReadOnly = True
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodInfo.GetCurrentMethod().Name + " | " + ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub KeluarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeluarToolStripMenuItem.Click
        Try
            Dim rows As Integer
            ' One is subtracted before the check, so a grid with a single row is treated as empty
            ' and the form is allowed to close. With two or more rows, closing is refused until
            ' the sale is cancelled.
            rows = DataGridView1.Rows.Count - 1
            If rows > 0 Then
                MsgBox("Batalkan Penjualan Terlebih Dahulu", MsgBoxStyle.Critical, "WARNING")
                MsgBox("MAU KEMANA HAYOOO", MsgBoxStyle.Information, "Message")
            Else
                Me.Close()
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodInfo.GetCurrentMethod().Name + " | " + ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub PrintDocument2_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage

    End Sub

    ''' <summary>
    ''' e.Argument is the number of grid rows to void; each of the first jmlData rows is read by
    ''' index. The four commands share one transaction, so the bill, stock, header and log calls
    ''' either all commit or all roll back.
    ''' </summary>
    Private Sub voidBW_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles voidBW.DoWork
        Try
            Dim jmlData As Integer = e.Argument
            con.Open()
            Dim trans As OdbcTransaction
            Dim tbillData As OdbcCommand, sangData As OdbcCommand, bjlData As OdbcCommand, logData As OdbcCommand
            trans = con.BeginTransaction()
            tbillData = con.CreateCommand()
            tbillData.Transaction = trans
            tbillData.CommandType = CommandType.StoredProcedure
            sangData = con.CreateCommand()
            sangData.Transaction = trans
            bjlData = con.CreateCommand()
            bjlData.Transaction = trans
            bjlData.CommandType = CommandType.StoredProcedure
            logData = con.CreateCommand()
            logData.Transaction = trans
            logData.CommandType = CommandType.StoredProcedure

            Dim tglJam, tgl As Date
            ' Both values are strings assigned to Date variables and converted implicitly. tglJam
            ' becomes today at midnight and goes to the bill and log. tgl is the date alone and
            ' goes to the stock, header and posting calls.
            tglJam = DateTime.Now.ToString("yyyy-MM-dd") + " 00:00:00"
            tgl = DateTime.Now.ToString("yyyy/MM/dd")

            Dim procSANG As String = "{call itera_psSANG(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
            Dim procTBill As String = "{call itera_psTBILL(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)}"
            Dim procBJL As String = "{call psBJL(?,?,?,?,?,?,?,?,?,?,?)}"
            Dim procLOG As String = "{call spLOG(?,?,?,?,?,?,?)}"

            Dim stotal As Integer = 0, i As Integer = 0

            ' Each pass adds another full parameter set and appends one more call clause to the
            ' same three commands. The commands are then executed once after the loop, so
            ' parameter order must match the order of the ? markers across all appended calls.
            ' With jmlData of zero, the loop does not run and no progress is reported.
            While (i < jmlData)
                Dim disc As Decimal = DataGridView1.Item(5, i).Value
                Dim qtyV As Decimal = DataGridView1.Item(2, i).Value


                tbillData.Parameters.AddWithValue("@NOTA", var.nota)
                tbillData.Parameters.AddWithValue("@TGL", tglJam)
                tbillData.Parameters.AddWithValue("@BARA", DataGridView1.Item(0, i).Value)
                tbillData.Parameters.AddWithValue("@NAMA", DataGridView1.Item(1, i).Value)
                tbillData.Parameters.AddWithValue("@QTY", qtyV)      '' jumlah
                tbillData.Parameters.AddWithValue("@SATUAN", DataGridView1.Item(3, i).Value)
                tbillData.Parameters.AddWithValue("@HARGA", DataGridView1.Item(4, i).Value)
                tbillData.Parameters.AddWithValue("@DISC", disc)     ' ushort,2
                tbillData.Parameters.AddWithValue("@TOTAL", DataGridView1.Item(6, i).Value)     '' harga per item 
                tbillData.Parameters.AddWithValue("@HARGAE", DataGridView1.Item(4, i).Value)
                ' In mcash mode, column 7 is sent trimmed even when empty. Otherwise an empty
                ' column 7 is sent as "0".
                If var.isMcash = 1 Then
                    tbillData.Parameters.AddWithValue("@HAVER", Trim(DataGridView1.Item(7, i).Value))      'mcash TRXMSG
                Else
                    If Trim(DataGridView1.Item(7, i).Value) = "" Then
                        tbillData.Parameters.AddWithValue("@HAVER", "0") 'hpbb    
                    Else
                        tbillData.Parameters.AddWithValue("@HAVER", Trim(DataGridView1.Item(7, i).Value)) 'hpbb      
                    End If
                End If
                tbillData.Parameters.AddWithValue("@TOTALE", DataGridView1.Item(6, i).Value)

                tbillData.Parameters.AddWithValue("@LKBP", "T")
                tbillData.Parameters.AddWithValue("@BARA1", "-")
                tbillData.Parameters.AddWithValue("@SNV", "-")
                tbillData.Parameters.AddWithValue("@TIMBANG", "F")
                tbillData.Parameters.AddWithValue("@URUT", i + 1)
                tbillData.CommandText = tbillData.CommandText + procTBill

                bjlData.Parameters.AddWithValue("@BARA", DataGridView1.Item(0, i).Value)
                bjlData.Parameters.AddWithValue("@QTY", DataGridView1.Item(2, i).Value)
                bjlData.Parameters.AddWithValue("@BRUTO", DataGridView1.Item(6, i).Value)
                bjlData.Parameters.AddWithValue("@NETTO", DataGridView1.Item(6, i).Value)
                bjlData.Parameters.AddWithValue("@USERID", Init.userid)
                bjlData.Parameters.AddWithValue("@TGL", tgl)
                bjlData.Parameters.AddWithValue("@BARA1", DataGridView1.Item(8, i).Value)
                bjlData.Parameters.AddWithValue("@ZQTY", DataGridView1.Item(2, i).Value)
                bjlData.Parameters.AddWithValue("@AVER", DataGridView1.Item(7, i).Value)
                bjlData.Parameters.AddWithValue("@NOTA", var.nota)
                bjlData.Parameters.AddWithValue("@KODE", "kasir")
                bjlData.CommandText = bjlData.CommandText + procBJL

                ' The subtotal is summed from column 6 into an Integer, so each row total is
                ' converted to a whole number before it is added.
                stotal = stotal + DataGridView1.Item(6, i).Value

                logData.Parameters.AddWithValue("@KASIR", Init.userid.Replace(" ", ""))
                logData.Parameters.AddWithValue("@SPV", var.isAuth)
                logData.Parameters.AddWithValue("@TGL", tglJam)
                logData.Parameters.AddWithValue("@JAM", DateTime.Now.ToString("HH:mm:ss"))
                ' Spaces are stripped from the code and name. For example, code "A 1", name "Gula
                ' Pasir", quantity 2 and total 30000 give "Pembatalan:A1, GulaPasir, 2, 30000".
                logData.Parameters.AddWithValue("@MEMO", "Pembatalan:" & DataGridView1.Item(0, i).Value.Replace(" ", "") & ", " & DataGridView1.Item(1, i).Value.Replace(" ", "") & ", " & DataGridView1.Item(2, i).Value & ", " & DataGridView1.Item(6, i).Value)
                logData.Parameters.AddWithValue("@JNS", 1)
                logData.Parameters.AddWithValue("@NILAI", DataGridView1.Item(6, i).Value)
                logData.CommandText = logData.CommandText + procLOG

                i += 1
                ' Percentages are rounded to the nearest integer. For three rows this reports 33,
                ' 67 and 100.
                voidBW.ReportProgress(Convert.ToInt32(i / jmlData * 100))
            End While

            ' SANG DATA
            Dim kembaliDec As Integer
            ' Convert.ToInt32 rounds to the nearest integer with ties to even. A change of 2.5 is
            ' sent as 2, and 3.5 as 4.
            kembaliDec = Convert.ToInt32(var.kembali)

            sangData.Parameters.AddWithValue("@NOTA", var.nota)
            sangData.Parameters.AddWithValue("@TGL", tgl)
            sangData.Parameters.AddWithValue("@JAMD", CStr(TimeOfDay()))
            sangData.Parameters.AddWithValue("@USERID", Init.userid)
            sangData.Parameters.AddWithValue("@STOTAL", stotal)

            sangData.Parameters.AddWithValue("@DCARD", 0)      ' ushort,2
            sangData.Parameters.AddWithValue("@NDCARD", 0)
            sangData.Parameters.AddWithValue("@NVOC", var.voucher)    ' ushort,2

            ' The grand total is the summed row totals plus the donation, which is also sent
            ' separately as @NPB.
            sangData.Parameters.AddWithValue("@GTOTAL", stotal + var.donasi)      ' Decimal,11,2
            sangData.Parameters.AddWithValue("@NTUNAI", var.tunai)
            sangData.Parameters.AddWithValue("@NDEBET", 0)
            sangData.Parameters.AddWithValue("@NKREDIT", 0)   ' ushort
            sangData.Parameters.AddWithValue("@NKEMBALI", kembaliDec)
            sangData.Parameters.AddWithValue("@NOCARD1", "-")
            sangData.Parameters.AddWithValue("@NMCARD1", "-")
            sangData.Parameters.AddWithValue("@JNCARD1", "-")
            sangData.Parameters.AddWithValue("@APPR1", "-")
            sangData.Parameters.AddWithValue("@NOCARD2", "-")
            sangData.Parameters.AddWithValue("@NMCARD2", "-")
            sangData.Parameters.AddWithValue("@JNCARD2", "-")
            sangData.Parameters.AddWithValue("@APPR2", "-")
            sangData.Parameters.AddWithValue("@NPIUTANG", 0)
            sangData.Parameters.AddWithValue("@KODE", var.noMember)
            sangData.Parameters.AddWithValue("@LVOID", "T")
            sangData.Parameters.AddWithValue("@NPB", var.donasi)  ' donasi
            sangData.Parameters.AddWithValue("@LOK", var.lok)
            sangData.Parameters.AddWithValue("@STOTALP", 0)
            sangData.Parameters.AddWithValue("@TRXMSG", var.msgMcash)
            sangData.Parameters.AddWithValue("@PROMOTM", "F")
            sangData.Parameters.AddWithValue("@NOHP", "-")
            sangData.Parameters.AddWithValue("@EMAIL", "-")
            sangData.CommandText = sangData.CommandText + procSANG

            ' The stock command runs first and the log command last; a failure in any of them
            ' skips the commit. e.Result is set only after a successful commit, and that is the
            ' only place it is set.
            Try
                bjlData.ExecuteNonQuery()
                tbillData.ExecuteNonQuery()
                sangData.ExecuteNonQuery()
                logData.ExecuteNonQuery()
                trans.Commit()
                e.Result = True
                trans.Dispose()
                con.Close()
            Catch ex As Exception
                Init.sendError(System.Reflection.MethodInfo.GetCurrentMethod().Name + " | " + ex.Message)
                MsgBox("error: " & ex.Message)
                ' Any error from Rollback is swallowed so the connection is still closed below.
                Try
                    ' Roll back the transaction.
                    trans.Rollback()
                Catch exRollback As Exception

                End Try

                con.Close()
            End Try
            ' Posting runs whether or not the first transaction committed. It reopens the
            ' connection because both branches above closed it.
            con.Open()
            Dim transPenjualan As OdbcTransaction
            Dim postingPenjualan As OdbcCommand
            transPenjualan = con.BeginTransaction()
            postingPenjualan = con.CreateCommand()
            postingPenjualan.Transaction = transPenjualan
            postingPenjualan.CommandType = CommandType.StoredProcedure
            Dim procPostingPenjualan As String = "{call itera_postingjualkasir(?,?)}"

            postingPenjualan.Parameters.AddWithValue("@xnota", var.nota)
            postingPenjualan.Parameters.AddWithValue("@xtanggal", tgl)
            postingPenjualan.CommandText = postingPenjualan.CommandText + procPostingPenjualan
            Try
                postingPenjualan.ExecuteNonQuery()
                ' Commit the transaction.
                transPenjualan.Commit()
                transPenjualan.Dispose()
                con.Close()
            Catch ex As Exception
                Init.sendError(System.Reflection.MethodInfo.GetCurrentMethod().Name + " | " + ex.Message)
                MsgBox("error: " & ex.Message)
                Try
                    ' The message asking the user to note the nota number is shown before the
                    ' rollback, so it appears even if the rollback itself fails.
                    MsgBox("Error gagal Proses Prosedur, Silahkan Catat No Nota dan Hubungi IT", MsgBoxStyle.Critical, "ERROR")
                    ' Roll back the transaction.
                    transPenjualan.Rollback()
                Catch exRollback As Exception

                End Try
                con.Close()
            End Try

        Catch ex As Exception
            Init.sendError(System.Reflection.MethodInfo.GetCurrentMethod().Name + " | " + ex.Message)
            MsgBox(ex.Message)
        Finally
            ' The connection is closed on every exit path, including errors thrown before either
            ' transaction starts.
            con.Close()
        End Try

    End Sub

    Private Sub voidBW_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles voidBW.ProgressChanged
        ToolStripProgressBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' DoWork catches every exception itself and sets e.Result once the void is saved; only then
    ''' does the drawer open and the void receipt print, even when posting failed.
    ''' </summary>
    Private Sub voidBW_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles voidBW.RunWorkerCompleted
        Try
            ' When the first transaction did not commit, the form is left as it is, with the grid
            ' and nota untouched.
            If e.Result Is Nothing Then Exit Sub
            OpenCashdrawer()
            printVoid(var.nota)
            Result.lblTotal.Text = Format(Val(var.subTotal), "Rp, ###,###")
            Result.lblBayar.Text = Format(Val(var.tunai), "Rp, ###,###")
            ' The "###,###" pattern renders zero as "Rp, " with no digits, so zero amounts use
            ' "Rp, 0" instead. For example, 15000 becomes "Rp, 15,000" with the current culture's
            ' group separator.
            If Val(var.voucher) = 0 Then
                Result.lblVoucher.Text = Format(Val(var.voucher), "Rp, 0")
            Else
                Result.lblVoucher.Text = Format(Val(var.voucher), "Rp, ###,###")
            End If
            If Val(var.kembali) = 0 Then
                Result.lblKembali.Text = Format(Val(var.kembali), "Rp, 0")
            Else
                Result.lblKembali.Text = Format(Val(var.kembali), "Rp, ###,###")
            End If
            Result.MdiParent = Me.MdiParent
            Result.ShowDialog()

            ' The nota is cleared only after the result dialog closes, because printVoid and the
            ' labels above still read it.
            var.nota = ""
            stripNota.Text = ""
            Threading.Thread.Sleep(800)
            disableTxtAll()
            standBy()

            ToolStripProgressBar1.Value = 0
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodInfo.GetCurrentMethod().Name + " | " + ex.Message)
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
