' Records a GPS track as a KML file. Each valid fix set through Position adds a coordinate tuple
' to the template's LineString and rewrites the whole file, and every few fixes a Placemark
' describing the current point is added as well. The constructor loads template.xml from the
' application folder into one in-memory XmlDocument, then KMLSettings fills in the line style, so
' that document must load before any other member uses it. Save serializes the document, turns the
' bare root tag into one with an XML declaration and KML namespaces, and overwrites FileName. Each
' method catches its own errors and passes them to modUtil.PushLog.
Imports System.Xml
Imports System.Text
Imports System.Xml.Linq
Imports Microsoft.WindowsMobile.Samples.Location
Imports System.IO


Public Class clsLogger
#Region " Properties "
    Private Counter As Integer = 0
    ''' <summary>
    ''' Numbers the placemarks LogPoint adds. It only grows for the life of this logger, so the
    ''' first placemark is Point #1.
    ''' </summary>
    Private PointCounter As Integer = 0

    ''' <summary>
    ''' Counts valid fixes since the last placemark; the Position setter sets it back to 0 each time
    ''' it calls LogPoint.
    ''' </summary>
    Private PointReset As Integer = 0
#End Region

#Region " KML "
    ''' <summary>
    ''' If the template fails to load, the exception skips KMLSettings and XMLDoc is left as an
    ''' empty document, so later SetNodeText calls fail into their own catch blocks.
    ''' </summary>
    Sub New()
        Try
            ' The date and time parts are zero-padded (the year has four digits), so each second
            ' gives its own name.
            Dim FName As String = String.Format("{0}-{1:00}{2:00}{3}{4:00}{5:00}{6:00}.kml", Glob.MobileSettings.FileTag, Now.Day, Now.Month, Now.Year, Now.Hour, Now.Minute, Now.Second)
            FileName = IO.Path.Combine(Glob.MobileSettings.KMLFolder, FName)
            Dim XMLTemplatePath As String = IO.Path.Combine(Glob.MobileSettings.AppPath, "template.xml")
            XMLDoc = New XmlDocument
            XMLDoc.Load(XMLTemplatePath)
            KMLSettings()
        Catch ex As Exception
            modUtil.PushLog("Error in clsLogger.New: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Works out FileName again from the current clock before applying the line settings, so a
    ''' later call makes Save write a new file named for that moment. The color name goes through
    ''' ColorName2RGB, so a name missing from its list gets that function's default value.
    ''' </summary>
    Sub KMLSettings()
        Try
            Dim FName As String = String.Format("{0}-{1:00}{2:00}{3}{4:00}{5:00}{6:00}.kml", Glob.MobileSettings.FileTag, Now.Day, Now.Month, Now.Year, Now.Hour, Now.Minute, Now.Second)
            FileName = IO.Path.Combine(Glob.MobileSettings.KMLFolder, FName)

            SetNodeText("//kml/Document/Style/LineStyle/color", ColorName2RGB(Glob.MobileSettings.LineColor), False)
            SetNodeText("//kml/Document/Style/LineStyle/width", Glob.MobileSettings.LineWidth.ToString(), False)
        Catch ex As Exception
            modUtil.PushLog("Error in clsLogger.KMLSettings: " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Settable from outside; Save writes to whatever path it holds at the time.
    ''' </summary>
    Property FileName As String
    Private Property XMLDoc As XmlDocument

    ''' <summary>
    ''' A fix with LatitudeValid False is only stored. A valid fix is appended to the track and
    ''' saved before it counts toward the next placemark. Because LogPoint does not save, a new
    ''' placemark reaches the file with the next valid fix's Save.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Property Position() As GpsPosition
        Get
            Return _Position
        End Get
        Set(ByVal value As GpsPosition)
            Try
                _Position = value
                If value.LatitudeValid = True Then
                    UpdateXML()
                    PointReset = PointReset + 1
                    ' RecordPositionEvery is a string compared numerically. With "10", a placemark
                    ' is added on every tenth valid fix.
                    If PointReset >= Glob.MobileSettings.RecordPositionEvery Then
                        LogPoint()
                        PointReset = 0
                    End If

                End If
            Catch ex As Exception
                modUtil.PushLog("Error in clsLogger.Position.Set: " & ex.Message)
            End Try
        End Set
    End Property
    Private _Position As GpsPosition

    ''' <summary>
    ''' Appends one tuple and rewrites the file, so the file grows by one point per valid fix and is
    ''' a complete document between fixes. Longitude 35.5, latitude 33.9 and altitude 40 give the
    ''' text "35.5,33.9,40 ".
    ''' </summary>
    Private Sub UpdateXML()
        Try
            ' KML coordinate tuples are longitude,latitude,altitude, with decimal points whatever
            ' the device's language. The trailing space separates the tuples as text is appended.
            Dim CoordStr As String = String.Format(Globalization.CultureInfo.InvariantCulture, "{0},{1},{2} ", Position.Longitude, Position.Latitude, Position.EllipsoidAltitude)
            SetNodeText("//kml/Document/Placemark/LineString/coordinates", CoordStr, True)
            Save()
            Counter = 0
        Catch ex As Exception
            modUtil.PushLog("Error in clsLogger.UpdateXML: " & ex.Message)
        End Try
    End Sub

    ''' <summary>Replaces the text of the specified xml node</summary>
    ''' <param name="xPath">xpath expression for the node</param>
    ''' <param name="Value">New node text</param>
    Private Sub SetNodeText(ByVal xPath As String, ByVal Value As String, Optional ByVal Append As Boolean = False)
        ' An XPath that starts with // searches from the document root whatever the context node
        ' is. It matches without namespace prefixes because the namespaces exist only in the saved
        ' text, not in XMLDoc. A path that matches nothing leaves xNode as Nothing, and the
        ' exception that follows is logged. With Append, the value is added after the existing
        ' text.
        Try
            Dim xNode As XmlNode = XMLDoc.DocumentElement.SelectSingleNode(xPath)
            If Append = True Then
                xNode.InnerText &= Value
            Else
                xNode.InnerText = Value
            End If
        Catch ex As Exception
            modUtil.PushLog("Error in clsLogger.SetNodeText: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Serializes through a MemoryStream so the root tag can be rewritten as text. The template's
    ''' root must be exactly "&lt;kml&gt;" for the replace to add the declaration and namespace
    ''' attributes; otherwise the file is written without them. The StreamWriter overwrites FileName
    ''' on every call rather than appending.
    ''' </summary>
    Public Sub Save()
        Try
            Dim ms As New MemoryStream
            Dim st As StreamReader
            Dim s As String

            XMLDoc.Save(ms)
            ms.Flush()
            ms.Position = 0
            st = New StreamReader(ms)
            s = st.ReadToEnd

            s = s.Replace("<kml>", "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf & "<kml xmlns=""http://www.opengis.net/kml/2.2"" xmlns:gx=""http://www.google.com/kml/ext/2.2"" xmlns:kml=""http://www.opengis.net/kml/2.2"" xmlns:atom=""http://www.w3.org/2005/Atom"">")

            Using MyWriter As StreamWriter = New StreamWriter(FileName)
                MyWriter.Write(s)
                MyWriter.Flush()
                MyWriter.Close()
            End Using
        Catch ex As Exception
            modUtil.PushLog("Error in clsLogger.Save: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a Placemark in the empty namespace, to match the unqualified elements in XMLDoc, with
    ''' placeholder children that are filled in below. It reads Position, so a fix must be set
    ''' first. Without one, the exception is logged after PointCounter has already gone up.
    ''' </summary>
    Public Sub LogPoint()
        Dim ns As XNamespace = XNamespace.Get("")
        Dim elementName As XName = ns.GetName("Placemark")
        Dim elementNameName As XName = ns.GetName("name")
        Dim elementdescription As XName = ns.GetName("description")
        Dim elementLookAt As XName = ns.GetName("LookAt")
        Dim elementlongitude As XName = ns.GetName("longitude")
        Dim elementlatitude As XName = ns.GetName("latitude")
        Dim elementaltitude As XName = ns.GetName("altitude")
        Dim elementrange As XName = ns.GetName("range")
        Dim elementtilt As XName = ns.GetName("tilt")
        Dim elementheading As XName = ns.GetName("heading")
        Dim elementaltitudeMode As XName = ns.GetName("altitudeMode")
        Dim elementPoint As XName = ns.GetName("Point")
        Dim elementcoordinates As XName = ns.GetName("coordinates")

        Try
            PointCounter = PointCounter + 1
            Dim xe As New XElement(elementName)

            xe.Add(New XElement(elementNameName, "My Mark2"))
            xe.Add(New XElement(elementdescription, ""))
            ' The LookAt places a viewer's camera 400 m from the point, with tilt 0 (looking
            ' straight down) and heading 0, with altitude taken relative to the ground.
            xe.Add(New XElement(elementLookAt, New XElement(elementlongitude, ""), _
                                               New XElement(elementlatitude, ""), _
                                                New XElement(elementaltitude, ""), _
                                                New XElement(elementrange, "400"), _
                                                New XElement(elementtilt, "0"), _
                                                New XElement(elementheading, "0"), _
                                                New XElement(elementaltitudeMode, "relativeToGround")))

            xe.Add(New XElement(elementPoint, New XElement(elementcoordinates, "")))

            With xe
                ' Visual Basic's Value property on Elements(...) sets the first matching element,
                ' which here is the single child created above.
                .Elements(elementNameName).Value = String.Format("Point #{0}", PointCounter)
                .Elements(elementdescription).Value = PointDescBuilder()

                .Elements(elementLookAt).Elements(elementlongitude).Value = Position.Longitude.ToString(Globalization.CultureInfo.InvariantCulture)
                .Elements(elementLookAt).Elements(elementlatitude).Value = Position.Latitude.ToString(Globalization.CultureInfo.InvariantCulture)
                .Elements(elementLookAt).Elements(elementaltitude).Value = Position.EllipsoidAltitude.ToString(Globalization.CultureInfo.InvariantCulture)

                ' The Point holds one tuple, with no trailing space, in the same
                ' longitude,latitude,altitude order as the track.
                .Elements(elementPoint).Elements(elementcoordinates).Value = String.Format(Globalization.CultureInfo.InvariantCulture, "{0},{1},{2}", Position.Longitude, Position.Latitude, Position.EllipsoidAltitude)
            End With


            ' The placemark's XML text is appended to the content of the first child of the
            ' document's first node. Setting InnerXml reparses all of that node's existing content
            ' on every call.
            Dim childNode As XmlNode = Me.XMLDoc.FirstChild.FirstChild
            childNode.InnerXml = childNode.InnerXml & xe.ToString

        Catch ex As Exception
            modUtil.PushLog("Error in clsLogger.LogPoint: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the placemark description with one value per line and the satellite count last,
    ''' without a line break. Speed comes from clsPosition, which converts knots using
    ''' _MobileSettings.Unit; that is always Metric, so the km/h label matches. Values the fix marks
    ''' invalid stay 0. Numbers have two decimals in the device culture, and any error gives an
    ''' empty description.
    ''' </summary>
    Private Function PointDescBuilder() As String
        Try
            Dim PointOBJ As New clsPosition(Position)

            Dim sb As New System.Text.StringBuilder

            sb.Append("Date: ")
            sb.Append(Now.ToShortDateString)
            sb.Append(" ")
            sb.AppendLine(Now.ToShortTimeString)

            sb.Append("Speed: ")
            sb.AppendLine(PointOBJ.Speed.ToString("F2") & " km/h")

            sb.Append("Distance: ")
            sb.AppendLine(Glob.DistanceCalc.Distance.ToString("F2") & " km")

            sb.Append("Fuel Cons: ")
            sb.AppendLine(Glob.FuelConsumption.Litres.ToString("F2") & " L")

            sb.Append("Fuel Cost: ")
            sb.AppendLine(Glob.FuelConsumption.Cost.ToString("F2") & " LL")

            sb.Append("Accuracy: ")
            sb.AppendLine(PointOBJ.PositionAccuracy.ToString("F2") & "%")

            sb.Append("Sat #: ")
            sb.Append(PointOBJ.SatCount)

            Return sb.ToString
        Catch ex As Exception
            modUtil.PushLog("Error in clsLogger.PointDescBuilder: " & ex.Message)
            Return String.Empty
        End Try
    End Function
#End Region

End Class
