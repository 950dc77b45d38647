Public Class NotaTunai

End Class
