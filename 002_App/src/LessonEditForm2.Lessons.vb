' The names the schedule forms use to hand a lesson to this dialog, on the dialog's own fields.
Partial Public Class LessonEditForm2
    Public Property Schedule As AttendanceStatus
        Get
            Return Context
        End Get
        Set(ByVal value As AttendanceStatus)
            Context = value
        End Set
    End Property
    Public Property Attendance As AttendanceStatus
        Get
            Return Context
        End Get
        Set(ByVal value As AttendanceStatus)
            Context = value
        End Set
    End Property
    Public Property Category As Object
        Get
            Return CurrentStudio
        End Get
        Set(ByVal value As Object)
            CurrentStudio = value
        End Set
    End Property
    Public Property clsprsn As Object
        Get
            Return CurrentRecord
        End Get
        Set(ByVal value As Object)
            CurrentRecord = value
        End Set
    End Property
    Public Property Record As Object
        Get
            Return MainLesson
        End Get
        Set(ByVal value As Object)
            MainLesson = value
        End Set
    End Property
    Public Property Lesson As Object
        Get
            Return MainLesson
        End Get
        Set(ByVal value As Object)
            MainLesson = value
        End Set
    End Property
    Public Property CurrentItem As Object
        Get
            Return MainLesson
        End Get
        Set(ByVal value As Object)
            MainLesson = value
        End Set
    End Property
    Public Property clsgrp As Object
        Get
            Return MainLesson
        End Get
        Set(ByVal value As Object)
            MainLesson = value
        End Set
    End Property
    Public Property Item As Object
        Get
            Return MainLesson
        End Get
        Set(ByVal value As Object)
            MainLesson = value
        End Set
    End Property
    Public Property Entry As Object
        Get
            Return MainLesson
        End Get
        Set(ByVal value As Object)
            MainLesson = value
        End Set
    End Property
    Public Property IsNew As Boolean
        Get
            Return IsNewLesson
        End Get
        Set(ByVal value As Boolean)
            IsNewLesson = value
        End Set
    End Property
    Public Property SelectedDate As Date
        Get
            Return NewStartDateTime
        End Get
        Set(ByVal value As Date)
            NewStartDateTime = value
        End Set
    End Property
    Public Property Dt As Date
        Get
            Return NewStartDateTime
        End Get
        Set(ByVal value As Date)
            NewStartDateTime = value
        End Set
    End Property
    Public Property IsLocked As Boolean
        Get
            Return IsTimeLocked
        End Get
        Set(ByVal value As Boolean)
            IsTimeLocked = value
        End Set
    End Property
    Public Property Locked As Boolean
        Get
            Return IsTimeLocked
        End Get
        Set(ByVal value As Boolean)
            IsTimeLocked = value
        End Set
    End Property
    Public Shadows Property Container As ContainerItem
        Get
            Return MainLesson
        End Get
        Set(ByVal value As ContainerItem)
            MainLesson = value
        End Set
    End Property
    Public Property Group As Object
        Get
            Return CurrentStudio
        End Get
        Set(ByVal value As Object)
            CurrentStudio = value
        End Set
    End Property
    Public Property Period As Object
    Public Property TimeSlot As Integer
        Get
            Return CommonHelpers.TimeToSlot(StartTime)
        End Get
        Set(ByVal value As Integer)
            StartTime = CommonHelpers.SlotToDateTime(CByte(value))
        End Set
    End Property
    Public Property Row As Date
    Public Property Col As Object
    Public Property Tracker As Object
    Public Property Heading As String
    Public Property IsEditable As Boolean
    Public Property IsEditMode As Boolean
    Public Property DoPayOff As Boolean
    Public Property blnTrnsfr As Boolean
End Class
