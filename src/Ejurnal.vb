Public Class Ejurnal

End Class
