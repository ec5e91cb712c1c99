Imports App
Imports Attendance

' The payroll report window's job: the teachers' pay over the chosen pay periods.
Public Class ReportsTests
    ' A pay period's table: one row per teacher on the period's statement, with the teacher's pay.
    <Fact>
    Public Sub PayrollTableHasTheTeachersPayForThePeriod()
        Dim cs = DataLayerTests.NewDatabase()
        Dim ann As New Teacher With {.FirstName = "Ann", .LastName = "Lee", .Reference = "T1"}
        ann.Save(cs)
        Dim line As New CallSchedule With {.TypeID = ann.PrimaryKey, .Earned = 120D, .Tax = 20D, .Active = 3, .Included = False}
        line.Calculate()
        Dim period As New DataExporter With {.StartDate = #3/1/2027#, .EndDate = #3/31/2027#, .Statement = New RecordCollection2()}
        period.Statement.Add(line)
        Dim periods As New ReportRange From {period}
        Dim builder As New ReportBuilder With {.Items = periods, .Company = New ChangeEventArgs(cs), .Columns = New TeacherCollection(cs, -1)}

        Dim row As DataRow = Assert.Single(builder.BuildTable().Rows.Cast(Of DataRow))
        Assert.Equal("Ann Lee", row(StringTable.GetString(14679)))
        Assert.Equal(3, row(StringTable.GetString(14690)))
        Assert.Equal(120D, row(StringTable.GetString(14727)))
        Assert.Equal(100D, row(StringTable.GetString(14912)))
        Assert.False(periods.IsSummary)
    End Sub
End Class
