''' <summary>
''' Presents the app's settings as one scrolling list and writes them back to Glob.MobileSettings
''' only when Save is pressed. On first load it builds the list items from the stored values and the
''' folders under the Sounds directory. Text fields switch the on-screen keyboard on when they get
''' focus and off when they lose it. ReLayout scrolls the list up so the focused item stays above
''' the keyboard, and it keeps the shift in SIPOffset so it can scroll back when the keyboard hides.
''' The alerts switch enables the two speed limit fields, both at load and whenever it is toggled.
''' </summary>
Public Class frmSetup

    Private WithEvents objSep1 As New BribeRia.SenseSDK.SensePanelDividerItem
    Private WithEvents objUnit As New BribeRia.SenseSDK.SensePanelComboItem
    Private WithEvents objCurrency As New BribeRia.SenseSDK.SensePanelTextboxItem
    Private WithEvents objSoundLanguage As New BribeRia.SenseSDK.SensePanelComboItem
    Private WithEvents objSep2 As New BribeRia.SenseSDK.SensePanelDividerItem
    Private WithEvents objLitrePer100KM As New BribeRia.SenseSDK.SensePanelTextboxItem
    Private WithEvents objPriceOf20Litres As New BribeRia.SenseSDK.SensePanelTextboxItem
    Private WithEvents objSep3 As New BribeRia.SenseSDK.SensePanelDividerItem
    Private WithEvents objEnableAlerts As New BribeRia.SenseSDK.SensePanelOnOffItem
    Private WithEvents objSpeedAlert1 As New BribeRia.SenseSDK.SensePanelNumericItem
    Private WithEvents objSpeedAlert2 As New BribeRia.SenseSDK.SensePanelNumericItem

    ''' <summary>
    ''' Pixels the list is currently scrolled up to clear the keyboard. Zero means there is no shift
    ''' to undo. Only ReLayout sets it, and only ReLayout resets it.
    ''' </summary>
    Private SIPOffset As Integer = 0

