<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucGuage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucGuage))
        Me.picGuage = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'picGuage
        '
        Me.picGuage.BackColor = System.Drawing.Color.White
        Me.picGuage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picGuage.Image = CType(resources.GetObject("picGuage.Image"), System.Drawing.Image)
        Me.picGuage.Location = New System.Drawing.Point(0, 0)
        Me.picGuage.Name = "picGuage"
        Me.picGuage.Size = New System.Drawing.Size(461, 461)
        '
        'ucGuage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.picGuage)
        Me.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Name = "ucGuage"
        Me.Size = New System.Drawing.Size(461, 461)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picGuage As System.Windows.Forms.PictureBox

End Class
