' The holiday list of the program (the data layer's EntryCollection).
Public Class DateValidator
    Inherits EntryCollection

    Public Sub New()
    End Sub

    Public Sub New(ByVal connectionString As String)
        MyBase.New(connectionString)
    End Sub

    Public Sub New(ByVal connectionString As String, ByVal lineId As Integer)
        MyBase.New(connectionString, lineId)
    End Sub

    ' Another holiday on the same day, other than exclude.
    Public Function GetByHolidayDate(ByVal day As Date, Optional ByVal exclude As Entry = Nothing) As Entry
        Return FindByDate(day, exclude)
    End Function

    ' Replaces the list with the holidays of the payroll year.
    Public Sub GetByPayrollYear(ByVal connectionString As String, ByVal payrollYear As Object)
        Clear()
        If payrollYear Is Nothing Then Return
        For Each item As Entry In New EntryCollection(connectionString)
            If item.PayrollYearId = payrollYear.Id Then Add(item)
        Next
    End Sub

    Public Sub Initialize(ByVal connectionString As String, ByVal term As Object)
        Load(connectionString, term)
    End Sub

    Public Sub Open(ByVal connectionString As String, ByVal term As Object)
        Load(connectionString, term)
    End Sub

    ' The file's holidays.
    Public Sub Load(ByVal connectionString As String, ByVal term As Object)
        Clear()
        For Each item As Entry In New EntryCollection(connectionString)
            Add(item)
        Next
    End Sub

    ' A day on or before the lock date can no longer be changed.
    Public Shared Function IsHistoric(ByVal lockDate As Date, ByVal day As Date) As Boolean
        Return day.Date <= lockDate.Date
    End Function

    Public Function LoadHolidaysForMonth(ByVal year As Integer, ByVal month As Integer) As EntryCollection
        Return FilterByMonth(year, month)
    End Function

    ' The holidays of the month that fall on the lesson's weekday (Monday 0) within its dates.
    Public Function CountHolidaysForLesson(ByVal lesson As BookCopy, ByVal month As Date) As Integer
        Dim count As Integer
        For Each item As Entry In LoadHolidaysForMonth(month.Year, month.Month)
            Dim day As Date = item.HolidayDate
            If (CInt(day.DayOfWeek) + 6) Mod 7 <> lesson.LessonWeekday Then Continue For
            If lesson.StartDate <> Date.MinValue AndAlso day < lesson.StartDate.Date Then Continue For
            If lesson.EndDate <> Date.MinValue AndAlso day > lesson.EndDate.Date Then Continue For
            count += 1
        Next
        Return count
    End Function
End Class
