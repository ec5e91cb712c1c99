Partial Public Class CachedPage
    Private ReadOnly Property IActivatable_Priority As Byte Implements IActivatable.Priority
        Get
            Return Rank
        End Get
    End Property

    Public ReadOnly Property IsLoaded As Boolean Implements IRecordBase.IsLoaded
        Get
            Return Not _isNew
        End Get
    End Property

    Public Property Period As Integer Implements IRecordBase.Period
        Get
            Return If(mOwner Is Nothing, 0, mOwner.Sequence)
        End Get
        Set(ByVal value As Integer)
            If mOwner IsNot Nothing Then mOwner.Sequence = value
        End Set
    End Property

    Public Property Lane As Integer Implements IRecordBase.Lane
        Get
            Return If(mOwner Is Nothing, 0, mOwner.Depth)
        End Get
        Set(ByVal value As Integer)
            If mOwner IsNot Nothing Then mOwner.Depth = value
        End Set
    End Property

    Public Property StartSlot As Byte Implements IRecordBase.StartSlot
        Get
            Return If(mOwner Is Nothing, CByte(0), mOwner.Slot)
        End Get
        Set(ByVal value As Byte)
            If mOwner IsNot Nothing Then mOwner.Slot = value
        End Set
    End Property

    Public Property EndSlot As Byte Implements IRecordBase.EndSlot
        Get
            Return If(mOwner Is Nothing, CByte(0), mOwner.EndSlot)
        End Get
        Set(ByVal value As Byte)
            If mOwner IsNot Nothing Then mOwner.EndSlot = value
        End Set
    End Property

    Public Property StartTime As DateTime Implements IRecordBase.StartTime
        Get
            Return TextHelper.SlotToTime(StartSlot)
        End Get
        Set(ByVal value As DateTime)
            StartSlot = TextHelper.TimeToSlot(value)
        End Set
    End Property

    Public Property EndTime As DateTime Implements IRecordBase.EndTime
        Get
            Return TextHelper.SlotToTime(EndSlot)
        End Get
        Set(ByVal value As DateTime)
            EndSlot = TextHelper.TimeToSlot(value)
        End Set
    End Property

    Public Property DurationMinutes As Byte Implements IRecordBase.DurationMinutes
        Get
            Return If(mOwner Is Nothing, CByte(0), mOwner.Duration)
        End Get
        Set(ByVal value As Byte)
            If mOwner IsNot Nothing Then mOwner.Duration = value
        End Set
    End Property

    Public Property PlannedStart(Optional ByVal acct As Account = Nothing) As Date Implements IRecordBase.PlannedStart
        Get
            Return StartTime
        End Get
        Set(ByVal value As Date)
            StartTime = value
        End Set
    End Property

    Public Property PlannedEnd(Optional ByVal acct As Account = Nothing) As Date Implements IRecordBase.PlannedEnd
        Get
            Return EndTime
        End Get
        Set(ByVal value As Date)
            EndTime = value
        End Set
    End Property

    Private Property IRankedItem_Item(ByVal oAI As Account) As Date Implements IRankedItem.Item
        Get
            Return StartDate(oAI)
        End Get
        Set(ByVal value As Date)
            StartDate(oAI) = value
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
