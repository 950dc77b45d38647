Public Class KasAwal

End Class
