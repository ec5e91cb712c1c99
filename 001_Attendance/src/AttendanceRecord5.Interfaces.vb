Partial Public Class AttendanceRecord5
    Public Property PlannedStart(Optional ByVal user As Account = Nothing) As Date Implements IRecordBase.PlannedStart
        Get
            Return StartTime
        End Get
        Set(ByVal value As Date)
            StartTime = value
        End Set
    End Property

    Public Property PlannedEnd(Optional ByVal user As Account = Nothing) As Date Implements IRecordBase.PlannedEnd
        Get
            Return EndTime
        End Get
        Set(ByVal value As Date)
            EndTime = value
        End Set
    End Property

    Public ReadOnly Property IsLoaded As Boolean Implements IRecordBase.IsLoaded
        Get
            Return _isValid AndAlso Not _isNew
        End Get
    End Property

    Private Property ISchedulable_Status(ByVal oAI As Account) As AttendanceRecord4.AttendanceStatusEnum Implements ISchedulable.Status
        Get
            Return Status(oAI)
        End Get
        Set(ByVal value As AttendanceRecord4.AttendanceStatusEnum)
            Status(oAI) = value
        End Set
    End Property

    Private Property IRecordBase_Subject(ByVal oAI As Account) As Category Implements IRecordBase.Subject
        Get
            Return PeriodCategory(oAI)
        End Get
        Set(ByVal value As Category)
            PeriodCategory(oAI) = value
        End Set
    End Property
End Class
