' The lessons of one grid row group.
Public Class RowGroup
    Inherits List(Of Object)

    Public Sub New()
    End Sub

    ' A student's lessons in the day sheets already opened.
    Public Sub New(ByVal connection As String, ByVal codeId As Object, ByVal studentId As Integer)
        Dim sheets As CalendarModel = Nothing
        If AppContext.AppDatabase IsNot Nothing Then sheets = TryCast(AppContext.AppDatabase.DataCache.Calendar, CalendarModel)
        If sheets Is Nothing Then Return
        For Each sheet As AttendanceStatus In sheets
            For Each item As ScheduleItem In sheet.Items
                If item.StudentID = studentId Then Add(item)
            Next
        Next
    End Sub

    Public Sub AddItem(ByVal item As Object)
        Add(item)
    End Sub

    Public Function GetItems() As List(Of Object)
        Return Me
    End Function

    Public Function GetTotal() As Decimal
        Dim total As Decimal
        For Each item As Object In Me
            If TypeOf item Is LessonRecord Then total += DirectCast(item, LessonRecord).Price(Nothing)
        Next
        Return total
    End Function

    ' Orders the lessons by date; the lookup is the instruments list the rows name.
    Public Sub Fill(ByVal lookup As Object)
        Sort(Function(a, b) Date.Compare(DateOf(a), DateOf(b)))
    End Sub

    Private Shared Function DateOf(ByVal item As Object) As Date
        If TypeOf item Is LessonRecord Then Return DirectCast(item, LessonRecord).StartDate
        Return Date.MinValue
    End Function
End Class
