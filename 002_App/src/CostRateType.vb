Friend Enum CostRateType
    None
End Enum
