' A term's rows in the database go through the data layer's ScheduleEntry (same record, other name).
Partial Friend Class Dispatcher
    Inherits EditableItem(Of Dispatcher)
    Public Property DateEmpty As Boolean

    Public ReadOnly Property Title As String
        Get
            Return Name
        End Get
    End Property

    Public ReadOnly Property LegacyYear As String
        Get
            Return Name
        End Get
    End Property

    Public ReadOnly Property IsCurrent As Boolean
        Get
            Return Date.Today >= StartDate AndAlso Date.Today <= EndDate
        End Get
    End Property

    Private Function Stored(ByVal connection As String) As ScheduleEntry
        If Id > 0 Then Return New ScheduleEntry(connection, Id)
        Return New ScheduleEntry()
    End Function

    Public Function CountAppointments(ByVal connection As String, ByVal filter As Boolean, ByVal value As Boolean) As Integer
        If Id <= 0 Then Return 0
        Return Stored(connection).CountEntries(connection, filter, value)
    End Function

    Public Function CountBlocks(ByVal connection As String, ByVal filter As Boolean, ByVal value As Boolean) As Integer
        If Id <= 0 Then Return 0
        Return Stored(connection).CountEntriesOrdered(connection, filter, value)
    End Function

    Public Function GetFirstScheduledDate(ByVal connection As String) As Date?
        If Id <= 0 Then Return Nothing
        Return Stored(connection).GetEarliestDate(connection)
    End Function

    Public Function GetLastScheduledDate(ByVal connection As String) As Date?
        If Id <= 0 Then Return Nothing
        Return Stored(connection).GetLatestDate(connection)
    End Function

    Public Sub MarkDeleted()
        _isDeleted = True
    End Sub

    ' Inserts, changes or deletes the term's row.
    Public Sub Update(ByVal connection As String)
        Dim entry As ScheduleEntry = Stored(connection)
        entry.Title = Name
        entry.StartDate = StartDate
        entry.EndDate = EndDate
        If _isDeleted Then entry.MarkDeleted()
        entry.Save(connection)
        Id = entry.PrimaryKey
    End Sub

    Protected Overrides Sub SaveEdit()
        Update(AppContext.AppDatabase.Connection)
    End Sub

    Public Shared Function CopyAppointmentsFromTo(ByVal connection As String, ByVal source As Dispatcher, ByVal target As Dispatcher) As Integer
        Return ScheduleEntry.SyncEntries(connection, New ScheduleEntry(connection, source.Id), New ScheduleEntry(connection, target.Id))
    End Function

    Public Shared Function DeleteAllTermAppointments(ByVal connection As String, ByVal termId As Integer) As Integer
        Return ScheduleEntry.DeleteEntry(connection, termId)
    End Function

    Public Property Location As String = ""
    Public Property ModifiedBy As String = ""
    Public Property AttendanceCode As Integer

    Public Function ContainsDate(ByVal day As Date) As Boolean
        Return day.Date >= StartDate.Date AndAlso day.Date <= EndDate.Date
    End Function

    ' Closed: outside the term, or a holiday of the open file.
    Public Function IsClosed(ByVal day As Date) As Boolean
        If Not ContainsDate(day) Then Return True
        Dim holidays As EntryCollection = Nothing
        If AppContext.AppDatabase IsNot Nothing Then holidays = TryCast(AppContext.AppDatabase.DataCache.Holidays, EntryCollection)
        Return holidays IsNot Nothing AndAlso holidays.FindByDate(day.Date) IsNot Nothing
    End Function

    Public Function cbf152754fad383c6c6cb0ef523a79d1f(ByVal day As Date) As Boolean
        Return IsClosed(day)
    End Function

    Public Function IsSchoolDay(ByVal day As Date) As Boolean
        Return day.DayOfWeek <> DayOfWeek.Saturday AndAlso day.DayOfWeek <> DayOfWeek.Sunday AndAlso Not IsClosed(day)
    End Function

    Public Function NextSchoolDay(ByVal day As Date) As Date
        Dim d As Date = day.Date.AddDays(1)
        Do While d <= EndDate.Date
            If IsSchoolDay(d) Then Return d
            d = d.AddDays(1)
        Loop
        Return day
    End Function

    ' The day itself inside the term, else the nearer end of the term.
    Public Function GetSessionDate(ByVal day As Date) As Date
        If day.Date < StartDate.Date Then Return StartDate.Date
        If day.Date > EndDate.Date Then Return EndDate.Date
        Return day.Date
    End Function

    Public Function GetStartDate(ByVal day As Date) As Date
        Return GetSessionDate(day)
    End Function

    Public Shared Function LoadForDate(ByVal connection As String, ByVal day As Date) As Dispatcher
        Return New Selector(connection).Find(Function(t) t.ContainsDate(day))
    End Function
End Class
