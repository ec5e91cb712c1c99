' Who last changed the attendance status of the open file's session.
Partial Friend Class DataFile
    Public Property StatusModifiedBy As String = ""
End Class
