Public Class BookCopy

End Class
