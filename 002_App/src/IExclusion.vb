Public Class IExclusion
    Public Property AvaibaleFinishTime As Date
    Public Property AvaibaleStartTime As Date
    Public Function AvailabilityLessonCount(ByVal key As Object) As Integer
        Return GetLessonCount(Nothing)
    End Function
    Public Property CategoryId As Integer
    ' True when the lesson falls on this block's day and slots, with the same teacher.
    Public Function Covers(ByVal lesson As Object) As Boolean
        Dim item As ScheduleItem = TryCast(lesson, ScheduleItem)
        If item Is Nothing Then Return False
        If Teacher IsNot Nothing AndAlso item.Teacher IsNot Nothing AndAlso Not Teacher.Equals(item.Teacher) Then Return False
        Return item.StartSlot < FinishSlot AndAlso item.EndSlot > StartSlot
    End Function
    Public Property Day As Integer
    Public Property DayOfWeek As Integer
    Public Sub Delete()
        IsDeleted = True
    End Sub
    Public Property EndSlot As Integer
    Public Shared Function FindTeacherCode(ByVal connection As Object, ByVal time As Date, ByVal codeId As Object, ByVal studioId As Integer, ByVal slot As Integer) As Integer
        Return GetDefaultTeacherId(connection, time, codeId, studioId, slot)
    End Function
    Public Property FinishSlot As Integer
    ' The teacher whose block covers the studio, weekday and slot of the time, else 0.
    Public Shared Function GetDefaultTeacherId(ByVal connection As Object, ByVal time As Date, ByVal codeId As Object, ByVal studioId As Integer, ByVal slot As Integer) As Integer
        Dim block As IExclusion = FindBlock(time, studioId, slot)
        If block Is Nothing OrElse block.Teacher Is Nothing Then Return 0
        Return block.Teacher.Id
    End Function
    ' The lessons of the opened day sheets this block covers.
    Public Function GetLessonCount(ByVal connection As Object) As Integer
        Dim count As Integer
        Dim sheets As CalendarModel = Nothing
        If AppContext.AppDatabase IsNot Nothing Then sheets = TryCast(AppContext.AppDatabase.DataCache.Calendar, CalendarModel)
        If sheets Is Nothing Then Return 0
        For Each sheet As AttendanceStatus In sheets
            If CInt(sheet.ScheduleDate.DayOfWeek) <> DayOfWeek Then Continue For
            For Each item As ScheduleItem In sheet.Items
                If Covers(item) Then count += 1
            Next
        Next
        Return count
    End Function
    Public Function GetUsageCount(ByVal connection As Object) As Integer
        Return GetLessonCount(connection)
    End Function
    Public Property Id As Integer
    Public Property IsDeleted As Boolean
    Public Property IsNew As Boolean
    Public Property OwnerId As Integer
    Public Sub Reload(ByVal connection As Object)
        IsDeleted = False
    End Sub
    ' Blocks live in the file's cache of exclusions.
    Public Sub Save(ByVal connection As Object)
        Dim list As IList = CachedBlocks()
        If list Is Nothing Then Return
        If IsDeleted Then
            list.Remove(Me)
        ElseIf Not list.Contains(Me) Then
            list.Add(Me)
        End If
        IsNew = False
    End Sub
    Public Property SpotDetails As Object
    Public Property StartSlot As Integer
    Public Property StudioId As Integer
    Public Property Teacher As Object
    Public Property dateDayNumber As Integer
    Public Property daynumberInGrid As Object
    Public Property odsItem As Object
    Public Property weekofMonth As Object

    Private Shared Function CachedBlocks() As IList
        If AppContext.AppDatabase Is Nothing Then Return Nothing
        Return TryCast(AppContext.AppDatabase.DataCache.Exclusions, IList)
    End Function

    Private Shared Function FindBlock(ByVal time As Date, ByVal studioId As Integer, ByVal slot As Integer) As IExclusion
        Dim list As IList = CachedBlocks()
        If list Is Nothing Then Return Nothing
        For Each block As Object In list
            Dim b As IExclusion = TryCast(block, IExclusion)
            If b IsNot Nothing AndAlso b.StudioId = studioId AndAlso b.DayOfWeek = CInt(time.DayOfWeek) AndAlso slot >= b.StartSlot AndAlso slot < b.FinishSlot Then Return b
        Next
        Return Nothing
    End Function
End Class
