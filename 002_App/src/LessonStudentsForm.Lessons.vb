' The lesson the students list is opened on (its CurrentLine).
Partial Public Class LessonStudentsForm
    Friend Property SelectedItem As ScheduleItem
        Get
            Return CurrentLine
        End Get
        Set(ByVal value As ScheduleItem)
            CurrentLine = value
        End Set
    End Property
    Friend Property GroupClass As ScheduleItem
        Get
            Return CurrentLine
        End Get
        Set(ByVal value As ScheduleItem)
            CurrentLine = value
        End Set
    End Property
    Friend Property CurrentLesson As ScheduleItem
        Get
            Return CurrentLine
        End Get
        Set(ByVal value As ScheduleItem)
            CurrentLine = value
        End Set
    End Property
End Class
