' Column indexes of the prepaid billing grids.
Public Enum PrintBillCol
    StudentName = 1
    DisplayAmount
    Period
    Day
    Time
    AppointmentDate
    TeacherLastName
    RateCharged
    ChargeStartDate
    ChargeEndDate
    PeriodCharged
    PeriodMultiplier
    Misc
    ChargeKind
    BillAmount
    ItemSelected
End Enum
