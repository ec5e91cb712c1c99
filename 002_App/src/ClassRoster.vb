Public Class ClassRoster
    Inherits EditableMark(Of ClassRoster)
End Class
