''' <summary>
''' Declares an empty public class with no members, fields or behaviour of its own.
''' </summary>
Public Class StaffListControl

End Class
