' The teachers' pay over the chosen pay periods, one row per teacher (as SummaryTableBuilder.BuildTable).
Partial Friend Class ReportBuilder
    Public Property Items As ReportRange
    Public Property UserId As String
    Public Property Department As CategoryList
    Public Property Category As AttendanceService
    Public Property Columns As TeacherCollection
    Public Property Company As ChangeEventArgs
    Public Property Grouping As CalendarModel

    Friend Shared ReadOnly Sums As Integer() = {14690, 14727, 14766, 14799, 11375, 14834, 14865, 14912}

    Public Function BuildTable() As DataTable
        If Items Is Nothing OrElse Items.Count <= 0 OrElse Company Is Nothing OrElse Columns Is Nothing Then Return Nothing
        Dim t As New DataTable("Payroll")
        t.Columns.Add(StringTable.GetString(14531), GetType(Integer))
        t.Columns.Add(StringTable.GetString(14342), GetType(String))
        t.Columns.Add("lot_group", GetType(String))
        t.Columns.Add(StringTable.GetString(14668), GetType(String))
        t.Columns.Add(StringTable.GetString(14679), GetType(String))
        For i As Integer = 0 To Sums.Length - 1
            t.Columns.Add(StringTable.GetString(Sums(i)), If(i Mod 2 = 0 AndAlso i < 6, GetType(Integer), GetType(Decimal))).DefaultValue = 0
        Next
        t.Columns.Add(StringTable.GetString(14937), GetType(String))
        Dim rows As New Dictionary(Of Integer, DataRow)
        Dim allCommented As Boolean = True
        For Each p As DataExporter In Items
            Dim statement As RecordCollection2
            Try
                statement = New RecordCollection2(Company.Connection, p.Id22)
            Catch ex As Exception
                Return Nothing
            End Try
            For Each r As CallSchedule In statement
                Dim teacher As Teacher = Columns.FindById(r.TypeID)
                If teacher Is Nothing Then Continue For
                Dim row As DataRow = Nothing
                If Not rows.TryGetValue(teacher.Id22, row) Then
                    row = t.NewRow()
                    row(StringTable.GetString(14342)) = teacher.FullName
                    row("lot_group") = teacher.FullName
                    row(StringTable.GetString(14668)) = teacher.Reference
                    row(StringTable.GetString(14679)) = teacher.FullName
                    rows.Add(teacher.Id22, row)
                    t.Rows.Add(row)
                End If
                Dim values As Object() = {r.OriginalCount, r.OriginalTotal, r.NewCount, r.NewTotal, r.ModifiedCount, r.ModifiedTotal, r.Offered, r.OfferedTotal}
                For i As Integer = 0 To Sums.Length - 1
                    row(StringTable.GetString(Sums(i))) = CDec(row(StringTable.GetString(Sums(i)))) + CDec(values(i))
                Next
                If Not r.HasComment Then
                    row(StringTable.GetString(14937)) = StringTable.GetString(14556)
                    allCommented = False
                End If
            Next
        Next
        Items.IsSummary = allCommented
        Return t
    End Function
End Class
