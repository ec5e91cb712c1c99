' Option flags a schedule lesson carries.
Public Class ScheduleTypes
    <Flags()> Public Enum ItemOption
        None = 0
        Locked = 1
    End Enum
End Class
