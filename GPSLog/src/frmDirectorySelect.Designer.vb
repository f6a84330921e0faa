Partial Class frmDirectorySelect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDirectorySelect))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("\")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("please wait ...")
        Me.imlImages = New System.Windows.Forms.ImageList()
        Me.tvwTree = New System.Windows.Forms.TreeView()
        Me.mmnMain = New System.Windows.Forms.MainMenu()
        Me.mniOK = New System.Windows.Forms.MenuItem()
        Me.mniCancel = New System.Windows.Forms.MenuItem()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.Images.Clear()
        Me.imlImages.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.imlImages.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        '
        'tvwTree
        '
        Me.tvwTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwTree.ImageIndex = 0
        Me.tvwTree.ImageList = Me.imlImages
        Me.tvwTree.Location = New System.Drawing.Point(0, 0)
        Me.tvwTree.Name = "tvwTree"
        TreeNode2.Text = "please wait ..."
        TreeNode1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode2})
        TreeNode1.Text = "\"
        Me.tvwTree.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.tvwTree.SelectedImageIndex = 0
        Me.tvwTree.Size = New System.Drawing.Size(240, 294)
        Me.tvwTree.TabIndex = 0
        '
        'mmnMain
        '
        Me.mmnMain.MenuItems.Add(Me.mniOK)
        Me.mmnMain.MenuItems.Add(Me.mniCancel)
        '
        'mniOK
        '
        Me.mniOK.Text = "&OK"
        '
        'mniCancel
        '
        Me.mniCancel.Text = "&Cancel"
        '
        'frmDirectorySelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 294)
        Me.Controls.Add(Me.tvwTree)
        Me.Menu = Me.mmnMain
        Me.Name = "frmDirectorySelect"
        Me.Text = "frmDirectorySelect"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents tvwTree As System.Windows.Forms.TreeView
    Private WithEvents mmnMain As System.Windows.Forms.MainMenu
    Private WithEvents mniOK As System.Windows.Forms.MenuItem
    Private WithEvents mniCancel As System.Windows.Forms.MenuItem
End Class
