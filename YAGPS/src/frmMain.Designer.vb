<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.mnSelectFolder = New System.Windows.Forms.MenuItem
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.UcGuage1 = New ucGuage
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.picBG = New System.Windows.Forms.PictureBox
        Me.panelToolBar = New System.Windows.Forms.Panel
        Me.btnExit = New RoundButton
        Me.btnSetup = New RoundButton
        Me.btnTrack = New RoundButton
        Me.btnGPSStart = New RoundButton
        Me.btnGPSStop = New RoundButton
        Me.picToolBar = New System.Windows.Forms.PictureBox
        Me.lblTime = New System.Windows.Forms.Label
        Me.picSignal = New System.Windows.Forms.PictureBox
        Me.panelToolBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.Add(Me.mnSelectFolder)
        '
        'mnSelectFolder
        '
        Me.mnSelectFolder.Text = "Select Folder"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'UcGuage1
        '
        Me.UcGuage1.Location = New System.Drawing.Point(100, 49)
        Me.UcGuage1.Name = "UcGuage1"
        Me.UcGuage1.Size = New System.Drawing.Size(197, 203)
        Me.UcGuage1.TabIndex = 0
        '
        'picBG
        '
        Me.picBG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picBG.Image = CType(resources.GetObject("picBG.Image"), System.Drawing.Image)
        Me.picBG.Location = New System.Drawing.Point(0, 0)
        Me.picBG.Name = "picBG"
        Me.picBG.Size = New System.Drawing.Size(400, 320)
        '
        'panelToolBar
        '
        Me.panelToolBar.Controls.Add(Me.btnExit)
        Me.panelToolBar.Controls.Add(Me.btnSetup)
        Me.panelToolBar.Controls.Add(Me.btnTrack)
        Me.panelToolBar.Controls.Add(Me.btnGPSStart)
        Me.panelToolBar.Controls.Add(Me.btnGPSStop)
        Me.panelToolBar.Controls.Add(Me.picToolBar)
        Me.panelToolBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelToolBar.Location = New System.Drawing.Point(0, 258)
        Me.panelToolBar.Name = "panelToolBar"
        Me.panelToolBar.Size = New System.Drawing.Size(400, 62)
        '
        'btnExit
        '
        Me.btnExit.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnExit.Location = New System.Drawing.Point(334, 0)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.ResName = "btn_Exit"
        Me.btnExit.Size = New System.Drawing.Size(66, 62)
        Me.btnExit.TabIndex = 9
        '
        'btnSetup
        '
        Me.btnSetup.Location = New System.Drawing.Point(200, 0)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.ResName = "btn_Setup"
        Me.btnSetup.Size = New System.Drawing.Size(99, 62)
        Me.btnSetup.TabIndex = 7
        '
        'btnTrack
        '
        Me.btnTrack.Location = New System.Drawing.Point(100, 0)
        Me.btnTrack.Name = "btnTrack"
        Me.btnTrack.ResName = "btn_Track"
        Me.btnTrack.Size = New System.Drawing.Size(99, 62)
        Me.btnTrack.TabIndex = 5
        '
        'btnGPSStart
        '
        Me.btnGPSStart.Location = New System.Drawing.Point(0, 0)
        Me.btnGPSStart.Name = "btnGPSStart"
        Me.btnGPSStart.ResName = "btn_Start"
        Me.btnGPSStart.Size = New System.Drawing.Size(99, 62)
        Me.btnGPSStart.TabIndex = 1
        '
        'btnGPSStop
        '
        Me.btnGPSStop.Location = New System.Drawing.Point(0, 0)
        Me.btnGPSStop.Name = "btnGPSStop"
        Me.btnGPSStop.ResName = "btn_Stop"
        Me.btnGPSStop.Size = New System.Drawing.Size(99, 62)
        Me.btnGPSStop.TabIndex = 3
        Me.btnGPSStop.Visible = False
        '
        'picToolBar
        '
        Me.picToolBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picToolBar.Image = CType(resources.GetObject("picToolBar.Image"), System.Drawing.Image)
        Me.picToolBar.Location = New System.Drawing.Point(0, 0)
        Me.picToolBar.Name = "picToolBar"
        Me.picToolBar.Size = New System.Drawing.Size(400, 62)
        '
        'lblTime
        '
        Me.lblTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTime.BackColor = System.Drawing.Color.Black
        Me.lblTime.ForeColor = System.Drawing.Color.White
        Me.lblTime.Location = New System.Drawing.Point(295, 0)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(102, 27)
        Me.lblTime.Text = "10:00"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'picSignal
        '
        Me.picSignal.BackColor = System.Drawing.Color.Black
        Me.picSignal.Location = New System.Drawing.Point(3, 3)
        Me.picSignal.Name = "picSignal"
        Me.picSignal.Size = New System.Drawing.Size(52, 49)
        '
        'frmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(400, 320)
        Me.Controls.Add(Me.picSignal)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.panelToolBar)
        Me.Controls.Add(Me.UcGuage1)
        Me.Controls.Add(Me.picBG)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmMain"
        Me.Text = "Yet Another GPS"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.panelToolBar.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnSelectFolder As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents UcGuage1 As YAGPS.ucGuage
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents picBG As System.Windows.Forms.PictureBox
    Friend WithEvents panelToolBar As System.Windows.Forms.Panel
    Friend WithEvents picToolBar As System.Windows.Forms.PictureBox
    Friend WithEvents btnGPSStart As YAGPS.RoundButton
    Friend WithEvents btnGPSStop As YAGPS.RoundButton
    Friend WithEvents btnTrack As YAGPS.RoundButton
    Friend WithEvents btnSetup As YAGPS.RoundButton
    Friend WithEvents btnExit As YAGPS.RoundButton
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents picSignal As System.Windows.Forms.PictureBox

End Class
