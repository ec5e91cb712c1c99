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
End Class
