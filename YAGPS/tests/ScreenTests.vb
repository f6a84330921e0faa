Imports BribeRia.SenseSDK

Public Class ScreenTests
    Inherits WithSettings

    <Fact>
    Public Sub SetupSaveWritesTheSettingsAndAlertsSwitchTheSpeedLimits()
        Using setup As New frmSetup
            setup.Show()
            ' English comes from the Sound Language value the base class wrote.
            Assert.Equal("English", Field(Of SensePanelComboItem)(setup, "objSoundLanguage").SelectedText)
            Field(Of SensePanelComboItem)(setup, "objUnit").SelectedText = "Imperial"
            Field(Of SensePanelTextboxItem)(setup, "objCurrency").Text = "EUR"
            ' A non-numeric consumption makes Save refuse.
            Field(Of SensePanelTextboxItem)(setup, "objLitrePer100KM").Text = "seven"
            Dim told As Boolean = False
            Answering(Sub() setup.btnSave.PerformClick(), Sub(box) told = Shows(box, "Please enter numbers for the fuel consumption."))
            Assert.True(told)
            Assert.True(setup.Visible)
            ' A fresh settings object reads the registry again: the unit is still Metric, so the
            ' refused Save wrote nothing.
            Assert.Equal("Metric", New clsMobileSettings().Unit)
            Field(Of SensePanelTextboxItem)(setup, "objLitrePer100KM").Text = "7"
            Field(Of SensePanelNumericItem)(setup, "objSpeedAlert1").Value = 60
            Dim alerts As SensePanelOnOffItem = Field(Of SensePanelOnOffItem)(setup, "objEnableAlerts")
            ' Tapping the switch turns alerts off, and that disables the second limit field.
            Tap(setup.lstMain, alerts)
            Assert.Equal(SensePanelOnOffItem.ItemStatus.Off, alerts.Status)
            Assert.False(Field(Of SensePanelNumericItem)(setup, "objSpeedAlert2").Enabled)
            setup.btnSave.PerformClick()
        End Using

        Dim saved As New clsMobileSettings
        ' Sound language was never touched, so it keeps its value through the Save.
        Assert.Equal({"Imperial", "EUR", "English"}, {saved.Unit, saved.Currency, saved.SoundLanguage})
        Assert.Equal(7, saved.LitrePer100KM)
        Assert.Equal(60, saved.SpeedAlert)
        Assert.False(saved.EnableAlerts)
    End Sub

    <Fact>
    Public Sub SetupBackLeavesTheSettings()
        Using setup As New frmSetup
            setup.Show()
            Field(Of SensePanelTextboxItem)(setup, "objCurrency").Text = "EUR"
            setup.btnBack.PerformClick()
        End Using
        ' Back discards the edit, so the currency stays at its "$" default.
        Assert.Equal("$", New clsMobileSettings().Currency)
    End Sub

    <Fact>
    Public Sub ATextFieldTakingFocusShowsTheKeyboardAndLiftsTheListAboveIt()
        ' The keyboard's own button, with no field focused, lifts nothing.
        Using tracking As New frmTracking
            tracking.Show()
            Field(Of Microsoft.WindowsCE.Forms.InputPanel)(tracking, "InputPanel1").Enabled = True
        End Using
        Using setup As New frmSetup
            setup.Show()
            Dim price As SensePanelTextboxItem = Field(Of SensePanelTextboxItem)(setup, "objPriceOf20Litres")
            Dim before As Rectangle = price.ClientRectangle
            ' Switching the keyboard on and off with no field focused leaves the items where they
            ' were.
            setup.InputPanel1.Enabled = True
            setup.InputPanel1.Enabled = False
            Assert.Equal(before, price.ClientRectangle)
            ' Focusing the price field brings up the keyboard and scrolls the list up until the
            ' item's bottom, plus the list's top, fits within the desktop still visible above the
            ' keyboard.
            Tap(setup.lstMain, price)
            Assert.True(WaitFor(Function() setup.InputPanel1.Enabled))
            Assert.Same(price, setup.lstMain.FocusedItem)
            Assert.True(price.ClientRectangle.Y < before.Y)
            Assert.True(price.ClientRectangle.Bottom + setup.lstMain.Bounds.Top <= setup.InputPanel1.VisibleDesktop.Height)

            ' Tapping a divider takes the focus away, hides the keyboard and puts the item back.
            Tap(setup.lstMain, Field(Of SensePanelDividerItem)(setup, "objSep1"))
            Assert.True(WaitFor(Function() Not setup.InputPanel1.Enabled))
            Assert.Equal(before, price.ClientRectangle)
        End Using
    End Sub

    <Fact>
    Public Sub DebugListsItsRowsAndPushFillsThem()
        Using debug As New frmDebug
            debug.Show()
            Assert.Equal(16, debug.lstMain.Count)
            debug.Push(Fix("47.5,8.25,410,10,90,1.5,30 40"))
            ' The fix gives latitude 47.5, longitude 8.25, altitude 410 and heading 90. Its 10
            ' knots become 18.52, and its two strengths give the count 2.
            Assert.Equal({"47.5", "8.25", "90", "410", "18.52", "2"}, {"objLat", "objLon", "objHead", "objAlt", "objSpeed", "objSatCount"}.Select(Function(n) Field(Of SensePanelItem)(debug, n).SecondaryText))
            ' The signal bar shows the mean of 30 and 40, which is 35.
            Assert.Equal(35, Field(Of SensePanelTrackbarItem)(debug, "objSig").Value)
            Assert.Equal("Debug", debug.sHeader.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Form1OpensWithOneOfEachControl()
        Using designer As New Form1
            designer.Show()
            ' Eleven controls of different types means no type is repeated.
            Assert.Equal(11, designer.Controls.Cast(Of Control)().Select(Function(c) c.GetType()).Distinct().Count())
            Assert.Equal(SenseOnOffControl.ItemStatus.ToggleOff, designer.SenseOnOffControl1.Status)
            Assert.Equal(SenseCheckboxControl.ItemStatus.UncheckedOff, designer.SenseCheckboxControl1.Status)
        End Using
    End Sub

End Class
