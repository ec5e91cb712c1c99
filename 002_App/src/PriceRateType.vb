Friend Enum PriceRateType
    None
End Enum
