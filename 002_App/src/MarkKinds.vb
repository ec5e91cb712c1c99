' Kinds of the marks the weekly schedule counts.
Public Class MarkKinds
    Public Enum Primary
        None = 0
        Lesson = 1
    End Enum

    Public Enum Secondary
        None = 0
        Lesson = 1
        Booking = 2
    End Enum
End Class
