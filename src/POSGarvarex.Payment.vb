' Runs the payment stage of the cashier form, working on the sales grid and on the amounts kept in
' the shared var object. btnBayar removes blank rows, locks the grid and opens the voucher box.
' After that, each Enter key moves focus along a chain of boxes: voucher, cash, debit, card
' number, EDC, card owner and approval. Each box updates subTotal, donasi, voucher, total, tunai,
' kembali or nDebet along the way. A confirmed sale passes one less than the grid's row count to
' mainTunaiBW, voidBW or mainKartuBW. btnBatalBayar clears the voucher state and returns control
' to the grid, and the menu items only forward to their buttons.
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Timers
Imports System.Xml
Imports Newtonsoft.Json

Partial Public Class POSGarvarex
    Inherits Form


    ''' <summary>
    ''' Starts payment. It first cleans the grid and refuses to go on while any kept row has a blank
    ''' barcode. If it does go on, the voucher box is the only entry point to the rest of the chain.
    ''' </summary>
    Private Sub btnBayar_Click(sender As Object, e As EventArgs) Handles btnBayar.Click
        Try
            ' The rows are walked from the bottom up so that RemoveAt never shifts the index of a
            ' row still to be visited.
            For row As Integer = DataGridView1.Rows.Count - 1 To 0 Step -1
                Dim deleteRow As Boolean = True
                ' The grid's placeholder new row is skipped, because DataGridView cannot remove
                ' it.
                If row <> DataGridView1.NewRowIndex Then
                    For cell As Integer = 0 To DataGridView1.Rows(row).Cells.Count - 1
                        If DataGridView1.Rows(row).Cells(cell).Value IsNot Nothing AndAlso _
                           DataGridView1.Rows(row).Cells(cell).Value.ToString <> "" Then
                            deleteRow = False
                        End If
                    Next
                    ' This overrides the scan above, so a row whose first two cells are blank is
                    ' removed even if later cells hold text.
                    If DataGridView1.Rows(row).Cells(0).Value = "" And DataGridView1.Rows(row).Cells(1).Value = "" Then
                        deleteRow = True
                    End If
                    ' The payment is aborted while the grid is still editable. Rows below this one
                    ' that were already removed in this loop stay removed.
                    If DataGridView1.Rows(row).Cells(0).Value = "" And DataGridView1.Rows(row).Cells(1).Value <> "" Then
                        MsgBox("Ada barcode Kosong, delete item terlebih dahulu dan scan ulang")
                        Exit Sub
                    End If
                    If deleteRow Then
                        DataGridView1.Rows.RemoveAt(row)

                    End If
                End If
            Next
            ' The grid is locked only after the loop has run fully, so that item rows cannot
            ' change while amounts are being computed.
            disableBtnAll()
            DataGridView1.Enabled = False
            btnBatalBayar.Enabled = True

            txtVoucher.Enabled = True
            txtVoucher.Focus()

            ' The subtotal is reset from subTotalTop on every payment start, which drops any value
            ' left from an earlier attempt, and so is the donation.
            var.subTotal = var.subTotalTop
            var.donasi = 0
            txtSubTotal.Text = var.subTotal
            txtDiscount.Text = var.discount
        Catch ex As Exception
            ' Every handler here reports failures the same way: the method name and message go to
            ' sendError, and then the message is shown to the cashier.
            sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same blank-row pruning as btnBayar but without the barcode check, then opens the
    ''' NotaKaryawan dialog modally.
    ''' </summary>
    Private Sub btnNkaryawan_Click(sender As Object, e As EventArgs) Handles btnNkaryawan.Click
        Try
            For row As Integer = DataGridView1.Rows.Count - 1 To 0 Step -1
                Dim deleteRow As Boolean = True
                If row <> DataGridView1.NewRowIndex Then
                    For cell As Integer = 0 To DataGridView1.Rows(row).Cells.Count - 1
                        If DataGridView1.Rows(row).Cells(cell).Value IsNot Nothing AndAlso _
                           DataGridView1.Rows(row).Cells(cell).Value.ToString <> "" Then
                            deleteRow = False
                        End If
                    Next
                    If DataGridView1.Rows(row).Cells(0).Value = "" And DataGridView1.Rows(row).Cells(1).Value = "" Then
                        deleteRow = True
                    End If
                    If deleteRow Then
                        DataGridView1.Rows.RemoveAt(row)
                    End If
                End If
            Next

            NotaKaryawan.ShowDialog()
        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' RePrint opens only if the Auth dialog leaves var.isTrue at 1 when it closes.
    ''' </summary>
    Private Sub btnRePrint_Click(sender As Object, e As EventArgs) Handles btnRePrint.Click
        Auth.ShowDialog()
        If var.isTrue = 1 Then
            RePrint.ShowDialog()
        End If
    End Sub

    Private Sub btnPNKaryawan_Click(sender As Object, e As EventArgs) Handles btnPNKaryawan.Click
        ' Only posisi 9 may post employee notes, and the same posisi 9 is refused at closing in
        ' the next handler, so the two gates are exact opposites.
        If posisi = 9 Then
            PostingNotaKaryawan.ShowDialog()
        Else
            MsgBox("Anda Bukan Kasir")
        End If
    End Sub

    Private Sub btnTutupKasir_Click(sender As Object, e As EventArgs) Handles btnTutupKasir.Click
        If posisi = 9 Then
            MsgBox("Butuh Akses Lebih Tinggi")
        Else
            TutupKasir.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The menu items call PerformClick so that the menu and its button share one handler and its
    ''' checks.
    ''' </summary>
    Private Sub NotaKaryawanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NotaKaryawanToolStripMenuItem.Click
        btnNkaryawan.PerformClick()
    End Sub

    Private Sub PostingNotaKaryawanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PostingNotaKaryawanToolStripMenuItem.Click
        btnPNKaryawan.PerformClick()
    End Sub

    Private Sub RePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RePrintToolStripMenuItem.Click
        btnRePrint.PerformClick()
    End Sub

    Private Sub KasAwalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KasAwalToolStripMenuItem.Click
        btnKasAwal.PerformClick()
    End Sub

    Private Sub TutupKasirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TutupKasirToolStripMenuItem.Click
        btnTutupKasir.PerformClick()
    End Sub

    'pembayaran

    Private Sub BayarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BayarToolStripMenuItem.Click
        btnBayar.PerformClick()
    End Sub

    ''' <summary>
    ''' When Enter is pressed with text in the box, the text is looked up as a voucher serial. An
    ''' empty box ends voucher entry instead, offers donation rounding, and fills the cash box with
    ''' the amount due.
    ''' </summary>
    Private Sub txtVoucher_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVoucher.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                'cek donasi
                If txtVoucher.Text = "" Then

                    ' r is the part of the subtotal below a multiple of 100, and n is what rounds
                    ' it up. For a subtotal of 12,345, r is 45 and n is 55, so the rounded total
                    ' would be 12,400. When r is 0 no question is asked.
                    Dim r As Decimal = var.subTotal Mod 100
                    Dim n As Decimal = 100 - r

                    If r > 0 Then
                        Dim result1 = MessageBox.Show("Pembulatan Donasi Sebesar Rp " & n & " ?", "Alert", MessageBoxButtons.YesNo)
                        If result1 = DialogResult.Yes Then
                            var.donasi = 100 - r
                            ' txtTotal shows the subtotal plus the donation. var.total also
                            ' subtracts the vouchers already applied: 12,345 plus 55 minus a 5,000
                            ' voucher gives 7,400 in the cash box.
                            txtTotal.Text = var.subTotal + n
                            var.total = (var.subTotal + n) - var.voucher
                            txtTunai.Enabled = True
                            txtTunai.Text = var.total
                            txtTunai.Focus()
                        Else
                            var.donasi = 0
                            txtTotal.Text = var.subTotal
                            var.total = var.subTotal - var.voucher
                            txtTunai.Enabled = True
                            txtTunai.Text = var.total
                            txtTunai.Focus()
                        End If
                    Else
                        var.donasi = 0
                        txtTotal.Text = var.subTotal
                        var.total = var.subTotal - var.voucher
                        txtTunai.Enabled = True
                        txtTunai.Text = var.total
                        txtTunai.Focus()
                    End If
                Else
                    ' A serial that was already applied in this payment is rejected before any
                    ' network call, so one voucher cannot be counted twice.
                    Dim exist As Boolean = False
                    Dim currentVoucher As String = txtVoucher.Text
                    'check current voucher with previous voucher
                    If var.nVoucher.Count > 0 Then
                        For i = 0 To var.nVoucher.Count - 1
                            If currentVoucher = var.nVoucher(i) Then
                                exist = True
                                MsgBox("No Seri Sudah Dipakai")
                                Exit Sub
                            End If
                        Next
                    End If
                    'check into xml
                    If exist = False Then
                        ' The serial is appended unchanged to the trimmed base address, and the
                        ' reply is read as XML from that address.
                        Dim url As String = Trim(var.fVoucherUrl) & txtVoucher.Text
                        Try
                            Dim doc As New XmlDocument
                            Dim settings As New XmlReaderSettings
                            ' DTDs in the reply are ignored rather than processed.
                            settings.DtdProcessing = DtdProcessing.Ignore
                            Using reader As XmlReader = XmlReader.Create(url, settings)
                                doc.Load(reader)
                            End Using
                            Dim root As XmlNode = doc.DocumentElement
                            ' The reply must have a Voucher root with data children, and only the
                            ' first data node is used. An empty list means the serial is unknown.
                            Dim results As XmlNodeList = root.SelectNodes("/Voucher/data")
                            Dim countResult As Integer = results.Count
                            If countResult > 0 Then
                                Dim validdate As String = ""
                                Dim nilai As String = ""
                                validdate = results(0).SelectSingleNode("dvalid").InnerText
                                nilai = results(0).SelectSingleNode("nilai").InnerText
                                ' currentDate holds today with no time part, so a voucher still
                                ' counts on its own dvalid day.
                                Dim currentDate As Date = (DateTime.Now.ToString("yyyy-MM-dd"))
                                If validdate >= currentDate Then
                                    ' The total takes this voucher off at once, so the cash box
                                    ' shows what is left to pay.
                                    var.voucher = var.voucher + nilai
                                    ' The donation is included here, so applying a voucher after
                                    ' the donation prompt keeps the rounding.
                                    var.total = var.subTotal + var.donasi - var.voucher
                                    txtTunai.Enabled = True
                                    txtTunai.Text = var.total
                                    ' The running voucher sum is rounded to an integer for display
                                    ' only, and var.voucher keeps its exact value.
                                    Dim numbers As Integer = Convert.ToInt32(var.voucher)
                                    lblNVoucer.Text = Format(numbers, "###,###")
                                    'save voucher to memory
                                    Dim countVoucher As Integer = var.nVoucher.ToArray.Count
                                    ReDim Preserve var.nVoucher(countVoucher)
                                    var.nVoucher(countVoucher) = txtVoucher.Text
                                    txtVoucher.Text = ""
                                Else
                                    MsgBox("Voucher Sudah Kadaluarsa", MsgBoxStyle.Critical, "WARNING")
                                End If
                            Else
                                MsgBox("No seri tidak ditemukan", MsgBoxStyle.Critical, "PESAN")
                                txtVoucher.Text = ""
                            End If
                        Catch ex As Exception
                            sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
                            MsgBox("Koneksi terputus, Gagal Mendapatkan Voucher. Harap cek koneksi internet anda")
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the cash amount. It sends any shortfall to the debit box, or, when cash covers the
    ''' total, asks for confirmation and starts the background save, with the void path chosen by
    ''' var.isVoid.
    ''' </summary>
    Private Sub txtTunai_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTunai.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtTunai.Text = "" Then
                    ' An empty box is treated as zero cash, so the arithmetic below never sees an
                    ' empty string.
                    txtTunai.Text = 0
                End If
                var.tunai = txtTunai.Text

                ' kembVal1 is the cash minus the total, rounded to an integer. With a total of
                ' 7,400 and 5,000 cash it is -2,400, which routes to the debit box.
                Dim kembVal1 As Integer = Convert.ToInt32(var.tunai - var.total)

                ' A member sale sets isMember. A non-member sale sets isMain to 1 for a normal
                ' sale and to 0 for a void.
                If var.noMember IsNot "-" Then
                    var.isMember = 1
                Else
                    If var.isVoid = 1 Then
                        var.isMain = 0
                    Else
                        var.isMain = 1
                    End If
                End If


                Select Case var.isVoid
                    Case 0
                        If txtTunai.Text = "" Then
                            txtTunai.Enabled = False
                            txtKdebet.Text = txtTotal.Text
                            txtKdebet.Enabled = True
                            txtKdebet.Focus()
                        Else
                            ' Cash falls short, so the debit box is pre-filled with what remains.
                            ' In the example above that is 2,400.
                            If kembVal1 < 0 Then
                                txtKdebet.Text = var.total - txtTunai.Text
                                txtKdebet.Enabled = True
                                txtKdebet.Focus()
                            Else
                                ' Zero cash means the whole total is to be paid by card.
                                If txtTunai.Text = "0" Then
                                    txtTunai.Enabled = False
                                    txtKdebet.Text = txtTotal.Text
                                    txtKdebet.Enabled = True
                                    txtKdebet.Focus()
                                Else
                                    ' The change is computed and shown, and the inputs are locked,
                                    ' before the answer is checked. Answering No clears the change
                                    ' and reopens the cash box and the cancel button.
                                    Dim result = MessageBox.Show("Apakah data sudah benar", "Alert", MessageBoxButtons.YesNo)
                                    var.tunai = txtTunai.Text
                                    var.kembali = var.tunai - var.total
                                    txtTunai.Enabled = False
                                    txtVoucher.Enabled = False
                                    btnBatalBayar.Enabled = False
                                    txtKembali.Text = var.kembali
                                    If result = DialogResult.No Then
                                        txtKembali.Text = ""
                                        txtTunai.Enabled = True
                                        btnBatalBayar.Enabled = True
                                        txtTunai.Select()
                                    ElseIf result = DialogResult.Yes Then
                                        txtTunai.Enabled = False
                                        ' When isMcash is 1, a topmost loading form stays visible
                                        ' while the worker runs.
                                        If var.isMcash = 1 Then
                                            loadingForm.TopMost = True
                                            loadingForm.Show()
                                        End If
                                        'count total brg
                                        Dim countbrg = DataGridView1.Rows.Count - 1
                                        ' RunWorkerAsync throws if the worker is already running,
                                        ' so a repeated Enter during the save is ignored instead.
                                        If Not mainTunaiBW.IsBusy = True Then
                                            mainTunaiBW.RunWorkerAsync(countbrg)
                                        End If


                                    End If
                                End If
                            End If
                        End If
                    ' Void payments follow the same branches. Answering No here only clears the
                    ' change and leaves the inputs and the cancel button as they were. Answering
                    ' Yes hands the row count to voidBW instead.
                    Case 1
                        If txtTunai.Text = "" Then
                            txtTunai.Enabled = False
                            txtKdebet.Text = txtTotal.Text
                            txtKdebet.Enabled = True
                            txtKdebet.Focus()
                        Else
                            If kembVal1 < 0 Then
                                txtKdebet.Text = var.total - txtTunai.Text
                                txtKdebet.Enabled = True
                                txtKdebet.Focus()
                            Else
                                If txtTunai.Text = "0" Then
                                    txtTunai.Enabled = False
                                    txtKdebet.Text = txtTotal.Text
                                    txtKdebet.Enabled = True
                                    txtKdebet.Focus()
                                Else
                                    Dim result = MessageBox.Show("Apakah data sudah benar", "Alert", MessageBoxButtons.YesNo)
                                    var.tunai = txtTunai.Text
                                    var.kembali = var.tunai - var.total
                                    txtKembali.Text = var.kembali
                                    Try
                                        If result = DialogResult.No Then
                                            txtKembali.Text = ""
                                        ElseIf result = DialogResult.Yes Then
                                            'count total brg
                                            Dim countbrg = DataGridView1.Rows.Count - 1
                                            If Not voidBW.IsBusy = True Then
                                                voidBW.RunWorkerAsync(countbrg)
                                            End If
                                        End If
                                    Catch ex As Exception
                                        sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
                                        MsgBox(ex.Message)
                                        Exit Sub
                                    End Try
                                End If
                            End If
                        End If
                End Select
            End If
        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' An empty debit box moves the remaining amount to the credit box. Otherwise the change is
    ''' computed as cash plus debit minus total. For example, 5,000 cash plus 2,400 debit against
    ''' 7,400 gives 0, which the approval step requires.
    ''' </summary>
    Private Sub txtKdebet_KeyDown(sender As Object, e As KeyEventArgs) Handles txtKdebet.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtKdebet.Text = "" Then
                    txtKkredit.Enabled = True
                    txtKkredit.Text = var.total - txtTunai.Text
                    txtKkredit.Focus()
                Else
                    var.nDebet = txtKdebet.Text
                    If txtTunai.Text = "" Then
                        var.kembali = var.nDebet - var.total
                        txtKembali.Text = var.kembali
                        txtNoKartu.Enabled = True
                        txtNoKartu.Focus()
                    Else
                        var.kembali = txtTunai.Text + var.nDebet - var.total
                        txtKembali.Text = var.kembali
                        txtNoKartu.Enabled = True
                        txtNoKartu.Focus()
                    End If
                End If
            End If
        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A card number is required before the EDC choice is opened.
    ''' </summary>
    Private Sub txtNoKartu_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNoKartu.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtNoKartu.Text = "" Then
                    MsgBox("No Kartu tidak boleh kosong !", MsgBoxStyle.Critical, "Pesan")
                Else
                    cmbEdc.Enabled = True
                    cmbEdc.Select()
                End If
            End If
        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' After the EDC is chosen, the owner name is pre-filled with "-" so that Enter alone can
    ''' accept it.
    ''' </summary>
    Private Sub cmbEdc_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbEdc.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If cmbEdc.Text = "" Then
                    MsgBox("EDC tidak boleh kosong !", MsgBoxStyle.Critical, "Pesan")
                Else
                    txtNamaPemilik.Enabled = True
                    txtNamaPemilik.Text = "-"
                    txtNamaPemilik.Focus()
                End If
            End If
        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The owner name cannot be empty, but the pre-filled "-" passes.
    ''' </summary>
    Private Sub txtNamaPemilik_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNamaPemilik.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtNamaPemilik.Text = "" Then
                    MsgBox("Nama Pemilik tidak boleh kosong !", MsgBoxStyle.Critical, "Pesan")
                Else
                    txtApproval.Enabled = True
                    txtApproval.Focus()
                End If
            End If
        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The member and main flags are set on every key press, before the Enter check. Card payments
    ''' must leave kembali at exactly zero. Any change or shortfall cancels the whole payment.
    ''' </summary>
    Private Sub txtApproval_KeyDown(sender As Object, e As KeyEventArgs) Handles txtApproval.KeyDown
        Try
            If var.noMember IsNot "-" Then
                var.isMember = 1
            Else
                var.isMain = 1
            End If
            If e.KeyCode = Keys.Enter Then
                If txtApproval.Text = "" Then
                    MsgBox("Kode Approval tidak boleh kosong !", MsgBoxStyle.Critical, "Pesan")
                Else
                    ' Button.PerformClick raises Click only when the button can be selected, so
                    ' the cancel button is enabled first.
                    If var.kembali < 0 Or var.kembali > 0 Then
                        MsgBox("Cek Ulang Pembayaran !", MsgBoxStyle.Critical, "Pesan")
                        btnBatalBayar.Enabled = True
                        btnBatalBayar.PerformClick()
                    Else
                        Dim result = MessageBox.Show("Apakah data sudah benar", "Alert", MessageBoxButtons.YesNo)
                        txtApproval.Enabled = False
                        txtVoucher.Enabled = False
                        btnBatalBayar.Enabled = False
                        If result = DialogResult.No Then
                            txtApproval.Enabled = True
                            txtApproval.Select()
                            btnBatalBayar.Enabled = True
                        ElseIf result = DialogResult.Yes Then
                            ' An empty debit box means the card paid by credit, so the card
                            ' details go into the second slot and the debit slot gets "-" and "0".
                            ' The next block does the reverse. Dots used as thousand separators
                            ' are removed from the amounts.
                            If txtKdebet.Text = "" Then
                                noCard2 = txtNoKartu.Text
                                nmCard2 = txtNamaPemilik.Text
                                jnCard2 = cmbEdc.Text
                                appr2 = txtApproval.Text
                                kkredit = txtKkredit.Text.Replace(".", "")
                                noCard1 = "-"
                                nmCard1 = "-"
                                jnCard1 = "-"
                                appr1 = "-"
                                kdebet = "0"
                            End If
                            If txtKkredit.Text = "" Then
                                noCard2 = "-"
                                nmCard2 = "-"
                                jnCard2 = "-"
                                appr2 = "-"
                                kkredit = "0"
                                noCard1 = txtNoKartu.Text
                                nmCard1 = txtNamaPemilik.Text
                                jnCard1 = cmbEdc.Text
                                appr1 = txtApproval.Text
                                kdebet = txtKdebet.Text.Replace(".", "")
                            End If
                            'count total brg
                            Dim countbrg = DataGridView1.Rows.Count - 1
                            ' The same busy guard as the cash path applies, here for mainKartuBW.
                            If Not mainKartuBW.IsBusy = True Then
                                mainKartuBW.RunWorkerAsync(countbrg)
                            End If
                        End If

                    End If

                End If
            End If
        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears all applied vouchers and the void flag. ReDim to -1 leaves an empty serial array, so
    ''' the duplicate check starts fresh. The donation is reset the next time btnBayar runs.
    ''' </summary>
    Private Sub btnBatalBayar_Click(sender As Object, e As EventArgs) Handles btnBatalBayar.Click
        Try
            var.voucher = 0
            ReDim var.nVoucher(-1)
            var.isVoid = 0
            disableTxtAll()
            btlBayar()

            DataGridView1.Enabled = True
            DataGridView1.Focus()

        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Updates the clock and scrolls the member name 10 pixels per tick. Once the label passes the
    ''' panel's right edge, it restarts at minus its own width so that it slides in again from the
    ''' left.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            lblJam.Text = TimeOfDay
            'scroll text nm member
            If lblNameMember.Left < Panel1.Width Then
                lblNameMember.Left = lblNameMember.Left + 10
            Else
                lblNameMember.Left = -lblNameMember.Width
            End If
        Catch ex As Exception
            sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
