' The term's group classes (with the records the windows add to them).
Public Class DetailRecordSet
    Inherits ReportList(Of Object)

    ' The term's group classes as the data layer keeps them (its class nodes of the term), each
    ' joined to its teacher in the lists handed on (students, teachers, studios, instruments).
    Public Sub Prepare(ByVal connection As String, ByVal term As Object, ParamArray ByVal sources() As Object)
        Clear()
        If term Is Nothing Then Return
        For Each node As HierarchyNode In New PeriodCollection(connection, If(TypeOf term Is Integer, term, term.Id))
            Add(BookCopy.FromClass(node, sources))
        Next
    End Sub

    Public Sub Fill(ByVal connection As String, ByVal term As Object, ParamArray ByVal sources() As Object)
        Prepare(connection, term, sources)
    End Sub

    Public Sub Populate(ByVal connection As String, ByVal term As Object, ParamArray ByVal sources() As Object)
        Prepare(connection, term, sources)
    End Sub

    ' The records of the term (records with no dates count for every term).
    Public Function GetEntries(ByVal term As Object) As List(Of Object)
        Dim d As Dispatcher = TryCast(term, Dispatcher)
        If d Is Nothing Then Return New List(Of Object)(Me)
        Return FindAll(Function(x) Not TypeOf x Is LessonRecord OrElse DirectCast(x, LessonRecord).StartDate <= d.EndDate)
    End Function

    Public Function CellValueCollection(ByVal codes As Object) As List(Of Object)
        Return GetEntries(codes)
    End Function

    Public Function SelectFor(ByVal codes As Object) As DetailRecordSet
        Dim result As New DetailRecordSet()
        result.AddRange(GetEntries(codes))
        Return result
    End Function

    Public Sub AddItem(ByVal item As Object)
        Add(item)
    End Sub

    Public Sub SortByTimeLessonStarts()
        Sort(Function(a, b) Date.Compare(a.StartTime, b.StartTime))
    End Sub
End Class
