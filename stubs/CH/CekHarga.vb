' Stand-in for the store's price checker program CH.exe: a plain window titled "Cek Harga".
Imports System.Windows.Forms

Public Class CekHarga
    Inherits Form

    Shared Sub Main()
        Application.Run(New CekHarga())
    End Sub

    Sub New()
        Text = "Cek Harga"
        Controls.Add(New Label With {.Text = "Cek Harga (stand-in)", .AutoSize = True, .Left = 20, .Top = 20})
    End Sub
End Class
