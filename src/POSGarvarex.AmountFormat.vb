' Keeps the amount boxes of the point-of-sale form in a digit-grouped display. KeyPress handlers
' on txtTunai, txtKdebet and txtKkredit drop every typed key except digits and backspace. The
' TextChanged handlers reparse the text and rewrite it with the current culture's group separator,
' so 12345 shows as 12,345. Failures go to Init.sendError, prefixed with the method name, and the
' TextChanged handlers also show them in a message box.
Imports System.Data.SqlClient
Imports lorbetra.Init
Imports Newtonsoft.Json
Imports RawPrint
Imports System.Drawing.Printing
Imports System.Drawing.Text

Partial Public Class POSGarvarex
    Inherits System.Windows.Forms.Form

#Region "Transaksi"
    Private Sub txtTunai_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTunai.KeyPress
        Try
            ' Only typed keys pass through KeyPress, so pasted text can still bring other
            ' characters; the TextChanged handlers therefore check IsNumeric again. Backspace is let
            ' through so it keeps working.
            If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = ControlChars.Back) Then
                e.Handled = True
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
        End Try
    End Sub

    Private Sub txtTunai_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTunai.TextChanged
        Try
            ' Val reads only up to the first character it cannot parse, so empty text, "0" and
            ' text starting with a non-digit all land here and the text is left as typed.
            If Val(txtTunai.Text) = 0 Then
                Format(Val(txtTunai.Text), "0")
            ElseIf txtTunai.Text = "" Or Not IsNumeric(txtTunai.Text) Then
            Else
                Dim h As Integer
                ' CInt parses with the current culture, so grouped text such as this handler's own
                ' output reads back as the plain number; values beyond the Integer range throw,
                ' and the Catch logs and shows the error.
                h = CInt(txtTunai.Text)
                ' Example: typing 12345 becomes "12,345", with the separator taken from the
                ' current culture.
                txtTunai.Text = Format(Val(h), "###,###")
                ' Replacing Text moves the caret to the start; placing it at the end lets typing
                ' continue after the last digit.
                txtTunai.SelectionStart = Len(txtTunai.Text)
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same digit-and-backspace filter as txtTunai, but there is no Try around it here.
    ''' </summary>
    Private Sub txtKdebet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKdebet.KeyPress
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = ControlChars.Back) Then e.Handled = True
    End Sub

    Private Sub txtKkredit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKkredit.KeyPress
        If Not (e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = ControlChars.Back) Then e.Handled = True
    End Sub

    Private Sub txtSubTotal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubTotal.TextChanged
        Try
            ' There is no zero test here, so "0" passes IsNumeric, and the "###,###" pattern
            ' prints zero as an empty string.
            If txtSubTotal.Text = "" Or Not IsNumeric(txtSubTotal.Text) Then
            Else
                Dim h As Decimal
                ' CDec keeps a fraction, but the pattern has no decimal places, so 1234.6 is shown
                ' rounded as 1,235.
                h = CDec(txtSubTotal.Text)
                txtSubTotal.Text = Format(Val(h), "###,###")
                txtSubTotal.SelectionStart = Len(txtSubTotal.Text)
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtDiscount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        Try
            If Val(txtDiscount.Text) = 0 Then
                Format(Val(txtTunai.Text), "0")
            ElseIf txtDiscount.Text = "" Or Not IsNumeric(txtDiscount.Text) Then
                Return
            Else
                Dim h As Integer
                ' Integer parsing, as in txtTunai, so a discount beyond the Integer range ends in
                ' the Catch.
                h = CInt(txtDiscount.Text)
                txtDiscount.Text = Format(Val(h), "###,###")
                txtDiscount.SelectionStart = Len(txtDiscount.Text)
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtTotal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotal.TextChanged
        Try
            If txtTotal.Text = "" Or Not IsNumeric(txtTotal.Text) Then
            Else
                Dim h As Decimal
                ' Decimal parsing accepts totals larger than the Integer range used for cash and
                ' discount.
                h = CDec(txtTotal.Text)
                txtTotal.Text = Format(Val(h), "###,###")
                txtTotal.SelectionStart = Len(txtTotal.Text)
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtKdebet_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKdebet.TextChanged
        Try
            If txtKdebet.Text = "" Or Not IsNumeric(txtKdebet.Text) Then
            Else
                Dim h As Decimal
                ' Same reformatting as the subtotal; "0" is also turned into an empty string.
                h = CDec(txtKdebet.Text)
                txtKdebet.Text = Format(Val(h), "###,###")
                txtKdebet.SelectionStart = Len(txtKdebet.Text)
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtKkredit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKkredit.TextChanged
        Try
            If txtKkredit.Text = "" Or Not IsNumeric(txtKkredit.Text) Then
            Else
                Dim h As Decimal
                ' Same reformatting as the subtotal, applied to this box's own text.
                h = CDec(txtKkredit.Text)
                txtKkredit.Text = Format(Val(h), "###,###")
                txtKkredit.SelectionStart = Len(txtKkredit.Text)
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub txtKembali_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKembali.TextChanged
        Try
            ' Val makes empty or zero text skip the reformatting, unlike the subtotal and card
            ' boxes.
            If Val(txtKembali.Text) = 0 Then
                Format(Val(txtKembali.Text), "0")
            ElseIf txtKembali.Text = "" Or Not IsNumeric(txtKembali.Text) Then
            Else
                Dim h As Decimal
                h = CDec(txtKembali.Text)
                ' A negative value keeps its sign, so -5000 shows as -5,000.
                txtKembali.Text = Format(Val(h), "###,###")
                txtKembali.SelectionStart = Len(txtKembali.Text)
            End If
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region


End Class
