Public Class PostingNotaKaryawan

End Class
