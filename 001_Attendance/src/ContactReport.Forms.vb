Partial Public Class ContactReport
    ' What a report or e-mail template is about (ContactDetailFlags.ItemDetails in EmailSettings).
    Public Enum ItemDetails
        None
        Template
        Contacts
        Lilacs
        Invoice
        LessonCheckList
        LessonReminder
        RegularSchedule
        ScheduleChange
        SchoolClosed
        StaffSchedule
        WeeklySchedule
    End Enum
End Class
