Partial Public Class PageCollection2
    Private ownersResolved As Boolean
    Private isDirty As Boolean
End Class
