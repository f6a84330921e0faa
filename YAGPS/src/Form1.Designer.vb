<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
   Inherits System.Windows.Forms.Form

   'Form overrides dispose to clean up the component list.
   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing AndAlso components IsNot Nothing Then
         components.Dispose()
      End If
      MyBase.Dispose(disposing)
   End Sub

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Me.mainMenu1 = New System.Windows.Forms.MainMenu
      Me.SenseButtonControl1 = New BribeRia.SenseSDK.SenseButtonControl
      Me.SenseCheckboxControl1 = New BribeRia.SenseSDK.SenseCheckboxControl
      Me.SenseComboControl1 = New BribeRia.SenseSDK.SenseComboControl
      Me.SenseHeaderControl1 = New BribeRia.SenseSDK.SenseHeaderControl
      Me.SenseLabelControl1 = New BribeRia.SenseSDK.SenseLabelControl
      Me.SenseListControl1 = New BribeRia.SenseSDK.SenseListControl
      Me.SenseNumericControl1 = New BribeRia.SenseSDK.SenseNumericControl
      Me.SenseNumericFSControl1 = New BribeRia.SenseSDK.SenseNumericFSControl
      Me.SenseOnOffControl1 = New BribeRia.SenseSDK.SenseOnOffControl
      Me.SenseTextboxControl1 = New BribeRia.SenseSDK.SenseTextboxControl
      Me.SenseTrackbarControl1 = New BribeRia.SenseSDK.SenseTrackbarControl
      Me.SensePanelCheckboxItem1 = New BribeRia.SenseSDK.SensePanelCheckboxItem
      Me.SuspendLayout()
      '
      'SenseButtonControl1
      '
      Me.SenseButtonControl1.Location = New System.Drawing.Point(3, 214)
      Me.SenseButtonControl1.Name = "SenseButtonControl1"
      Me.SenseButtonControl1.Size = New System.Drawing.Size(62, 28)
      Me.SenseButtonControl1.TabIndex = 0
      '
      'SenseCheckboxControl1
      '
      Me.SenseCheckboxControl1.Location = New System.Drawing.Point(159, 197)
      Me.SenseCheckboxControl1.Name = "SenseCheckboxControl1"
      Me.SenseCheckboxControl1.Size = New System.Drawing.Size(22, 19)
      Me.SenseCheckboxControl1.Status = BribeRia.SenseSDK.SenseCheckboxControl.ItemStatus.UncheckedOff
      Me.SenseCheckboxControl1.TabIndex = 1
      '
      'SenseComboControl1
      '
      Me.SenseComboControl1.Location = New System.Drawing.Point(24, 163)
      Me.SenseComboControl1.MaxDropdowns = 4
      Me.SenseComboControl1.Name = "SenseComboControl1"
      Me.SenseComboControl1.Size = New System.Drawing.Size(181, 28)
      Me.SenseComboControl1.TabIndex = 2
      '
      'SenseHeaderControl1
      '
      Me.SenseHeaderControl1.Dock = System.Windows.Forms.DockStyle.Top
      Me.SenseHeaderControl1.Location = New System.Drawing.Point(0, 0)
      Me.SenseHeaderControl1.Name = "SenseHeaderControl1"
      Me.SenseHeaderControl1.Size = New System.Drawing.Size(240, 25)
      Me.SenseHeaderControl1.TabIndex = 3
      '
      'SenseLabelControl1
      '
      Me.SenseLabelControl1.Location = New System.Drawing.Point(3, 78)
      Me.SenseLabelControl1.Name = "SenseLabelControl1"
      Me.SenseLabelControl1.Size = New System.Drawing.Size(138, 38)
      Me.SenseLabelControl1.TabIndex = 4
      Me.SenseLabelControl1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
      '
      'SenseListControl1
      '
      Me.SenseListControl1.FocusedItem = Nothing
      Me.SenseListControl1.IsSecondaryScrollType = False
      Me.SenseListControl1.Location = New System.Drawing.Point(24, 48)
      Me.SenseListControl1.Name = "SenseListControl1"
      Me.SenseListControl1.ShowScrollIndicator = True
      Me.SenseListControl1.Size = New System.Drawing.Size(200, 106)
      Me.SenseListControl1.TabIndex = 5
      Me.SenseListControl1.TopIndex = 0
      Me.SenseListControl1.Velocity = 0.75!
      '
      'SenseNumericControl1
      '
      Me.SenseNumericControl1.Location = New System.Drawing.Point(185, 222)
      Me.SenseNumericControl1.Maximum = 99
      Me.SenseNumericControl1.Minimum = 0
      Me.SenseNumericControl1.Name = "SenseNumericControl1"
      Me.SenseNumericControl1.Size = New System.Drawing.Size(39, 35)
      Me.SenseNumericControl1.TabIndex = 6
      Me.SenseNumericControl1.Value = 0
      '
      'SenseNumericFSControl1
      '
      Me.SenseNumericFSControl1.Location = New System.Drawing.Point(71, 173)
      Me.SenseNumericFSControl1.Maximum = 99
      Me.SenseNumericFSControl1.Minimum = 0
      Me.SenseNumericFSControl1.Name = "SenseNumericFSControl1"
      Me.SenseNumericFSControl1.Size = New System.Drawing.Size(93, 84)
      Me.SenseNumericFSControl1.TabIndex = 7
      Me.SenseNumericFSControl1.Value = 0
      '
      'SenseOnOffControl1
      '
      Me.SenseOnOffControl1.Location = New System.Drawing.Point(176, 31)
      Me.SenseOnOffControl1.Name = "SenseOnOffControl1"
      Me.SenseOnOffControl1.Size = New System.Drawing.Size(48, 35)
      Me.SenseOnOffControl1.Status = BribeRia.SenseSDK.SenseOnOffControl.ItemStatus.ToggleOff
      Me.SenseOnOffControl1.TabIndex = 8
      '
      'SenseTextboxControl1
      '
      Me.SenseTextboxControl1.AcceptsReturn = False
      Me.SenseTextboxControl1.AcceptsTab = False
      Me.SenseTextboxControl1.HideSelection = True
      Me.SenseTextboxControl1.Location = New System.Drawing.Point(3, 190)
      Me.SenseTextboxControl1.MaxLength = 32767
      Me.SenseTextboxControl1.Multiline = False
      Me.SenseTextboxControl1.Name = "SenseTextboxControl1"
      Me.SenseTextboxControl1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
      Me.SenseTextboxControl1.ReadOnly = False
      Me.SenseTextboxControl1.ScrollBars = System.Windows.Forms.ScrollBars.None
      Me.SenseTextboxControl1.Size = New System.Drawing.Size(164, 26)
      Me.SenseTextboxControl1.TabIndex = 9
      Me.SenseTextboxControl1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
      Me.SenseTextboxControl1.WordWrap = False
      '
      'SenseTrackbarControl1
      '
      Me.SenseTrackbarControl1.Location = New System.Drawing.Point(0, 30)
      Me.SenseTrackbarControl1.Name = "SenseTrackbarControl1"
      Me.SenseTrackbarControl1.Size = New System.Drawing.Size(181, 16)
      Me.SenseTrackbarControl1.TabIndex = 10
      Me.SenseTrackbarControl1.Value = 0
      '
      'Form1
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
      Me.AutoScroll = True
      Me.ClientSize = New System.Drawing.Size(240, 268)
      Me.Controls.Add(Me.SenseButtonControl1)
      Me.Controls.Add(Me.SenseCheckboxControl1)
      Me.Controls.Add(Me.SenseComboControl1)
      Me.Controls.Add(Me.SenseHeaderControl1)
      Me.Controls.Add(Me.SenseLabelControl1)
      Me.Controls.Add(Me.SenseListControl1)
      Me.Controls.Add(Me.SenseNumericControl1)
      Me.Controls.Add(Me.SenseNumericFSControl1)
      Me.Controls.Add(Me.SenseOnOffControl1)
      Me.Controls.Add(Me.SenseTextboxControl1)
      Me.Controls.Add(Me.SenseTrackbarControl1)
      Me.Menu = Me.mainMenu1
      Me.Name = "Form1"
      Me.Text = "Form1"
      Me.ResumeLayout(False)

   End Sub
   Private mainMenu1 As System.Windows.Forms.MainMenu
   Friend WithEvents SenseButtonControl1 As BribeRia.SenseSDK.SenseButtonControl
   Friend WithEvents SenseCheckboxControl1 As BribeRia.SenseSDK.SenseCheckboxControl
   Friend WithEvents SenseComboControl1 As BribeRia.SenseSDK.SenseComboControl
   Friend WithEvents SenseHeaderControl1 As BribeRia.SenseSDK.SenseHeaderControl
   Friend WithEvents SenseLabelControl1 As BribeRia.SenseSDK.SenseLabelControl
   Friend WithEvents SenseListControl1 As BribeRia.SenseSDK.SenseListControl
   Friend WithEvents SenseNumericControl1 As BribeRia.SenseSDK.SenseNumericControl
   Friend WithEvents SenseNumericFSControl1 As BribeRia.SenseSDK.SenseNumericFSControl
   Friend WithEvents SenseOnOffControl1 As BribeRia.SenseSDK.SenseOnOffControl
   Friend WithEvents SenseTextboxControl1 As BribeRia.SenseSDK.SenseTextboxControl
   Friend WithEvents SenseTrackbarControl1 As BribeRia.SenseSDK.SenseTrackbarControl
   Friend WithEvents SensePanelCheckboxItem1 As BribeRia.SenseSDK.SensePanelCheckboxItem
End Class
