''' <summary>
''' Fixed knot conversion factors and a unit hard-wired to Metric, which clsPosition uses for speed.
''' </summary>
Public Class _MobileSettings
    Public Const KNOT_TO_METRIC As Double = 1.852
    Public Const KNOT_TO_MILE As Double = 1.151

    Public Shared Function Unit() As enUnit
        Return enUnit.Metric
    End Function
End Class
