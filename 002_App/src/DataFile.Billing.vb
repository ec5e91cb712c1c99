' The school's name as the deposit reports print it.
Partial Friend Class DataFile
    Public ReadOnly Property CompanyName As String
        Get
            Return LocationName
        End Get
    End Property
End Class
