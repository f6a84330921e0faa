''' <summary>
''' Two-value choice of measurement system: Metric (0) or Imperial (1).
''' </summary>
Public Enum enUnit
    Metric
    Imperial
End Enum
