Public Class DataExporter
    Public Enum PayPeriodFrequencyEnum
        Weekly = 0
        Biweekly = 1
        SemiMonthly = 2
        Monthly = 3
        MonthTo1510to25 = 4
    End Enum

    Public Property Assignments As Object
    Public Property EndDate As Date
    Public Property IsVerified As Boolean
    Public Property MarkDeleted As Object
    Public Sub Reload()
    End Sub
    Public Sub Save(ByVal a0 As Object)
    End Sub
    Public Function SortDate() As Date
    End Function
    Public Property StartDate As Date
    Public Property Teachers As Object
    Public Property TotalHours As Decimal
End Class
