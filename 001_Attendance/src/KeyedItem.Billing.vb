Partial Public Class KeyedItem(Of cCloneableType)
    Private Sub EditDelete() Implements IEditable(Of cCloneableType).Delete
        MarkDeleted()
    End Sub

    Private ReadOnly Property EditIsCommitted As Boolean Implements IEditable(Of cCloneableType).IsCommitted
        Get
            Return Not _isNew AndAlso Not _isModified
        End Get
    End Property
End Class
