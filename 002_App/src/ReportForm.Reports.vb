' The pay periods a report takes: those within the chosen first and last period, by their start.
Partial Public Class ReportForm
    Private Function IsSelectedRecord(ByVal period As DataExporter) As Boolean
        Return period IsNot Nothing AndAlso period.StartDate >= StartDate.PeriodStart AndAlso period.StartDate <= EndDate.PeriodEnd
    End Function

    Private Function GetRecordDate(ByVal period As DataExporter) As Date
        Return period.StartDate
    End Function
End Class
