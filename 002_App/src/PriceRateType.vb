Friend Enum PriceRateType
    None
    PerLesson
    PerMonth
    PerTerm
End Enum
