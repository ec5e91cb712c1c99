' The weekly lessons (slots) of the term, by weekday.
Public Class DetailBinder
    Inherits ReportList(Of ResultRecord)

    ' The term's (a Dispatcher's or an id's) private lessons as the data layer keeps them (its bookings of the term), each
    ' joined to its student, teacher, studio and instrument in the lists handed on in that order.
    Public Sub Setup(ByVal connection As String, ByVal term As Object, ParamArray ByVal sources() As Object)
        Clear()
        If term Is Nothing Then Return
        For Each booking As Attachment In New ReservationList(connection, If(TypeOf term Is Integer, term, term.Id))
            Add(BookCopy.FromBooking(booking, sources))
        Next
    End Sub

    ' Each student of the student lists handed in (the student database's, the schedule print's) gets its lessons.
    Public Sub Fill(ByVal connection As String, ByVal term As Object, ParamArray ByVal sources() As Object)
        Setup(connection, term, sources)
        For Each s As Student In sources.OfType(Of AttendanceService)().SelectMany(Function(l) l)
            s.LoadAssignments(connection, term, Nothing, Nothing, Nothing)
        Next
    End Sub

    ' The lessons of the term.
    Public Function GetEntries(ByVal term As Object) As List(Of ResultRecord)
        Dim d As Dispatcher = TryCast(term, Dispatcher)
        Return FindAll(Function(l) d Is Nothing OrElse (l.EndDate = Date.MinValue OrElse l.EndDate >= d.StartDate) AndAlso l.StartDate <= d.EndDate)
    End Function

    Public Function CellValueCollection(ByVal codes As Object) As List(Of ResultRecord)
        Return GetEntries(codes)
    End Function

    ' The lessons of a weekday in start-time order.
    Public Function ForDay(ByVal dayIndex As Integer) As DetailBinder
        Dim result As New DetailBinder()
        result.AddRange(FindAll(Function(l) l.DayIndex = dayIndex))
        result.Sort(Function(a, b) Date.Compare(a.StartTime, b.StartTime))
        Return result
    End Function

    ' Gives the availability block of lessonId in the file, and the lessons of its studio, day and slot span in the day
    ' sheets already opened, to another teacher.
    Public Shared Function ChangeTeacher(ByVal connection As String, ByVal teacherId As Integer, ByVal lessonId As Integer, ByVal day As Integer, ByVal studioId As Integer, ByVal startSlot As Integer, ByVal finishSlot As Integer) As Integer
        Dim count As Integer
        IExclusion.SetTeacher(connection, lessonId, teacherId)
        Dim sheets As CalendarModel = TryCast(AppContext.AppDatabase.DataCache.Calendar, CalendarModel)
        If sheets Is Nothing Then Return 0
        For Each sheet As AttendanceStatus In sheets
            For Each item As ScheduleItem In sheet.Items
                If item.StudioID = studioId AndAlso item.StartSlot >= startSlot AndAlso item.EndSlot <= finishSlot AndAlso item.TeacherID <> teacherId Then
                    item.TeacherID = teacherId
                    count += 1
                End If
            Next
        Next
        Return count
    End Function
End Class
