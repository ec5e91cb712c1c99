' The names the opening forms give the rental dialog's settings.
Partial Class StudentRentalsForm
    Private Const DColRentalItemID As String = "RentalItemID"
    Private Const DColCoachNom As String = "StudentName"
    Private Const DColRentalSport As String = "Instrument"
    Private Const DColRentalDate As String = "RentalDate"
    Private Const DColPaymentDate As String = "PaymentDate"
    Private Const DColRentalTotal As String = "Total"
    Private Const CstImgComment As String = "Comment"

    Friend Property Settings As AppSettings
        Get
            Return Records
        End Get
        Set(ByVal value As AppSettings)
            Records = value
        End Set
    End Property

    Friend Property Student As Student
        Get
            Return ThisStudent
        End Get
        Set(ByVal value As Student)
            ThisStudent = value
        End Set
    End Property

    Friend Property SelectedStudent As Student
        Get
            Return ThisStudent
        End Get
        Set(ByVal value As Student)
            ThisStudent = value
        End Set
    End Property

    Friend Property Rental As RentalItem
        Get
            Return CurrentRentalItem
        End Get
        Set(ByVal value As RentalItem)
            CurrentRentalItem = value
        End Set
    End Property

    Friend Property IsSplit As Boolean
        Get
            Return AddOnLoad
        End Get
        Set(ByVal value As Boolean)
            AddOnLoad = value
        End Set
    End Property

    Friend Property RentalCallback As RentalChangedHandler
        Get
            Return Edited
        End Get
        Set(ByVal value As RentalChangedHandler)
            Edited = value
        End Set
    End Property
End Class
