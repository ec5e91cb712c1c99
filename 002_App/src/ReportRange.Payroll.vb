Partial Friend Class ReportRange
    ' Set by ReportBuilder.BuildTable: every teacher line of the built periods is included.
    Public Property IsSummary As Boolean
End Class
