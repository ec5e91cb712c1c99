Public Class Period

End Class
