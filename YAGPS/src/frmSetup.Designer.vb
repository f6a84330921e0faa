<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata utilizzando Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.btnSave = New System.Windows.Forms.MenuItem
        Me.btnBack = New System.Windows.Forms.MenuItem
        Me.lstMain = New BribeRia.SenseSDK.SenseListControl
        Me.sHeader = New BribeRia.SenseSDK.SenseHeaderControl
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel(Me.components)
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.btnSave)
        Me.mainMenu1.MenuItems.Add(Me.btnBack)
        '
        'btnSave
        '
        Me.btnSave.Text = "Save"
        '
        'btnBack
        '
        Me.btnBack.Text = "Back"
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
        'sHeader
        '
        Me.sHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.sHeader.Location = New System.Drawing.Point(0, 0)
        Me.sHeader.Name = "sHeader"
        Me.sHeader.Size = New System.Drawing.Size(240, 25)
        Me.sHeader.TabIndex = 7
        Me.sHeader.Text = "YAGPS Settings"
        '
        'frmSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.lstMain)
        Me.Controls.Add(Me.sHeader)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Menu = Me.mainMenu1
        Me.Name = "frmSetup"
        Me.Text = "frmSetup"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lstMain As BribeRia.SenseSDK.SenseListControl
    Friend WithEvents sHeader As BribeRia.SenseSDK.SenseHeaderControl
    Friend WithEvents btnSave As System.Windows.Forms.MenuItem
    Friend WithEvents btnBack As System.Windows.Forms.MenuItem
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
End Class
