' Members the billing records are edited through.
Partial Friend Interface IEditable(Of T)
    Function Clone() As Object
    Sub MarkDeleted()
    Sub MarkModified()
    ReadOnly Property IsDeleted As Boolean
    Sub Delete()
    ReadOnly Property IsCommitted As Boolean
    Sub EndEdit()
End Interface
