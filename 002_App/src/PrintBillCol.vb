Friend Enum PrintBillCol
    None
End Enum
