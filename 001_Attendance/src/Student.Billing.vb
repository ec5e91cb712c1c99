' The student's instrument rentals the App's billing screens load onto it.
Partial Public Class Student
    Public Rentals As Object
    Public RentalRecords As Object
End Class
