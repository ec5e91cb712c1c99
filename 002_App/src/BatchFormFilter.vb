Public Class BatchFormFilter
End Class
