Imports Microsoft.Win32

Public Class DashboardTests
    Inherits WithSettings

    ''' <summary>
    ''' xUnit builds a new test object for each test, so each test gets its own main form, already
    ''' shown.
    ''' </summary>
    Private ReadOnly form As New frmMain

    Public Sub New()
        form.Show()
    End Sub

    Public Overrides Sub Dispose()
        ' The form is disposed before the base class restores the registry and deletes the
        ' temporary folder.
        form.Dispose()
        MyBase.Dispose()
    End Sub

    Private Shared Sub Press(ByVal button As RoundButton)
        ' The click is raised on the button's inner picButton, where the click handler listens.
        Raise(button.picButton, "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub FirstStartWritesTheDefaultsAndTheClockTicks()
        ' Removes the key the base constructor wrote, so the new clsMobileSettings finds nothing
        ' and must write the defaults checked below.
        Registry.CurrentUser.DeleteSubKeyTree("Software\YAGPS")
        Dim settings As New clsMobileSettings
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\YAGPS")
            Assert.Equal({"50", "80", "Metric", "Pink", "English"}, {"Speed Alert", "Speed Alert2", "Unit", "Line Color", "Sound Language"}.Select(Function(n) key.GetValue(n)))
        End Using
        Assert.NotNull(form.picBG.Image)
        ' Cleared first so the assertion proves the tick itself wrote the time.
        form.lblTime.Text = ""
        Raise(form.Timer1, "OnTick", EventArgs.Empty)
        Assert.Matches(" [AP]M$", form.lblTime.Text)
    End Sub

    <Fact>
    Public Sub StartOpensTheGpsAndStopClosesItAndTheProgramKeepingTheTrack()
        ' The private GPS object, read by reflection so that Opened can be checked before and
        ' after.
        Dim gps As Gps = Field(Of Gps)(form, "objGps")
        ' Tracking on, a placemark every 10 fixes: the tenth and last fix adds one.
        Answering(Sub() Press(form.btnTrack), Sub(shown) DirectCast(shown, frmTracking).mnStartTracking.PerformClick())
        ' Fix i has latitude 47.i and speed i knots, so the last fix, i = 10, makes the gauge show
        ' 18.52.
        Track(Enumerable.Range(1, 10).Select(Function(i) String.Format("47.{0},8.5,400,{0},0,1.5,30", i)))
        Press(form.btnGPSStart)
        Assert.True(gps.Opened)
        Assert.False(form.btnGPSStart.Visible)
        Assert.True(form.btnGPSStop.Visible)
        ' WaitFor polls because fixes arrive asynchronously every 10 ms.
        Assert.True(WaitFor(Function() form.UcGuage1.Speed = 10 * 1.852))
        Press(form.btnGPSStop)
        Assert.False(gps.Opened)
        ' Stop also ends the program, which disposes the form and writes the track file.
        Assert.True(form.IsDisposed)
        Assert.Contains("<name>Point #1</name>", IO.File.ReadAllText(IO.Directory.GetFiles(folder, "Test-*.kml").Single()))
    End Sub

    <Fact>
    Public Sub EachFixMovesTheGaugeAndTheIconsAndCrossingTheLimitSoundsTheAlert()
        Glob.MobileSettings.SpeedAlert = 50
        ' 10 knots is 18.52 km/h and 30 knots is 55.56 km/h, so the second fix crosses the limit
        ' of 50. Its nine strengths give SatCount 9 and a mean of 12, which falls in the s1 band.
        Track({"47.37,8.54,410,10,0,1.5,30 30 30", "47.38,8.54,410,30,0,1.5,10 12 14 10 12 14 10 12 14"})
        Dim stderr As String = NativeStandardError(Sub()
                                                       Press(form.btnGPSStart)
                                                       Assert.True(WaitFor(Function() form.UcGuage1.Speed = 30 * 1.852))
                                                   End Sub)
        Assert.Equal(9, form.UcGuage1.SatCount)
        ' The icons are compared by size.
        Assert.Equal(YAGPS.My.Resources.s1.Size, form.picSignal.Image.Size)
        Assert.Contains("PlaySound " & IO.Path.Combine(Glob.MobileSettings.AppPath, "Sounds", "English", "E1.wav"), stderr)
        Assert.Equal(Glob.DistanceCalc.Distance, Glob.FuelConsumption.Distance)
    End Sub

    <Fact>
    Public Sub TheSignalIconShowsTheStrengthInBandsOfTen()
        Dim icons As Bitmap() = {YAGPS.My.Resources.s0, YAGPS.My.Resources.s1, YAGPS.My.Resources.s2, YAGPS.My.Resources.s3, YAGPS.My.Resources.s4}
        ' Each entry pairs a strength with the expected icon index. The pairs sit on each side of
        ' the borders 5/6, 15/16, 25/26 and 35/36.
        Dim bands As New Dictionary(Of Integer, Integer) From {{5, 0}, {6, 1}, {15, 1}, {16, 2}, {25, 2}, {26, 3}, {35, 3}, {36, 4}}
        For Each band In bands
            ' UpdateSignal is private, so it is called through reflection.
            form.GetType().GetMethod("UpdateSignal", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {band.Key})
            Assert.Equal(icons(band.Value).Size, form.picSignal.Image.Size)
        Next
    End Sub

    <Fact>
    Public Sub TrackingLogsTheFixesToAKmlFileInTheChosenFolderWithAPlacemarkEveryNFixes()
        Dim chosen As String = IO.Directory.CreateDirectory(IO.Path.Combine(folder, "Trips")).FullName
        Answering(Sub() Press(form.btnTrack),
                  Sub(shown)
                      Dim tracking As frmTracking = DirectCast(shown, frmTracking)
                      ' Taps the folder row, then answers the folder dialog it opens by setting
                      ' the path and pressing OK.
                      Answering(Sub() Tap(tracking.lstMain, Field(Of BribeRia.SenseSDK.SensePanelItem)(tracking, "objFolderPath")),
                                Sub(dialog)
                                    DirectCast(dialog, frmDirectorySelect).SelectedPath = chosen
                                    Menu(dialog, "mniOK").PerformClick()
                                End Sub)
                      tracking.mnStartTracking.PerformClick()
                  End Sub)
        ' The setting is expected with backslashes, whatever separators the temporary path uses.
        Assert.Equal(chosen.Replace("/"c, "\"c), Glob.MobileSettings.KMLFolder)
        Assert.Equal("10", Glob.MobileSettings.RecordPositionEvery)

        ' A device set to a decimal-comma language still writes decimal points.
        InDecimalCommaCulture(Sub()
                                  ' Range(10, 12) gives i = 10 through 21, so latitudes 47.10 to
                                  ' 47.21. The last speed, 21 knots, is what the wait watches for.
                                  Track(Enumerable.Range(10, 12).Select(Function(i) String.Format("47.{0},8.5,400,{0},0,1.5,30", i)))
                                  Press(form.btnGPSStart)
                                  Assert.True(WaitFor(Function() form.UcGuage1.Speed = 21 * 1.852))
                              End Sub)

        Dim kml As String = IO.File.ReadAllText(IO.Directory.GetFiles(chosen, "Test-*.kml").Single())
        Assert.Contains("<color>7f963eff</color>", kml)
        Assert.Contains("<width>5</width>", kml)
        ' The file may write 47.10 as 47.1, so it is brought back to 47.10 before matching.
        Assert.Contains("8.5,47.10,400 8.5,47.11,400 ", kml.Replace("47.1,", "47.10,"))
        Assert.Contains("8.5,47.21,400 </coordinates>", kml)
        Assert.Contains("<name>Point #1</name>", kml)
        ' With twelve fixes and a placemark every 10, only the tenth fix gets one: i = 19,
        ' latitude 47.19.
        Assert.Contains("<latitude>47.19</latitude>", kml)
        Assert.Contains("<coordinates>8.5,47.19,400</coordinates>", kml)
        Assert.DoesNotContain("Point #2", kml)
    End Sub

    <Fact>
    Public Sub TrackingBackLeavesTheSettingsAndLogsNothing()
        Answering(Sub() Press(form.btnTrack), Sub(shown) DirectCast(shown, frmTracking).mnBack.PerformClick())
        ' Back left the record interval at 1, and with tracking not started no KML file appears.
        Assert.Equal("1", Glob.MobileSettings.RecordPositionEvery)
        Track({"47.1,8.5,400,20,0,1.5,30"})
        Press(form.btnGPSStart)
        Assert.True(WaitFor(Function() form.UcGuage1.Speed = 20 * 1.852))
        Assert.Empty(IO.Directory.GetFiles(folder, "*.kml"))
    End Sub

    <Fact>
    Public Sub ExitClosesTheGpsSavesTheKmlFileAndEnds()
        Dim gps As Gps = Field(Of Gps)(form, "objGps")
        Press(form.btnGPSStart)
        Press(form.btnExit)
        Assert.False(gps.Opened)
        Assert.True(form.IsDisposed)
        ' Exit without Stop still saves exactly one track file, named with the Test file tag.
        Assert.Single(IO.Directory.GetFiles(folder, "Test-*.kml"))
    End Sub

End Class
