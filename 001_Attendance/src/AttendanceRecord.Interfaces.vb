Partial Public Class AttendanceRecord
    Public Property Span As Integer Implements IRecordBase.Span

    Public Property PlannedStart(Optional ByVal forAccount As Account = Nothing) As Date Implements IRecordBase.PlannedStart
        Get
            Return StartTime
        End Get
        Set(ByVal value As Date)
            StartTime = value
        End Set
    End Property

    Public Property PlannedEnd(Optional ByVal forAccount As Account = Nothing) As Date Implements IRecordBase.PlannedEnd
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

    Public Property Update As GradeBook

    Public ReadOnly Property AttendanceDate As DateTime
        Get
            Return If(Session Is Nothing, Nothing, Session.Date)
        End Get
    End Property

    Public ReadOnly Property UpdateDate As DateTime
        Get
            Return AttendanceDate
        End Get
    End Property

    Public ReadOnly Property ReportedStatus As Byte
        Get
            Return CByte(Status)
        End Get
    End Property

    Public ReadOnly Property UpdateStatus As Byte
        Get
            Return CByte(Slot)
        End Get
    End Property

    Public ReadOnly Property AttendanceStatusId As Integer
        Get
            Return CInt(Status)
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
            Return ItemCategory(oAI)
        End Get
        Set(ByVal value As Category)
            ItemCategory(oAI) = value
        End Set
    End Property
End Class
