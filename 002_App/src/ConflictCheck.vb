Public Class ConflictCheck
    Public Enum ConflictResult
        None = 0
        Ok = 1
        Success = None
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

    ' Slots are quarter hours from midnight (CommonHelpers); grid rows start at slot 27.
    Public Shared Function DayToDate(ByVal slot As Object) As Date
        Return CommonHelpers.SlotToDateTime(CByte(slot))
    End Function
    Public Shared Function GetPeriod(ByVal slot As Object) As Object
        Return CommonHelpers.SlotToDateTime(CByte(slot))
    End Function
    Public Shared Function GetSlot(ByVal time As Object) As Integer
        Return CommonHelpers.TimeToSlot(CDate(time))
    End Function
    Public Shared Function GetSlotTime(ByVal slot As Object) As Date
        Return CommonHelpers.SlotToDateTime(CByte(slot))
    End Function
    Public Shared Function GetTimeSlot(ByVal slot As Object) As Integer
        If TypeOf slot Is Date Then Return CommonHelpers.TimeToSlot(CDate(slot))
        Return CInt(slot)
    End Function
    Public Shared Function IsEmpty(ByVal items As Object) As Boolean
        Return items Is Nothing OrElse items.Count = 0
    End Function
    Public Shared Function SlotToTime(ByVal slot As Object) As Date
        Return CommonHelpers.SlotToDateTime(CByte(slot))
    End Function

    ' The first clash of item with another item of the list: same slot span overlapping and the
    ' same teacher, student or room.
    Public Shared Function Find(ByVal item As ScheduleItem, ByVal items As IEnumerable) As ConflictResult
        If item Is Nothing OrElse items Is Nothing Then Return ConflictResult.None
        For Each other As Object In items
            Dim o As ScheduleItem = TryCast(other, ScheduleItem)
            If o Is Nothing OrElse o Is item Then Continue For
            If o.Id <> 0 AndAlso o.Id = item.Id Then Continue For
            If o.StartSlot >= item.EndSlot OrElse item.StartSlot >= o.EndSlot Then Continue For
            If Same(o.Teacher, item.Teacher) Then Return ConflictResult.TeacherBusy
            If Same(o.Student, item.Student) Then Return ConflictResult.StudentBusy
            If Same(o.Room, item.Room) Then Return ConflictResult.RoomBusy
        Next
        Return ConflictResult.None
    End Function

    Private Shared Function Same(ByVal a As Object, ByVal b As Object) As Boolean
        Return a IsNot Nothing AndAlso b IsNot Nothing AndAlso (a Is b OrElse a.Equals(b))
    End Function
End Class
