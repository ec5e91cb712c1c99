Public Class ScheduleRecord

End Class
