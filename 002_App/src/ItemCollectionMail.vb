' The mail of a contact in a distribution list.
Friend Module ItemCollectionMail
    <Runtime.CompilerServices.Extension()>
    Friend Function FindItem(ByVal list As ItemCollection, ByVal group As ContactGroup) As MailItem
        For Each entry As ContactReport2 In list
            Dim mail As MailItem = TryCast(entry, MailItem)
            If mail IsNot Nothing AndAlso mail.Group Is group Then Return mail
        Next
        Return Nothing
    End Function
End Module
