<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTracking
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
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnStartTracking = New System.Windows.Forms.MenuItem
        Me.mnBack = New System.Windows.Forms.MenuItem
        Me.sHeader = New BribeRia.SenseSDK.SenseHeaderControl
        Me.lstMain = New BribeRia.SenseSDK.SenseListControl
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.mnStartTracking)
        Me.mainMenu1.MenuItems.Add(Me.mnBack)
        '
        'mnStartTracking
        '
        Me.mnStartTracking.Text = "Start Tracking"
        '
        'mnBack
        '
        Me.mnBack.Text = "Back"
        '
        'sHeader
        '
        Me.sHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.sHeader.Location = New System.Drawing.Point(0, 0)
        Me.sHeader.Name = "sHeader"
        Me.sHeader.Size = New System.Drawing.Size(240, 25)
        Me.sHeader.TabIndex = 4
        Me.sHeader.Text = "Trip Tracking"
        '
        'lstMain
        '
        Me.lstMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstMain.FocusedItem = Nothing
        Me.lstMain.IsSecondaryScrollType = False
        Me.lstMain.Location = New System.Drawing.Point(0, 25)
        Me.lstMain.Name = "lstMain"
        Me.lstMain.ShowScrollIndicator = True
        Me.lstMain.Size = New System.Drawing.Size(240, 269)
        Me.lstMain.TabIndex = 6
        Me.lstMain.TopIndex = 0
        Me.lstMain.Velocity = 0.75!
        '
        'frmTracking
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.lstMain)
        Me.Controls.Add(Me.sHeader)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmTracking"
        Me.Text = "frmTripTracking"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents sHeader As BribeRia.SenseSDK.SenseHeaderControl
    Friend WithEvents lstMain As BribeRia.SenseSDK.SenseListControl
    Friend WithEvents mnStartTracking As System.Windows.Forms.MenuItem
    Friend WithEvents mnBack As System.Windows.Forms.MenuItem
    Private WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel

End Class
