' The teachers' monthly pay sheets opened in the session, one per teacher and month.
Partial Friend Class InvoiceBuilder
    Inherits List(Of PageDocument)

    Public Function FindRecord(ByVal teacher As Teacher, ByVal day As Date) As PageDocument
        Return Find(Function(p) teacher.Equals(p.Teacher) AndAlso p.RecordDate.Year = day.Year AndAlso p.RecordDate.Month = day.Month)
    End Function

    ' A month the open day sheets hold lessons of the teacher for.
    Public Shared Function RecordExists(ByVal connection As String, ByVal teacher As Teacher, ByVal day As Date) As Boolean
        Dim sheets As CalendarModel = TryCast(AppContext.AppDatabase.DataCache.Calendar, CalendarModel)
        If sheets Is Nothing Then Return False
        For Each sheet As AttendanceStatus In sheets
            If sheet.ScheduleDate.Year = day.Year AndAlso sheet.ScheduleDate.Month = day.Month AndAlso sheet.Items.Exists(Function(i) teacher.Equals(i.Teacher)) Then Return True
        Next
        Return False
    End Function

    Public Function LoadRecord(ByVal connection As String, ByVal teacher As Teacher, ByVal day As Date) As PageDocument
        Dim sheet As New PageDocument With {.Teacher = teacher, .RecordDate = day}
        sheet.Load(connection)
        Add(sheet)
        Return sheet
    End Function

    Public Sub AddItem(ByVal sheet As PageDocument)
        Add(sheet)
    End Sub
End Class
