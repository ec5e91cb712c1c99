Partial Friend Class PathEncoder
    Friend Const Separator As String = ","
End Class
