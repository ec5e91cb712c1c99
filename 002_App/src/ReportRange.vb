Friend Class ReportRange
End Class
