' Posts a sales note in the background by calling the stored procedure itera_postingjualkasir with
' the note number and today's date, inside an ODBC transaction on con. If that call fails, the
' error goes to Init.sendError, the transaction is rolled back and the same call is retried on the
' second connection conP. A critical message box appears only when the retry also fails; two menu
' handlers open other forms.
Imports System.IO.Ports

Imports System.Net.Mail
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Data.Odbc

Imports Newtonsoft.Json
Imports Newtonsoft.Json.JsonPropertyAttribute

Imports System.ComponentModel

Partial Public Class POSGarvarex
    Inherits System.Windows.Forms.Form

    Private Sub postingNotaBW_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles postingNotaBW.DoWork


        ' The note number comes from the argument passed when the worker is started.
        Dim prNo As String = e.Argument
        Try
            con.Open()
            Dim transaksi As OdbcTransaction = con.BeginTransaction()
            Dim cmd As OdbcCommand
            cmd = con.CreateCommand
            cmd.Transaction = transaksi
            Dim query As String
            cmd.CommandType = CommandType.StoredProcedure
            query = "{call itera_postingjualkasir(?,?)}"

            ' ODBC binds parameters by position to the two question marks, so this order must
            ' match the procedure's signature.
            cmd.Parameters.AddWithValue("@xnota", prNo)
            ' The date is taken from the local clock at posting time as year, month and day with
            ' no separators, each part zero-padded.
            cmd.Parameters.AddWithValue("@xtanggal", DateTime.Now.ToString("yyyyMMdd"))


            cmd.CommandText = cmd.CommandText + query

            Try
                cmd.ExecuteNonQuery()
                ' Commit comes before Close; on success con is closed here.
                transaksi.Commit()
                con.Close()
            Catch ex As Exception
                Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name + " | NOTA: " + prNo + " " + ex.Message)
                Try
                    ' The first attempt is rolled back before retrying, so it leaves no partial
                    ' changes.
                    transaksi.Rollback()


                    conP.Open()
                    Dim transaksiP As OdbcTransaction = conP.BeginTransaction()
                    Dim cmdP As OdbcCommand
                    cmdP = conP.CreateCommand
                    cmdP.Transaction = transaksiP

                    cmdP.CommandType = CommandType.StoredProcedure
                    Dim queryP As String
                    queryP = "{call itera_postingjualkasir(?,?)}"

                    cmdP.Parameters.AddWithValue("@xnota", prNo)
                    cmdP.Parameters.AddWithValue("@xtanggal", DateTime.Now.ToString("yyyyMMdd"))


                    cmdP.CommandText = cmdP.CommandText + queryP
                    Try
                        cmdP.ExecuteNonQuery()
                        transaksiP.Commit()
                        conP.Close()
                    Catch ex2 As Exception
                        transaksiP.Rollback()
                        MsgBox("Penjualan berhasil masuk. Error Proses Prosedur, Silahkan Catat No Nota dan Hubungi IT", MsgBoxStyle.Critical, "ERROR")
                        conP.Close()
                    End Try
                Catch ex2 As Exception
                    ' Reached when the rollback, conP.Open or BeginTransaction on conP throws.
                    Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name + " | NOTA: " + prNo + " " + ex2.Message)
                    MsgBox("Penjualan berhasil masuk. Error Proses Prosedur, Silahkan Catat No Nota dan Hubungi IT", MsgBoxStyle.Critical, "ERROR")
                End Try
                con.Close()
            End Try
        Catch ex As Exception
            ' Catches failures of con.Open or BeginTransaction before the procedure runs.
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name + " | " + ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub AlterraAddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlterraAddToolStripMenuItem.Click
        ' Opened without blocking, unlike the ShowDialog call below.
        AddUserAlterra.Show()
    End Sub

    Private Sub EjurnalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EjurnalToolStripMenuItem.Click

        Ejurnal.ShowDialog()
    End Sub
End Class
