' How the billing screens order, price and date a lesson.
Partial Public Class BookCopy
    Public ReadOnly Property SortOrder As Integer
        Get
            Return WeekdayIndex
        End Get
    End Property

    Public ReadOnly Property SortKey As Date
        Get
            Return StartTime()
        End Get
    End Property

    Public Function IsBillable(ByVal student As Object) As Boolean
        Return Price(student) > 0
    End Function

    Public Function TotalHours(ByVal student As Object) As Decimal
        Return DurationHours
    End Function

    ' Started and not yet ended.
    Public Function IsCurrent(ByVal student As Object) As Boolean
        Return StartDate(student) <= Today AndAlso (EndDate(student) = Date.MinValue OrElse EndDate(student) >= Today)
    End Function
End Class
