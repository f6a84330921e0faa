' Accumulates travelled distance from a stream of GPS fixes by using only every Nth fix. N gets
' smaller as speed, accuracy and satellite count rise, and is 200 when nearly stationary. Each
' used fix is joined to the previously used one by the great-circle distance from GetDist. The
' running total stays in Distance until ResetDistance sets it back to 0.
Imports Microsoft.WindowsMobile.Samples.Location
Public Class clsDistanceCalc
    Private PassedPositions As Integer = 0
    ''' <summary>
    ''' -1 marks that no fix has been used yet.
    ''' </summary>
    Private OldLat As Double = -1, OldLon As Double = -1
    Private _Distance As Double = 0

    Public Property Distance() As Double
        Get
            Return _Distance
        End Get
        Private Set(ByVal value As Double)
            _Distance = value
        End Set
    End Property

    <CLSCompliant(False)> Public Sub Push(ByVal GPSPosition As GpsPosition)
        Try
            PassedPositions += 1 'Increment the position counter

            Dim oPosition As New clsPosition(GPSPosition), MappedAccuracy As Double, MappedSatCount As Double
            Dim MappedSpeed As Double = Map(oPosition.Speed, 0, 100, 0, 50)
            Dim AverageQuality As Double
            Dim ModPoints As Integer

            'Calculate average quality factor
            MappedAccuracy = Map(oPosition.PositionAccuracy, 0, 100, 0, 35)
            MappedSatCount = Map(oPosition.SatCount, 0, 9, 0, 15)
            AverageQuality = MappedSpeed + MappedAccuracy + MappedSatCount

            ' The weights 50, 35 and 15 add up to 100, the input range Map is given for
            ' AverageQuality, and its output runs from 25 down to 1 fixes between samples.
            ModPoints = Map(AverageQuality, 0, 100, 25, 1)
            ' A speed of 3 or less overrides the quality result.
            If oPosition.Speed <= 3 Then ModPoints = 200

            If PassedPositions >= ModPoints Then
                PassedPositions = 0 'Reset counter

                ' The first used fix only sets the start point and adds no distance.
                If OldLat = -1 Then
                    OldLat = GPSPosition.Latitude
                    OldLon = GPSPosition.Longitude
                Else
                    Distance += GetDist(OldLat, OldLon, GPSPosition.Latitude, GPSPosition.Longitude)

                    OldLat = GPSPosition.Latitude
                    OldLon = GPSPosition.Longitude
                End If
            End If
        Catch ex As Exception
            PushLog("Error in clsDistanceCalc.Push: " & ex.Message, False)
        End Try
    End Sub


    Private Function GetDist(ByVal Lat1 As Double, ByVal Lon1 As Double, ByVal Lat2 As Double, ByVal Lon2 As Double) As Double
        Try
            Dim EarthRadius As Double = 6371000 'in meters

            Lat1 = Math.PI * Lat1 / 180
            Lon1 = Math.PI * Lon1 / 180
            Lat2 = Math.PI * Lat2 / 180
            Lon2 = Math.PI * Lon2 / 180

            Dim Distance As Double
            ' Spherical law of cosines with a 6371000 m radius, so the result is in meters.
            Distance = EarthRadius * _
            Math.Acos(Math.Cos(Lon1 - Lon2) * Math.Cos(Lat1) _
            * Math.Cos(Lat2) + Math.Sin(Lat1) * Math.Sin(Lat2))

            ' Rounding can push the Acos argument just past 1 for identical points, giving NaN,
            ' which is counted as 0.
            If Distance.ToString.ToLower = "nan" Then
                Return 0
            Else
                Return Distance
            End If

        Catch ex As Exception
            PushLog("Error in clsDistanceCalc.GetDist: " & ex.Message, False)
        End Try
    End Function

    Public Sub ResetDistance()
        Me.Distance = 0
    End Sub
End Class
