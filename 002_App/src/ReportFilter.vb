Friend Class ReportFilter
End Class
