' The day sheets (AttendanceStatus) already opened, by date.
Public Class CalendarModel
    Inherits List(Of AttendanceStatus)

    Public Sub AddItem(ByVal status As AttendanceStatus)
        If status IsNot Nothing AndAlso Not Contains(status) Then Add(status)
    End Sub

    Public Function FindByDate(ByVal day As Date) As AttendanceStatus
        Return Find(Function(s) s.ScheduleDate = day.Date)
    End Function

    ' The data layer's sheets of the loaded days, as its reports read them (AttendanceRecords).
    Public Function Sheets() As DocumentCollection
        Dim result As New DocumentCollection
        For Each status As AttendanceStatus In Me
            If status.Sheet IsNot Nothing Then result.AddUnique(status.Sheet)
        Next
        Return result
    End Function

    Public Function GetStatus(ByVal day As Date) As AttendanceStatus
        Return FindByDate(day)
    End Function

    ' Deletes the day's lessons and records through the data layer and forgets the sheet.
    Public Sub DeleteEntries(ByVal status As AttendanceStatus, ByVal connection As String)
        For Each item As ScheduleItem In status.Items
            If TypeOf item Is LessonRecord Then DirectCast(item, LessonRecord).Delete(connection)
        Next
        status.Items.Clear()
        Remove(status)
    End Sub

    Public Sub Save(ByVal status As AttendanceStatus, ByVal connection As String)
        status.Save(connection)
    End Sub

    ' True when the data layer holds no attendance sheet for the day.
    Public Shared Function IsNewDate(ByVal connection As String, ByVal day As Date) As Boolean
        Return AttendanceRecord4.FindByDate(connection, day) Is Nothing
    End Function
End Class
