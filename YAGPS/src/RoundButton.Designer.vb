<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RoundButton
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.picButton = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'picButton
        '
        Me.picButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picButton.Location = New System.Drawing.Point(0, 0)
        Me.picButton.Name = "picButton"
        Me.picButton.Size = New System.Drawing.Size(82, 71)
        '
        'RoundButton
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.picButton)
        Me.Name = "RoundButton"
        Me.Size = New System.Drawing.Size(82, 71)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picButton As System.Windows.Forms.PictureBox

End Class
