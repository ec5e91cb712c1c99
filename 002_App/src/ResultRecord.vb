Public Class ResultRecord
    Inherits AttendanceCell

    Public Property cStudent As Object
    Public Property cSupervisor As Object
    Public Property cBookingDate As Date
    Public Property cLastAttendedDate As Date
    Public Property cFirstLessonDate(Optional ByVal a0 As Object = Nothing) As Date
        Get
            Return StartDate
        End Get
        Set(ByVal value As Date)
            StartDate = value
        End Set
    End Property
    Public Property cLastLessonDate(Optional ByVal a0 As Object = Nothing) As Date
        Get
            Return EndDate
        End Get
        Set(ByVal value As Date)
            EndDate = value
        End Set
    End Property
    Public Property cRate(Optional ByVal a0 As Object = Nothing) As Decimal
        Get
            Return Price(a0)
        End Get
        Set(ByVal value As Decimal)
            Price(a0) = value
        End Set
    End Property

    ' The month's lessons of the lesson's weekday, less the holidays that fall on it.
    Public Shared Function CountLessonsForMonth(ByVal lesson As BookCopy, ByVal bill As Object, ByVal month As Date, ByVal holidays As DateValidator) As Integer
        Dim count As Integer = CalendarUtils.CountWeekdayInMonth(month, lesson.LessonWeekday)
        If holidays IsNot Nothing Then count -= holidays.CountHolidaysForLesson(lesson, month)
        Return count
    End Function
End Class
