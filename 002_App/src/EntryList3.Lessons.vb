' The schedule entries (lessons, rosters, cells) the weekly and daily schedules hold.
Partial Friend Class EntryList3
    Inherits List(Of Object)

    Public Sub AddItem(ByVal entry As Object)
        Add(entry)
    End Sub

    Public Sub AddEntries(ByVal entries As IEnumerable(Of Object))
        If entries IsNot Nothing Then AddRange(entries)
    End Sub
End Class
