' One setting value and the value last saved.
Friend Class ValueHolder(Of T)
    Implements IEditable(Of ValueHolder(Of T))

    Public Value As T
    Private _saved As T
    Private _isNew As Boolean = True
    Private _isDeleted As Boolean

    Public ReadOnly Property IsNew As Boolean Implements IEditable(Of ValueHolder(Of T)).IsNew
        Get
            Return _isNew
        End Get
    End Property

    Public ReadOnly Property IsModified As Boolean Implements IEditable(Of ValueHolder(Of T)).IsModified
        Get
            Return _isNew OrElse Not Equals(Value, _saved)
        End Get
    End Property

    Public ReadOnly Property IsCommitted As Boolean Implements IEditable(Of ValueHolder(Of T)).IsCommitted
        Get
            Return Not IsModified
        End Get
    End Property

    Public ReadOnly Property IsDeleted As Boolean Implements IEditable(Of ValueHolder(Of T)).IsDeleted
        Get
            Return _isDeleted
        End Get
    End Property

    Public Sub MarkDeleted() Implements IEditable(Of ValueHolder(Of T)).MarkDeleted, IEditable(Of ValueHolder(Of T)).Delete
        _isDeleted = True
    End Sub

    Public Sub MarkModified() Implements IEditable(Of ValueHolder(Of T)).MarkModified
        _isNew = True
    End Sub

    Public Sub AcceptChanges() Implements IEditable(Of ValueHolder(Of T)).AcceptChanges, IEditable(Of ValueHolder(Of T)).EndEdit, IEditable(Of ValueHolder(Of T)).Update
        _saved = Value
        _isNew = False
    End Sub

    Public Function Clone() As Object Implements IEditable(Of ValueHolder(Of T)).Clone
        Return MemberwiseClone()
    End Function
End Class
