Friend Class DateRangeFilter
End Class
