Public Class Login

End Class
