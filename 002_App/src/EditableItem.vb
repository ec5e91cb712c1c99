' IEditable(Of T) for the App's records: new, changed and deleted flags; Update saves through SaveEdit.
Public Class EditableItem(Of T)
    Implements IEditable(Of T)
    Protected _isNew, _isDirty, _isDeleted As Boolean

    Protected Overridable Sub SaveEdit()
    End Sub

    Private ReadOnly Property EditIsNew As Boolean Implements IEditable(Of T).IsNew
        Get
            Return _isNew
        End Get
    End Property

    Private ReadOnly Property EditIsModified As Boolean Implements IEditable(Of T).IsModified
        Get
            Return _isDirty
        End Get
    End Property

    Private ReadOnly Property EditIsDeleted As Boolean Implements IEditable(Of T).IsDeleted
        Get
            Return _isDeleted
        End Get
    End Property

    Private ReadOnly Property EditIsCommitted As Boolean Implements IEditable(Of T).IsCommitted
        Get
            Return Not _isNew AndAlso Not _isDirty
        End Get
    End Property

    Private Sub EditMarkDeleted() Implements IEditable(Of T).MarkDeleted, IEditable(Of T).Delete
        _isDeleted = True
    End Sub

    Private Sub EditMarkModified() Implements IEditable(Of T).MarkModified, IEditable(Of T).EndEdit
        _isDirty = True
    End Sub

    Private Sub EditAcceptChanges() Implements IEditable(Of T).AcceptChanges
        _isNew = False
        _isDirty = False
    End Sub

    Private Sub EditUpdate() Implements IEditable(Of T).Update
        SaveEdit()
        EditAcceptChanges()
    End Sub

    Private Function EditClone() As Object Implements IEditable(Of T).Clone
        Return MemberwiseClone()
    End Function
End Class