#Region "Load"

    Private Sub frmSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Items are built only while the list is empty, so loading the form again does not add the
        ' eleven items a second time.
        If lstMain.Count = 0 Then

            With objSep1
                .Text = "Regional Settings"
            End With

            With objUnit
                .LabelText = "Unit"
                .Items.Add(New BribeRia.SenseSDK.SensePanelComboItem.Item With {.Text = "Metric"})
                .Items.Add(New BribeRia.SenseSDK.SensePanelComboItem.Item With {.Text = "Imperial"})
                .SelectedText = Glob.MobileSettings.Unit
            End With

            With objCurrency
                .LabelText = "Currency"
                .Text = Glob.MobileSettings.Currency
            End With

            With objSoundLanguage
                .LabelText = "Sound Language"
                ' Languages are the subfolder names under AppPath\Sounds, so the saved
                ' SoundLanguage is expected to be one of those folder names.
                .Items.AddRange(GetLangs())
                .SelectedText = Glob.MobileSettings.SoundLanguage
            End With

            With objSep2
                .Text = "Fuel Consumption"
            End With

            With objLitrePer100KM
                .LabelText = "Litter Per 100 KM"
                .Text = Glob.MobileSettings.LitrePer100KM
            End With

            With objPriceOf20Litres
                .LabelText = "Price Of 20 Litres"
                .Text = Glob.MobileSettings.PriceOf20Litres
            End With

            With objSep3
                .Text = "Alert Manager"
            End With

            With objEnableAlerts
                .ButtonAnimation = True
                .Status = If(Glob.MobileSettings.EnableAlerts, BribeRia.SenseSDK.SensePanelOnOffItem.ItemStatus.On, BribeRia.SenseSDK.SensePanelOnOffItem.ItemStatus.Off)
                .PrimaryText = "Enable Speed Limit Alerts"
            End With

            With objSpeedAlert1
                .PrimaryText = "First Speed Limit"
                .Value = Glob.MobileSettings.SpeedAlert
            End With

            With objSpeedAlert2
                .PrimaryText = "Second Speed Limit"
                .Value = Glob.MobileSettings.SpeedAlert2
            End With

            ' The same On-only rule appears in objEnableAlerts_OnStatusChanged; both places must
            ' change together.
            objSpeedAlert1.Enabled = (objEnableAlerts.Status = BribeRia.SenseSDK.SensePanelOnOffItem.ItemStatus.On)
            objSpeedAlert2.Enabled = (objEnableAlerts.Status = BribeRia.SenseSDK.SensePanelOnOffItem.ItemStatus.On)

            ' The order of AddItem calls is the display order, with each divider heading its
            ' group.
            lstMain.AddItem(objSep1)
            lstMain.AddItem(objUnit)
            lstMain.AddItem(objCurrency)
            lstMain.AddItem(objSoundLanguage)
            lstMain.AddItem(objSep2)
            lstMain.AddItem(objLitrePer100KM)
            lstMain.AddItem(objPriceOf20Litres)
            lstMain.AddItem(objSep3)
            lstMain.AddItem(objEnableAlerts)
            lstMain.AddItem(objSpeedAlert1)
            lstMain.AddItem(objSpeedAlert2)

        End If
    End Sub

    ''' <summary>
    ''' Each subdirectory of AppPath\Sounds becomes one combo item showing only the folder's own
    ''' name. The parent path and one separator are removed from the full path, so
    ''' "\App\Sounds\English" gives "English". GetDirectories throws if the Sounds folder does not
    ''' exist.
    ''' </summary>
    Private Function GetLangs() As List(Of BribeRia.SenseSDK.SensePanelComboItem.Item)
        Dim sPath As String = Glob.MobileSettings.AppPath
        sPath = IO.Path.Combine(sPath, "Sounds")
        Return IO.Directory.GetDirectories(sPath).Select(Function(U) New BribeRia.SenseSDK.SensePanelComboItem.Item With {.Text = U.Replace(IO.Path.GetDirectoryName(U) & IO.Path.DirectorySeparatorChar, "")}).ToList
    End Function

#End Region

#Region "Menu"

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Nothing is saved, and the form stays open, until both fuel values are numbers.
        If Not IsNumeric(objLitrePer100KM.Text) OrElse Not IsNumeric(objPriceOf20Litres.Text) Then
            MsgBox("Please enter numbers for the fuel consumption.")
            Exit Sub
        End If
        ' The form's items are copied into the shared settings only from here. Until then, edits
        ' live only in the list items.
        Glob.MobileSettings.Unit = objUnit.SelectedText
        Glob.MobileSettings.Currency = objCurrency.Text
        Glob.MobileSettings.SoundLanguage = objSoundLanguage.SelectedText
        ' CDbl parses with the device's current culture, as IsNumeric above does.
        Glob.MobileSettings.LitrePer100KM = CDbl(objLitrePer100KM.Text)
        Glob.MobileSettings.PriceOf20Litres = CDbl(objPriceOf20Litres.Text)
        Glob.MobileSettings.EnableAlerts = (objEnableAlerts.Status = BribeRia.SenseSDK.SensePanelOnOffItem.ItemStatus.On)
        ' Speed limits are stored even while alerts are off, so they are kept for when alerts are
        ' switched back on.
        Glob.MobileSettings.SpeedAlert = objSpeedAlert1.Value
        Glob.MobileSettings.SpeedAlert2 = objSpeedAlert2.Value

        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without copying anything, so every edit made on the form is dropped.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

#End Region

