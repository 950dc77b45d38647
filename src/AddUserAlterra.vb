Imports System.Net
Imports Newtonsoft.Json.Linq

''' <summary>
''' Sends this register's MAC address and the typed name to the Alterra register address as a GET
''' request with URL-escaped query values, then shows the reply's data.message with the MAC and name
''' in txtHasil. An empty name stops before any request, and any failure is logged through
''' Init.sendError and shown.
''' </summary>
Public Class AddUserAlterra

    ''' <summary>
    ''' Registers this register's MAC address with the Alterra service under the name typed.
    ''' </summary>
    Private Sub btnDaftar_Click(sender As Object, e As EventArgs) Handles btnDaftar.Click
        Try
            If txtNama.Text = "" Then
                MsgBox("Nama Kosong")
                Exit Sub
            End If
            Dim json As String = New WebClient().DownloadString(POSGarvarex.var.alterraUrl & "register?mac_address=" & Uri.EscapeDataString(POSGarvarex.var.macAddress) & "&name=" & Uri.EscapeDataString(txtNama.Text))
            ' A reply without a data object leaves d as Nothing, so reading message throws and the
            ' Catch reports it.
            Dim d As JToken = JObject.Parse(json)("data")
            txtHasil.Text = CStr(d("message")) & vbCrLf & "MAC  : " & POSGarvarex.var.macAddress & vbCrLf & "Nama : " & txtNama.Text
        Catch ex As Exception
            Init.sendError(System.Reflection.MethodBase.GetCurrentMethod().Name & " | " & ex.Message)
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
