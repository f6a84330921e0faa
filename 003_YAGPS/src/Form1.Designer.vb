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
      Me.C1 = New BribeRia.SenseSDK.SenseButtonControl
      Me.C2 = New BribeRia.SenseSDK.SenseCheckboxControl
      Me.C3 = New BribeRia.SenseSDK.SenseComboControl
      Me.C4 = New BribeRia.SenseSDK.SenseHeaderControl
      Me.C5 = New BribeRia.SenseSDK.SenseLabelControl
      Me.C6 = New BribeRia.SenseSDK.SenseListControl
      Me.C7 = New BribeRia.SenseSDK.SenseNumericControl
      Me.C8 = New BribeRia.SenseSDK.SenseNumericFSControl
      Me.C9 = New BribeRia.SenseSDK.SenseOnOffControl
      Me.C10 = New BribeRia.SenseSDK.SenseTextboxControl
      Me.C11 = New BribeRia.SenseSDK.SenseTrackbarControl
      Me.C12 = New BribeRia.SenseSDK.SensePanelCheckboxItem
      Me.SuspendLayout()
      '
      'C1
      '
      Me.C1.Location = New System.Drawing.Point(3, 214)
      Me.C1.Name = "C1"
      Me.C1.Size = New System.Drawing.Size(62, 28)
      Me.C1.TabIndex = 0
      '
      'C2
      '
      Me.C2.Location = New System.Drawing.Point(159, 197)
      Me.C2.Name = "C2"
      Me.C2.Size = New System.Drawing.Size(22, 19)
      Me.C2.Status = BribeRia.SenseSDK.SenseCheckboxControl.ItemStatus.UncheckedOff
      Me.C2.TabIndex = 1
      '
      'C3
      '
      Me.C3.Location = New System.Drawing.Point(24, 163)
      Me.C3.MaxDropdowns = 4
      Me.C3.Name = "C3"
      Me.C3.Size = New System.Drawing.Size(181, 28)
      Me.C3.TabIndex = 2
      '
      'C4
      '
      Me.C4.Dock = System.Windows.Forms.DockStyle.Top
      Me.C4.Location = New System.Drawing.Point(0, 0)
      Me.C4.Name = "C4"
      Me.C4.Size = New System.Drawing.Size(240, 25)
      Me.C4.TabIndex = 3
      '
      'C5
      '
      Me.C5.Location = New System.Drawing.Point(3, 78)
      Me.C5.Name = "C5"
      Me.C5.Size = New System.Drawing.Size(138, 38)
      Me.C5.TabIndex = 4
      Me.C5.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
      '
      'C6
      '
      Me.C6.FocusedItem = Nothing
      Me.C6.IsSecondaryScrollType = False
      Me.C6.Location = New System.Drawing.Point(24, 48)
      Me.C6.Name = "C6"
      Me.C6.ShowScrollIndicator = True
      Me.C6.Size = New System.Drawing.Size(200, 106)
      Me.C6.TabIndex = 5
      Me.C6.TopIndex = 0
      Me.C6.Velocity = 0.75!
      '
      'C7
      '
      Me.C7.Location = New System.Drawing.Point(185, 222)
      Me.C7.Maximum = 99
      Me.C7.Minimum = 0
      Me.C7.Name = "C7"
      Me.C7.Size = New System.Drawing.Size(39, 35)
      Me.C7.TabIndex = 6
      Me.C7.Value = 0
      '
      'C8
      '
      Me.C8.Location = New System.Drawing.Point(71, 173)
      Me.C8.Maximum = 99
      Me.C8.Minimum = 0
      Me.C8.Name = "C8"
      Me.C8.Size = New System.Drawing.Size(93, 84)
      Me.C8.TabIndex = 7
      Me.C8.Value = 0
      '
      'C9
      '
      Me.C9.Location = New System.Drawing.Point(176, 31)
      Me.C9.Name = "C9"
      Me.C9.Size = New System.Drawing.Size(48, 35)
      Me.C9.Status = BribeRia.SenseSDK.SenseOnOffControl.ItemStatus.ToggleOff
      Me.C9.TabIndex = 8
      '
      'C10
      '
      Me.C10.AcceptsReturn = False
      Me.C10.AcceptsTab = False
      Me.C10.HideSelection = True
      Me.C10.Location = New System.Drawing.Point(3, 190)
      Me.C10.MaxLength = 32767
      Me.C10.Multiline = False
      Me.C10.Name = "C10"
      Me.C10.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
      Me.C10.ReadOnly = False
      Me.C10.ScrollBars = System.Windows.Forms.ScrollBars.None
      Me.C10.Size = New System.Drawing.Size(164, 26)
      Me.C10.TabIndex = 9
      Me.C10.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
      Me.C10.WordWrap = False
      '
      'C11
      '
      Me.C11.Location = New System.Drawing.Point(0, 30)
      Me.C11.Name = "C11"
      Me.C11.Size = New System.Drawing.Size(181, 16)
      Me.C11.TabIndex = 10
      Me.C11.Value = 0
      '
      'Form1
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
      Me.AutoScroll = True
      Me.ClientSize = New System.Drawing.Size(240, 268)
      Me.Controls.Add(Me.C1)
      Me.Controls.Add(Me.C2)
      Me.Controls.Add(Me.C3)
      Me.Controls.Add(Me.C4)
      Me.Controls.Add(Me.C5)
      Me.Controls.Add(Me.C6)
      Me.Controls.Add(Me.C7)
      Me.Controls.Add(Me.C8)
      Me.Controls.Add(Me.C9)
      Me.Controls.Add(Me.C10)
      Me.Controls.Add(Me.C11)
      Me.Menu = Me.mainMenu1
      Me.Name = "Form1"
      Me.Text = "Form1"
      Me.ResumeLayout(False)

   End Sub
   Private mainMenu1 As System.Windows.Forms.MainMenu
   Friend WithEvents C1 As BribeRia.SenseSDK.SenseButtonControl
   Friend WithEvents C2 As BribeRia.SenseSDK.SenseCheckboxControl
   Friend WithEvents C3 As BribeRia.SenseSDK.SenseComboControl
   Friend WithEvents C4 As BribeRia.SenseSDK.SenseHeaderControl
   Friend WithEvents C5 As BribeRia.SenseSDK.SenseLabelControl
   Friend WithEvents C6 As BribeRia.SenseSDK.SenseListControl
   Friend WithEvents C7 As BribeRia.SenseSDK.SenseNumericControl
   Friend WithEvents C8 As BribeRia.SenseSDK.SenseNumericFSControl
   Friend WithEvents C9 As BribeRia.SenseSDK.SenseOnOffControl
   Friend WithEvents C10 As BribeRia.SenseSDK.SenseTextboxControl
   Friend WithEvents C11 As BribeRia.SenseSDK.SenseTrackbarControl
   Friend WithEvents C12 As BribeRia.SenseSDK.SensePanelCheckboxItem
End Class
