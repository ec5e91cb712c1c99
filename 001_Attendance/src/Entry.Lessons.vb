' The names the holidays form uses: the day, the payroll year it belongs to, and its save.
Partial Public Class Entry
    Public Property HolidayDate As Date
        Get
            Return [Date]
        End Get
        Set(ByVal value As Date)
            [Date] = value
        End Set
    End Property

    Public Property PayrollYearId As Integer
        Get
            Return PageNumber
        End Get
        Set(ByVal value As Integer)
            PageNumber = value
        End Set
    End Property

    Public Sub SaveMe(ByVal connectionString As String)
        Save(connectionString)
    End Sub
End Class
