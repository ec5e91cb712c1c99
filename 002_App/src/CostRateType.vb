Friend Enum CostRateType
    None
    PerLesson
    PerMonth
    PerTerm
End Enum
