' The members of IEditable the billing screens call besides the others.
Partial Public Interface IEditable(Of T)
    Sub Delete()
    Sub DeleteItem()
    ReadOnly Property IsCommitted As Boolean
End Interface
