Public Class ColumnLayout

End Class
