' How often a lesson's fee is charged.
Public Enum Period
    Weekly
    Monthly
    Yearly
End Enum
