Partial Public Class AttendanceRecord2
    Public Property PlannedStart(Optional ByVal account As Account = Nothing) As Date Implements IRecordBase.PlannedStart
        Get
            Return StartTime
        End Get
        Set(ByVal value As Date)
            StartTime = value
        End Set
    End Property

    Public Property PlannedEnd(Optional ByVal account As Account = Nothing) As Date Implements IRecordBase.PlannedEnd
        Get
            Return EndTime
        End Get
        Set(ByVal value As Date)
            EndTime = value
        End Set
    End Property

    Private Property IRecordBase_Subject(ByVal oAI As Account) As Category Implements IRecordBase.Subject
        Get
            Return Subject(oAI)
        End Get
        Set(ByVal value As Category)
            Subject(oAI) = value
        End Set
    End Property
End Class
