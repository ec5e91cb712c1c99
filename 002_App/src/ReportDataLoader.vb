' The one pay period's payroll table (ReportBuilder over that period), its totals kept on the period.
Friend Class ReportDataLoader
    Public Property WorkingParam As DataExporter

    Public Function GetData() As DataTable
        Dim conn As String = AppContext.AppDatabase.Connection
        Dim b As New ReportBuilder With {.Items = New ReportRange From {WorkingParam}, .Company = New ChangeEventArgs(conn), .Columns = New TeacherCollection(conn, -1)}
        Dim t As DataTable = b.BuildTable()
        If t Is Nothing Then Return Nothing
        Dim totals(7) As Decimal
        For Each r As DataRow In t.Rows
            For i As Integer = 0 To 7
                totals(i) += CDec(r(StringTable.GetString(ReportBuilder.Sums(i))))
            Next
        Next
        With WorkingParam
            .Column3Total = totals(0) : .Column4Total = totals(1) : .Column5Total = totals(2) : .Column6Total = totals(3)
            .Column7Total = totals(4) : .Column8Total = totals(5) : .Column9Total = totals(6) : .Column10Total = totals(7)
        End With
        Return t
    End Function
End Class
