Public Class FindStock

    Public Class var
        Public Shared i As Integer
    End Class

End Class
