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
    Public Property IsAllBranch As Boolean

    Public ReadOnly Property Period As Integer
        Get
            Return PeriodNumber
        End Get
    End Property
    Public Property Column3Total As Decimal
    Public Property Column4Total As Decimal
    Public Property Column5Total As Decimal
    Public Property Column6Total As Decimal
    Public Property Column7Total As Decimal
    Public Property Column8Total As Decimal
    Public Property Column9Total As Decimal
    Public Property Column10Total As Decimal

    Public ReadOnly Property IsDeleted As Boolean
        Get
            Return IsMarkedDeleted
        End Get
    End Property

    ' The period's first and last day under the names the report forms use.
    Public ReadOnly Property DateFrom As Date
        Get
            Return StartDate
        End Get
    End Property
    Public ReadOnly Property FromDate As Date
        Get
            Return StartDate
        End Get
    End Property
    Public ReadOnly Property PeriodStart As Date
        Get
            Return StartDate
        End Get
    End Property
    Public ReadOnly Property c8cadc823d6b09545b5cc35a6c97055da As Date
        Get
            Return StartDate
        End Get
    End Property
    Public ReadOnly Property DateTo As Date
        Get
            Return EndDate
        End Get
    End Property
    Public ReadOnly Property ToDate As Date
        Get
            Return EndDate
        End Get
    End Property
    Public ReadOnly Property PeriodEnd As Date
        Get
            Return EndDate
        End Get
    End Property
    Public ReadOnly Property c1cea57f7bd1706b4aad0be7a6aab6df1 As Date
        Get
            Return EndDate
        End Get
    End Property

    ' The stored pay period that starts on the day, as a DataExporter.
    Public Shared Function Load(ByVal connectionString As String, ByVal day As Date) As DataExporter
        Dim stored As PayPeriod = PayPeriod.FindByDate(connectionString, day)
        If stored Is Nothing Then Return Nothing
        Dim result As New DataExporter()
        BookCopy.CopyValues(result, stored)
        Return result
    End Function
End Class