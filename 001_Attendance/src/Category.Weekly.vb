' The place of the category's column in the weekly schedule.
Partial Public Class Category
    Public Property SortOrder As Integer
End Class
