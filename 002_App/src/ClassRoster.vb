Public Class ClassRoster
    Inherits AttendanceMark

    ' A group's student list is its enrollments.
    Public Overrides Property StudentList As Object
        Get
            Return Enrollments
        End Get
        Set(ByVal value As Object)
            Enrollments = value
        End Set
    End Property
End Class
