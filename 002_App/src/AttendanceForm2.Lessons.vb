' The grid column of a category id.
Partial Public Class AttendanceForm2
    Friend Function FindRowIndex(ByVal categoryId As Integer) As Integer
        If Filter Is Nothing Then Return -1
        Return GetCategoryColumn(Filter.GetById(categoryId))
    End Function
End Class
