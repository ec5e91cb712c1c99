' The edit state of a record: new, changed, deleted, and the end of an edit.
Public Interface IEditable(Of In T)
    ReadOnly Property IsNew As Boolean
    ReadOnly Property IsModified As Boolean
    ReadOnly Property IsDeleted As Boolean
    Sub MarkDeleted()
    Sub MarkModified()
    Sub AcceptChanges()
    Sub EndEdit()
    Sub Update()
    Function Clone() As Object
End Interface
