Public Class AddUserAlterra

End Class
