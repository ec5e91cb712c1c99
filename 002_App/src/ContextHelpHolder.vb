' The teachers' monthly sheets of the session, one per teacher and month.
Friend Class ContextHelpHolder
    Inherits List(Of PageDocument)

    Public Function GetDocument(ByVal connection As String, ByVal teacher As Teacher, ByVal month As Date) As PageDocument
        Dim doc = Find(Function(d) d.Teacher Is teacher AndAlso d.RecordDate = month)
        If doc Is Nothing Then
            doc = New PageDocument With {.Teacher = teacher, .RecordDate = month}
            doc.Initialize(connection)
            Add(doc)
        End If
        Return doc
    End Function
End Class
