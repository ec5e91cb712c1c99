' The names the schedule forms use to hand a lesson to move, on this form's own fields.
Partial Friend Class LessonMoveForm
    Friend Property SelectedDate As Date
        Get
            Return LessonDate
        End Get
        Set(ByVal value As Date)
            LessonDate = value
        End Set
    End Property
    Friend Property Item As ScheduleItem
        Get
            Return Lesson
        End Get
        Set(ByVal value As ScheduleItem)
            Lesson = value
        End Set
    End Property
    Friend Property Entry As ScheduleItem
        Get
            Return Lesson
        End Get
        Set(ByVal value As ScheduleItem)
            Lesson = value
        End Set
    End Property
    Friend Property Attendance As AttendanceStatus
        Get
            Return LessonStatus
        End Get
        Set(ByVal value As AttendanceStatus)
            LessonStatus = value
        End Set
    End Property
    Friend Property Context As AttendanceStatus
        Get
            Return LessonStatus
        End Get
        Set(ByVal value As AttendanceStatus)
            LessonStatus = value
        End Set
    End Property
    Friend Property StartDate As Date
        Get
            Return TargetDate
        End Get
        Set(ByVal value As Date)
            TargetDate = value
        End Set
    End Property
    Friend Property Group As Category
        Get
            Return TargetCategory
        End Get
        Set(ByVal value As Category)
            TargetCategory = value
        End Set
    End Property
    Friend Property SessionCategory As Category
        Get
            Return TargetCategory
        End Get
        Set(ByVal value As Category)
            TargetCategory = value
        End Set
    End Property
    Friend Property TimeSlot As Integer
        Get
            Return CommonHelpers.TimeToSlot(TargetStartTime)
        End Get
        Set(ByVal value As Integer)
            TargetStartTime = CommonHelpers.SlotToDateTime(CByte(value))
        End Set
    End Property
    Friend Property Period As Object
        Get
            Return TargetStartTime
        End Get
        Set(ByVal value As Object)
            TargetStartTime = CDate(value)
        End Set
    End Property
End Class
