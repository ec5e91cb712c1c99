' The family's members and its payments not tied to an invoice, as the billing screens read them.
Partial Public Class Account
    Public cv_NAPayments As Object

    Public ReadOnly Property Members As StudentList
        Get
            Return Students
        End Get
    End Property

    Partial Public Class StudentList
        ' Whether the family has an active student (code: the school year the screen works on).
        Public Function Includes(ByVal code As Object) As Boolean
            Return Me.Any(Function(s) s.IsActive)
        End Function

        Public Function GetNames() As String
            Return String.Concat(Me.Select(Function(s) s.Name & If(Count > 1, ", ", "")))
        End Function
    End Class
End Class
