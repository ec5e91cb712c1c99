Partial Public Class KeyedItem(Of cCloneableType)
    Implements IEditable(Of cCloneableType)

    Private ReadOnly Property EditIsNew As Boolean Implements IEditable(Of cCloneableType).IsNew
        Get
            Return _isNew
        End Get
    End Property

    Private ReadOnly Property EditIsModified As Boolean Implements IEditable(Of cCloneableType).IsModified
        Get
            Return _isModified
        End Get
    End Property

    Private ReadOnly Property EditIsDeleted As Boolean Implements IEditable(Of cCloneableType).IsDeleted
        Get
            Return _isDeleted
        End Get
    End Property

    Private Sub EditMarkDeleted() Implements IEditable(Of cCloneableType).MarkDeleted
        MarkDeleted()
    End Sub

    Private Sub EditMarkModified() Implements IEditable(Of cCloneableType).MarkModified, IEditable(Of cCloneableType).EndEdit, IEditable(Of cCloneableType).Update
        MarkDirty()
    End Sub

    Private Sub EditAcceptChanges() Implements IEditable(Of cCloneableType).AcceptChanges
        MarkClean()
    End Sub

    Private Function EditClone() As Object Implements IEditable(Of cCloneableType).Clone
        Return Clone()
    End Function
End Class
