Imports GPSLog

Public Class FrmDirectorySelectTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own uniquely named temp
    ''' folder and dialog, and Dispose deletes the folder with its contents.
    ''' </summary>
    Private ReadOnly folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "gpslog-" & Guid.NewGuid().ToString("N"))).FullName
    Private ReadOnly dialog As New frmDirectorySelect

    Public Sub Dispose() Implements IDisposable.Dispose
        dialog.Dispose()
        IO.Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Sorting the texts keeps the assertions independent of the order in which the dialog adds
    ''' nodes.
    ''' </summary>
    Private Shared Function Texts(ByVal node As TreeNode) As String()
        Return node.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).OrderBy(Function(t) t).ToArray()
    End Function

    <Fact>
    Public Sub ListsSubfoldersOnlyAsTheTreeIsExpanded()
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "a", "c"))
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "b"))
        dialog.SelectedPath = folder

        Dim node As TreeNode = dialog.tvwTree.SelectedNode
        node.Expand()
        Assert.Equal({"a", "b"}, Texts(node))
        Dim a As TreeNode = node.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "a")
        ' A folder that has not been expanded is expected to hold only a "Please Wait"
        ' placeholder, which Expand replaces with the real subfolders.
        Assert.Equal({"Please Wait"}, Texts(a))
        a.Expand()
        Assert.Equal({"c"}, Texts(a))
    End Sub

    <Fact>
    Public Sub AFolderThatCannotBeListedGetsNoChildren()
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "gone"))
        dialog.SelectedPath = folder
        dialog.tvwTree.SelectedNode.Expand()
        Dim gone As TreeNode = dialog.tvwTree.SelectedNode.Nodes(0)
        ' The folder vanishes after its node exists but before it is expanded, so listing it
        ' fails, and the node must end with no children and image index 0.
        IO.Directory.Delete(IO.Path.Combine(folder, "gone"))

        gone.Expand()

        Assert.Equal(0, gone.Nodes.Count)
        Assert.Equal(0, gone.ImageIndex)
    End Sub

    <Fact>
    Public Sub SelectedPathTakesTheNearestExistingFolderAndRefusesUnrootedPaths()
        dialog.SelectedPath = IO.Path.Combine(folder, "missing", "deeper")
        ' The absent "missing" and "deeper" parts are dropped, and the path is expected back with
        ' backslash separators even where the temp path uses "/".
        Assert.Equal(folder.Replace("/"c, "\"c), dialog.SelectedPath)
        Assert.Throws(Of ArgumentNullException)(Sub() dialog.SelectedPath = Nothing)
        Assert.Throws(Of ArgumentException)(Sub() dialog.SelectedPath = "relative")
    End Sub

    <Fact>
    Public Sub RefusesToCloseWithNoSelection()
        dialog.Show()
        dialog.tvwTree.SelectedNode = Nothing
        Dim asked As Boolean = False
        ' With no node selected, both the first menu item and Close must show a box, each with its
        ' own text, and the form must stay open.
        Answering(Sub() dialog.Menu.MenuItems(0).PerformClick(), Sub(box) asked = Shows(box, "Select folder please ..."))
        Assert.True(asked)
        asked = False
        Answering(Sub() dialog.Close(), Sub(box) asked = Shows(box, "Select folder please."))
        Assert.True(asked)
        Assert.True(dialog.Visible)
    End Sub

    <Fact>
    Public Sub CancelAndClosingWithASelectionSetTheResult()
        dialog.SelectedPath = folder
        ' ShowDialog blocks, so Answering's timer clicks the second menu item from inside the
        ' modal loop; a plain Close with a selection set must give OK instead.
        Answering(Sub() dialog.ShowDialog(), Sub(shown) shown.Menu.MenuItems(1).PerformClick())
        Assert.Equal(DialogResult.Cancel, dialog.DialogResult)
        Using other As New frmDirectorySelect
            other.SelectedPath = folder
            Answering(Sub() other.ShowDialog(), Sub(shown) shown.Close())
            Assert.Equal(DialogResult.OK, other.DialogResult)
        End Using
    End Sub

End Class
