' Turns one GpsPosition fix into display values: speed converted from knots, the satellite count,
' the mean signal strength of the satellites in view, and a percentage-like accuracy score from
' the position dilution of precision. Each value is set only when the fix marks it valid;
' otherwise it stays 0. The setters are private, so the values are fixed once the constructor
' finishes.
Imports Microsoft.WindowsMobile.Samples.Location


Public Class clsPosition

    Property Speed() As Double
        Get
            Return _Speed
        End Get
        Private Set(ByVal value As Double)
            _Speed = value
        End Set
    End Property

    Property SatCount() As Integer
        Get
            Return _SatCount
        End Get
        Private Set(ByVal value As Integer)
            _SatCount = value
        End Set
    End Property

    Property PositionAccuracy() As Double
        Get
            Return _PositionAccuracy
        End Get
        Private Set(ByVal value As Double)
            _PositionAccuracy = value
        End Set
    End Property

    Property SignalStrength() As Double
        Get
            Return _SignalStrength
        End Get
        Private Set(ByVal value As Double)
            _SignalStrength = value
        End Set
    End Property

    Private _Speed As Double
    Private _SatCount As Integer
    Private _PositionAccuracy As Double
    Private _SignalStrength As Double


    ''' <summary>
    ''' _MobileSettings.Unit always returns Metric, so 10 knots become 10 × 1.852 = 18.52. A Nothing
    ''' fix throws on the first property read; the exception is logged and every value stays 0.
    ''' </summary>
    <CLSCompliant(False)> _
    Sub New(ByVal GPSPosition As GpsPosition)
        Try
            'SPEED
            If GPSPosition.SpeedValid Then
                If _MobileSettings.Unit = enUnit.Metric Then
                    Speed = GPSPosition.Speed * _MobileSettings.KNOT_TO_METRIC
                Else
                    Speed = GPSPosition.Speed * _MobileSettings.KNOT_TO_MILE
                End If
            End If

            'SAT COUNT AND STRENGTH
            If GPSPosition.SatelliteCountValid Then
                SatCount = GPSPosition.SatelliteCount
                SignalStrength = PopulateSignalStrength(GPSPosition.GetSatellitesInView)
            End If

            If GPSPosition.PositionDilutionOfPrecisionValid Then
                PositionAccuracy = PopulateAccuracy(GPSPosition.PositionDilutionOfPrecision)
            End If
        Catch ex As Exception
            modUtil.PushLog("Error in clsPosition.New: " & ex.Message)
        End Try
    End Sub

#Region "util"

    ''' <summary>
    ''' Averages signal strength over the satellites in view: strengths 30, 40 and 50 give 40.
    ''' Nothing or an empty array gives 0. After a caught exception the function falls through and
    ''' returns the Double default, 0.
    ''' </summary>
    Private Function PopulateSignalStrength(ByVal SatInView() As Satellite) As Double
        Try
            If SatInView Is Nothing OrElse SatInView.Count = 0 Then Return 0

            Dim Total As Double = 0
            For Each sList As Satellite In SatInView
                Total = Total + sList.SignalStrength
            Next

            Return (Total / SatInView.Count)
        Catch ex As Exception
            modUtil.PushLog("Error in clsPosition.PopulateSignalStrength: " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Computes Z = m × (PDOP + 1) + 100 with m = -99/49. PDOP 1 gives about 95.96 and PDOP 10
    ''' about 77.78. The result is not clamped and goes negative above about 48.5.
    ''' </summary>
    Private Function PopulateAccuracy(ByVal PositionDilutionOfPrecision As Double) As Double
        Dim m As Double
        Dim n As Double
        Dim Z As Double
        Try

            m = -2.020408163265306
            n = 100 + m
            Z = (m * PositionDilutionOfPrecision) + n

            Return Z
        Catch ex As Exception
            modUtil.PushLog("Error in clsPosition.PopulateAccuracy: " & ex.Message)
        End Try

    End Function

#End Region
End Class
