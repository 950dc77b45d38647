' Runs the cashier screen of a point-of-sale form. On load it checks that the server is reachable
' and its date matches, reads store and endpoint settings, and then shows either the logged-out
' layout or the standby layout. Helper subs such as notLogin, standBy, baru, btlBayar and batal
' switch the buttons and input fields into one screen state each, and baru also zeroes the
' per-sale values kept in var. Starting a sale (btnBaru) requires posisi 9 and a drawer row for
' today that is not closed; it then calls baru, numbers the receipt through genNota and opens the
' item grid for barcode entry. Cancelling (btnBatal) drops blank grid rows, shows Auth when items
' remain, and logs the cancelled items through spLOG in one transaction on the shared con
' connection.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Data.Odbc

Partial Public Class POSGarvarex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the hardware address of the second entry in the list from GetAllNetworkInterfaces,
    ''' as hex digits with no separators. With fewer than two interfaces the index throws, and the
    ''' Load handler's outer Try catches it.
    ''' </summary>
    Function getMacAddress()
        Dim nics As System.Net.NetworkInformation.NetworkInterface() = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
        Dim mac As String = nics(1).GetPhysicalAddress().ToString()

        Return mac
    End Function

    ''' <summary>
    ''' Returns the buttons to the between-sales layout: new sale, reprint, cash receipt and log off
    ''' on; pay, cancel, opening cash, closing cash and log in off. It leaves the grid, the text
    ''' fields and every var value untouched.
    ''' </summary>
    Sub batal()
        Me.btnBaru.Enabled = True
        Me.btnPNKaryawan.Enabled = True
        Me.btnRePrint.Enabled = True
        Me.btnNotaTunai.Enabled = True
        Me.btnLogOff.Enabled = True

        Me.btnBayar.Enabled = False
        Me.btnNkaryawan.Enabled = False
        Me.btnBatal.Enabled = False
        Me.btnKasAwal.Enabled = False
        Me.btnTutupKasir.Enabled = False
        Me.btnLogIn.Enabled = False
    End Sub

    ''' <summary>
    ''' Puts the form into sale entry: the payment fields are cleared and locked, the sale tools are
    ''' on and the session buttons are off. It then empties the grid and zeroes the per-sale values
    ''' in var, so the new receipt starts from nothing.
    ''' </summary>
    Sub baru()
        Try
            disableTxtAll()
            Me.btnBaru.Enabled = False
            Me.btnBayar.Enabled = True
            Me.btnNkaryawan.Enabled = True
            Me.btnPNKaryawan.Enabled = False
            Me.btnBatal.Enabled = True

            Me.btnRePrint.Enabled = False
            Me.btnKasAwal.Enabled = False
            Me.btnTutupKasir.Enabled = False
            Me.btnNotaTunai.Enabled = True
            Me.btnLogIn.Enabled = False
            Me.btnLogOff.Enabled = False
            Me.btnKeluar.Enabled = False

            Me.btnMember.Enabled = True
            Me.btnTarikTunai.Enabled = True
            Me.btnKalkulator.Enabled = True
            Me.btnCekHarga.Enabled = True
            Me.btnMitra.Enabled = True
            Me.btnDrawer.Enabled = True
            Me.btnVoid.Enabled = True
            Me.btnBatalBayar.Enabled = False

            DataGridView1.Rows.Clear()
            ' Keeping the trailing new row matters downstream: the cleanup loops skip it, and
            ' btnBatal subtracts it from Rows.Count.
            DataGridView1.AllowUserToAddRows = True
            var.subTotalTop = 0
            lblSubTotalTop.Text = var.subTotalTop
            lblTotItem.Text = 0
            lblNVoucer.Text = ""
            var.nota = ""

            ' The Mcash fields go back to blank, with msgMcash set to "-". btnMitra reads isMcash
            ' after the Choose dialog closes.
            var.isMcash = 0
            var.trxidMcash = ""
            var.ordercodeMcash = ""
            var.barcodeMcash = ""
            var.priceMcash = ""
            var.msgMcash = "-"
            var.noreffMcash = ""
            var.statusMcash = ""
            var.timestampMcash = ""

            var.isVoid = 0
            var.isMember = 0
            var.noMember = "-"
            var.nHemat = 0
            var.isMain = 0
            var.isTrue = 0
            var.nKredit = 0
            var.nDebet = 0

            var.voucher = 0
            var.isAltera = 0
            var.nohp = "-"
            var.email = "-"
            var.discount = 0

            ' kdebet and kkredit are reset here alongside var.nDebet and var.nKredit.
            kdebet = 0
            kkredit = 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Next receipt number for this store and day: LOK, yyMMdd and a four-digit sequence one past
    ''' the highest saved receipt header with that prefix, so two sales never share one.
    ''' </summary>
    Function genNota() As String
        ' The prefix holds the day's date, so the sequence restarts at 0001 on each new date and
        ' separately for each store code.
        Dim prefix As String = Trim(var.lok) & DateTime.Now.ToString("yyMMdd")
        ' MAX over a LIKE match returns exactly one row even when nothing matches, so Rows(0)
        ' always exists and holds DBNull when the day has no receipts yet.
        Dim cmdNota As New Odbc.OdbcCommand("SELECT MAX(NOTA) AS NOTA FROM SANG WHERE NOTA LIKE ?", con)
        cmdNota.Parameters.AddWithValue("@NOTA", prefix & "%")
        Dim adptrNota As New Odbc.OdbcDataAdapter(cmdNota)
        Dim dtNota As New DataTable
        adptrNota.Fill(dtNota)
        Dim urut As Integer = 1
        If dtNota.Rows(0)("NOTA") IsNot DBNull.Value Then
            ' Example: if the highest match ends in 0042, the last four characters give 42 and
            ' urut becomes 43, so the result is the prefix plus 0043. With no match urut stays 1,
            ' which gives 0001. The format "0000" pads to at least four digits.
            urut = CInt(Strings.Right(Trim(dtNota.Rows(0)("NOTA")), 4)) + 1
        End If
        Return prefix & urut.ToString("0000")
    End Function

    ''' <summary>
    ''' Steps back from payment to item entry with the same buttons as baru. The grid and its rows
    ''' stay as they are; only voucher, subTotal, tunai and total are zeroed, so payment can be
    ''' redone on the same items.
    ''' </summary>
    Sub btlBayar()
        Me.btnBaru.Enabled = False
        Me.btnBayar.Enabled = True
        Me.btnNkaryawan.Enabled = True
        Me.btnPNKaryawan.Enabled = False
        Me.btnBatal.Enabled = True

        Me.btnRePrint.Enabled = False
        Me.btnKasAwal.Enabled = False
        Me.btnTutupKasir.Enabled = False
        Me.btnNotaTunai.Enabled = True
        Me.btnLogIn.Enabled = False
        Me.btnLogOff.Enabled = False
        Me.btnKeluar.Enabled = False

        Me.btnMember.Enabled = True
        Me.btnTarikTunai.Enabled = True
        Me.btnKalkulator.Enabled = True
        Me.btnCekHarga.Enabled = True
        Me.btnMitra.Enabled = True
        Me.btnDrawer.Enabled = True
        Me.btnVoid.Enabled = True
        Me.btnBatalBayar.Enabled = False

        var.voucher = 0
        lblNVoucer.Text = ""
        var.subTotal = 0
        var.tunai = 0
        var.total = 0
    End Sub

    ''' <summary>
    ''' Idle layout for a logged-in cashier. The receipt number and grid are cleared and the grid is
    ''' disabled. New sale, reprint, opening and closing cash and log off are on, while pay, void,
    ''' member and partner are off. Member data and the top subtotal are reset as well.
    ''' </summary>
    Sub standBy()
        Try
            var.nota = ""
            stripNota.Text = ""
            lblNVoucer.Text = ""

            disableTxtAll()
            Me.btnBaru.Enabled = True
            Me.btnPNKaryawan.Enabled = True
            Me.btnRePrint.Enabled = True
            Me.btnKasAwal.Enabled = True
            Me.btnTutupKasir.Enabled = True
            Me.btnLogIn.Enabled = False
            Me.btnLogOff.Enabled = True
            Me.btnKeluar.Enabled = False

            Me.btnBayar.Enabled = False
            Me.btnNkaryawan.Enabled = False
            Me.btnNotaTunai.Enabled = True
            Me.btnBatal.Enabled = False

            Me.btnMember.Enabled = False
            Me.btnTarikTunai.Enabled = True
            Me.btnKalkulator.Enabled = True
            Me.btnCekHarga.Enabled = True
            Me.btnMitra.Enabled = False
            Me.btnDrawer.Enabled = True
            Me.btnVoid.Enabled = False
            Me.btnBatalBayar.Enabled = False

            DataGridView1.Rows.Clear()
            DataGridView1.Enabled = False

            var.subTotalTop = 0
            lblSubTotalTop.Text = var.subTotalTop
            var.jenisMember = 0
            var.nameMember = ""
            lblNameMember.Text = ""
            lblTotItem.Text = "0"
        Catch ex As Exception
            ' Errors go to Init.sendError, prefixed with the method name, before the message box
            ' appears.
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & "|" & ex.Message)
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Turns off every button this form manages except btnLogIn. That includes btnTukarPoint and
    ''' btnPromoList, which none of the state subs here turns back on.
    ''' </summary>
    Sub disableBtnAll()
        Me.btnBaru.Enabled = False
        Me.btnBayar.Enabled = False
        Me.btnNkaryawan.Enabled = False
        Me.btnPNKaryawan.Enabled = False
        Me.btnBatal.Enabled = False
        Me.btnRePrint.Enabled = False
        Me.btnKasAwal.Enabled = False
        Me.btnTutupKasir.Enabled = False
        Me.btnTarikTunai.Enabled = False
        Me.btnMember.Enabled = False

        Me.btnVoid.Enabled = False
        Me.btnMitra.Enabled = False
        Me.btnCekHarga.Enabled = False
        Me.btnNotaTunai.Enabled = False
        Me.btnDrawer.Enabled = False
        Me.btnTukarPoint.Enabled = False
        Me.btnKalkulator.Enabled = False
        Me.btnPromoList.Enabled = False

        Me.btnLogOff.Enabled = False
        Me.btnKeluar.Enabled = False
    End Sub

    ''' <summary>
    ''' Blanks and locks each text input on the payment side, plus the EDC combo box. The state subs
    ''' call it first, so values from an earlier receipt never stay on screen.
    ''' </summary>
    Sub disableTxtAll()
        txtSubTotal.Text = ""
        txtSubTotal.Enabled = False
        txtDiscount.Text = ""
        txtDiscount.Enabled = False
        txtVoucher.Text = ""
        txtVoucher.Enabled = False
        txtTotal.Text = ""
        txtTotal.Enabled = False
        txtTunai.Text = ""
        txtTunai.Enabled = False
        txtKdebet.Text = ""
        txtKdebet.Enabled = False
        txtKkredit.Text = ""
        txtKkredit.Enabled = False
        txtKembali.Text = ""
        txtKembali.Enabled = False
        txtNoKartu.Text = ""
        txtNoKartu.Enabled = False
        cmbEdc.Text = ""
        cmbEdc.Enabled = False
        txtNamaPemilik.Text = ""
        txtNamaPemilik.Enabled = False
        txtApproval.Text = ""
        txtApproval.Enabled = False
    End Sub

    ''' <summary>
    ''' Logged-out layout: the receipt number is cleared and only Log In and Keluar stay usable,
    ''' with every other button and the payment fields disabled.
    ''' </summary>
    Sub notLogin()
        var.nota = ""
        stripNota.Text = ""

        Me.btnBaru.Enabled = False
        Me.btnBayar.Enabled = False
        Me.btnNkaryawan.Enabled = False
        Me.btnPNKaryawan.Enabled = False
        Me.btnBatal.Enabled = False
        Me.btnRePrint.Enabled = False
        Me.btnKasAwal.Enabled = False
        Me.btnTutupKasir.Enabled = False
        Me.btnTarikTunai.Enabled = False
        Me.btnMember.Enabled = False

        Me.btnVoid.Enabled = False
        Me.btnMitra.Enabled = False
        Me.btnCekHarga.Enabled = False
        Me.btnNotaTunai.Enabled = False
        Me.btnDrawer.Enabled = False
        Me.btnTukarPoint.Enabled = False
        Me.btnKalkulator.Enabled = False
        Me.btnPromoList.Enabled = False
        Me.btnLogOff.Enabled = False

        Me.btnLogIn.Enabled = True
        Me.btnKeluar.Enabled = True
        disableTxtAll()
    End Sub

    Private Sub btnKasAwal_Click(sender As Object, e As EventArgs) Handles btnKasAwal.Click
        ' posisi 9 is refused here, yet it is the only value btnBaru accepts as a cashier, so
        ' opening cash needs a different position.
        If posisi = 9 Then
            MsgBox("Butuh Akses Lebih Tinggi")
        Else
            ' ShowDialog is modal, so the screen waits here until KasAwal closes.
            KasAwal.MdiParent = Me.MdiParent
            KasAwal.ShowDialog()
        End If
    End Sub

    Private Sub btnTarikTunai_Click(sender As Object, e As EventArgs) Handles btnTarikTunai.Click
        TarikTunai.ShowDialog()
    End Sub

    Private Sub btnMitra_Click(sender As Object, e As EventArgs) Handles btnMitra.Click
        Try
            'deleting rows with all columns Empty
            For i As Integer = DataGridView1.Rows.Count - 1 To 0 Step -1
                ' The loop walks bottom-up, so removing row i leaves the indexes of rows not yet
                ' checked unchanged. The uncommitted new row is skipped because DataGridView
                ' cannot remove it.
                If i = DataGridView1.NewRowIndex Then
                    Continue For
                End If
                Dim rowIsEmpty = True
                For j As Integer = 0 To DataGridView1.Rows(i).Cells.Count - 1
                    ' A row counts as empty only when every cell is Nothing or renders as an empty
                    ' string; a single filled cell keeps the row.
                    If DataGridView1.Rows(i).Cells(j).Value IsNot Nothing Then
                        If DataGridView1.Rows(i).Cells(j).Value.ToString <> "" Then
                            rowIsEmpty = False
                        End If
                    End If
                Next
                If rowIsEmpty Then
                    DataGridView1.Rows.RemoveAt(i)
                End If
            Next

            ' After the modal Choose dialog, an isMcash or isAltera value of 1 moves focus to the
            ' barcode cell of the first row so entry can continue there.
            Choose.ShowDialog()
            If var.isMcash = 1 Then
                DataGridView1.CurrentCell = DataGridView1("barcode", 0)
            End If

            If var.isAltera = 1 Then
                If var.alteraJns = 1 Then
                    DataGridView1.CurrentCell = DataGridView1("barcode", 0)
                Else
                    DataGridView1.CurrentCell = DataGridView1("barcode", 0)
                End If
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnCekHarga_Click(sender As Object, e As EventArgs) Handles btnCekHarga.Click
        Try
            Dim startInfo As ProcessStartInfo
            startInfo = New ProcessStartInfo
            ' Starts CH.exe as a separate process without waiting for it; a missing file shows up
            ' as the exception caught below.
            startInfo.FileName = "CH.exe"
            Process.Start(startInfo)
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BaruToolStripMenuItem.Click
        ' PerformClick does nothing while btnBaru is disabled, so the menu item follows the
        ' button's current state.
        btnBaru.PerformClick()
    End Sub

    Private Sub POSGarvarex_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Settings go back to their defaults on every start, before anything below reads them.
            My.Settings.Reset()
            var.macAddress = getMacAddress()

            Try
                ' Opening and closing con only tests that the server is reachable. On failure the
                ' form closes and Load exits before any styling or queries run.
                con.Open()
                con.Close()
            Catch ex As Exception
                Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
                MsgBox("Tidak Terhubung Ke Server, Silahkan Cek Koneksi Ke server", MsgBoxStyle.Critical, "ERROR")
                con.Close()
                Me.Close()
                Exit Sub
            End Try

            DataGridView1.EnableHeadersVisualStyles = False
            DataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
            DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.DarkGreen

            ' An alpha of 32 makes these panels mostly transparent white over the form background.
            Panel1.BackColor = Color.FromArgb(32, Color.White)
            Panel2.BackColor = Color.FromArgb(32, Color.White)
            Panel3.BackColor = Color.FromArgb(32, Color.White)
            lblSubTotalTop.BackColor = Color.FromArgb(32, Color.White)

            lblNVoucer.Text = ""

            ToolStripLabel2.Text = ""
            stripNota.Text = ""
            ToolStripLabel6.Text = ""
            ' Columns 2 and 5 are made read-only, so the cashier cannot type into them.
            DataGridView1.Columns(2).ReadOnly = True
            DataGridView1.Columns(5).ReadOnly = True

            Dim cmdDate As New Odbc.OdbcCommand("SELECT CONVERT(VARCHAR(10), getdate(), 111) AS DATE", con)
            Dim adptrDate As New Odbc.OdbcDataAdapter(cmdDate)
            Dim dtDate As New DataTable
            adptrDate.Fill(dtDate)

            ' Only the first CLOUDURL row is used, and only when the date check passes, to fill
            ' the voucher, Elb and Alterra endpoint values below.
            Dim cmdCrud As New Odbc.OdbcCommand("SELECT * FROM CLOUDURL", con)
            Dim adptrCrud As New Odbc.OdbcDataAdapter(cmdCrud)
            Dim dtCrud As New DataTable
            adptrCrud.Fill(dtCrud)

            ' Style 111 gives the server date as yyyy/mm/dd text with no time part. On a mismatch
            ' with tanggalKomputer, the form closes before any store settings load.
            If dtDate.Rows(0)("DATE") = tanggalKomputer Then
                Dim cmd1 As New Odbc.OdbcCommand("SELECT * FROM SISJ", con)
                Dim adptr1 As New Odbc.OdbcDataAdapter(cmd1)
                Dim dt1 As New DataTable
                adptr1.Fill(dt1)

                ' LOKJ from the first SISJ row becomes var.lok. It selects the GUDANG row for the
                ' store label and also starts every receipt number in genNota.
                var.lok = Trim(dt1.Rows(0)("LOKJ"))

                Dim cmd2 As New Odbc.OdbcCommand("SELECT * FROM GUDANG WHERE LOK=?", con)
                cmd2.Parameters.AddWithValue("@LOK", var.lok)
                Dim adptr2 As New Odbc.OdbcDataAdapter(cmd2)
                Dim dt2 As New DataTable
                adptr2.Fill(dt2)
                Label1.Text = Trim(dt2.Rows(0)("KET"))
                var.gudang = Label1.Text

                var.fVoucherUrl = Trim(dtCrud.Rows(0)("fVoucher"))
                var.uVoucherUrl = Trim(dtCrud.Rows(0)("uVoucher"))
                var.reqElbUrl = Trim(dtCrud.Rows(0)("reqElb"))
                var.commElbUrl = Trim(dtCrud.Rows(0)("commElb"))
                var.alterraUrl = Trim(dtCrud.Rows(0)("alterra"))

                lblSubTotalTop.Text = 0
                lblTotItem.Text = 0
                lblTanggal.Text = Today
                ToolStripLabel7.Text = Today

                ' Only a logged-in user with posisi 9 reaches standBy; an empty userid or any
                ' other position gets the logged-out layout.
                If userid = "" Then
                    notLogin()
                Else
                    If posisi = 9 Then
                        standBy()
                        ToolStripLabel2.Text = userid
                        ToolStripLabel2.Text = ToolStripLabel2.Text.ToUpper
                    Else
                        notLogin()
                    End If
                End If
            Else
                MsgBox("Tanggal Tidak Sama Dengan Server, Harap Cek Tanggal Komputer Anda")
                ' Close inside Load does not stop this sub, so the two lines after the If still
                ' run.
                Me.Close()
            End If
            lblNameMember.Text = ""
            Me.CenterToScreen()
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnKeluar_Click(sender As Object, e As EventArgs) Handles btnKeluar.Click
        Me.Close()
    End Sub

    Private Sub btnLogIn_Click(sender As Object, e As EventArgs) Handles btnLogIn.Click
        ' Login opens modally under the same MDI parent as this form.
        Login.MdiParent = Me.MdiParent
        Login.ShowDialog()
    End Sub

    Private Sub btnBatal_Click(sender As Object, e As EventArgs) Handles btnBatal.Click
        Try
            Dim gridRowCount As Integer
            'deleting rows with all columns Empty
            For i As Integer = DataGridView1.Rows.Count - 1 To 0 Step -1
                If i = DataGridView1.NewRowIndex Then
                    Continue For
                End If
                Dim rowIsEmpty = True
                For j As Integer = 0 To DataGridView1.Rows(i).Cells.Count - 1
                    If DataGridView1.Rows(i).Cells(j).Value IsNot Nothing Then
                        If DataGridView1.Rows(i).Cells(j).Value.ToString <> "" Then
                            rowIsEmpty = False
                        End If
                    End If
                Next
                ' Besides fully empty rows, any row whose first cell is blank is removed too. In
                ' VB, comparing a Nothing cell to "" with = gives True, so a row with no value
                ' there is dropped even when other cells hold data.
                If DataGridView1.Rows(i).Cells(0).Value = "" Then
                    rowIsEmpty = True
                End If
                If rowIsEmpty Then
                    DataGridView1.Rows.RemoveAt(i)
                End If
            Next

            ' Subtracting one leaves out the trailing new row. A result of 0 means nothing is left
            ' to cancel, so the screen goes straight to standBy without asking for approval.
            gridRowCount = DataGridView1.Rows.Count - 1
            If gridRowCount > 0 Then
                ' var.isTrue and var.isAuth are read only after this modal dialog closes; isAuth
                ' is logged as the SPV value.
                Auth.ShowDialog()
            Else
                var.nota = ""
                stripNota.Text = ""
                standBy()
            End If

            If var.isTrue = 1 Then
                If gridRowCount > 0 Then
                    ' The log write runs inside a transaction on con: it commits on success and
                    ' rolls back on any error, and standBy runs in both cases.
                    con.Open()
                    Dim trans As OdbcTransaction = con.BeginTransaction()
                    Dim cmd As OdbcCommand = con.CreateCommand()
                    cmd.Transaction = trans

                    cmd.CommandType = CommandType.StoredProcedure
                    ' TGL carries today's date at midnight, and JAM carries the current time of
                    ' day as HH:mm:ss.
                    Dim todaysDates As Date = DateTime.Now.ToString("yyyy-MM-dd") + " " + "00:00:00"
                    Dim x As Integer = 0
                    Dim query As String = "{call spLOG(?,?,?,?,?,?,?)}"
                    While x < (DataGridView1.Rows.Count - 1)
                        cmd.Parameters.AddWithValue("@KASIR", userid.Replace(" ", ""))
                        cmd.Parameters.AddWithValue("@SPV", var.isAuth)
                        cmd.Parameters.AddWithValue("@TGL", todaysDates)
                        cmd.Parameters.AddWithValue("@JAM", DateTime.Now.ToString("HH:mm:ss"))
                        ' MEMO joins columns 0 and 1 with spaces removed, then columns 2 and 6;
                        ' column 6 is also sent as NILAI.
                        cmd.Parameters.AddWithValue("@MEMO", "Batal Transaksi:" & DataGridView1.Item(0, x).Value.Replace(" ", "") & ", " & DataGridView1.Item(1, x).Value.Replace(" ", "") & ", " & DataGridView1.Item(2, x).Value & ", " & DataGridView1.Item(6, x).Value)
                        cmd.Parameters.AddWithValue("@JNS", 1)
                        cmd.Parameters.AddWithValue("@NILAI", DataGridView1.Item(6, x).Value)
                        cmd.CommandText &= query
                        x += 1
                    End While

                    Try
                        cmd.ExecuteNonQuery()
                        cmd.Dispose()

                        trans.Commit()
                        trans.Dispose()
                        con.Close()
                    Catch ex As Exception
                        trans.Rollback()
                        Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
                        MsgBox("error: " & ex.Message)
                        con.Close()
                    End Try
                    standBy()
                End If
                var.nota = ""
                stripNota.Text = ""
            Else
                ' When approval is not given, the items stay on the grid, the sale carries on and
                ' isTrue is set to 0.
                var.isTrue = 0
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
            con.Close()
        End Try
    End Sub

    Private Sub BatalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BatalToolStripMenuItem.Click
        btnBatal.PerformClick()
    End Sub

    Private Sub btnBaru_Click(sender As Object, e As EventArgs) Handles btnBaru.Click
        Try
            ' If opening fails or con is already open, the error is logged and con closed. The
            ' DRAWER query can still run because a data adapter opens a closed connection by
            ' itself.
            con.Open()
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            con.Close()
        End Try

        Try
            ' Only posisi 9 may start a sale; any other position gets the not-a-cashier message.
            If posisi = 9 Then
                ToolStripLabel6.Text = "BARU"

                Dim cmdCekDrawer As New Odbc.OdbcCommand("SELECT * FROM DRAWER WHERE USERID=? AND TGL=?", con)
                cmdCekDrawer.Parameters.AddWithValue("@USERID", If(userid, ""))
                ' TGL is matched as yyyyMMdd text for today. No row means the opening cash step
                ' has not been done for this user today.
                cmdCekDrawer.Parameters.AddWithValue("@TGL", DateTime.Now.ToString("yyyyMMdd"))
                Dim adptrCekDrawer As New Odbc.OdbcDataAdapter(cmdCekDrawer)
                Dim dtCekDrawer As New DataTable
                adptrCekDrawer.Fill(dtCekDrawer)

                If dtCekDrawer.Rows.Count = 0 Then
                    MsgBox("Kasir Belum Kas Awal")
                Else
                    ' A TUTUP of "T" on the first matching row means the drawer is already closed
                    ' for today, so settings reset and the screen drops to the logged-out layout.
                    If dtCekDrawer.Rows(0)("TUTUP") = "T" Then
                        MsgBox("Kasir Sudah Close Hari Ini", MsgBoxStyle.Critical, "Message")
                        My.Settings.Reset()
                        ToolStripLabel2.Text = userid
                        notLogin()
                    Else
                        ' baru resets the state first and genNota runs after it, so the number
                        ' shown in stripNota belongs to the fresh sale.
                        baru()
                        var.nota = ""
                        var.nota = genNota()
                        stripNota.Text = var.nota

                        con.Close()

                        ' ExecuteReader needs an open connection, unlike the adapters, so con is
                        ' reopened before the EDC names are read.
                        con.Open()

                        Dim m2 As String = "select distinct edcname as edcname from edc"
                        cmd = New Odbc.OdbcCommand(m2, con)
                        Dim depname As OdbcDataReader = cmd.ExecuteReader()
                        ' The EDC list is rebuilt for every new sale from the distinct edcname
                        ' values, each trimmed.
                        cmbEdc.Items.Clear()
                        If depname.HasRows = True Then
                            While depname.Read() = True
                                cmbEdc.Items.Add(Trim(depname("EDCNAME")))
                            End While
                        Else
                        End If

                        con.Close()


                        disableTxtAll()
                        DataGridView1.Enabled = True

                        ' The first row's first cell is set to "" and edit mode starts on its
                        ' barcode cell, so scanning can begin at once.
                        DataGridView1.Rows(0).Cells(0).Value = ""
                        DataGridView1.CurrentCell = DataGridView1("barcode", 0)
                        DataGridView1.BeginEdit(True)
                    End If
                End If
            Else
                MsgBox("Anda Bukan Kasir")
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
