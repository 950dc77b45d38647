''' <summary>
''' These tests check the sale paths that end somewhere other than cash payment: a staff note saved
''' as unposted and then posted, reprints, the cash invoice and the journal viewer. Each one queues
''' the dialog's step before clicking the main-window button or menu item that opens it. Each then
''' checks the database rows or the newest spooled print job, which LastJob returns.
''' </summary>
<Collection("register")>
Public Class NotesTests

    ''' <summary>
    ''' Completes a cash sale of item 8991004 paid with exactly 10000 and returns its receipt
    ''' number. The number is read from the strip before the sale is paid.
    ''' </summary>
    Private Function SavedSale() As String
        NewSale()
        Dim nota = Pos.stripNota.Text
        Scan("8991004")
        Pos.btnBayar.PerformClick()
        ' Enter on the empty voucher box, then the cash amount and Enter, as a cashier pays.
        Press("txtVoucher")
        Pos.txtTunai.Text = "10000"
        Press("txtTunai")
        AwaitResult()
        Return nota
    End Function

    <Fact>
    Public Sub StaffNoteIsSavedUnpostedPrintedThenPosted()
        Ui(Sub()
               NewSale()
               Dim nota = Pos.stripNota.Text
               Scan("8991001")
               OnDialog(Of lorbetra.NotaKaryawan)(Sub(n)
                                                      n.txtKode.Text = "K123"
                                                      n.btnSimpan.PerformClick()
                                                  End Sub)
               Pos.btnNkaryawan.PerformClick()
               Dim h = Sql("select ntunai::int, npiutang::int, kode, posting from sang where nota=?", nota).Rows(0)
               ' ntunai 0 and npiutang 5000: the whole 5000 is booked as a receivable to K123, and
               ' posting 'F' marks the note as not yet posted.
               Assert.Equal({"0", "5000", "K123", "F"}, h.ItemArray.Select(Function(x) x.ToString()).ToArray())
               Assert.Contains(nota, LastJob())
               ' " +" allows for column padding, and 5.000 uses a dot as the thousands separator.
               Assert.Matches("Piutang K123 +5\.000", LastJob())
               Assert.True(Pos.btnBaru.Enabled)

               ' The NOTA cell is trimmed before comparing, since the grid value may carry
               ' padding. Posting then acts on the selected row.
               OnDialog(Of lorbetra.PostingNotaKaryawan)(Sub(p)
                                                             For Each r As DataGridViewRow In p.dgvNota.Rows
                                                                 If Trim(r.Cells("NOTA").Value) = nota Then p.dgvNota.CurrentCell = r.Cells(0)
                                                             Next
                                                             p.btnPosting.PerformClick()
                                                         End Sub)
               Pos.btnPNKaryawan.PerformClick()
               ' Waits for the posting to finish after the dialog closes, before the database is
               ' read.
               Pause(1500)
               Assert.Equal("T", Sql("select posting from sang where nota=?", nota).Rows(0)(0))
           End Sub)
    End Sub

    <Fact>
    Public Sub StaffNoteSavesPromotionBonusLine()
        Ui(Sub()
               NewSale()
               Dim nota = Pos.stripNota.Text
               Scan("3+")
               ' The item code goes into row 0's barcode cell, which already holds "3+". The test
               ' name ties this sequence to the promotion bonus line.
               Scan("8991005", 0)
               OnDialog(Of lorbetra.NotaKaryawan)(Sub(n)
                                                      n.txtKode.Text = "K01"
                                                      n.btnSimpan.PerformClick()
                                                  End Sub)
               Pos.btnNkaryawan.PerformClick()
               ' The bonus item 8991006 is saved as its own tbill line with hargae 2000.
               Assert.Equal(2000, Sql("select hargae::int from tbill where nota=? and bara='8991006'", nota).Rows(0)(0))
           End Sub)
    End Sub

    <Fact>
    Public Sub ReprintWithApprovalAndCashInvoicePrintSavedReceipt()
        Ui(Sub()
               Dim nota = SavedSale()
               Messages.Clear()
               ' The reprint asks for approval, so the Auth answer is queued before the RePrint
               ' step.
               Approve("spv01", "spv123")
               OnDialog(Of lorbetra.RePrint)(Sub(r)
                                                 r.txtNota.Text = "TIDAKADA"
                                                 r.btnCetak.PerformClick()
                                                 r.txtNota.Text = nota
                                                 r.btnCetak.PerformClick()
                                             End Sub)
               Pos.btnRePrint.PerformClick()
               ' The unknown number gives exactly one message, and the second try prints without
               ' one.
               Assert.Equal({"Nota Tidak Ditemukan"}, Messages)
               Assert.Contains(nota, LastJob())
               ' The newest job is the reprint, carrying both the receipt number and the item
               ' name.
               Assert.Contains("TEH BOTOL", LastJob())

               OnDialog(Of lorbetra.NotaTunai)(Sub(n)
                                                   n.txtNota.Text = nota
                                                   n.txtNama.Text = "CV MAJU JAYA"
                                                   n.btnCetak.PerformClick()
                                               End Sub)
               Pos.btnNotaTunai.PerformClick()
               Assert.Contains("NOTA TUNAI - Kepada: CV MAJU JAYA", LastJob())
               ' The invoice total equals the 10000 paid in SavedSale.
               Assert.Matches("Grand Total +10\.000", LastJob())
           End Sub)
    End Sub

    <Fact>
    Public Sub EjurnalShowsTodaysReceiptsAndChosenLines()
        Ui(Sub()
               Dim nota = SavedSale()
               Dim seen As String = Nothing
               OnDialog(Of lorbetra.Ejurnal)(Sub(j)
                                                 For Each r As DataGridViewRow In j.dgvNota.Rows
                                                     If Trim(r.Cells("NOTA").Value) = nota Then j.dgvNota.CurrentCell = r.Cells(0)
                                                 Next
                                                 ' The pause lets the detail grid fill for the newly
                                                 ' selected receipt before it is read.
                                                 Pause(200)
                                                 seen = j.dgvNota.Rows.Count & ":" & Trim(j.dgvDetail.Rows(0).Cells("NAMA").Value)
                                                 j.btnTutup.PerformClick()
                                             End Sub)
               Pos.EjurnalToolStripMenuItem.PerformClick()
               ' Passes only with at least one receipt listed today and TEH BOTOL as the first
               ' detail line of the chosen receipt.
               Assert.Matches("^[1-9]\d*:TEH BOTOL$", seen)
           End Sub)
    End Sub

End Class
