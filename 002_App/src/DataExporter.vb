' A pay period of the teachers' pay (the data layer's PayPeriod).
Public Class DataExporter
    Inherits PayPeriod

    Public Enum PayPeriodFrequencyEnum
        Weekly = 0
        Biweekly = 1
        SemiMonthly = 2
        Monthly = 3
        MonthTo1510to25 = 4
    End Enum

    Public Property Assignments As Object

    Public Property IsVerified As Boolean

    Public Sub Reload()
        CalculateTotals()
    End Sub
    Public ReadOnly Property SortDate As Date
        Get
            Return StartDate
        End Get
    End Property
    Public Property Teachers As Object
    Public Property TotalHours As Decimal
End Class
