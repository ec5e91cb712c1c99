' Rules of the calendar that prepaid billing counts lessons by.
Public Class CalendarTests
    <Fact>
    Public Sub CountsTheLessonWeekdaysOfAMonth()
        ' March 2027 starts on a Monday and has 31 days: five Mondays, four Sundays (index 6).
        Assert.Equal(5, App.CalendarUtils.CountWeekdayInMonth(#3/17/2027#, 0))
        Assert.Equal(4, App.CalendarUtils.CountWeekdayInMonth(#3/17/2027#, 6))
    End Sub
End Class
