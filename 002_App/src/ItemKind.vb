' How a lesson or group is charged and counted.
Public Enum ItemKind
    PerLesson = 0
    Flat = 1
    Monthly = 2
    PerMonth = 3
    Term = 4
    Attendance = 5
    Group = 6
    Block = 7
    Absence = 8
    Fall = 9
    Spring = 10
    Summer = 11
    Exam = 12
    Lesson = 13
End Enum
