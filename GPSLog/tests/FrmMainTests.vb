Imports GPSLog

Public Class FrmMainTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own temp folder, and Dispose also clears GPS_TRACK so no track carries
    ''' into the next test.
    ''' </summary>
    Private ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "gpslog-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly form As New frmMain

    Public Sub New()
        IO.Directory.CreateDirectory(folder)
        Environment.SetEnvironmentVariable("GPS_INTERVAL_MS", "10")
        form.Show()
        form.txtFolder.Text = folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Environment.SetEnvironmentVariable("GPS_TRACK", Nothing)
        IO.Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Writes the lines to track.txt and points GPS_TRACK at it; the tests expect the GPS opened by
    ''' Start GPS to report fixes from these lines.
    ''' </summary>
    Private Function Track(ByVal ParamArray lines() As String) As String
        Dim file As String = IO.Path.Combine(folder, "track.txt")
        IO.File.WriteAllLines(file, lines)
        Environment.SetEnvironmentVariable("GPS_TRACK", file)
        Return file
    End Function

    ''' <summary>Start GPS, answering the device-state box; returns whether the box named the track.</summary>
    Private Function StartGps(ByVal trackFile As String) As Boolean
        Dim named As Boolean = False
        Answering(Sub() form.MenuItem3.PerformClick(), Sub(box) named = Shows(box, "GPS stand-in: " & trackFile))
        Return named
    End Function

    <Fact>
    Public Sub StartGpsShowsTheDeviceAndSwapsTheMenus()
        ' A track with no usable fix is enough to check the device-state box and the menu swap.
        Assert.True(StartGps(Track("# no fix")))
        Assert.False(form.MenuItem3.Enabled)
        Assert.True(form.MenuItem4.Enabled)
    End Sub

    <Fact>
    Public Sub FixesMoveTheGaugeAndStopWritesTheirTriplesToLocKml()
        ' A device set to a decimal-comma language still writes decimal points.
        InDecimalCommaCulture(Sub()
                                  ' Fields run latitude, longitude, altitude, speed; the second
                                  ' line has no latitude, so Locator drops it and the gauge never
                                  ' shows 40.
                                  StartGps(Track("47.5,8.25,410,12,0,2,30 30", ",8.3,411,40,0,2,30", "47.75,8.5,412.5,20,0,2,30"))
                                  ' Speed 20 comes from the last line, so once it shows, every
                                  ' kept fix has been appended.
                                  Assert.True(WaitFor(Function() form.UcGuage1.Speed = 20))
                                  form.MenuItem4.PerformClick()
                              End Sub)

        Dim kml As String = IO.File.ReadAllText(IO.Path.Combine(folder, "loc.kml"))
        ' Each kept fix becomes a longitude,latitude,altitude triple, so 47.5,8.25,410 is written
        ' as 8.25,47.5,410; the coordinates tags come from template.km_ around {POS}.
        Assert.Contains("<coordinates>8.25,47.5,410 8.5,47.75,412.5 </coordinates>", kml)
        Assert.True(form.MenuItem3.Enabled)
        Assert.False(form.MenuItem4.Enabled)
    End Sub

    <Fact>
    Public Sub StopSaysSoWhenLocKmlCannotBeWritten()
        StartGps(Track("1,2,3,4,0,2,30"))
        Assert.True(WaitFor(Function() form.UcGuage1.Speed = 4))
        ' This folder is never created, so WriteFile fails and Stop GPS must name the full loc.kml
        ' path.
        form.txtFolder.Text = IO.Path.Combine(folder, "removed card")
        Dim told As Boolean = False
        Answering(Sub() form.MenuItem4.PerformClick(), Sub(box) told = Shows(box, "Could not write " & IO.Path.Combine(folder, "removed card", "loc.kml")))
        Assert.True(told)
    End Sub

    <Fact>
    Public Sub EachStartBeginsANewTrack()
        StartGps(Track("1,2,3,4,0,2,30"))
        Assert.True(WaitFor(Function() form.UcGuage1.Speed = 4))
        form.MenuItem4.PerformClick()
        StartGps(Track("5,6,7,8,0,2,30"))
        Assert.True(WaitFor(Function() form.UcGuage1.Speed = 8))
        form.MenuItem4.PerformClick()

        ' Start clears the track only when it opens a closed device, so the second run keeps just
        ' 6,5,7 and overwrites loc.kml.
        Assert.Contains("<coordinates>6,5,7 </coordinates>", IO.File.ReadAllText(IO.Path.Combine(folder, "loc.kml")))
    End Sub

    <Fact>
    Public Sub SelectFolderPutsTheChosenFolderInTheBoxAndResetsTheIdleTimer()
        Dim chosen As String = IO.Directory.CreateDirectory(IO.Path.Combine(folder, "Trips")).FullName
        ' With the box at the root, the dialog opens there and the check walks down from the top
        ' node.
        form.txtFolder.Text = "\"
        Dim stderr As String = NativeStandardError(
            Sub() Answering(Sub() form.MenuItem1.PerformClick(),
                            Sub(dialog)
                                ' The dialog opens on the box's root; the user opens the folders
                                ' down to the chosen one and taps it.
                                Dim picker As frmDirectorySelect = DirectCast(dialog, frmDirectorySelect)
                                Dim node As TreeNode = picker.tvwTree.Nodes(0)
                                ' chosen is a "/"-separated absolute path, so Skip(1) drops the
                                ' empty part before the first slash; each remaining name is
                                ' expanded into and picked by its text.
                                For Each part As String In chosen.Split("/"c).Skip(1)
                                    node.Expand()
                                    node = node.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = part)
                                Next
                                picker.tvwTree.SelectedNode = node
                                ' mniOK is private, so Menu reads its backing field "_mniOK" by
                                ' reflection.
                                Menu(picker, "mniOK").PerformClick()
                            End Sub))

        Assert.Equal(chosen.Replace("/"c, "\"c), form.txtFolder.Text)
        ' The idle-timer call is expected to leave its name on native standard error, which
        ' NativeStandardError captures.
        Assert.Contains("SystemIdleTimerReset", stderr)
    End Sub

    <Fact>
    Public Sub TheIdleTimerIsResetEvery40Seconds()
        Assert.Equal(40000, form.Timer1.Interval)
        ' Timer's protected OnTick raises Tick directly, so the test need not wait 40 seconds.
        Dim stderr As String = NativeStandardError(Sub() GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.Timer1, {EventArgs.Empty}))
        Assert.Contains("SystemIdleTimerReset", stderr)
    End Sub

    <Fact>
    Public Sub ExitClosesTheProgramAndWritesTheTrackWhileLogging()
        StartGps(Track("1,2,3,4,0,2,30"))
        Assert.True(WaitFor(Function() form.UcGuage1.Speed = 4))
        ' Exit while the GPS is open runs Stop GPS first, and closing a form opened with Show
        ' disposes it.
        form.MenuItem5.PerformClick()
        Assert.True(form.IsDisposed)
        Assert.Contains("<coordinates>2,1,3 </coordinates>", IO.File.ReadAllText(IO.Path.Combine(folder, "loc.kml")))
    End Sub

End Class
