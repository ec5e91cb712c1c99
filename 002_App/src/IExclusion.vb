Public Class IExclusion
    Public Property AvaibaleFinishTime As Date
    Public Property AvaibaleStartTime As Date
    Private _availabilityLessonCount As Integer
    Public Property AvailabilityLessonCount(Optional ByVal a0 As Object = Nothing) As Integer
        Get
            Return _availabilityLessonCount
        End Get
        Set(ByVal value As Integer)
            _availabilityLessonCount = value
        End Set
    End Property
    Public Property CategoryId As Integer
    Private _covers As Object
    Public Property Covers(Optional ByVal a0 As Object = Nothing) As Object
        Get
            Return _covers
        End Get
        Set(ByVal value As Object)
            _covers = value
        End Set
    End Property
    Public Property Day As Integer
    Public Property DayOfWeek As Integer
    Public Sub Delete()
    End Sub
    Public Property EndSlot As Integer
    Public Shared Function FindTeacherCode(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object, ByVal a4 As Object) As String
    End Function
    Public Property FinishSlot As Integer
    Public Shared Function GetDefaultTeacherId(ByVal a0 As Object, ByVal a1 As Object, ByVal a2 As Object, ByVal a3 As Object, ByVal a4 As Object) As Integer
    End Function
    Public Function GetLessonCount(ByVal a0 As Object) As Integer
    End Function
    Public Function GetUsageCount(ByVal a0 As Object) As Integer
    End Function
    Public Property Id As Integer
    Public Property IsDeleted As Boolean
    Public Property IsNew As Boolean
    Public Property OwnerId As Integer
    Public Sub Reload(ByVal a0 As Object)
    End Sub
    Public Sub Save(ByVal a0 As Object)
    End Sub
    Public Property SpotDetails As Object
    Public Property StartSlot As Integer
    Public Property StudioId As Integer
    Public Property Teacher As Object
    Public Property dateDayNumber As Integer
    Public Property daynumberInGrid As Object
    Public Property odsItem As Object
    Public Property weekofMonth As Object
End Class
