' AccessChecker's part of the IEditable members the billing records use.
Partial Friend Class AccessChecker
    Private _deleted As Boolean

    Private Function CloneUser() As Object Implements IEditable(Of AccessChecker).Clone
        Return MemberwiseClone()
    End Function

    Private Sub MarkUserDeleted() Implements IEditable(Of AccessChecker).MarkDeleted, IEditable(Of AccessChecker).Delete
        _deleted = True
    End Sub

    Private Sub MarkUserModified() Implements IEditable(Of AccessChecker).MarkModified, IEditable(Of AccessChecker).EndEdit
    End Sub

    Private ReadOnly Property IsUserDeleted As Boolean Implements IEditable(Of AccessChecker).IsDeleted
        Get
            Return _deleted
        End Get
    End Property

    Private ReadOnly Property IsUserCommitted As Boolean Implements IEditable(Of AccessChecker).IsCommitted
        Get
            Return Not IsModified
        End Get
    End Property
End Class
