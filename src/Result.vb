Public Class Result

End Class
