' Records a GPS track and saves it as a KML file built from a template. Start opens the GPS and
' clears the position buffer. Each location fix is handed to the UI thread, where Locator appends
' its coordinates to Pos and updates the speed gauge. Stop closes the GPS, reads template.km_ from
' the executable's folder, substitutes {POS} with the buffer and writes loc.kml into the chosen
' folder. frmMain_Load must set UpdateHand before any fix arrives, and a timer keeps the device
' awake meanwhile.
Option Explicit On

Imports Microsoft.WindowsMobile.Samples.Location


Public Class frmMain

    Private UpdateHand As EventHandler
    Private LatestArgs As LocationChangedEventArgs
    Private Pos As String = String.Empty
    Private WithEvents objGps As New Gps()
    ''' <summary>
    ''' Calling this coredll entry point resets the system idle timer, which keeps the device from
    ''' suspending.
    ''' </summary>
    Public Declare Sub SystemIdleTimerReset Lib "coredll" ()
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim oDS As New frmDirectorySelect
        oDS.SelectedPath() = txtFolder.Text
        oDS.ShowDialog()
        If (oDS.DialogResult = Windows.Forms.DialogResult.OK) Then
            txtFolder.Text = oDS.SelectedPath
        End If
        oDS.Close()
        SystemIdleTimerReset()

    End Sub
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        ' Pos is cleared only when the GPS is actually opened, so a track already being recorded
        ' is kept.
        If Not objGps.Opened Then
            objGps.Open()
            Pos = String.Empty
        End If
        MenuItem3.Enabled = False
        MenuItem4.Enabled = True
    End Sub
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        objGps.Close()
        MenuItem3.Enabled = True
        MenuItem4.Enabled = False

        'write file
        Dim localpath As String
        Dim assemblyInfo As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
        ' CodeBase is a URI, so it is turned into a local path before its directory is taken.
        localpath = IO.Path.GetDirectoryName(New Uri(assemblyInfo.GetName.CodeBase).LocalPath)

        Dim filename As String = IO.Path.Combine(localpath, "template.km_")
        Dim strtemplate As String = ReadFile(filename)

        ' Every "{POS}" placeholder in the template receives the accumulated coordinate list.
        Dim strText As String = strtemplate.Replace("{POS}", Pos)
        Dim kmlFile As String = IO.Path.Combine(txtFolder.Text, "loc.kml")
        If Not WriteFile(kmlFile, strText) Then MsgBox("Could not write " & kmlFile)
    End Sub
    Private Sub objGps_DeviceStateChanged(ByVal sender As Object, ByVal args As DeviceStateChangedEventArgs) Handles objGps.DeviceStateChanged
        MsgBox(args.DeviceState.FriendlyName)
    End Sub
    ''' <summary>
    ''' The event can come from a non-UI thread, so the args are kept in a field and Locator runs
    ''' through Invoke, which waits until the UI thread has executed it.
    ''' </summary>
    Private Sub objGps_LocationChanged(ByVal sender As Object, ByVal args As LocationChangedEventArgs) Handles objGps.LocationChanged
        LatestArgs = args
        Me.Invoke(UpdateHand)
    End Sub
    Private Sub Locator()
        If LatestArgs.Position.LatitudeValid Then
            ' Example: with Pos empty, longitude 13.4, latitude 52.5 and altitude 34 give
            ' "13.4,52.5,34 ", and each later fix appends another space-terminated triple.
            ' InvariantCulture keeps "." as the decimal separator on any device locale.
            Pos = String.Format(Globalization.CultureInfo.InvariantCulture, "{0}{1},{2},{3} ", Pos, LatestArgs.Position.Longitude, LatestArgs.Position.Latitude, LatestArgs.Position.EllipsoidAltitude)
            UcGuage1.Speed = LatestArgs.Position.Speed
        End If
    End Sub
    ''' <summary>
    ''' Any exception while opening or reading makes this return an empty string instead of
    ''' throwing.
    ''' </summary>
    Public Function ReadFile(ByVal strFileName As String) As String
        Dim strContent As String
        Try
            Dim tReader As IO.StreamReader = System.IO.File.OpenText(strFileName)
            strContent = tReader.ReadToEnd()
            tReader.Close()
            tReader.Dispose()
            tReader = Nothing
        Catch ex As Exception
            strContent = ""
        End Try
        Return strContent
    End Function
    ''' <summary>
    ''' FileMode.Create replaces an existing file, and the result is True only when every step
    ''' completed without an exception.
    ''' </summary>
    Public Function WriteFile(ByVal strFileName As String, ByVal strContent As String) As Boolean
        Dim bolExec As Boolean = False
        Try
            Using newStream As New System.IO.FileStream( _
            strFileName, System.IO.FileMode.Create, _
            System.IO.FileAccess.Write)
                Dim sw As New System.IO.StreamWriter(newStream)
                sw.Write(strContent)
                ' Using disposes only the stream, so the writer is flushed first or its buffered
                ' text would be lost.
                sw.Flush()
                newStream.Flush()
                newStream.Close()
            End Using
            bolExec = True
        Catch exp As Exception
            bolExec = False
        End Try
        Return bolExec
    End Function
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        UcGuage1.Width = 460
        UcGuage1.Height = 460
        UcGuage1.Location = New Point(5, 10)
        ' objGps_LocationChanged invokes this delegate, so it has to be assigned before the GPS is
        ' started.
        UpdateHand = AddressOf Locator
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        SystemIdleTimerReset()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' Exit while logging stops the GPS and writes the track first, as Stop GPS does.
        If objGps.Opened Then MenuItem4_Click(sender, e)
        Me.Close()
    End Sub

End Class
