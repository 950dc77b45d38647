Public Class loadingForm

End Class
