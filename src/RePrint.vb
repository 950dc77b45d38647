Public Class RePrint

End Class
