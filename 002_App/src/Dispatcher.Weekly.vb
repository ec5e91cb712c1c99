' A term's checks before its row is saved.
Partial Friend Class Dispatcher
    Public Sub Validate()
        If Name.Trim().Length = 0 Then Throw New ArgumentException("The term needs a name.")
        If EndDate < StartDate Then Throw New ArgumentException("The term ends before it starts.")
    End Sub
End Class
