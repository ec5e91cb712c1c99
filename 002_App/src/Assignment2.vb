Public Class Assignment2
    Inherits ClassRoster
End Class
