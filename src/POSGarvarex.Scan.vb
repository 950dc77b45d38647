' Prices each barcode scanned into the sale grid and keeps the running subtotal in step with later
' edits to a row. A column 0 edit either sets a quantity ("qty+"), opens FindStock ("?"), or looks
' the item up in V_SKSR over ODBC. A looked-up item is merged into an earlier row with the same
' barcode, gets companion rows for promo types "3" and "2", or is priced by BEST2's date, JPROMO
' and var.jenisMember. Edits in columns 2, 4 and 5 recompute column 6. var.isPromo, set by the
' last filled row, steers how the next scan merges.
Imports System.IO.Ports
Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports System.Globalization

Partial Public Class POSGarvarex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mono raises CellEndEdit before it commits the typed value and makes the new row a real one,
    ''' so the handler below runs once that is done.
    ''' </summary>
    Private Sub DataGridView1_CellEndEditDone(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        ' The call is queued onto the form's message loop, so the real handler runs after this
        ' event has returned, with the same sender and arguments; its exceptions are caught inside
        ' it, not here.
        BeginInvoke(New Action(Sub() DataGridView1_CellEndEdit(sender, e)))
    End Sub

    ''' <summary>
    ''' Work is chosen by e.ColumnIndex: 0 runs the barcode lookup and pricing, while 2, 4 and 5
    ''' recompute the row total from column 2 times column 4 less the column 5 percent. A price
    ''' change subtracts the row's current TOTAL from var.subTotalTop, writes the new TOTAL, adds it
    ''' back and reformats lblSubTotalTop. Several paths leave early with Exit Sub after moving the
    ''' current cell, which also skips the font styling at the end of the column 0 block.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs)
        Try
            ' isFound becomes 1 when a matching earlier row is not merged (its column 4 is "0", or
            ' it has reached MAXQ), and later makes the "-" promo path use bx. resetMaxQ carries
            ' MAXQ, or 1000 in the full case, into the new row. minQ is compared with a matched
            ' row's quantity in the promo "3" merge.
            Dim isFound, resetMaxQ, minQ As Integer
            Dim code, nama, satuan As String

            ' bx and bb both hold hjual rounded, while hjm keeps hjual unrounded. hbg is hjualm
            ' rounded and haver is haver rounded. Math.Round rounds halves to even by default, so
            ' 2500.5 becomes 2500 and 2501.5 becomes 2502. hbest is a String, so it is compared
            ' with "0" below and is converted whenever it is multiplied or written to a cell.
            Dim bx, bb, hjm, hbg, haver As Decimal
            Dim hbest As String

            ' Reset on every call, because isFound is only ever raised inside the merge loop of
            ' this one scan.
            isFound = 0
            'set awal biar agak cepet..
            Dim intQTY As Decimal
            'If when barcode entery but qty = 0 then set to 1
            If DataGridView1.Rows(e.RowIndex).Cells("QTY").Value > 0 Then
                ' A quantity typed into the row before the scan (for example by "3+") is used as
                ' is. A blank, zero or negative QTY gives 1, since the string "1" converts to the
                ' Decimal 1; so QTY 3 gives 3, and an empty cell gives 1.
                intQTY = DataGridView1.Rows(e.RowIndex).Cells("QTY").Value
            Else
                intQTY = "1"
            End If

            ' Column 0 is the barcode column; everything down to the font styling handles a scan
            ' or a typed code.
            If e.ColumnIndex = 0 Then
                'user defined qty on the fly
                'to ensure each row entery will have defined qty rather default of 1

                If DataGridView1.Rows(e.RowIndex).Cells("BARCODE").Value = "?" Then
                    ' The row index is stored on FindStock before the modal dialog opens, so the
                    ' dialog knows which grid row it was opened for; ShowDialog blocks until it
                    ' closes.
                    FindStock.var.i = e.RowIndex
                    FindStock.ShowDialog()

                    ' The barcode cell of the same row is made current again because focus was in
                    ' the dialog.
                    DataGridView1.CurrentCell = DataGridView1("barcode", e.RowIndex)

                    ' BeginEdit(True) selects the cell text. The keys are queued and processed
                    ' after this handler returns, in the order sent: ENTER ends the edit, so
                    ' CellEndEdit fires again for this row with the cell's current value, and LEFT
                    ' and DOWN then move the current cell.
                    DataGridView1.BeginEdit(True)
                    SendKeys.Send("{RIGHT}")
                    SendKeys.Send("{ENTER}")
                    SendKeys.Send("{LEFT}")
                    SendKeys.Send("{DOWN}")

                ElseIf DataGridView1.Rows(e.RowIndex).Cells("BARCODE").Value = "" Then
                    ' An empty barcode adds nothing to the sale; the current cell is sent back up
                    ' one row so the cashier stays on the empty row.
                    SendKeys.Send("{UP}")
                Else
                    ' InStr returns the 1-based position of "+", or 0 when it is absent, and any
                    ' non-zero position counts as True. So "+" anywhere selects the quantity-entry
                    ' path, but only a trailing "+" is accepted below.
                    If InStr(DataGridView1.Rows(e.RowIndex).Cells("BARCODE").Value, "+") Then
                        'Get Barcode length
                        Dim intLengthBarcode As Integer = DataGridView1.Rows(e.RowIndex).Cells("BARCODE").Value.Length
                        'Get Last character
                        Dim strLastChar As String = DataGridView1.Rows(e.RowIndex).Cells("BARCODE").Value.Substring(intLengthBarcode - 1, 1)
                        'Get QTY from barcode
                        Dim qtyBarcode As String = DataGridView1.Rows(e.RowIndex).Cells("BARCODE").Value.Substring(0, intLengthBarcode - 1)
                        ' "3+" gives length 2, last character "+" and quantity "3". "3+5" ends in
                        ' "5" and is rejected. A lone "+" leaves an empty quantity, which the next
                        ' scan reads as 1.
                        If strLastChar = "+" Then
                            ' The quantity stays on this row and the barcode is cleared, so the
                            ' next code scanned into this row is read with intQTY equal to this
                            ' quantity.
                            DataGridView1.Rows(e.RowIndex).Cells("QTY").Value = qtyBarcode
                            DataGridView1.Rows(e.RowIndex).Cells("BARCODE").Value = ""
                            SendKeys.Send("{UP}")
                        Else
                            ' The message asks for the "qty+" format. The cell is cleared and
                            ' focus moves back up so the row can be typed again.
                            MsgBox("Salah format. Gunakan format 'qty+'")
                            DataGridView1.Rows(e.RowIndex).Cells("BARCODE").Value = ""
                            SendKeys.Send("{UP}")
                        End If
                    Else
                        Dim sqlc As OdbcCommand
                        ' The placeholder "?" is positional for ODBC, so the parameter name given
                        ' to AddWithValue is not used for binding; the single parameter fills the
                        ' single "?". Only rows with AKTIF='T' can match.
                        sqlc = New OdbcCommand("select * from V_SKSR where AKTIF='T' and bara1=?", conB)
                        sqlc.Parameters.AddWithValue("@bara1", DataGridView1.Rows(e.RowIndex).Cells(0).Value.ToString)
                        Dim dsa As OdbcDataAdapter
                        dsa = New OdbcDataAdapter(sqlc)
                        Dim tbla As DataTable
                        tbla = New DataTable()
                        dsa.Fill(tbla)
                        ' When nothing matches, the code is cleared and the cashier stays on the
                        ' row. When several rows match, only the first is used from here on.
                        If tbla.Rows.Count = 0 Then
                            MsgBox("Barang Tidak ditemukan")
                            SendKeys.Send("{UP}")
                            DataGridView1.Rows(e.RowIndex).Cells(0).Value = ""
                        Else

                            ' MINQ, BARA1, NAMA and SATUAN come from the first matched row. MINQ
                            ' is trimmed and then converted to Integer, which throws for
                            ' non-numeric text; that exception lands in the Catch below.
                            minQ = Trim(tbla.Rows(0).Item("MINQ"))
                            code = tbla.Rows(0).Item("BARA1").ToString
                            nama = tbla.Rows(0).Item("NAMA").ToString
                            satuan = Trim(tbla.Rows(0).Item("SATUAN").ToString)

                            bx = Math.Round(tbla.Rows(0).Item("hjual"))
                            bb = Math.Round(tbla.Rows(0).Item("hjual"))
                            hjm = tbla.Rows(0).Item("hjual")
                            hbest = Math.Round(tbla.Rows(0).Item("hbest"))

                            hbg = Math.Round(tbla.Rows(0).Item("hjualm"))
                            haver = Math.Round(tbla.Rows(0).Item("haver"))

                            ' MAXQ is kept as it is and written to the new row's MAXQ cell, unless
                            ' the merge loop finds the earlier row full and replaces it with 1000.
                            resetMaxQ = tbla.Rows(0).Item("MAXQ")


                            ' Stays False unless a branch below merges this scan into an earlier
                            ' row or turns this row into a companion row. While it is False, the
                            ' block after the loop fills this row as a new line.
                            Dim isMatchFound As Boolean = False
                            Dim barcode As String = tbla.Rows(0).Item("BARA1").ToString

                            If DataGridView1.Rows.Count > 0 Then
                                For jj = 0 To DataGridView1.Rows.Count - 1
                                    ' Every other grid row is compared; the row just scanned still
                                    ' holds this barcode and is not merged into itself. The branch
                                    ' taken depends on var.isPromo as it stands from the last row
                                    ' added, not on this item's JPROMO.
                                    If jj <> e.RowIndex AndAlso barcode = DataGridView1.Rows(jj).Cells(0).Value Then
                                        'Row Too


                                        If DataGridView1.Rows(jj).Cells(4).Value = "0" Then
                                            ' A matching row whose column 4 is "0" (the value
                                            ' written on companion rows below) is never merged
                                            ' into. The flag only affects the "-" pricing later,
                                            ' where it selects bx over hbest.
                                            isFound = 1
                                        Else
                                            ' Promo "3" merges a scan into an earlier row only
                                            ' when that row is one short of MINQ. For example,
                                            ' with MINQ 3 an earlier QTY of 2 becomes 3, while a
                                            ' QTY of 1 leaves isMatchFound False, so this scan
                                            ' becomes its own row.
                                            If var.isPromo = "3" Then
                                                Dim QTYGM As Integer
                                                QTYGM = DataGridView1.Rows(jj).Cells("QTY").Value

                                                If minQ = QTYGM + 1 Then

                                                    isMatchFound = True

                                                    ' The matched row's old TOTAL is taken out first so
                                                    ' the subtotal can be rebuilt from the recomputed
                                                    ' TOTAL. For example, QTY 2 at HARGA 5000 (TOTAL
                                                    ' 10000) becomes QTY 3, TOTAL 15000, a net change of
                                                    ' +5000.
                                                    var.subTotalTop = var.subTotalTop - DataGridView1.Rows(jj).Cells("TOTAL").Value

                                                    DataGridView1.Rows(jj).Cells("QTY").Value = DataGridView1.Rows(jj).Cells("QTY").Value + 1

                                                    ' zqty is the row quantity times the item's QTY
                                                    ' field, which is trimmed and converted; so 3 times
                                                    ' "12" gives 36.
                                                    DataGridView1.Rows(jj).Cells("zqty").Value = DataGridView1.Rows(jj).Cells("QTY").Value * Trim(tbla.Rows(0).Item("QTY"))
                                                    DataGridView1.Rows(jj).Cells("TOTAL").Value = DataGridView1.Rows(jj).Cells("QTY").Value * DataGridView1.Rows(jj).Cells("HARGA").Value


                                                    var.subTotalTop = var.subTotalTop + DataGridView1.Rows(jj).Cells("TOTAL").Value 'Tambah lagi yang baru

                                                    ' Val turns the subtotal into a Double before the
                                                    ' custom format groups its digits; a subtotal of 0
                                                    ' prints no digits, only the "Rp, " prefix.
                                                    lblSubTotalTop.Text = Format(Val(var.subTotalTop), "Rp, ###,###")

                                                    ' Searches every grid row for the companion code
                                                    ' PBARA. The first hit decides what happens, and the
                                                    ' no-hit case is handled after the loop.
                                                    Dim matchFoundOne As Boolean = False

                                                    For k = 0 To DataGridView1.Rows.Count - 1
                                                        If Trim(DataGridView1.Rows(k).Cells(0).Value) = Trim(tbla.Rows(0).Item("PBARA").ToString) Then
                                                            matchFoundOne = True
                                                            ' With KLIPAT "F" an existing companion row is left
                                                            ' alone. The scanned row is cleared and marked as
                                                            ' matched, so the fill block below is skipped, and
                                                            ' the loop over k carries on without leaving the
                                                            ' method.
                                                            If tbla.Rows(0).Item("KLIPAT").ToString = "F" Then ' * For NO DELETION IF ANY Items ByCode
                                                                isMatchFound = True
                                                                SendKeys.Send("{UP}")
                                                                DataGridView1.Rows(e.RowIndex).Cells(0).Value = ""
                                                            Else ' * Normally
                                                                ' Otherwise the scanned row is turned into the
                                                                ' companion item's row: the PBARA item is fetched
                                                                ' over conB, a price is set from hbest, and then the
                                                                ' companion's code, name, QTY, unit, column 8 and
                                                                ' hjuale are written, with DISC, TOTAL, column 7 and
                                                                ' column 4 set to "0".
                                                                Dim sqlcc As OdbcCommand
                                                                sqlcc = New OdbcCommand("select * from V_SKSR where AKTIF='T' and bara1=?", conB)
                                                                sqlcc.Parameters.AddWithValue("@bara1", tbla.Rows(0).Item("PBARA").ToString)
                                                                Dim dsp As OdbcDataAdapter
                                                                dsp = New OdbcDataAdapter(sqlcc)
                                                                Dim tblaa As DataTable
                                                                tblaa = New DataTable()
                                                                dsp.Fill(tblaa)

                                                                ' When hbest is "0" it is replaced by bx, the
                                                                ' rounded regular price, and both that row's HARGA
                                                                ' and its hjual are written from hjm.
                                                                If hbest = "0" Then
                                                                    hbest = bx
                                                                    DataGridView1.Rows(e.RowIndex).Cells("HARGA").Value = hbest
                                                                    ' The row's existing TOTAL is taken out of the
                                                                    ' subtotal here; the TOTAL written on the next line
                                                                    ' is overwritten with "0" a few lines further down.
                                                                    var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                                                    DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = intQTY * hbest

                                                                    'Expand toward right instead of down by row (in next project)
                                                                    DataGridView1.Rows(e.RowIndex).Cells("BARCODE").Value = Trim(tblaa.Rows(0).Item("BARA1").ToString)
                                                                    DataGridView1.Rows(e.RowIndex).Cells("BARANG").Value = Trim(tblaa.Rows(0).Item("NAMA").ToString)
                                                                    DataGridView1.Rows(e.RowIndex).Cells("QTY").Value = Trim(tblaa.Rows(0).Item("QTY").ToString)
                                                                    DataGridView1.Rows(e.RowIndex).Cells("zqty").Value = Trim(tblaa.Rows(0).Item("QTY").ToString)
                                                                    DataGridView1.Rows(e.RowIndex).Cells("SATUAN").Value = Trim(tblaa.Rows(0).Item("SATUAN").ToString)
                                                                    DataGridView1.Rows(e.RowIndex).Cells("DISC").Value = "0"
                                                                    DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = "0"
                                                                    DataGridView1.Rows(e.RowIndex).Cells(7).Value = "0"
                                                                    DataGridView1.Rows(e.RowIndex).Cells(8).Value = Trim(tblaa.Rows(0).Item("BARA").ToString)
                                                                    DataGridView1.Rows(e.RowIndex).Cells(4).Value = "0" 'Show Promo Number from here
                                                                    DataGridView1.Rows(e.RowIndex).Cells("hjual").Value = hjm
                                                                    DataGridView1.Rows(e.RowIndex).Cells("hjuale").Value = Trim(tblaa.Rows(0).Item("hjual").ToString)
                                                                    SendKeys.Send("{DOWN}")
                                                                Else
                                                                    ' hbest is used unchanged as both HARGA and hjual
                                                                    ' for the companion row.
                                                                    DataGridView1.Rows(e.RowIndex).Cells("HARGA").Value = hbest
                                                                    var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                                                    DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = intQTY * hbest

                                                                    DataGridView1.Rows(e.RowIndex).Cells("BARCODE").Value = Trim(tblaa.Rows(0).Item("BARA1").ToString)
                                                                    DataGridView1.Rows(e.RowIndex).Cells("BARANG").Value = Trim(tblaa.Rows(0).Item("NAMA").ToString)
                                                                    DataGridView1.Rows(e.RowIndex).Cells("QTY").Value = Trim(tblaa.Rows(0).Item("QTY").ToString)
                                                                    DataGridView1.Rows(e.RowIndex).Cells("zqty").Value = Trim(tblaa.Rows(0).Item("QTY").ToString)
                                                                    DataGridView1.Rows(e.RowIndex).Cells("SATUAN").Value = Trim(tblaa.Rows(0).Item("SATUAN").ToString)
                                                                    DataGridView1.Rows(e.RowIndex).Cells("DISC").Value = "0"
                                                                    DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = "0"
                                                                    DataGridView1.Rows(e.RowIndex).Cells(7).Value = "0"
                                                                    DataGridView1.Rows(e.RowIndex).Cells(8).Value = Trim(tblaa.Rows(0).Item("BARA").ToString)
                                                                    DataGridView1.Rows(e.RowIndex).Cells(4).Value = "0" 'Show Promo Number from here
                                                                    DataGridView1.Rows(e.RowIndex).Cells("hjual").Value = hbest
                                                                    DataGridView1.Rows(e.RowIndex).Cells("hjuale").Value = Trim(tblaa.Rows(0).Item("hjual").ToString)
                                                                    SendKeys.Send("{DOWN}")
                                                                End If
                                                                ' Leaves right after the companion row is written
                                                                ' and DOWN is queued, so neither the fill block nor
                                                                ' the font styling runs for this row.
                                                                Exit Sub
                                                            End If

                                                        End If
                                                    Next

                                                    ' No row in the grid holds PBARA yet, so the same
                                                    ' conversion into a companion row happens here. This
                                                    ' branch writes BARA1 into column 8 and sets hjuale
                                                    ' from bb instead of from the fetched item.
                                                    If matchFoundOne = False Then
                                                        Dim sqlcc As OdbcCommand
                                                        sqlcc = New OdbcCommand("select * from V_SKSR where AKTIF='T' and bara1=?", conB)
                                                        sqlcc.Parameters.AddWithValue("@bara1", tbla.Rows(0).Item("PBARA").ToString)
                                                        Dim dsp As OdbcDataAdapter
                                                        dsp = New OdbcDataAdapter(sqlcc)
                                                        Dim tblaa As DataTable
                                                        tblaa = New DataTable()
                                                        dsp.Fill(tblaa)
                                                        ' Same choice as above: a "0" hbest falls back to bx
                                                        ' before HARGA, TOTAL and hjual are written.
                                                        If hbest = "0" Then
                                                            hbest = bx
                                                            DataGridView1.Rows(e.RowIndex).Cells("HARGA").Value = hbest

                                                            var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                                            DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = intQTY * hbest

                                                            'Expand toward right instead of down by row (in next project)
                                                            DataGridView1.Rows(e.RowIndex).Cells("BARCODE").Value = Trim(tblaa.Rows(0).Item("BARA1").ToString)
                                                            DataGridView1.Rows(e.RowIndex).Cells("BARANG").Value = Trim(tblaa.Rows(0).Item("NAMA").ToString)
                                                            DataGridView1.Rows(e.RowIndex).Cells("QTY").Value = Trim(tblaa.Rows(0).Item("QTY").ToString)
                                                            DataGridView1.Rows(e.RowIndex).Cells("zqty").Value = Trim(tblaa.Rows(0).Item("QTY").ToString)
                                                            DataGridView1.Rows(e.RowIndex).Cells("SATUAN").Value = Trim(tblaa.Rows(0).Item("SATUAN").ToString)
                                                            DataGridView1.Rows(e.RowIndex).Cells("DISC").Value = "0"
                                                            DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = "0"
                                                            DataGridView1.Rows(e.RowIndex).Cells(7).Value = "0"
                                                            DataGridView1.Rows(e.RowIndex).Cells(8).Value = Trim(tblaa.Rows(0).Item("BARA1").ToString)
                                                            DataGridView1.Rows(e.RowIndex).Cells(4).Value = "0" 'Show Promo Number from here
                                                            DataGridView1.Rows(e.RowIndex).Cells("hjual").Value = hbest
                                                            DataGridView1.Rows(e.RowIndex).Cells("hjuale").Value = bb
                                                            SendKeys.Send("{DOWN}")
                                                        Else
                                                            DataGridView1.Rows(e.RowIndex).Cells("HARGA").Value = hbest

                                                            var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                                            DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = intQTY * hbest

                                                            DataGridView1.Rows(e.RowIndex).Cells("BARCODE").Value = Trim(tblaa.Rows(0).Item("BARA1").ToString)
                                                            DataGridView1.Rows(e.RowIndex).Cells("BARANG").Value = Trim(tblaa.Rows(0).Item("NAMA").ToString)
                                                            DataGridView1.Rows(e.RowIndex).Cells("QTY").Value = Trim(tblaa.Rows(0).Item("QTY").ToString)
                                                            DataGridView1.Rows(e.RowIndex).Cells("zqty").Value = Trim(tblaa.Rows(0).Item("QTY").ToString)
                                                            DataGridView1.Rows(e.RowIndex).Cells("SATUAN").Value = Trim(tblaa.Rows(0).Item("SATUAN").ToString)
                                                            DataGridView1.Rows(e.RowIndex).Cells("DISC").Value = "0"
                                                            DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = "0"
                                                            DataGridView1.Rows(e.RowIndex).Cells(7).Value = "0"
                                                            DataGridView1.Rows(e.RowIndex).Cells(8).Value = Trim(tblaa.Rows(0).Item("BARA1").ToString)
                                                            DataGridView1.Rows(e.RowIndex).Cells(4).Value = "0" 'Show Promo Number from here
                                                            DataGridView1.Rows(e.RowIndex).Cells("hjual").Value = hbest
                                                            DataGridView1.Rows(e.RowIndex).Cells("hjuale").Value = bb
                                                            SendKeys.Send("{DOWN}")

                                                        End If
                                                        ' Ends the handler once the companion row is in
                                                        ' place.
                                                        Exit Sub
                                                    End If

                                                Else

                                                    ' MINQ was not one above the matched quantity, so
                                                    ' this row goes on to be filled as a new line by the
                                                    ' block after the loop.
                                                    isMatchFound = False
                                                End If

                                            ElseIf var.isPromo = "-" Then
                                                ' Once the matched row has reached or passed its
                                                ' MAXQ, this scan is not merged. It becomes a new row
                                                ' with MAXQ 1000, and isFound makes it use the regular
                                                ' rounded price when hbest is set and the unit is not
                                                ' DUS.
                                                If DataGridView1.Rows(jj).Cells("QTY").Value >= DataGridView1.Rows(jj).Cells("MAXQ").Value Then
                                                    ' The 1000 replaces MAXQ only for the new row about
                                                    ' to be filled, not for the row that is already
                                                    ' full.
                                                    resetMaxQ = 1000
                                                    isFound = 1
                                                Else
                                                    'continue on yokes
                                                    isMatchFound = True

                                                    ' Promo "-" adds the scanned quantity to the earlier
                                                    ' row and reprices it with its percent discount. For
                                                    ' example, QTY 2 plus 1 at HARGA 10000 with DISC 10
                                                    ' gives totalk 30000 and TOTAL 30000 − 3000 = 27000.
                                                    var.subTotalTop = var.subTotalTop - DataGridView1.Rows(jj).Cells("TOTAL").Value
                                                    DataGridView1.Rows(jj).Cells("QTY").Value = DataGridView1.Rows(jj).Cells("QTY").Value + intQTY

                                                    DataGridView1.Rows(jj).Cells("zqty").Value = DataGridView1.Rows(jj).Cells("QTY").Value * Trim(tbla.Rows(0).Item("QTY"))


                                                    Dim totalk As Decimal
                                                    totalk = DataGridView1.Rows(jj).Cells("QTY").Value * DataGridView1.Rows(jj).Cells("HARGA").Value
                                                    ' The discount is DISC percent of QTY × HARGA, and
                                                    ' the result is not rounded, unlike the other merge
                                                    ' branches.
                                                    DataGridView1.Rows(jj).Cells("TOTAL").Value = DataGridView1.Rows(jj).Cells("QTY").Value * DataGridView1.Rows(jj).Cells("HARGA").Value - ((DataGridView1.Rows(jj).Cells("DISC").Value / 100) * totalk)

                                                    var.subTotalTop = var.subTotalTop + DataGridView1.Rows(jj).Cells("TOTAL").Value 'Tambah lagi yang baru

                                                    lblSubTotalTop.Text = Format(Val(var.subTotalTop), "Rp, ###,###")

                                                    ' After the merge the scanned row is removed and a
                                                    ' blank row is appended, and the barcode cell of the
                                                    ' last row becomes current so the next scan starts
                                                    ' there.
                                                    DataGridView1.Select()
                                                    SendKeys.Send("{UP}")
                                                    DataGridView1.Rows(e.RowIndex).Cells(0).Value = ""
                                                    DataGridView1.Rows.RemoveAt(e.RowIndex)
                                                    DataGridView1.Rows.Add()

                                                    DataGridView1.CurrentCell = DataGridView1("barcode", DataGridView1.Rows.Count - 1)

                                                    ' Returning here skips the fill block, because the
                                                    ' scan now lives in the earlier row.
                                                    Exit Sub
                                                End If

                                            ElseIf var.isPromo = "2" Then

                                                ' With promo "2" a repeated scan is never merged; it
                                                ' always gets its own row, priced by the JPROMO
                                                ' rules below.
                                                isMatchFound = False

                                            Else
                                                ' Any other promo value merges into the earlier row.
                                                ' A blank QTY adds 1 and only clears this row's
                                                ' code. A typed QTY is added to the earlier row, and
                                                ' this row is removed and replaced by a blank row at
                                                ' the end.
                                                isMatchFound = True
                                                var.subTotalTop = var.subTotalTop - DataGridView1.Rows(jj).Cells("TOTAL").Value
                                                ' In VB an empty string and Nothing compare equal
                                                ' here, so a never-set QTY also takes the "+1" path.
                                                If DataGridView1.Rows(e.RowIndex).Cells("QTY").Value = "" Then
                                                    DataGridView1.Rows(jj).Cells("QTY").Value = DataGridView1.Rows(jj).Cells("QTY").Value + 1
                                                    DataGridView1.Rows(jj).Cells("zqty").Value = DataGridView1.Rows(jj).Cells("QTY").Value * Trim(tbla.Rows(0).Item("QTY"))
                                                    DataGridView1.Rows(e.RowIndex).Cells(0).Value = ""
                                                Else

                                                    Dim iqty As Decimal
                                                    iqty = DataGridView1.Rows(e.RowIndex).Cells("QTY").Value
                                                    DataGridView1.Rows(jj).Cells("QTY").Value = DataGridView1.Rows(jj).Cells("QTY").Value + iqty
                                                    DataGridView1.Rows(jj).Cells("zqty").Value = DataGridView1.Rows(jj).Cells("QTY").Value * Trim(tbla.Rows(0).Item("QTY"))

                                                    DataGridView1.Rows.RemoveAt(e.RowIndex)
                                                    DataGridView1.Rows.Add()
                                                    DataGridView1.CurrentCell = DataGridView1("barcode", DataGridView1.Rows.Count - 1)
                                                End If

                                                ' TOTAL is QTY × HARGA rounded half to even, with no
                                                ' discount; for example QTY 4 at 2500.25 gives
                                                ' 10001.
                                                DataGridView1.Rows(jj).Cells("TOTAL").Value = Math.Round(DataGridView1.Rows(jj).Cells("QTY").Value * DataGridView1.Rows(jj).Cells("HARGA").Value)
                                                var.subTotalTop = var.subTotalTop + DataGridView1.Rows(jj).Cells("TOTAL").Value
                                                lblSubTotalTop.Text = Format(Val(var.subTotalTop), "Rp, ###,###")
                                                DataGridView1.Select()
                                                SendKeys.Send("{UP}")
                                                ' Ends after the merge, so the fill and font steps
                                                ' do not run for this scan.
                                                Exit Sub
                                            End If
                                        End If

                                    End If
                                Next
                            End If

                            ' Fills the scanned row as a new line: code, name, quantity, zqty,
                            ' unit and the saved price fields. It then chooses HARGA and TOTAL
                            ' from the promo data, and adds the row's TOTAL to the subtotal at the
                            ' end.
                            If isMatchFound = False Then

                                DataGridView1.Rows(e.RowIndex).Cells("BARCODE").Value = code
                                DataGridView1.Rows(e.RowIndex).Cells("BARANG").Value = nama
                                DataGridView1.Rows(e.RowIndex).Cells("QTY").Value = intQTY
                                ' zqty is intQTY times the item's QTY field; for example intQTY 2
                                ' and QTY "12" give 24.
                                DataGridView1.Rows(e.RowIndex).Cells("zqty").Value = intQTY * Trim(tbla.Rows(0).Item("QTY"))
                                DataGridView1.Rows(e.RowIndex).Cells("SATUAN").Value = satuan
                                DataGridView1.Rows(e.RowIndex).Cells("DISC").Value = "0"
                                DataGridView1.Rows(e.RowIndex).Cells(7).Value = haver
                                DataGridView1.Rows(e.RowIndex).Cells(8).Value = tbla.Rows(0).Item("bara1")
                                DataGridView1.Rows(e.RowIndex).Cells("MAXQ").Value = resetMaxQ
                                DataGridView1.Rows(e.RowIndex).Cells("tetap").Value = tbla.Rows(0).Item("tetap")
                                DataGridView1.Rows(e.RowIndex).Cells("hjual").Value = hjm
                                DataGridView1.Rows(e.RowIndex).Cells("hjuale").Value = bb
                                DataGridView1.Rows(e.RowIndex).Cells("bara").Value = Trim(tbla.Rows(0).Item("BARA"))
                                Dim mDate As Date
                                ' A null BEST2 gives a fixed past date, so the promo date check
                                ' below fails and regular pricing is used. hbest keeps its rounded
                                ' value only in that case; otherwise it is replaced by the trimmed
                                ' HBEST text.
                                If tbla.Rows(0).Item("BEST2") Is DBNull.Value Then
                                    mDate = (Date.ParseExact("01/01/2000", "dd/mm/yyyy", DateTimeFormatInfo.InvariantInfo))
                                Else
                                    mDate = tbla.Rows(0).Item("BEST2")
                                    hbest = Trim(tbla.Rows(0).Item("HBEST"))
                                End If


                                'If date is still ok..
                                If Date.Compare(mDate, Today) >= 0 Then


                                    ' var.isPromo keeps this item's JPROMO after the handler ends,
                                    ' and the merge loop of the next scan branches on it, whatever
                                    ' item that scan is.
                                    var.isPromo = Trim(tbla.Rows(0).Item("JPROMO"))
                                    'JPROMO === NOMER


                                    If tbla.Rows(0).Item("JPROMO").ToString = "3" Then
                                        ' QTYG is a threshold. For example, QTYG 3 and intQTY 7
                                        ' give gp 2.333 and lgp 2, the companion quantity used
                                        ' when KLIPAT is not "F". With intQTY 2 the Else branch
                                        ' prices the row at bx instead.
                                        If intQTY >= Trim(tbla.Rows(0).Item("QTYG").ToString) Then

                                            Dim gp As Double = intQTY / Trim(tbla.Rows(0).Item("QTYG").ToString)
                                            Dim lgp As Double = Math.Floor(gp)

                                            var.isPromo = 3

                                            Dim sqlcc As OdbcCommand
                                            ' This lookup of the companion item PBARA runs over
                                            ' con, while the other lookups in this method use
                                            ' conB.
                                            sqlcc = New OdbcCommand("select * from V_SKSR where AKTIF='T' and bara1=?", con)
                                            sqlcc.Parameters.AddWithValue("@bara1", tbla.Rows(0).Item("PBARA").ToString)
                                            Dim dstt As OdbcDataAdapter
                                            dstt = New OdbcDataAdapter(sqlcc)
                                            Dim tblaa As DataTable
                                            tblaa = New DataTable()
                                            dstt.Fill(tblaa)

                                            ' A "0" hbest falls back to bx, and the scanned row is
                                            ' priced at it before a companion row is appended.
                                            If hbest = "0" Then

                                                hbest = bx

                                                DataGridView1.Rows(e.RowIndex).Cells("HARGA").Value = hbest
                                                var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                                DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = intQTY * hbest

                                                ' Rows.Add appends at the end, while the companion
                                                ' cells are written at e.RowIndex + 1, so they land
                                                ' in the new row only when the scanned row was the
                                                ' last one.
                                                DataGridView1.Rows.Add()

                                                DataGridView1.Rows(e.RowIndex + 1).Cells("BARCODE").Value = Trim(tblaa.Rows(0).Item("BARA1").ToString)
                                                DataGridView1.Rows(e.RowIndex + 1).Cells("BARANG").Value = Trim(tblaa.Rows(0).Item("NAMA").ToString)
                                                ' With KLIPAT "F" the companion quantity is QTYGM −
                                                ' 1 from the scanned item; otherwise it is lgp, the
                                                ' number of whole QTYG groups scanned.
                                                If tbla.Rows(0).Item("KLIPAT") = "F" Then
                                                    DataGridView1.Rows(e.RowIndex + 1).Cells("QTY").Value = Trim(tbla.Rows(0).Item("QTYGM").ToString) - 1
                                                Else
                                                    DataGridView1.Rows(e.RowIndex + 1).Cells("QTY").Value = lgp
                                                End If

                                                DataGridView1.Rows(e.RowIndex + 1).Cells("SATUAN").Value = Trim(tblaa.Rows(0).Item("SATUAN").ToString)
                                                DataGridView1.Rows(e.RowIndex + 1).Cells("DISC").Value = "0"
                                                DataGridView1.Rows(e.RowIndex + 1).Cells("TOTAL").Value = "0"

                                                DataGridView1.Rows(e.RowIndex + 1).Cells(7).Value = "0"
                                                DataGridView1.Rows(e.RowIndex + 1).Cells(8).Value = Trim(tblaa.Rows(0).Item("BARA").ToString)
                                                DataGridView1.Rows(e.RowIndex + 1).Cells(4).Value = "0" 'Show Promo Number from here

                                                ' The companion row carries hjual "0" and TOTAL "0",
                                                ' and nothing is added to the subtotal for it.
                                                DataGridView1.Rows(e.RowIndex + 1).Cells("hjual").Value = "0"
                                                DataGridView1.Rows(e.RowIndex + 1).Cells("hjuale").Value = Trim(tblaa.Rows(0).Item("hjual").ToString)

                                                DataGridView1.Rows(e.RowIndex + 1).Cells("zqty").Value = Trim(tblaa.Rows(0).Item("QTY"))
                                                DataGridView1.Rows(e.RowIndex + 1).Cells("bara").Value = Trim(tblaa.Rows(0).Item("BARA"))

                                                SendKeys.Send("{DOWN}")


                                            Else
                                                ' hbest is set, so the scanned row is priced at it,
                                                ' and the companion row takes its quantity from the
                                                ' companion item's own QTY field rather than from
                                                ' lgp.
                                                DataGridView1.Rows(e.RowIndex).Cells("HARGA").Value = hbest
                                                var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                                DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = intQTY * hbest

                                                DataGridView1.Rows.Add()
                                                DataGridView1.Rows(e.RowIndex + 1).Cells("BARCODE").Value = Trim(tblaa.Rows(0).Item("BARA1").ToString)
                                                DataGridView1.Rows(e.RowIndex + 1).Cells("BARANG").Value = Trim(tblaa.Rows(0).Item("NAMA").ToString)
                                                DataGridView1.Rows(e.RowIndex + 1).Cells("QTY").Value = Trim(tblaa.Rows(0).Item("QTY").ToString)
                                                DataGridView1.Rows(e.RowIndex + 1).Cells("SATUAN").Value = Trim(tblaa.Rows(0).Item("SATUAN").ToString)
                                                DataGridView1.Rows(e.RowIndex + 1).Cells("DISC").Value = "0"
                                                DataGridView1.Rows(e.RowIndex + 1).Cells("TOTAL").Value = "0"

                                                DataGridView1.Rows(e.RowIndex + 1).Cells(7).Value = "0"
                                                DataGridView1.Rows(e.RowIndex + 1).Cells(8).Value = Trim(tblaa.Rows(0).Item("BARA").ToString)
                                                DataGridView1.Rows(e.RowIndex + 1).Cells(4).Value = "0" 'Show Promo Number from here
                                                DataGridView1.Rows(e.RowIndex + 1).Cells("bara").Value = Trim(tblaa.Rows(0).Item("BARA"))
                                                SendKeys.Send("{DOWN}")

                                            End If
                                        Else
                                            ' Below the QTYG threshold the row is priced at bx.
                                            ' var.isPromo is still set to 3, so the next matching
                                            ' scan can merge through the MINQ rule.
                                            hbest = bx
                                            var.isPromo = 3
                                            DataGridView1.Rows(e.RowIndex).Cells("HARGA").Value = hbest
                                            var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                            DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = intQTY * hbest
                                        End If

                                    ElseIf Trim(tbla.Rows(0).Item("JPROMO").ToString) = "-" Then


                                        ' A "0" hbest or a DUS unit uses a percent discount: HARGA
                                        ' is HJUAL floored, DISC is DBEST, and the unit price is
                                        ' floor(HJUAL) − DBEST% of the unfloored HJUAL. For
                                        ' example, HJUAL 10000.6 with DBEST 5 gives 10000 − 500.03
                                        ' = 9499.97, so intQTY 2 gives TOTAL 18999.94.
                                        If hbest = "0" Or Trim(tbla.Rows(0).Item("SATUAN")) = "DUS" Then
                                            hbest = Math.Floor(tbla.Rows(0).Item("HJUAL")) - ((tbla.Rows(0).Item("DBEST") / 100) * (tbla.Rows(0).Item("HJUAL")))

                                            DataGridView1.Rows(e.RowIndex).Cells("HARGA").Value = Math.Floor(tbla.Rows(0).Item("HJUAL"))
                                            DataGridView1.Rows(e.RowIndex).Cells("DISC").Value = tbla.Rows(0).Item("DBEST")
                                            var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                            DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = intQTY * hbest

                                        Else
                                            ' isFound is 1 when the earlier row was full or had
                                            ' column 4 "0", and then the regular rounded price bx
                                            ' replaces hbest.
                                            If isFound = 1 Then
                                                hbest = bx
                                            End If

                                            DataGridView1.Rows(e.RowIndex).Cells("HARGA").Value = hbest
                                            var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                            DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = intQTY * hbest
                                            DataGridView1.Rows(e.RowIndex).Cells("hjual").Value = hbest
                                        End If


                                    ElseIf Trim(tbla.Rows(0).Item("JPROMO").ToString) = "2" Then
                                        ' Promo "2". For intQTY above 2, this row holds intQTY − 1
                                        ' at HARGAG and a new row holds 1 at HJUAL; for example 5
                                        ' at HARGAG 9000 and HJUAL 10000 gives 4 × 9000 = 36000
                                        ' plus 10000. Exactly 2 are both priced at HARGAG, and 1
                                        ' is priced at bx.
                                        var.isPromo = "2"
                                        If intQTY > 2 Then
                                            'For manipulate 2nd no.2 qty should be 1 less

                                            DataGridView1.Rows(e.RowIndex).Cells("QTY").Value = intQTY - 1
                                            ' HARGA and hjual both take HARGAG, and TOTAL is QTY ×
                                            ' HARGAG rounded.
                                            DataGridView1.Rows(e.RowIndex).Cells("HARGA").Value = tbla.Rows(0).Item("HARGAG")

                                            var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                            DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = Math.Round(DataGridView1.Rows(e.RowIndex).Cells("QTY").Value * tbla.Rows(0).Item("HARGAG"))

                                            DataGridView1.Rows(e.RowIndex).Cells("hjual").Value = tbla.Rows(0).Item("HARGAG")


                                            ' The extra row's TOTAL is added to the subtotal here,
                                            ' and the scanned row's TOTAL is added after the
                                            ' branch; the same e.RowIndex + 1 placement as in
                                            ' promo "3" applies.
                                            DataGridView1.Rows.Add()
                                            DataGridView1.Rows(e.RowIndex + 1).Cells("BARCODE").Value = code
                                            DataGridView1.Rows(e.RowIndex + 1).Cells("BARANG").Value = nama
                                            DataGridView1.Rows(e.RowIndex + 1).Cells("QTY").Value = "1"
                                            DataGridView1.Rows(e.RowIndex + 1).Cells("SATUAN").Value = satuan

                                            DataGridView1.Rows(e.RowIndex + 1).Cells("HARGA").Value = tbla.Rows(0).Item("HJUAL")
                                            DataGridView1.Rows(e.RowIndex + 1).Cells("DISC").Value = "0"
                                            DataGridView1.Rows(e.RowIndex + 1).Cells(7).Value = haver
                                            DataGridView1.Rows(e.RowIndex + 1).Cells(8).Value = tbla.Rows(0).Item("bara1")
                                            DataGridView1.Rows(e.RowIndex + 1).Cells("MAXQ").Value = resetMaxQ
                                            DataGridView1.Rows(e.RowIndex + 1).Cells("tetap").Value = tbla.Rows(0).Item("tetap")
                                            DataGridView1.Rows(e.RowIndex + 1).Cells("hjual").Value = hjm
                                            DataGridView1.Rows(e.RowIndex + 1).Cells("TOTAL").Value = Math.Round(1 * tbla.Rows(0).Item("HJUAL"))
                                            DataGridView1.Rows(e.RowIndex + 1).Cells("hjuale").Value = Trim(tbla.Rows(0).Item("hjual").ToString)
                                            var.subTotalTop = var.subTotalTop + DataGridView1.Rows(e.RowIndex + 1).Cells("TOTAL").Value
                                            lblSubTotalTop.Text = Format(Val(var.subTotalTop), "Rp, ###,###")

                                            SendKeys.Send("{DOWN}")
                                        ElseIf intQTY = 2 Then
                                            'For First one if qty equal 2 

                                            DataGridView1.Rows(e.RowIndex).Cells("QTY").Value = intQTY
                                            ' For exactly 2, TOTAL is 2 × HARGAG with no rounding.
                                            DataGridView1.Rows(e.RowIndex).Cells("HARGA").Value = tbla.Rows(0).Item("HARGAG")

                                            var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                            DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = DataGridView1.Rows(e.RowIndex).Cells("QTY").Value * tbla.Rows(0).Item("HARGAG")
                                            DataGridView1.Rows(e.RowIndex).Cells("hjual").Value = tbla.Rows(0).Item("HARGAG")
                                        ElseIf intQTY = 1 Then
                                            ' For a single unit, TOTAL is bx times 1, rounded.
                                            DataGridView1.Rows(e.RowIndex).Cells("HARGA").Value = bx
                                            var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                            DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = Math.Round(intQTY * bx)
                                        End If

                                    End If

                                Else
                                    ' An expired or absent promo date writes 1000 into column 9
                                    ' and uses the price for the member type.
                                    DataGridView1.Rows(e.RowIndex).Cells(9).Value = 1000

                                    ' var.jenisMember 1 uses hbg, the rounded hjualm, for HARGA
                                    ' and hjual; any other value uses bx for HARGA.
                                    If var.jenisMember = 1 Then
                                        'member grosir
                                        DataGridView1.Rows(e.RowIndex).Cells("HARGA").Value = hbg
                                        DataGridView1.Rows(e.RowIndex).Cells("hjual").Value = hbg
                                        var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                        DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = Math.Round(intQTY * hbg)
                                    Else
                                        'member eceran
                                        DataGridView1.Rows(e.RowIndex).Cells("HARGA").Value = bx
                                        var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                        DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value = Math.Round(intQTY * bx)

                                    End If

                                End If

                                ' Adds back whatever TOTAL this row now holds; every branch above
                                ' subtracted the row's earlier TOTAL before writing a new one.
                                var.subTotalTop = var.subTotalTop + DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                                lblSubTotalTop.Text = Format(Val(var.subTotalTop), "Rp, ###,###")

                                ' The item count is the grid's row count minus one, so one row,
                                ' the blank entry row, is not counted.
                                lblTotItem.Text = DataGridView1.Rows.Count - 1

                            End If
                        End If
                    End If

                End If
                ' Runs for column 0 paths that do not leave early, including a not-found code and
                ' the "qty+" entry.
                DataGridView1.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("CALIBRI", 11, FontStyle.Bold)
                DataGridView1.Rows(e.RowIndex).Cells(4).Style.Font = New Font("CALIBRI", 13, FontStyle.Bold)
                DataGridView1.Rows(e.RowIndex).Cells(6).Style.Font = New Font("CALIBRI", 13, FontStyle.Bold)


            End If

            ' jika kolom discount pada mode perpersen.. 
            If e.ColumnIndex = 5 Then


                ' Column 5 is a discount percent. For example column 2 = 3, column 4 = 10000 and
                ' column 5 = 10 give bs 30000, bp 0.1 and hasil 27000; column 6 gets the rounded
                ' result. bp, bs and bt are Strings, so each value passes through a text
                ' conversion.
                Dim bp As String
                Dim bs As String
                bp = DataGridView1.Rows(e.RowIndex).Cells(5).Value / 100
                bs = DataGridView1.Rows(e.RowIndex).Cells(2).Value * DataGridView1.Rows(e.RowIndex).Cells(4).Value

                Dim bt As String
                Dim hasil As Decimal
                hasil = bs - (bs * bp)
                ' bt, the old TOTAL minus the new rounded amount, is added to var.discount; for
                ' example an old TOTAL of 30000 gives bt 3000.
                bt = DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value - Math.Round(hasil)

                var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                DataGridView1.Rows(e.RowIndex).Cells(6).Value = Math.Round(hasil)
                ' zqty is recomputed as qty times the Tag stored on the zqty cell; a Tag that is
                ' not numeric throws here.
                DataGridView1.Rows(e.RowIndex).Cells("zqty").Value = DataGridView1.Rows(e.RowIndex).Cells("qty").Value * DataGridView1.Rows(e.RowIndex).Cells("zqty").Tag

                ' TOTAL is read again after column 6 is written, so the subtotal receives the
                ' value now stored in TOTAL.
                var.subTotalTop = var.subTotalTop + DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                lblSubTotalTop.Text = Format(Val(var.subTotalTop), "Rp, ###,###")


                var.discount = var.discount + bt
                DataGridView1.CurrentCell = DataGridView1.Rows(e.RowIndex).Cells(0)
                ' Column 5 is made read-only again after the edit, so it must be unlocked before
                ' each new discount entry.
                DataGridView1.Columns(5).ReadOnly = True

            End If

            ' A column 2 edit recomputes column 6 by the same formula as a discount edit, but
            ' var.discount is not changed.
            If e.ColumnIndex = 2 Then

                Dim bp As String
                Dim bs As String


                bp = DataGridView1.Rows(e.RowIndex).Cells(5).Value / 100
                bs = DataGridView1.Rows(e.RowIndex).Cells(2).Value * DataGridView1.Rows(e.RowIndex).Cells(4).Value

                Dim ft As Decimal
                ft = bs - (bs * bp)

                var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                DataGridView1.Rows(e.RowIndex).Cells(6).Value = Math.Round(ft)
                DataGridView1.Rows(e.RowIndex).Cells("zqty").Value = DataGridView1.Rows(e.RowIndex).Cells("qty").Value * DataGridView1.Rows(e.RowIndex).Cells("zqty").Tag

                var.subTotalTop = var.subTotalTop + DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                lblSubTotalTop.Text = Format(Val(var.subTotalTop), "Rp, ###,###")
                DataGridView1.CurrentCell = DataGridView1.Rows(e.RowIndex).Cells(0)
                ' Locks column 2 again once the new total is in place.
                DataGridView1.Columns(2).ReadOnly = True

            End If

            ' A column 4 edit recomputes column 6 without rounding and copies the new column 4
            ' value into column 11.
            If e.ColumnIndex = 4 Then

                Dim bp As String
                Dim bs As String
                bp = DataGridView1.Rows(e.RowIndex).Cells(5).Value / 100
                bs = DataGridView1.Rows(e.RowIndex).Cells(2).Value * DataGridView1.Rows(e.RowIndex).Cells(4).Value

                Dim bt As String
                Dim hasil As Decimal
                hasil = bs - (bs * bp)
                ' bt is taken from the unrounded result; for example an old TOTAL of 30000 and a
                ' new 27000.5 add 2999.5 to var.discount.
                bt = DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value - hasil
                DataGridView1.Rows(e.RowIndex).Cells(11).Value = DataGridView1.Rows(e.RowIndex).Cells(4).Value
                var.subTotalTop = var.subTotalTop - DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                DataGridView1.Rows(e.RowIndex).Cells(6).Value = (hasil)

                var.subTotalTop = var.subTotalTop + DataGridView1.Rows(e.RowIndex).Cells("TOTAL").Value
                lblSubTotalTop.Text = Format(Val(var.subTotalTop), "Rp, ###,###")

                var.discount = var.discount + bt
                DataGridView1.CurrentCell = DataGridView1.Rows(e.RowIndex).Cells(0)
                ' Column 5 is set read-only after this edit as well.
                DataGridView1.Columns(5).ReadOnly = True

            End If

        Catch ex As Exception
            ' Exceptions are logged with the method name and shown, so the grid stays usable. Cell
            ' changes made before the failure are kept; an edit of columns 2, 4 or 5 that fails
            ' leaves TOTAL and the subtotal as they were.
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try

    End Sub



End Class
