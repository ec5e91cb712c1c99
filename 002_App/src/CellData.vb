' A grid header or day cell: its category and the attendance counted under it.
Public Class CellData
    Public Property Source As Object
    Public Property IsHeader As Boolean
    Public Property AbsentCount As Integer
    Public Property LateCount As Integer
    Public Property PresentCount As Integer
    Public Property FromRow As Integer
    Public Property ToRow As Integer

    Public Sub New()
    End Sub

    Public Sub New(ByVal source As Object, ByVal isHeader As Boolean)
        Me.Source = source
        Me.IsHeader = isHeader
    End Sub
End Class
