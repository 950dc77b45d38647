Public Class NotaKaryawan

End Class
