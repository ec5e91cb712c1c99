' AccessChecker's part of the IEditable members the billing screens use.
Partial Friend Class AccessChecker
    Private Sub DeleteUser() Implements IEditable(Of AccessChecker).Delete
        MarkDeleted()
    End Sub

    Private ReadOnly Property IsUserCommitted As Boolean Implements IEditable(Of AccessChecker).IsCommitted
        Get
            Return Not IsModified
        End Get
    End Property
End Class
