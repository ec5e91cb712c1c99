' A change set loaded from a database file, handed on to the data classes.
Friend Class ChangeEventArgs
    Inherits EventArgs

    Public ReadOnly Connection As String

    Public Sub New(ByVal connection As String)
        Me.Connection = connection
    End Sub
End Class
