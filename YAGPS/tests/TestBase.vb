Imports Microsoft.Win32

''' <summary>
''' Base of the tests that need the program's settings: the registry key HKCU\Software\YAGPS
''' holds this test's values while it runs and its own values again afterwards. Glob is made
''' anew from it, and the KML folder is a fresh temporary one.
''' </summary>
Public MustInherit Class WithSettings
    Implements IDisposable

    Private Const KeyName As String = "Software\YAGPS"
    Private ReadOnly saved As Dictionary(Of String, Object)
    Protected ReadOnly folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "yagps-" & Guid.NewGuid().ToString("N"))).FullName

    Protected Sub New()
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyName)
            If key IsNot Nothing Then saved = key.GetValueNames().ToDictionary(Function(n) n, Function(n) key.GetValue(n))
        End Using
        Registry.CurrentUser.DeleteSubKeyTree(KeyName, False)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyName)
            key.SetValue("KML Folder", folder)
            key.SetValue("File Tag", "Test")
            key.SetValue("Sound Language", "English")
        End Using
        Glob = New clsGlob
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("GPS_TRACK", Nothing)
        Registry.CurrentUser.DeleteSubKeyTree(KeyName, False)
        If saved IsNot Nothing Then
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyName)
                For Each value In saved
                    key.SetValue(value.Key, value.Value)
                Next
            End Using
        End If
        IO.Directory.Delete(folder, True)
    End Sub

    ''' <summary>A fix as the GPS stand-in reads it from a track line.</summary>
    Protected Shared Function Fix(ByVal line As String) As GpsPosition
        Return GpsPosition.Parse(line)
    End Function

    ''' <summary>Makes the GPS stand-in play these track lines, a fix every 10 ms.</summary>
    Protected Sub Track(ByVal lines As IEnumerable(Of String))
        Dim file As String = IO.Path.Combine(folder, "track.txt")
        IO.File.WriteAllLines(file, lines)
        Environment.SetEnvironmentVariable("GPS_TRACK", file)
        Environment.SetEnvironmentVariable("GPS_INTERVAL_MS", "10")
    End Sub

    ''' <summary>A field the form keeps private (WithEvents ones under their backing name).</summary>
    Protected Shared Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Return DirectCast(If(owner.GetType().GetField("_" & name, Flags), owner.GetType().GetField(name, Flags)).GetValue(owner), T)
    End Function

    ''' <summary>Calls a control's protected event method, as the window would.</summary>
    Protected Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {args})
    End Sub

    ''' <summary>A finger tap at (x, y) on a control.</summary>
    Protected Shared Sub Tap(ByVal target As Control, ByVal x As Integer, ByVal y As Integer)
        Raise(target, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        Raise(target, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ''' <summary>A tap on a list item, left of its own buttons.</summary>
    Protected Shared Sub Tap(ByVal list As BribeRia.SenseSDK.SenseListControl, ByVal item As BribeRia.SenseSDK.SenseListControl.ISenseListItem)
        Tap(list, 20, item.ClientRectangle.Y + item.ClientRectangle.Height \ 2)
    End Sub

End Class
