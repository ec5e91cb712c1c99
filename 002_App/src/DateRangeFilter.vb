' A list the session's caches and schedule windows hold.
Friend Class DateRangeFilter
End Class
