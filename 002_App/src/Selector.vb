' The school terms (years) of the file: the data layer's RecordCollection4 rows as Dispatcher terms.
Friend Class Selector
    Inherits List(Of Dispatcher)

    Public Sub New()
    End Sub

    Public Sub New(ByVal connection As String, Optional ByVal limit As Integer = -1)
        For Each entry As ScheduleEntry In New RecordCollection4(connection, limit)
            Add(New Dispatcher With {.Id = entry.PrimaryKey, .Name = entry.Title, .StartDate = entry.StartDate, .EndDate = entry.EndDate, .IsLoaded = True})
        Next
    End Sub

    Public Function FindByDate(ByVal day As Date) As Dispatcher
        Return Find(Function(t) t.ContainsDate(day))
    End Function

    Public Function FindNotWorkingDayByDate(ByVal day As Date) As Dispatcher
        Return FindByDate(day)
    End Function
End Class
