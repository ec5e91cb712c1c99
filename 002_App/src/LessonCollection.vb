Public Class LessonCollection
    Public Property BackColor As Object
    Private _drawRtf As Object
    Public Property DrawRtf(Optional ByVal a0 As Object = Nothing, Optional ByVal a1 As Object = Nothing) As Object
        Get
            Return _drawRtf
        End Get
        Set(ByVal value As Object)
            _drawRtf = value
        End Set
    End Property
    Public Property ForeColor As Object
    Private _render As Object
    Public Property Render(Optional ByVal a0 As Object = Nothing, Optional ByVal a1 As Object = Nothing) As Object
        Get
            Return _render
        End Get
        Set(ByVal value As Object)
            _render = value
        End Set
    End Property
    Public Property Rtf As Object
End Class
