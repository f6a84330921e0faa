' Main screen of a GPS dashboard. Pressing start opens the GPS device. Each location event is
' marshalled onto the UI thread, where the position updates shared distance and fuel figures, an
' alert manager, a speed gauge and a signal icon. Once tracking is confirmed in the tracking
' dialog, positions also go to a logger that is saved on stop or exit. A timer refreshes the clock
' and periodically resets the system idle timer. Load must run before the GPS is opened, because
' it creates both the marshalling delegate and the logger.
Imports Microsoft.WindowsMobile.Samples.Location
Imports System.Runtime.InteropServices
Imports Microsoft.WindowsCE.Forms

Public Class frmMain

    Public Const EM_SETINPUTMODE As Integer = 222

    Public Const EIM_SPELL As Integer = 0
    Public Const EIM_AMBIG As Integer = 1
    Public Const EIM_NUMBERS As Integer = 2

    Private objDebug As New frmDebug
    Private objTracking As New frmTracking
    ''' <summary>
    ''' Points at Locator once Load has run, and stays Nothing before that. LocationChanged invokes
    ''' it so that controls are only touched from the UI thread.
    ''' </summary>
    Private UpdateHandler As LocationChangedEventHandler
    Private Pos As String = String.Empty
    Private WithEvents objGps As New Gps

    Private objLogger As clsLogger
    Private objDistance As New clsDistanceCalc
    Private OldLat As Double = -1
    Private OldLon As Double = -1

    Private SumDist As Double = 0
    Private TrackingMode As Boolean = False

    Private objAlert As New clsAlertManager

    ''' <summary>
    ''' Counts Timer1 ticks so that SystemIdleTimerReset is called on every 40th tick rather than on
    ''' every tick.
    ''' </summary>
    Private IdelTimerReset As Integer = 0

    <DllImport("coredll.dll")> _
    Public Shared Function GetFocus() As IntPtr
    End Function


    <DllImport("coredll.dll")> _
    Public Shared Function SendMessage( _
        ByVal hWnd As IntPtr, _
        ByVal Message As Integer, _
        ByVal wParam As Integer, _
        ByVal lParam As Integer _
    ) As Integer
    End Function

    ''' <summary>
    ''' Windows CE call that restarts the idle countdown, which keeps the device from suspending
    ''' while the dashboard is open.
    ''' </summary>
    Public Declare Sub SystemIdleTimerReset Lib "coredll" ()

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    ''' <summary>
    ''' Runs on the GPS event thread. Invoke blocks until Locator has finished on the UI thread, and
    ''' an exception in Locator is caught there rather than here. Events with Nothing args are
    ''' dropped.
    ''' </summary>
    Private Sub objGps_LocationChanged(ByVal sender As Object, ByVal args As Microsoft.WindowsMobile.Samples.Location.LocationChangedEventArgs) Handles objGps.LocationChanged
        Try
            If Not args Is Nothing Then
                Dim domainArgs() As Object = {sender, args}
                Invoke(UpdateHandler, domainArgs)
            End If
        Catch ex As Exception
            PushLog("Error in frmMain.LocationChanged: " + ex.Message, False)
        End Try
    End Sub

    Private Sub Locator(ByVal sender As Object, ByVal args As Microsoft.WindowsMobile.Samples.Location.LocationChangedEventArgs)
        Try

            ' The new position is pushed before Distance is read, so fuel consumption sees the
            ' distance that includes this fix.
            Glob.DistanceCalc.Push(args.Position)
            Glob.FuelConsumption.Distance = Glob.DistanceCalc.Distance

            Dim Pos As New clsPosition(args.Position)

            objAlert.Speed = Pos.Speed

            UcGuage1.Speed = Pos.Speed
            UcGuage1.SatCount = Pos.SatCount

            ' The signal strength is truncated to an integer for the bucket lookup in
            ' UpdateSignal.
            UpdateSignal(CInt(Pos.SignalStrength))
            ' Positions reach the logger only after a tracking session has been confirmed in
            ' btnTrack_OnFinger.
            If TrackingMode = True Then
                objLogger.Position = args.Position
            End If

        Catch ex As Exception
            PushLog("Error in frmMain.Locator: " + ex.Message, False)
        End Try
    End Sub


    Private Function GetTime() As String
        Dim t As Date = Now()
        ' The designator comes from the current hour. For example, at 13:05 the hour is 13, which
        ' is at least 12, so " PM" is appended.
        Return t.ToShortTimeString + If(Now.Hour >= 12, " PM", " AM")
    End Function

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lblTime.Text = GetTime()

            objLogger = New clsLogger


            ' Must exist before any LocationChanged event, otherwise Invoke in
            ' objGps_LocationChanged has no delegate to run.
            UpdateHandler = New LocationChangedEventHandler(AddressOf Locator)
            UcGuage1.Width = 460
            UcGuage1.Height = 460
            UcGuage1.Location = New System.Drawing.Point(11, 20)
        Catch ex As Exception
            PushLog("Error in frmMain.Load: " + ex.Message, False)
        End Try


    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        lblTime.Text = GetTime()
        IdelTimerReset += 1
        If IdelTimerReset >= 40 Then
            SystemIdleTimerReset()
            IdelTimerReset = 0
        End If

    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btnGPSStart_OnFinger() Handles btnGPSStart.OnFinger
        Try
            ' The Opened check keeps a second tap from reopening a device that is already open.
            If objGps.Opened = False Then
                objGps.Open()
                Pos = String.Empty
                btnGPSStart.Visible = False
                btnGPSStop.Visible = True
            End If
        Catch ex As Exception
            PushLog("Error in frmMain.btnGPSStart_OnFinger: " + ex.Message, False)
        End Try
    End Sub


    Private Sub btnGPSStop_OnFinger() Handles btnGPSStop.OnFinger
        Try
            If objGps.Opened = True Then
                objGps.Close()
            End If
            btnGPSStart.Visible = True
            btnGPSStop.Visible = False
            ' Stopping the GPS also closes the form, after the track being recorded is saved.
            If TrackingMode = True Then objLogger.Save()
            Me.Close()
        Catch ex As Exception
            PushLog("Error in frmMainbtn.GPSStop_OnFinger:" + ex.Message, False)
        End Try
    End Sub

    Private Sub btnTrack_OnFinger() Handles btnTrack.OnFinger

        Try
            objTracking.ShowDialog()
            ' Only an OK result starts tracking. The shared distance is reset so that the recorded
            ' track starts counting from zero.
            If objTracking.DialogResult = Windows.Forms.DialogResult.OK Then
                objLogger.KMLSettings()
                TrackingMode = True
                Glob.DistanceCalc.ResetDistance()
            End If
        Catch ex As Exception
            PushLog("Error in frmMain.btnTrack_OnFinger: " + ex.Message, False)
        End Try


    End Sub

    Private Sub btnExit_OnFinger() Handles btnExit.OnFinger
        Try
            If objGps.Opened = True Then
                objGps.Close()
            End If
            objLogger.Save()
            Me.Close()
        Catch ex As Exception
            PushLog("Error in frmMain.btnExit_OnFinger: " + ex.Message, False)
        End Try


    End Sub


    Private Sub btnSetup_OnFinger() Handles btnSetup.OnFinger
        Dim objsetup As New frmSetup
        objsetup.ShowDialog()
    End Sub

    Private Sub UpdateSignal(ByVal ST As Integer)
        ' Maps the strength into five icon buckets: up to 5, 6–15, 16–25, 26–35 and above 35. For
        ' example, 20 selects s2, and any negative value selects s0.
        If ST <= 5 Then
            picSignal.Image = My.Resources.s0
        ElseIf ST >= 6 And ST <= 15 Then
            picSignal.Image = My.Resources.s1
        ElseIf ST >= 16 And ST <= 25 Then
            picSignal.Image = My.Resources.s2
        ElseIf ST >= 26 And ST <= 35 Then
            picSignal.Image = My.Resources.s3
        ElseIf ST > 35 Then
            picSignal.Image = My.Resources.s4
        End If
    End Sub

End Class
