' Records a sent e-mail in the family's correspondence.
Module PageSaver
    Public Sub SaveCurrentPage(ByVal connection As String, ByVal item As MailItem)
        Dim family As Account = TryCast(item.Contact, Account)
        If family Is Nothing Then Exit Sub
        Dim entry As New ChapterItem With {.OwnerId = family.Id, .CorrespondenceDate = Now, .MessageType = ChapterItem.MessageKind.Email, .Notes = item.Subject}
        entry.Save(connection)
    End Sub
End Module
