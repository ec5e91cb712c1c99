' How a payment was made.
Friend Enum DepositMonthScope
    Cash
    Cheque
    CreditCard
End Enum
