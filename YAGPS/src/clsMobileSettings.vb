' Keeps the user's settings in memory and mirrors them into the registry under
' HKEY_CURRENT_USER\Software\YAGPS. The constructor runs Load, which creates the key if it is
' missing, reads every value with a default, and writes the whole set back, so a successful load
' leaves all fourteen entries in the key. Each property setter stores its value and then calls
' Save, which rewrites every entry, not only the one that changed. Values are stored as strings
' and converted back through Visual Basic's implicit conversions when loaded.
Imports System.Reflection
Imports Microsoft.Win32
Imports System.IO

Public Class clsMobileSettings
    ''' <summary>
    ''' Defaults to the string "True"; Save writes Boolean.ToString, so the stored value is "True"
    ''' or "False".
    ''' </summary>
    Public Property EnableAlerts As Boolean
        Get
            Return _EnableAlerts
        End Get
        Set(value As Boolean)
            _EnableAlerts = value
            Save()
        End Set
    End Property
    Private _EnableAlerts As Boolean

    Public Property Currency As String
        Get
            Return _Currency
        End Get
        Set(value As String)
            _Currency = value
            Save()
        End Set
    End Property
    Private _Currency As String

    ''' <summary>
    ''' Free text, stored as written. It is separate from _MobileSettings.Unit, which clsPosition
    ''' uses for speed conversion and which always returns Metric.
    ''' </summary>
    Public Property Unit As String
        Get
            Return _Unit
        End Get
        Set(value As String)
            _Unit = value
            Save()
        End Set
    End Property
    Private _Unit As String

    ''' <summary>
    ''' Defaults to 8; stored with ToString in the device culture and read back through the same
    ''' culture's conversion.
    ''' </summary>
    Public Property LitrePer100KM As Double
        Get
            Return _LitrePer100KM
        End Get
        Set(value As Double)
            _LitrePer100KM = value
            Save()
        End Set
    End Property
    Private _LitrePer100KM As Double

    ''' <summary>
    ''' Defaults to 33000 when the registry has no entry.
    ''' </summary>
    Public Property PriceOf20Litres As Double
        Get
            Return _PriceOf20Litres
        End Get
        Set(value As Double)
            _PriceOf20Litres = value
            Save()
        End Set
    End Property
    Private _PriceOf20Litres As Double

    ''' <summary>
    ''' The two speed thresholds default to 50 and 80.
    ''' </summary>
    Public Property SpeedAlert As Integer
        Get
            Return _SpeedAlert
        End Get
        Set(value As Integer)
            _SpeedAlert = value
            Save()
        End Set
    End Property
    Private _SpeedAlert As Integer

    Public Property SpeedAlert2 As Integer
        Get
            Return _SpeedAlert2
        End Get
        Set(value As Integer)
            _SpeedAlert2 = value
            Save()
        End Set
    End Property
    Private _SpeedAlert2 As Integer

    ''' <summary>
    ''' clsLogger joins this folder with the generated file name; the default is "/".
    ''' </summary>
    Public Property KMLFolder As String
        Get
            Return _KMLFolder
        End Get
        Set(value As String)
            _KMLFolder = value
            Save()
        End Set
    End Property
    Private _KMLFolder As String

    Public Property LineWidth As Integer
        Get
            Return _LineWidth
        End Get
        Set(value As Integer)
            _LineWidth = value
            Save()
        End Set
    End Property
    Private _LineWidth As Integer

    ''' <summary>
    ''' A color name that ColorName2RGB maps to a KML hex string; the default "Pink" matches its
    ''' pink case.
    ''' </summary>
    Public Property LineColor As String
        Get
            Return _LineColor
        End Get
        Set(value As String)
            _LineColor = value
            Save()
        End Set
    End Property
    Private _LineColor As String

    ''' <summary>
    ''' Held as a string even though Load reads it through CInt, so a stored "10" becomes 10 and
    ''' then "10" again.
    ''' </summary>
    Public Property RecordPositionEvery As String
        Get
            Return _RecordPositionEvery
        End Get
        Set(value As String)
            _RecordPositionEvery = value
            Save()
        End Set
    End Property
    Private _RecordPositionEvery As String

    ''' <summary>
    ''' The prefix of each KML file name; the default is "Tag".
    ''' </summary>
    Public Property FileTag As String
        Get
            Return _FileTag
        End Get
        Set(value As String)
            _FileTag = value
            Save()
        End Set
    End Property
    Private _FileTag As String

    ''' <summary>
    ''' Defaults to 50.
    ''' </summary>
    Public Property Transparency As Integer
        Get
            Return _Transparency
        End Get
        Set(value As Integer)
            _Transparency = value
            Save()
        End Set
    End Property
    Private _Transparency As Integer

    ''' <summary>
    ''' Worked out on every read: the executing assembly's CodeBase URI is turned into a local path
    ''' and cut down to its directory. clsLogger loads template.xml from this folder.
    ''' </summary>
    Public ReadOnly Property AppPath() As String
        Get
            Dim asm As Assembly = Assembly.GetExecutingAssembly
            Return Path.GetDirectoryName(New Uri(asm.GetName().CodeBase).LocalPath)
        End Get
    End Property
    Private _AppPath As String

    Public Property SoundLanguage As String
        Get
            Return _SoundLanguage
        End Get
        Set(value As String)
            _SoundLanguage = value
            Save()
        End Set
    End Property

    Private _SoundLanguage As String

    ''' <summary>
    ''' Opens the key for writing and writes all fourteen values in one pass. If the key is missing,
    ''' k is Nothing and the exception is logged. ToString on a string property that is Nothing also
    ''' throws, which leaves the earlier values written and the rest unchanged.
    ''' </summary>
    Private Sub Save()
        Try
            Using k As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\YAGPS", True)
                k.SetValue("File Tag", FileTag.ToString)
                k.SetValue("KML Folder", KMLFolder.ToString)
                k.SetValue("Line Color", LineColor.ToString)
                k.SetValue("Line Width", LineWidth.ToString)
                k.SetValue("Record Position Every", RecordPositionEvery.ToString)
                k.SetValue("Transparency", Transparency.ToString)
                k.SetValue("Speed Alert", SpeedAlert.ToString)
                k.SetValue("Speed Alert2", SpeedAlert2.ToString)
                k.SetValue("Litre Per 100 KM", LitrePer100KM.ToString)
                k.SetValue("Price Of 20 Litres", PriceOf20Litres.ToString)
                k.SetValue("Sound Language", SoundLanguage.ToString)
                k.SetValue("Unit", Unit)
                k.SetValue("Currency", Currency)
                k.SetValue("Enable Alerts", EnableAlerts.ToString)
            End Using

        Catch ex As Exception
            modUtil.PushLog("Error in clsMobileSettings.Save: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Assigns the backing fields instead of the properties, so reading the settings does not
    ''' trigger one Save per value.
    ''' </summary>
    Private Sub Load()
        Try
            Dim k As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\YAGPS")
            If k Is Nothing Then
                ' CreateSubKey returns a writable key. It is closed at once and reopened read-only
                ' for the reads below.
                Registry.CurrentUser.CreateSubKey("Software\YAGPS").Close()
                k = Registry.CurrentUser.OpenSubKey("Software\YAGPS")
            End If
            _FileTag = k.GetValue("File Tag", "Tag")
            _KMLFolder = k.GetValue("KML Folder", "/")
            _LineColor = k.GetValue("Line Color", "Pink")
            _LineWidth = k.GetValue("Line Width", 5)
            ' CInt gives an Integer that is stored into the String field, so the default 1 becomes
            ' "1".
            _RecordPositionEvery = CInt(k.GetValue("Record Position Every", 1))
            _Transparency = k.GetValue("Transparency", 50)
            _SpeedAlert = k.GetValue("Speed Alert", 50)
            _SpeedAlert2 = k.GetValue("Speed Alert2", 80)
            _LitrePer100KM = k.GetValue("Litre Per 100 KM", 8)
            _PriceOf20Litres = k.GetValue("Price Of 20 Litres", 33000)
            _SoundLanguage = k.GetValue("Sound Language", "English")
            _Unit = k.GetValue("Unit", "Metric")
            _Currency = k.GetValue("Currency", "$")
            _EnableAlerts = k.GetValue("Enable Alerts", "True")
            k.Close()
            ' Writes the defaults back so that every entry is present in the registry from then
            ' on.
            Save()
        Catch ex As Exception
            modUtil.PushLog("Error in clsMobileSettings.Load: " & ex.Message)
        End Try
    End Sub

    Public Sub New()
        Load()
    End Sub

End Class
