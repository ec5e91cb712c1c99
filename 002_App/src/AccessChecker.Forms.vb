' The school-setup page edits the logged-in user's names: Title is the last name, Entitled the first.
Partial Friend Class AccessChecker

    Public Property Title As String
        Get
            Return LastName
        End Get
        Set(ByVal value As String)
            LastName = value
        End Set
    End Property

    Public Property Entitled As String
        Get
            Return FirstName
        End Get
        Set(ByVal value As String)
            FirstName = value
        End Set
    End Property

    Public Shared Function GetCurrent(ByVal connection As String) As AccessChecker
        If AppContext.CurrentUser Is Nothing Then Return Nothing
        Using cn = Open(BillingStore.FileOf(connection))
            Return Find(cn, AppContext.CurrentUser.UserID)
        End Using
    End Function

    Public Shared Function CheckCopy(ByVal user As AccessChecker) As String
        If String.IsNullOrEmpty(user.Title) OrElse String.IsNullOrEmpty(user.Entitled) Then Return "Both names are needed."
        Return ""
    End Function

    Public Sub CopyTitleToChildren(ByVal connection As String)
        Save(BillingStore.FileOf(connection))
    End Sub
End Class
