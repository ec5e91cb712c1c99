Public Class ConflictCheck
    Public Enum ConflictResult
        None = 0
        Ok = 1
        Success = 2
        Warning = 3
        Conflict = 4
        ConflictExists = 5
        Overlap = 6
        Duplicate = 7
        SlotTaken = 8
        Occupied = 9
        TeacherBusy = 10
        StudentBusy = 11
        StudioBusy = 12
        RoomBusy = 13
        ResourceBusy = 14
        LessonBusy = 15
        NotAvailable = 16
        OutsideCalendar = 17
        DateLocked = 18
        Locked = 19
        LimitExceeded = 20
        HasLessons = 21
        HasLessonsAndPayments = 22
        HasPaidPayments = 23
        NotSaved = 24
        Lesson_Not_Saved = 25
        NotCounted = 26
        DatabaseError = 27
        BayNameChange = 28
        LeavesBay = 29
        MonthlyUpgrade = 30
        FlatPricingConflict = 31
        PerLessonPricingConflict = 32
        Creation_Of_GroupPayment_Failed = 33
        Creation_Of_InvoiceItem_Failed = 34
        GroupPayment_Critical_Error = 35
        Could_Not_Create_AutoInvoicedLesson_For_Cherry_Picked_Lesson = 36
    End Enum

    Private Shared _dayToDate As Date
    Public Shared Property DayToDate(Optional ByVal a0 As Object = Nothing) As Date
        Get
            Return _dayToDate
        End Get
        Set(ByVal value As Date)
            _dayToDate = value
        End Set
    End Property
    Public Shared Function GetPeriod(ByVal a0 As Object) As Object
    End Function
    Public Shared Function GetSlot(ByVal a0 As Object) As Integer
    End Function
    Public Shared Function GetSlotTime(ByVal a0 As Object) As Date
    End Function
    Public Shared Function GetTimeSlot(Optional ByVal a0 As Object = Nothing) As Integer
    End Function
    Private Shared _isEmpty As Boolean
    Public Shared Property IsEmpty(Optional ByVal a0 As Object = Nothing) As Boolean
        Get
            Return _isEmpty
        End Get
        Set(ByVal value As Boolean)
            _isEmpty = value
        End Set
    End Property
    Private Shared _slotToTime As Date
    Public Shared Property SlotToTime(Optional ByVal a0 As Object = Nothing) As Date
        Get
            Return _slotToTime
        End Get
        Set(ByVal value As Date)
            _slotToTime = value
        End Set
    End Property
End Class
