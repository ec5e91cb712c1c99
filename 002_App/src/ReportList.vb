' A list the report forms fill, with what they hand over to it.
Public Class ReportList(Of T)
    Inherits List(Of T)

    ' The chart, the selection, the batch, the service and the teachers.
    Public Property Source As Object
    Public Property Selection As Object
    Public Property Service As Object
    Public Property Teachers As Object

    Public Sub Attach(ByVal source As Object)
        Me.Source = source
    End Sub

    Public Sub ApplySelection(ByVal selection As Object)
        Me.Selection = selection
    End Sub

    Public Sub Bind(ByVal source As Object)
        Me.Source = source
    End Sub

    Public Sub SetService(ByVal service As Object)
        Me.Service = service
    End Sub

    Public Sub SetTeachers(ByVal teachers As Object)
        Me.Teachers = teachers
    End Sub

    ' The lessons that start within the dates (a lesson without a date counts everywhere).
    Public Function Load(ByVal fromDate As Date, ByVal toDate As Date) As List(Of T)
        Return FindAll(Function(x) InRange(TryCast(x, LessonRecord), fromDate, toDate))
    End Function

    Public Function GetPeriod(ByVal year As Integer, ByVal month As Integer) As List(Of T)
        Dim first As New Date(year, month, 1)
        Return Load(first, first.AddMonths(1).AddDays(-1))
    End Function

    Private Shared Function InRange(ByVal lesson As LessonRecord, ByVal fromDate As Date, ByVal toDate As Date) As Boolean
        If lesson Is Nothing OrElse lesson.StartDate = Date.MinValue Then Return True
        Return lesson.StartDate.Date >= fromDate.Date AndAlso lesson.StartDate.Date <= toDate.Date
    End Function
End Class
