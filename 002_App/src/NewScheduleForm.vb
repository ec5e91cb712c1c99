Partial Public Class NewScheduleForm
    ''' <summary>
    ''' Any code in the same assembly can read or replace this field, not just this form.
    ''' </summary>
    Friend ScheduleModel As AttendanceMark
End Class
