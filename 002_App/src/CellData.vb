Public Class CellData
    Public Property AbsentCount As Integer
    Public Property FromRow As Integer
    Public Property LateCount As Integer
    Public Property PresentCount As Integer
    Public Property ToRow As Integer
End Class
