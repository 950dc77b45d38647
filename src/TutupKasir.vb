Public Class TutupKasir

End Class
