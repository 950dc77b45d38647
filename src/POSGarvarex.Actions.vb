' Handles the cashier's actions on the sale screen: opening the cash drawer, printing saved
' receipts as raw text, logging off, looking up a member, working out change, repricing grid
' lines, starting a void and deleting single lines. Receipt text is built by struk from the saved
' header and line rows, then handed to mdlprint.RawPrinter.PrintRaw with the printer name from
' PD's settings. The drawer, void and line-delete actions first show the Auth dialog and go on
' only when var.isTrue is 1 after it closes. var.subTotalTop is a running grid total that
' hitungUlang and line deletion adjust row by row, and lblSubTotalTop is refreshed from it after
' each change. Other var fields (isVoid, jenisMember, noMember, kembali, nKredit) carry results
' from these handlers to the rest of the form.
Imports System.Data.Odbc
Imports System
Imports System.Xml
Imports System.Math


Partial Public Class POSGarvarex
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The drawer command goes as raw text to the same printer used for receipts, so nothing is
    ''' laid out as a page.
    ''' </summary>
    Sub OpenCashdrawer()
        '//Opens Cashdrawer

        Dim drname As String = PD.PrinterSettings.PrinterName
        Dim open As String = Chr(27) + "p0@@"


        mdlprint.RawPrinter.PrintRaw(drname, open)


    End Sub

    ''' <summary>
    ''' Prints nothing for a receipt that was never saved, so the completion handlers still reach standBy.
    ''' </summary>
    Sub printTunai(nota As String)
        ' An empty judul leaves out the title line, which gives the plain sale receipt.
        Dim teks As String = struk(nota, "")
        If teks <> "" Then mdlprint.RawPrinter.PrintRaw(PD.PrinterSettings.PrinterName, teks)
    End Sub

    ''' <summary>
    ''' Prints the same receipt as printTunai, with the void/return title under the receipt number,
    ''' and likewise sends nothing when the receipt is not in SANG.
    ''' </summary>
    Sub printVoid(nota As String)
        Dim teks As String = struk(nota, "*** VOID / RETUR ***")
        If teks <> "" Then mdlprint.RawPrinter.PrintRaw(PD.PrinterSettings.PrinterName, teks)
    End Sub

    ''' <summary>
    ''' Receipt text of a saved receipt, read from its header (SANG) and lines (TBILL); judul, when
    ''' given, is printed under the receipt number; empty when the receipt is not in SANG.
    ''' </summary>
    Function struk(nota As String, judul As String) As String
        ' ODBC binds ? markers by position, so the parameter name is not matched. When the header
        ' lookup fails, TBILL is never queried.
        Dim cmdH As New OdbcCommand("SELECT * FROM SANG WHERE NOTA=?", con)
        cmdH.Parameters.AddWithValue("@NOTA", nota)
        Dim dtH As New DataTable
        Dim adpH As New OdbcDataAdapter(cmdH)
        adpH.Fill(dtH)
        If dtH.Rows.Count = 0 Then Return ""
        Dim h As DataRow = dtH.Rows(0)
        ' Lines are sorted by URUT so they print in a fixed order.
        Dim cmdD As New OdbcCommand("SELECT * FROM TBILL WHERE NOTA=? ORDER BY URUT", con)
        cmdD.Parameters.AddWithValue("@NOTA", nota)
        Dim dtD As New DataTable
        Dim adpD As New OdbcDataAdapter(cmdD)
        adpD.Fill(dtD)

        Dim sb As New System.Text.StringBuilder
        ' Right-aligns an amount in a 40-column line. For 12500, k is "12,500" (6 characters), so
        ' the label is cut to 33 characters, padded to 34 and joined to k, giving 40 characters
        ' with at least one space between label and amount. Text that Val cannot read prints as 0.
        Dim baris = Sub(kiri As String, kanan As Object)
                        Dim k As String = Format(Val(kanan), "#,##0")
                        sb.AppendLine(Strings.Left(kiri, 39 - k.Length).PadRight(40 - k.Length) & k)
                    End Sub
        sb.AppendLine(var.gudang)
        sb.AppendLine("No   : " & Trim(h("NOTA")))
        If judul <> "" Then sb.AppendLine(judul)
        ' Appending "" turns a null JAMD into an empty string before Trim. TGL must hold a value
        ' that CDate can convert.
        sb.AppendLine("Tgl  : " & CDate(h("TGL")).ToString("dd/MM/yyyy") & " " & Trim(h("JAMD") & ""))
        sb.AppendLine("Kasir: " & Trim(h("USERID") & ""))
        sb.AppendLine(New String("-"c, 40))
        ' Each line prints its name, cut to 40 characters, and then a detail line. For example,
        ' QTY 2, HARGA 15000, DISC 10 and TOTAL 27000 give "  2 x 15,000 -10%" with 27,000 at the
        ' right edge. The discount part appears only when DISC is not zero.
        For Each d As DataRow In dtD.Rows
            sb.AppendLine(Strings.Left(Trim(d("NAMA") & ""), 40))
            baris("  " & Format(d("QTY"), "0.##") & " x " & Format(d("HARGA"), "#,##0") & If(Val(d("DISC")) <> 0, " -" & Format(d("DISC"), "0.##") & "%", ""), d("TOTAL"))
        Next
        sb.AppendLine(New String("-"c, 40))
        ' These totals print even when they are zero, because baris has no zero check. Only the
        ' Piutang line below depends on its value, and it carries the customer KODE.
        baris("Sub Total", h("STOTAL"))
        baris("Voucher", h("NVOC"))
        baris("Donasi", h("NPB"))
        baris("Grand Total", h("GTOTAL"))
        baris("Tunai", h("NTUNAI"))
        baris("Debet", h("NDEBET"))
        baris("Kredit", h("NKREDIT"))
        baris("Kembali", h("NKEMBALI"))
        If Val(h("NPIUTANG")) <> 0 Then baris("Piutang " & Trim(h("KODE") & ""), h("NPIUTANG"))
        Dim pesan As String = Trim(h("TRXMSG") & "")
        ' A TRXMSG of "-" is treated the same as an empty one.
        If pesan <> "" And pesan <> "-" Then sb.AppendLine(pesan)
        sb.AppendLine("Terima Kasih")
        ' Blank lines trail the thanks line at the end of the receipt text.
        sb.AppendLine(vbLf & vbLf & vbLf)
        Return sb.ToString()
    End Function

    Private Sub btnDrawer_Click(sender As System.Object, e As System.EventArgs) Handles btnDrawer.Click
        Try
            Auth.ShowDialog()
            ' Auth is modal, so var.isTrue is read only after it closes.
            If var.isTrue = 1 Then
                OpenCashdrawer()
                Exit Sub
            End If
        Catch ex As Exception
            Init.sendError(Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the cashier's kasir row as logged out. Fill runs the UPDATE and leaves dt empty. If
    ''' the update throws, the settings reset and notLogin are skipped.
    ''' </summary>
    Private Sub btnLogOff_Click(sender As System.Object, e As System.EventArgs) Handles btnLogOff.Click
        Try
            Dim query As New OdbcCommand("update kasir set LOGIN='F', NLOG='0' where userid=?", con)
            query.Parameters.AddWithValue("@userid", Init.userid)
            Dim adp As New OdbcDataAdapter(query)
            Dim dt As New DataTable
            adp.Fill(dt)
            ' My.Settings.Reset restores the user settings to their defaults. The same happens
            ' when the form closes.
            My.Settings.Reset()
            ToolStripLabel2.Text = ""
            notLogin()
            Me.Refresh()
        Catch ex As Exception
            Init.sendError(Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub POSGarvarex_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Settings.Reset()
    End Sub

    Private Sub btnKalkulator_Click(sender As System.Object, e As System.EventArgs) Handles btnKalkulator.Click
        ' Starts the Windows calculator by name through the shell.
        System.Diagnostics.Process.Start("calc")
    End Sub

    ''' <summary>
    ''' After approval, this enters void mode: blank rows are dropped, the grid and most buttons are
    ''' locked, and only cancel-payment and the voucher box stay usable.
    ''' </summary>
    Private Sub btnVoid_Click(sender As System.Object, e As System.EventArgs) Handles btnVoid.Click
        Try
            Auth.ShowDialog()
            If var.isTrue = 1 Then
                var.isVoid = 1
                ' The loop runs from the last row to the first so that RemoveAt does not shift
                ' rows still to be visited. The uncommitted new row is skipped because the grid
                ' cannot remove it.
                For idx As Integer = DataGridView1.Rows.Count - 1 To 0 Step -1
                    Dim rowIsBlank As Boolean = True
                    If idx = DataGridView1.NewRowIndex Then Continue For
                    For idx2 As Integer = 0 To DataGridView1.Rows(idx).Cells.Count - 1
                        If Not DataGridView1.Rows(idx).Cells(idx2).Value Is Nothing AndAlso DataGridView1.Rows(idx).Cells(idx2).Value.ToString <> "" Then rowIsBlank = False
                    Next
                    ' In VB, Nothing compares equal to "", so a row whose barcode and name cells
                    ' are both empty or unset counts as blank even if other cells hold values.
                    If DataGridView1.Rows(idx).Cells(0).Value = "" And DataGridView1.Rows(idx).Cells(1).Value = "" Then
                        rowIsBlank = True
                    End If
                    If rowIsBlank Then DataGridView1.Rows.RemoveAt(idx)
                Next

                disableBtnAll()
                DataGridView1.Enabled = False
                btnBatalBayar.Enabled = True
                txtVoucher.Enabled = True
                txtVoucher.Focus()

                ' The payment subtotal is reset from the running grid total. The discount shown is
                ' whatever var.discount already holds.
                var.subTotal = var.subTotalTop
                txtSubTotal.Text = var.subTotal
                txtDiscount.Text = var.discount
                Exit Sub
            End If
        Catch ex As Exception
            Init.sendError(Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the member URL from the first cloudurl row, asks for a member number and checks the
    ''' local CUST table. If the number is not there, it loads an XML reply from the URL. The inner
    ''' Try turns any lookup failure into the connection message.
    ''' </summary>
    Private Sub btnMember_Click(sender As System.Object, e As System.EventArgs) Handles btnMember.Click
        Try


            Dim query1 As New OdbcCommand("select * from cloudurl", con)
            Dim adp1 As New OdbcDataAdapter(query1)
            Dim dt1 As New DataTable
            adp1.Fill(dt1)
            Dim strMember As String = InputBox("NO MEMBER : ")
            ' This needs at least one cloudurl row. Otherwise the outer Catch shows the raw
            ' exception message.
            Dim urlMember As String = dt1.Rows(0)("fMember")
            Dim fMember As String = urlMember.Trim(" "c)

            Try
                Dim query As New OdbcCommand("SELECT * FROM CUST WHERE KODE=?", con)
                query.Parameters.AddWithValue("@KODE", strMember)
                Dim adp As New OdbcDataAdapter(query)
                Dim dt As New DataTable
                adp.Fill(dt)
                ' A local match shows the CUST name, reprices the grid through hitungUlang and
                ' keeps the entered code in var.noMember.
                If dt.Rows.Count > 0 Then
                    lblNameMember.Text = Trim(dt.Rows(0)("NAMA"))
                    hitungUlang()
                    var.jenisMember = 1
                    var.noMember = strMember
                Else
                    Dim xmlDoc As New XmlDocument()
                    xmlDoc.XmlResolver = Nothing
                    ' The member number is appended straight onto the trimmed URL, with no
                    ' separator.
                    xmlDoc.Load(fMember & strMember)

                    Dim memberData As XmlNodeList = xmlDoc.DocumentElement.SelectNodes("/Garvarex/data")


                    Dim jenis_member, nama_member, diskon As String

                    jenis_member = ""
                    nama_member = ""
                    diskon = ""

                    ' An XML reply with no /Garvarex/data node makes memberData(0) throw, which
                    ' ends in the connection message.
                    jenis_member = memberData(0).SelectSingleNode("jenis").InnerText
                    nama_member = memberData(0).SelectSingleNode("nama").InnerText
                    var.nameMember = nama_member
                    lblNameMember.Text = var.nameMember


                    ' The remote service reports a missing member through this exact name text,
                    ' which is still shown in the label. Both outcomes set var.noMember to "-".
                    ' Only a found member disables the button.
                    If nama_member <> "KODE MEMBER TIDAK DITEMUKAN" Then
                        hitungUlang()
                        var.jenisMember = 1

                        btnMember.Enabled = False
                        var.noMember = "-"
                    End If
                    If nama_member = "KODE MEMBER TIDAK DITEMUKAN" Then
                        MsgBox("KODE MEMBER TIDAK DITEMUKAN")
                        var.noMember = "-"
                    End If
                End If
            Catch ex As Exception
                Init.sendError(Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
                MsgBox("Koneksi terputus... Silahkan coba lagi dan cek koneksi internet anda", MsgBoxStyle.Critical, "MESSAGE")


            End Try

        Catch ex As Exception
            Init.sendError(Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This runs only when the debit box already holds a value. For total 50000 and cash 20000,
    ''' debit becomes 30000. Text that is not numeric throws and is reported.
    ''' </summary>
    Private Sub txtTunai_Leave(sender As System.Object, e As System.EventArgs) Handles txtTunai.Leave
        Try
            If txtKdebet.Text = "" Then
                Exit Sub
            End If
            txtKdebet.Text = Convert.ToDouble(var.total) - txtTunai.Text
        Catch ex As Exception
            Init.sendError(Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Change is credit minus total when there is no cash, otherwise cash plus credit minus total.
    ''' For example, total 100000, cash 40000 and credit 60000 give 0. The card-number box is then
    ''' enabled for input.
    ''' </summary>
    Private Sub txtKkredit_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtKkredit.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                var.nKredit = txtKkredit.Text
                If txtTunai.Text = "" Then
                    var.kembali = var.nKredit - var.total
                    txtKembali.Text = var.kembali
                    txtNoKartu.Enabled = True
                    txtNoKartu.Focus()

                Else
                    var.kembali = (txtTunai.Text + Convert.ToDouble(var.nKredit)) - Convert.ToDouble(var.total)
                    txtKembali.Text = var.kembali
                    txtNoKartu.Enabled = True
                    txtNoKartu.Focus()
                End If
            End If
        Catch ex As Exception
            Init.sendError(Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reprices every priced row from the active items in V_SKSR and keeps var.subTotalTop in step
    ''' by taking away each row's old TOTAL and adding its new one. Rows with HARGA 0 and the new
    ''' row are left alone.
    ''' </summary>
    Sub hitungUlang()
        Try
            For Each row As DataGridViewRow In DataGridView1.Rows
                Dim hargaTetap As String
                If row.Cells("HARGA").Value = 0 Then
                    Continue For
                End If
                ' When isPromo is "2", every row is skipped, so nothing is repriced.
                If var.isPromo = "2" Then
                    Continue For
                End If
                If row.IsNewRow Then
                    Continue For
                End If
                ' A row that fails to reprice keeps its TOTAL, so the subtotal goes back to this.
                Dim awal As Decimal = var.subTotalTop
                Try

                    ' The barcode in column 0 is the lookup key. Appending "" turns an unset cell
                    ' into an empty string.
                    Dim q As New OdbcCommand("select * from V_SKSR where AKTIF='T' and bara1=?", con)
                    q.Parameters.AddWithValue("@bara1", row.Cells(0).Value & "")
                    Dim adp As New OdbcDataAdapter(q)
                    Dim dt As New DataTable
                    adp.Fill(dt)
                    ' An unknown barcode clears the cell and leaves the row's TOTAL and the
                    ' subtotal unchanged.
                    If dt.Rows.Count = 0 Then
                        MsgBox("Barang Tidak ditemukan")
                        SendKeys.Send("{UP}")
                        row.Cells(0).Value = ""

                        Continue For
                    End If
                    Dim bara1 As String
                    Dim nama As String
                    Dim qty As Decimal
                    Dim satuan As String
                    Dim hjual As String
                    Dim hjualPromo As String
                    Dim hjualm As String
                    Dim tglBest As Date

                    bara1 = dt.Rows(0)("BARA1").ToString
                    nama = dt.Rows(0)("NAMA").ToString
                    ' A positive quantity in the grid is kept. Otherwise the item's QTY from the
                    ' view is used.
                    If row.Cells("QTY").Value > 0 Then
                        qty = row.Cells("QTY").Value
                    Else
                        qty = dt.Rows(0)("QTY")
                    End If

                    satuan = dt.Rows(0)("SATUAN").ToString
                    ' Prices are rounded to whole units with banker's rounding and kept as
                    ' strings. For example, 12499.6 becomes "12500" and 12500.5 becomes "12500".
                    hjual = Math.Round(dt.Rows(0)("hjual"))
                    hjualPromo = dt.Rows(0)("hjual")
                    hjualm = Math.Round(dt.Rows(0)("hjualm"))
                    row.Cells("BARCODE").Value = bara1
                    row.Cells("BARANG").Value = nama
                    row.Cells("QTY").Value = qty
                    row.Cells("SATUAN").Value = satuan
                    ' A null BEST2 is replaced by a date in 2000, which lies before today, so the
                    ' hjualm branch is taken.
                    If dt.Rows(0)("BEST2") Is DBNull.Value Then
                        tglBest = DateTime.ParseExact("01/01/2000", "dd/mm/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                    Else

                        tglBest = dt.Rows(0)("BEST2")
                        hargaTetap = dt.Rows(0)("HBEST")
                    End If
                    ' While BEST2 is today or later, HBEST is the price, or hjual when HBEST is
                    ' "0".
                    If Date.Compare(tglBest, Today()) >= 0 Then
                        If hargaTetap = "0" Then
                            hargaTetap = hjual
                            row.Cells("HARGA").Value = hargaTetap
                            row.Cells("hjual").Value = hargaTetap

                            var.subTotalTop = var.subTotalTop - row.Cells("TOTAL").Value
                            ' TOTAL is the rounded gross minus disc percent. For example, qty 3,
                            ' price 10000 and disc 5 give 30000 - 1500 = 28500.
                            row.Cells("TOTAL").Value = Math.Round((qty * hargaTetap) - ((row.Cells("disc").Value / 100) * CDec(qty * hargaTetap)))

                        Else
                            row.Cells("HARGA").Value = hargaTetap
                            var.subTotalTop = var.subTotalTop - row.Cells("TOTAL").Value
                            row.Cells("TOTAL").Value = Math.Round((qty * hargaTetap) - ((row.Cells("disc").Value / 100) * CDec(qty * hargaTetap)))
                        End If


                    Else
                        row.Cells("HARGA").Value = hjualm
                        row.Cells("hjual").Value = hjualm
                        var.subTotalTop = var.subTotalTop - row.Cells("TOTAL").Value
                        row.Cells("TOTAL").Value = Math.Round((qty * hjualm) - ((row.Cells("disc").Value / 100) * CDec(qty * hjualm)))

                    End If
                    ' Together with the earlier subtraction, the subtotal moves by the new TOTAL
                    ' minus the old one. Going from 30000 to 28500 takes off 1500.
                    var.subTotalTop = var.subTotalTop + row.Cells("TOTAL").Value
                    ' With the "###,###" pattern, a zero subtotal shows no digits after "Rp, ".
                    lblSubTotalTop.Text = Format(Val(var.subTotalTop), "Rp, ###,###")

                Catch ex As Exception
                    var.subTotalTop = awal
                    Init.sendError(Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
                    MsgBox("error")
                End Try

            Next
        Catch ex As Exception
            Init.sendError(Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnNotaTunai_Click(sender As Object, e As EventArgs) Handles btnNotaTunai.Click
        NotaTunai.ShowDialog()
    End Sub

    ''' <summary>
    ''' PerformClick does nothing while btnMember is disabled, so this menu item also stops working
    ''' once a remote member is found.
    ''' </summary>
    Private Sub MemberToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MemberToolStripMenuItem.Click
        btnMember.PerformClick()
    End Sub

    ''' <summary>
    ''' This handles CellEnter as well, so simply moving into column 2, 4 or 5 opens Auth. Its
    ''' result is not checked here.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick, DataGridView1.CellEnter
        Try

            With DataGridView1
                Dim r As DataGridViewRow = .Rows(e.RowIndex)
                Dim c As DataGridViewCell = r.Cells(0)

                ' A barcode cell that already holds a value becomes read-only. An unset cell
                ' equals "" and stays editable.
                If c.Selected And c.Value <> "" Then
                    c.ReadOnly = True
                End If
                If e.ColumnIndex = 2 Then

                    ' The quantity is locked when column 4, the price column checked below, holds
                    ' "0".
                    If DataGridView1.Rows(e.RowIndex).Cells(4).Value = "0" Then
                        MsgBox("QTY Tidak dapat diubah")
                    Else
                        Auth.ShowDialog()

                    End If
                End If

                If e.ColumnIndex = 4 Then
                    If DataGridView1.Rows(e.RowIndex).Cells("tetap").Value = "T" Then
                        MsgBox("Harga tidak bisa diubah")
                    Else
                        Auth.ShowDialog()

                    End If
                End If
                If e.ColumnIndex = 5 Then

                    Auth.ShowDialog()
                End If
            End With

        Catch ex As Exception
            Init.sendError(Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Columns 2, 4 and 5 become read-only again whenever focus leaves the grid.
    ''' </summary>
    Private Sub DataGridView1_Leave(sender As Object, e As EventArgs) Handles DataGridView1.Leave
        DataGridView1.Columns(2).ReadOnly = True
        DataGridView1.Columns(4).ReadOnly = True
        DataGridView1.Columns(5).ReadOnly = True
    End Sub

    ''' <summary>
    ''' Removes an unfinished row, one with an empty barcode or name, without logging it. A complete
    ''' row is removed only after a VOID entry has been committed through spLOG.
    ''' </summary>
    Private Sub HAPUSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HAPUSToolStripMenuItem.Click
        Try

            If var.isMcash = 1 Then
                MsgBox("Transaksi Mcash Tidak Bisa Dihapus, Silahkan Batal Transaksi")
                Exit Sub
            End If

            Auth.ShowDialog()
            If var.isTrue = 1 Then

                If DataGridView1.SelectedCells.Count > 0 Then
                    Dim index As Integer = DataGridView1.CurrentRow.Index
                    If DataGridView1.CurrentRow.IsNewRow Then
                        MsgBox("Pilih Salah satu barang yg mau di delete")

                    Else
                        If DataGridView1(0, index).Value = "" Or DataGridView1(1, index).Value = "" Then
                            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                        Else
                            ' The connection is opened by hand here, so it must be closed
                            ' beforehand or Open throws into the outer Catch. The adapters
                            ' elsewhere open and close it themselves.
                            con.Open()
                            Dim ts As OdbcTransaction
                            ts = con.BeginTransaction

                            Dim cmdLOG As Odbc.OdbcCommand

                            cmdLOG = con.CreateCommand

                            cmdLOG.Transaction = ts


                            cmdLOG.CommandType = System.Data.CommandType.StoredProcedure

                            ' TGL holds today's date at midnight, and the time goes separately in
                            ' JAM.
                            Dim tgl As Date = CDate(Date.Now.ToString("yyyy-MM-dd") & " 00:00:00")

                            Dim qLog As Integer = 0

                            Dim upLOG As String = "{call spLOG(?,?,?,?,?,?,?)}"


                            cmdLOG.Parameters.AddWithValue("@KASIR", Init.userid.Replace(" ", ""))
                            cmdLOG.Parameters.AddWithValue("@SPV", var.isAuth)
                            cmdLOG.Parameters.AddWithValue("@TGL", tgl)
                            cmdLOG.Parameters.AddWithValue("@JAM", Date.Now.ToString("HH:mm:ss"))

                            ' The memo holds the barcode and name with spaces removed, then column
                            ' 2 and column 6.
                            cmdLOG.Parameters.AddWithValue("@MEMO", "Batal Transaksi:" & DataGridView1(0, index).Value.Replace(" ", "") & ", " & DataGridView1(1, index).Value.Replace(" ", "") & ", " & DataGridView1(2, index).Value & ", " & DataGridView1(6, index).Value)
                            cmdLOG.Parameters.AddWithValue("@JNS", 1) 'VOID
                            cmdLOG.Parameters.AddWithValue("@NILAI", DataGridView1(6, index).Value)

                            ' CreateCommand starts with empty text, so this sets the call. The
                            ' seven ? markers take the parameters in the order they were added,
                            ' from KASIR through NILAI.
                            cmdLOG.CommandText += upLOG

                            Try
                                cmdLOG.ExecuteNonQuery()
                                cmdLOG.Dispose()
                                ts.Commit()
                                ts.Dispose()

                                con.Close()
                            Catch ex As Exception
                                Init.sendError(Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
                                ts.Rollback()
                                MsgBox("error: " & ex.Message)

                                con.Close()
                                ' Without its log entry the line stays, and the approval is used up.
                                var.isTrue = 0
                                Exit Sub
                            End Try

                            ' The subtotal update and row removal run once the log entry is
                            ' committed.
                            var.subTotalTop = var.subTotalTop - DataGridView1.CurrentRow.Cells(6).Value
                            lblSubTotalTop.Text = Format(Val(var.subTotalTop), "Rp, ###,###")

                            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)

                            var.isTrue = 0
                            ' The count leaves out the grid's new row.
                            lblTotItem.Text = DataGridView1.Rows.Count - 1

                            ' Selecting the first cell of the last row puts the cursor back on the
                            ' entry row.
                            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Selected = True

                        End If

                    End If

                Else
                    Windows.Forms.MessageBox.Show("Select 1 row before you hit Delete")
                End If
            Else
                ' A refused approval also clears var.isTrue.
                var.isTrue = 0
            End If
        Catch ex As Exception
            Init.sendError(Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
