Public Class Assignment2
    Inherits EditableMark(Of Assignment2)
End Class
