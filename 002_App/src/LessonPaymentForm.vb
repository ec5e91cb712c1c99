''' <summary>
''' Declares a class whose body here defines no members of its own.
''' </summary>
Public Class LessonPaymentForm

End Class
