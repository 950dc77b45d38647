Public Class TarikTunai

End Class
