<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDebug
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
        Me.sHeader = New BribeRia.SenseSDK.SenseHeaderControl
        Me.lstMain = New BribeRia.SenseSDK.SenseListControl
        Me.SuspendLayout()
        '
        'sHeader
        '
        Me.sHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.sHeader.Location = New System.Drawing.Point(0, 0)
        Me.sHeader.Name = "sHeader"
        Me.sHeader.Size = New System.Drawing.Size(240, 25)
        Me.sHeader.TabIndex = 4
        Me.sHeader.Text = "Debug"
        '
        'lstMain
        '
        Me.lstMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstMain.FocusedItem = Nothing
        Me.lstMain.IsSecondaryScrollType = False
        Me.lstMain.Location = New System.Drawing.Point(0, 25)
        Me.lstMain.Name = "lstMain"
        Me.lstMain.ShowScrollIndicator = True
        Me.lstMain.Size = New System.Drawing.Size(240, 243)
        Me.lstMain.TabIndex = 6
        Me.lstMain.TopIndex = 0
        Me.lstMain.Velocity = 0.75!
        '
        'frmDebug
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.lstMain)
        Me.Controls.Add(Me.sHeader)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmDebug"
        Me.Text = "Debug"
        Me.ResumeLayout(False)

    End Sub
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents sHeader As BribeRia.SenseSDK.SenseHeaderControl
    Friend WithEvents lstMain As BribeRia.SenseSDK.SenseListControl
End Class
