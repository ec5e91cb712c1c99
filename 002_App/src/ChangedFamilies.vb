Imports JasperDataLayer

' A list of family accounts.
Public Class ChangedFamilies
    Inherits BaseCollection(Of Account)

    Public Sub AddItem(ByVal item As Account)
        AddUnique(item)
    End Sub

    ' Another family with one of this family's phone numbers.
    Public Function FindDuplicate(ByVal family As Account) As Account
        If family Is Nothing Then Return Nothing
        For Each f As Account In Me
            If f Is family Then Continue For
            For Each n In {family.PhoneNumber, family.SecondPhoneNumber}
                If n.Length > 0 AndAlso (n = f.PhoneNumber OrElse n = f.SecondPhoneNumber) Then Return f
            Next
        Next
        Return Nothing
    End Function
End Class
