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

    Public Property Assignments As SheetList

    ' The teachers' pay sheets of the period.
    Public Class SheetList
        Inherits List(Of PageDocument)

        Public Function FindByTeacherId(ByVal teacherId As Integer) As PageDocument
            Return Find(Function(d) d.Teacher IsNot Nothing AndAlso d.Teacher.Id = teacherId)
        End Function
    End Class

    Public Property IsVerified As Boolean

    Public Sub Reload()
        CalculateTotals()
    End Sub
    Public ReadOnly Property SortDate As Date
        Get
            Return StartDate
        End Get
    End Property
    Public Property Teachers As TeacherCollection
    Public Property TotalHours As Decimal
End Class