#Region "InputPanel"

    ''' <summary>
    ''' Runs on any change to the keyboard's enabled state, not only changes made by the field
    ''' handlers. Those handlers also call ReLayout themselves, so it can run twice for one focus
    ''' change.
    ''' </summary>
    Private Sub InputPanel1_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputPanel1.EnabledChanged
        ReLayout()
    End Sub

    Private Sub ReLayout()
        ' Layout is adjusted only while this form's window is in front. The title is compared
        ' without regard to case.
        Dim Hwnd As IntPtr = GetForegroundWindow()
        Dim Title As New System.Text.StringBuilder()
        ' GetWindowText counts the terminating null, so a capacity of 9 reads at most the eight
        ' characters of "frmsetup".
        Title.Capacity = 9
        GetWindowText(Hwnd, Title, Title.Capacity)

        If Title.ToString().ToLower() = "frmsetup" Then
            If InputPanel1.Enabled Then
                Dim ctlFocused As BribeRia.SenseSDK.SenseListControl.ISenseListItem = lstMain.FocusedItem
                ' The keyboard's own button can show it while no item has focus: nothing to lift.
                If ctlFocused Is Nothing Then Exit Sub
                ' The item rectangle is relative to the list. Offsetting it by the list's top puts
                ' it in the same coordinates as VisibleDesktop. For example, an item bottom of 250
                ' in a list at top 26 gives 276; with a visible height of 188, the list scrolls up
                ' by 88.
                Dim rect As Rectangle = ctlFocused.ClientRectangle
                rect.Offset(0, lstMain.Bounds.Top)
                If rect.Bottom > InputPanel1.VisibleDesktop.Height Then
                    ' The difference is positive here, because this branch runs only when
                    ' rect.Bottom exceeds the visible height.
                    SIPOffset = Math.Abs(InputPanel1.VisibleDesktop.Height - rect.Bottom)
                    lstMain.ScrollList(0 - SIPOffset)
                    lstMain.Invalidate()
                End If
            Else
                ' Scrolls back by exactly the amount taken, then clears it, so a second hide does
                ' not scroll the list again.
                If SIPOffset <> 0 Then
                    lstMain.ScrollList(SIPOffset)
                    lstMain.Invalidate()
                    SIPOffset = 0
                End If
            End If
        End If
    End Sub

#End Region

#Region "Fields"

    ''' <summary>
    ''' Each text field turns the keyboard on when it gets focus and off when it loses focus. It
    ''' then calls ReLayout directly so the list moves with the keyboard.
    ''' </summary>
    Private Sub objCurrency_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles objCurrency.GotFocus
        InputPanel1.Enabled = True
        ReLayout()
    End Sub

    Private Sub objCurrency_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles objCurrency.LostFocus
        InputPanel1.Enabled = False
        ReLayout()
    End Sub

    Private Sub objLitrePer100KM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles objLitrePer100KM.GotFocus
        ' Switches this text box to numeric input before the keyboard appears.
        Microsoft.WindowsCE.Forms.InputModeEditor.SetInputMode(objLitrePer100KM.Textbox, Microsoft.WindowsCE.Forms.InputMode.Numeric)
        InputPanel1.Enabled = True
        ReLayout()
    End Sub

    Private Sub objLitrePer100KM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles objLitrePer100KM.LostFocus
        InputPanel1.Enabled = False
        ReLayout()
    End Sub

    Private Sub objPriceOf20Litres_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles objPriceOf20Litres.GotFocus
        InputPanel1.Enabled = True
        ReLayout()
    End Sub

    Private Sub objPriceOf20Litres_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles objPriceOf20Litres.LostFocus
        InputPanel1.Enabled = False
        ReLayout()
    End Sub

    'Called when the user switches the speed limit alerts on or off
    Private Sub objEnableAlerts_OnStatusChanged(ByVal Sender As Object, ByVal Status As BribeRia.SenseSDK.SensePanelOnOffItem.ItemStatus) Handles objEnableAlerts.OnStatusChanged
        ' Reads the switch's own Status instead of the Status argument.
        objSpeedAlert1.Enabled = (objEnableAlerts.Status = BribeRia.SenseSDK.SensePanelOnOffItem.ItemStatus.On)
        objSpeedAlert2.Enabled = (objEnableAlerts.Status = BribeRia.SenseSDK.SensePanelOnOffItem.ItemStatus.On)
    End Sub

#End Region

End Class
