#Region " Imports "

Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.IO

#End Region

Public Class frmDirectorySelect

#Region " Designer Code "

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Only the OK and Cancel menu handlers set this.
    ''' </summary>
    Dim allowClose As Boolean = False

    ''' <summary>
    ''' The node last selected, which SelectedPath returns first. Under Mono, once the closed
    ''' dialog's window is gone, the tree's SelectedNode is no longer the user's pick (it is
    ''' Nothing, or the node selected before the dialog was shown), and callers read SelectedPath
    ''' after ShowDialog.
    ''' </summary>
    Dim lastSelected As TreeNode

#End Region

#Region " Events "
    Private Sub frmDirectorySelect_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles MyBase.Closing
        ' Closing other than through the menu is refused without a selection, and otherwise counts
        ' as OK.
        If allowClose = False AndAlso tvwTree.SelectedNode Is Nothing Then
            MessageBox.Show("Select folder please.")
            e.Cancel = True
        ElseIf allowClose = False Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub frmDirectorySelect_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.LostFocus
        ' Expanding the root runs BeforeExpand, which loads the top level.
        tvwTree.Nodes(0).Expand()
    End Sub


#End Region

#Region "Tree Methods"


    Private Sub trDirectory_AfterCollapse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) _
    Handles tvwTree.AfterCollapse
        ' Change the image to a closed folder
        e.Node.ImageIndex = 0
        e.Node.SelectedImageIndex = 0
    End Sub

    Private Sub trDirectory_AfterExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) _
    Handles tvwTree.AfterExpand
        ' Change the image to an open folder
        e.Node.ImageIndex = 1
        e.Node.SelectedImageIndex = 1
    End Sub

    Private Sub trDirectory_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) _
    Handles tvwTree.AfterSelect
        lastSelected = e.Node
    End Sub

    Private Sub trDirectory_BeforeExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) _
    Handles tvwTree.BeforeExpand
        Dim strDirectory As String
        Dim tnNode As TreeNode
        Dim strDirectories As String()

        ' Determine if the node has not been expanded.
        If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).ImageIndex < 0 Then
            ' The node has not been expanded, so add in the full list of child nodes
            e.Node.Nodes.Clear()

            ' FullPath joins node texts with a backslash, so the root "\" and child "GPS" give
            ' "\\GPS"; the Replace turns that into "\GPS".
            Try
                ' Determine full path of the node to expand
                strDirectories = Directory.GetDirectories(e.Node.FullPath.Replace("\\", "\"))
            Catch ex As Exception
                ' An exception has occured, so cancel the treeview expand
                e.Cancel = True
                ' The placeholder is already cleared, so after a failed listing this node has no
                ' children.
                Exit Sub
            End Try

            ' Loop through each directory
            For Each strDirectory In strDirectories

                ' Create a new node, and set the image
                tnNode = e.Node.Nodes.Add(Path.GetFileName(strDirectory))
                tnNode.SelectedImageIndex = 0
                tnNode.ImageIndex = 0

                ' A child whose ImageIndex is below zero marks a folder not yet loaded;
                ' BeforeExpand clears it and lists the real subfolders, which get index 0.
                Dim n As TreeNode = tnNode.Nodes.Add("Please Wait")
                n.ImageIndex = -1
                n.SelectedImageIndex = -2
                n.ForeColor = SystemColors.GrayText
            Next
        End If
    End Sub

#End Region

#Region " Properties "

    Public Property SelectedPath() As String
        Get
            ' If a node is selected
            If Not If(lastSelected, tvwTree.SelectedNode) Is Nothing Then
                ' Return the whole path of the selected node
                Return If(lastSelected, tvwTree.SelectedNode).FullPath.Replace("\\", "\")
            Else
                ' Return nothing
                Return Nothing
            End If
        End Get

        Set(ByVal Value As String)
            ' If the value is null then throw exception 
            If Value Is Nothing Then Throw New ArgumentNullException("value")

            ' Ensure the path is rooted
            If Not Path.IsPathRooted(Value) Then Throw New ArgumentException("Path must be rooted")

            ' Normalise the directory separators
            Dim strPath As String = Value.Replace(System.IO.Path.AltDirectorySeparatorChar, Path.DirectorySeparatorChar)

            ' Determine if has seperate directories
            Dim tnCurrent As TreeNode
            ' A rooted path such as "\Storage\GPS" splits into "", "Storage", "GPS"; the leading
            ' empty part is skipped only before the first match.
            Dim strPaths As String() = strPath.Split(Path.DirectorySeparatorChar)

            ' Start with the root
            tnCurrent = tvwTree.Nodes(0)
            Dim intMatchedPaths As Integer = 0

            ' Loop through and find node
            For Each strDirectory As String In strPaths

                ' See if should skip
                If intMatchedPaths = 0 AndAlso strDirectory = "" Then Continue For

                ' Ensure expanded
                tnCurrent.Expand()

                ' Find node
                Dim blnMatched As Boolean = False
                For Each tnSub As TreeNode In tnCurrent.Nodes

                    ' Determine if found node
                    If tnSub.Text.ToLower = strDirectory.ToLower Then
                        ' Found node, so set current node and exit
                        tnCurrent = tnSub
                        blnMatched = True
                        Exit For
                    End If
                Next

                ' Determine if matched
                If Not blnMatched Then Exit For

                ' Matched directory, so increment amount of matched paths
                intMatchedPaths += 1
            Next

            ' Select the deepest matched node and ensure visible
            tvwTree.SelectedNode = tnCurrent
            ' Unmatched trailing parts are dropped, so the nearest existing ancestor is selected,
            ' or the root if nothing matched.
            tnCurrent.EnsureVisible()
        End Set
    End Property

#End Region


    Private Sub mniOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniOK.Click
        If tvwTree.SelectedNode Is Nothing Then
            MessageBox.Show("Select folder please ...")
            Exit Sub
        End If
        ' This must be set before Close so the Closing handler lets the form close.
        allowClose = True
        Me.Close()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub mniCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniCancel.Click
        allowClose = True
        Me.Close()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
