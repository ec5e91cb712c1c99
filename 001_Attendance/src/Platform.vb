Public MustInherit Class Platform
    Public Enum CallStatusEnum As Byte
        NotCalled = 0
        Attendance = 1
    End Enum
End Class
