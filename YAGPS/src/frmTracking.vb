' Settings screen that loads the stored tracking options from Glob.MobileSettings into five list
' items, lets the user edit them, and writes them back only when tracking is started. The back
' menu closes with Cancel and leaves the stored settings untouched. While the tag textbox has
' focus the soft keyboard is shown, and ReLayout scrolls the list so the focused item stays above
' it.
Imports BribeRia.SenseSDK
Imports Microsoft.WindowsMobile

Public Class frmTracking

    Private WithEvents objFolderPath As New SensePanelItem
    Private WithEvents objLineWidth As New SensePanelNumericItem
    Private WithEvents objColor As New SensePanelComboItem
    Private WithEvents objSavePoint As New SensePanelNumericItem
    Private WithEvents objTagName As New SensePanelTextboxItem

    ''' <summary>
    ''' How far the list was scrolled up to clear the soft keyboard; zero means there is nothing to
    ''' undo.
    ''' </summary>
    Private SIPOffset As Integer = 0


    Private Sub frmTracking_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lstMain.Clear()
        objFolderPath.PrimaryText = "KML Folder"

        objLineWidth.PrimaryText = "Line Width"
        objLineWidth.Value = 5
        objLineWidth.Maximum = 20
        objLineWidth.Minimum = 1

        objSavePoint.PrimaryText = "Record Position Information"
        objSavePoint.SecondaryText = String.Format("Every {0} points", CInt(Glob.MobileSettings.RecordPositionEvery))
        ' These defaults are replaced at the end of Load by the stored settings, while the label
        ' above already shows the stored interval.
        objSavePoint.Value = 50
        objSavePoint.Maximum = 1000
        objSavePoint.Minimum = 10

        objTagName.LabelText = "File Tag Name"

        objColor.Items.Clear()
        objColor.Items.Add(New SensePanelComboItem.Item("Red", "Red"))
        objColor.Items.Add(New SensePanelComboItem.Item("Pink", "Pink"))
        objColor.Items.Add(New SensePanelComboItem.Item("Blue", "Blue"))
        objColor.Items.Add(New SensePanelComboItem.Item("Black", "Black"))
        objColor.Items.Add(New SensePanelComboItem.Item("Yellow", "Yellow"))
        objColor.Items.Add(New SensePanelComboItem.Item("Brown", "Brown"))
        objColor.Items.Add(New SensePanelComboItem.Item("White", "White"))
        objColor.LabelText = "Line Color"

        lstMain.AddItem(objFolderPath)
        lstMain.AddItem(objTagName)
        lstMain.AddItem(objLineWidth)
        lstMain.AddItem(objColor)
        lstMain.AddItem(objSavePoint)


        ' Stored values are applied after the items are added, overriding the defaults; LineColor
        ' is matched against the color names used as item values above.
        objFolderPath.SecondaryText = Glob.MobileSettings.KMLFolder
        objLineWidth.Value = Glob.MobileSettings.LineWidth
        objColor.SelectedValue = Glob.MobileSettings.LineColor
        objSavePoint.Value = Glob.MobileSettings.RecordPositionEvery
        objTagName.Text = Glob.MobileSettings.FileTag
    End Sub

    Private Sub objFolderPath_OnClick(ByVal Sender As Object) Handles objFolderPath.OnClick

        Dim frm As frmDirectorySelect
        frm = New frmDirectorySelect
        frm.ShowDialog()
        ' Only an OK result changes the shown path, and the dialog is disposed only after
        ' SelectedPath has been read.
        If frm.DialogResult = DialogResult.OK Then
            objFolderPath.SecondaryText = frm.SelectedPath
        End If
        frm.Dispose()

    End Sub

    Private Sub objSavePoint_OnValueChanged(ByVal Sender As Object, ByVal Value As Integer) Handles objSavePoint.OnValueChanged
        ' Keeps the label in step with the numeric value.
        objSavePoint.SecondaryText = String.Format("Every {0} points", Value)
    End Sub

    Private Sub mnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnBack.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub objTagName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles objTagName.GotFocus
        InputPanel1.Enabled = True
        ReLayout()
    End Sub

    Private Sub objTagName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles objTagName.LostFocus
        ' Disabling the panel also raises EnabledChanged, so ReLayout can run twice; the second
        ' run finds SIPOffset already zero and does nothing.
        InputPanel1.Enabled = False
        ReLayout()
    End Sub

    Private Sub mnStartTracking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnStartTracking.Click

        ' Every edited value is written to the shared settings before the form reports OK.
        Glob.MobileSettings.FileTag = objTagName.Text
        Glob.MobileSettings.KMLFolder = objFolderPath.SecondaryText
        Glob.MobileSettings.LineColor = objColor.SelectedValue
        Glob.MobileSettings.LineWidth = objLineWidth.Value
        Glob.MobileSettings.RecordPositionEvery = objSavePoint.Value

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub InputPanel1_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InputPanel1.EnabledChanged
        ReLayout()
    End Sub

    Private Sub ReLayout()

        ' The foreground window's title is read into an 8-character buffer, so at most seven
        ' characters come back, and scrolling happens only when that lower-cased text is exactly
        ' frmtrip.
        Dim Hnd = GetForegroundWindow()
        Dim sb As New System.Text.StringBuilder()
        sb.Capacity = 8
        GetWindowText(Hnd, sb, sb.Capacity)
        If sb.ToString().ToLower() = "frmtrip" Then

            If InputPanel1.Enabled Then


                Dim item As SenseListControl.ISenseListItem
                Dim r As Rectangle

                item = lstMain.FocusedItem
                ' The keyboard's own button can show it while no item has focus: nothing to lift.
                If item Is Nothing Then Exit Sub
                r = item.ClientRectangle
                ' The item's rectangle is relative to the list, so it is shifted by the list's top
                ' before being compared with the visible desktop height.
                r.Offset(0, lstMain.Bounds.Top)
                'adjust layout
                If r.Bottom > InputPanel1.VisibleDesktop.Height Then
                    ' Example: a visible height of 180 and an item bottom of 250 give an offset of
                    ' 70, and the list scrolls up by 70.
                    SIPOffset = Math.Abs(InputPanel1.VisibleDesktop.Height - r.Bottom)
                    lstMain.ScrollList(-SIPOffset)
                    lstMain.Invalidate()
                End If

            Else

                ' Scrolling back by the stored offset and zeroing it undoes the lift only once.
                If SIPOffset <> 0 Then
                    lstMain.ScrollList(SIPOffset)
                    lstMain.Invalidate()
                    SIPOffset = 0
                End If



            End If
        End If

    End Sub
End Class
