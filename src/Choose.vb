Public Class Choose

End Class
