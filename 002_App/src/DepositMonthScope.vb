' How a payment was made.
Public Enum DepositMonthScope
    Cash
    Cheque
    CreditCard
End Enum
