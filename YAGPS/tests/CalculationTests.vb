''' <summary>
''' Checks the program's arithmetic helpers and calculators directly, with no form, against fixed
''' inputs and exact expected results. Positions come from Fix, which parses one comma-separated
''' track line: latitude, longitude, altitude, speed in knots, heading, a sixth number, then
''' space-separated signal strengths. The alert test also reads the native standard error to count
''' sound calls.
''' </summary>
Public Class CalculationTests
    Inherits WithSettings

    <Fact>
    Public Sub MapIsAStraightUnclampedLine()
        ' 5 is halfway from 0 to 10, so the result is halfway from 0 to 100.
        Assert.Equal(50, Map(5, 0, 10, 0, 100))
        ' 15 lies past the top of the source range and still maps to 150, so the result is not
        ' clamped.
        Assert.Equal(150, Map(15, 0, 10, 0, 100))
        ' A falling target range works too: the source minimum maps to the first target bound, 25.
        Assert.Equal(25, Map(0, 0, 100, 25, 1))
    End Sub

    <Fact>
    Public Sub ColourNamesBecomeHalfOpaqueKmlColours()
        ' The results are alpha 7f followed by blue, green and red, so red ends in ff. The BLUE
        ' case shows that names match regardless of case.
        Assert.Equal("7f0000ff", ColorName2RGB("Red"))
        Assert.Equal("7fff0000", ColorName2RGB("BLUE"))
        Assert.Equal("7f963eff", ColorName2RGB("Purple"))
    End Sub

    <Fact>
    Public Sub APositionTakesKnotsAsKilometresPerHourAndTheMeanSignal()
        ' 10 knots times 1.852 gives 18.52 km/h. The three strengths give SatCount 3 and a mean of
        ' (30+40+50)/3 = 40.
        Dim position As New clsPosition(Fix("47,8,400,10,0,1,30 40 50"))
        Assert.Equal(18.52, position.Speed, 6)
        Assert.Equal(3, position.SatCount)
        Assert.Equal(40, position.SignalStrength)
        Assert.Equal(95.959, position.PositionAccuracy, 3)
        Assert.Equal(77.776, New clsPosition(Fix("47,8,400,10,0,10,30")).PositionAccuracy, 3)

        ' Empty speed, sixth and signal fields give zeros rather than an error.
        Dim invalid As New clsPosition(Fix("47,8,400,,0,,"))
        Assert.Equal(0, invalid.Speed)
        Assert.Equal(0, invalid.SatCount)
        Assert.Equal(0, invalid.PositionAccuracy)
    End Sub

    <Fact>
    Public Sub TheDistanceAddsUpBetweenSampledFixesOnly()
        Dim distance As New clsDistanceCalc
        ' Slow fixes count only every 200th, so two of them add nothing.
        distance.Push(Fix("46,8,400,1,0,1,30 30 30 30 30 30 30 30 30"))
        distance.Push(Fix("46.5,8,400,1,0,1,30 30 30 30 30 30 30 30 30"))
        Assert.Equal(0, distance.Distance)
        ' At 100 km/h with a good fix every fix counts: the first sets the start, the second adds.
        distance.Push(Fix("47,8,400,54,0,1,30 30 30 30 30 30 30 30 30"))
        distance.Push(Fix("48,8,400,54,0,1,30 30 30 30 30 30 30 30 30"))
        ' One degree of latitude matches an arc on a sphere of radius 6371 km: 2π·6371000/360 ≈
        ' 111195 m.
        Assert.Equal(111195, distance.Distance, 0)
        distance.ResetDistance()
        Assert.Equal(0, distance.Distance)
    End Sub

    <Fact>
    Public Sub FuelUseAndCostFollowTheDistance()
        ' 50000 m is 50 km, which at 8 L/100 km uses 4 L. 30 per 20 L is 1.5 a litre, so the cost
        ' is 4 × 1.5 = 6.
        Dim fuel As New clsFuelConsumption With {.LitrePer100KM = 8, .PriceOf20Litres = 30}
        fuel.Distance = 50000
        Assert.Equal(4, fuel.Litres)
        Assert.Equal(6, fuel.Cost)
    End Sub

    <Fact>
    Public Sub TheAlertSoundsOnceEachTimeTheSpeedCrossesTheFirstLimitUpward()
        ' 50 is the first limit.
        Glob.MobileSettings.SpeedAlert = 50
        Dim alert As New clsAlertManager
        ' The sound call writes one "coredll: PlaySound <path>" line to the native standard error,
        ' and this captures those lines.
        Dim stderr As String = NativeStandardError(Sub()
                                                       ' The rise to 50 or 60 is one upward crossing and
                                                       ' the rise from 49 to 55 is a second one. Going 50
                                                       ' to 60 stays above the limit, and 40 to 49 stays
                                                       ' below it, so neither adds a sound.
                                                       For Each speed As Double In {40, 50, 60, 40, 49, 55}
                                                           alert.Speed = speed
                                                       Next
                                                   End Sub)
        Dim sound As String = IO.Path.Combine(Glob.MobileSettings.AppPath, "Sounds", "English", "E1.wav")
        Assert.True(IO.File.Exists(sound))
        Assert.Equal(2, stderr.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Count(Function(l) l = "coredll: PlaySound " & sound))
    End Sub

End Class
