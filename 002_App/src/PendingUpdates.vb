' Lessons queued by a teacher swap, saved together through their records.
Public Class PendingUpdates
    Inherits PendingInserts
End Class
