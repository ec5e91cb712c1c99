' The teachers' pay over the chosen pay periods, one row per teacher (as SummaryTableBuilder.BuildTable; amounts as PayPeriod.CalculateTotals).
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
        Dim allIncluded As Boolean = True
        For Each p As DataExporter In Items
            Dim statement As RecordCollection2 = p.Statement
            If statement Is Nothing Then statement = New RecordCollection2(Company.Connection, p.PrimaryKey)
            Dim counted As New List(Of Integer)
            For Each r As CallSchedule In statement
                Dim teacher As Teacher = Columns.FindById(r.TypeID)
                If teacher Is Nothing OrElse counted.Contains(r.TypeID) Then Continue For
                counted.Add(r.TypeID)
                Dim row As DataRow = Nothing
                If Not rows.TryGetValue(teacher.PrimaryKey, row) Then
                    row = t.NewRow()
                    row(StringTable.GetString(14342)) = teacher.FullName
                    row("lot_group") = teacher.FullName
                    row(StringTable.GetString(14668)) = teacher.Reference
                    row(StringTable.GetString(14679)) = teacher.FullName
                    rows.Add(teacher.PrimaryKey, row)
                    t.Rows.Add(row)
                End If
                Dim values As Object() = {r.Active, r.Earned, r.Inactive, r.Tax, r.Active + r.Inactive, r.Deduction, r.Benefit, r.PeriodAmount}
                For i As Integer = 0 To Sums.Length - 1
                    row(StringTable.GetString(Sums(i))) = CDec(row(StringTable.GetString(Sums(i)))) + CDec(values(i))
                Next
                If Not r.Included Then
                    row(StringTable.GetString(14937)) = StringTable.GetString(14556)
                    allIncluded = False
                End If
            Next
        Next
        Items.IsSummary = allIncluded
        Return t
    End Function
End Class
