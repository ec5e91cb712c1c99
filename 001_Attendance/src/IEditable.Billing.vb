' The members of IEditable the billing screens call besides the others.
Partial Public Interface IEditable(Of In T)
    Sub Delete()
    ReadOnly Property IsCommitted As Boolean
End Interface
