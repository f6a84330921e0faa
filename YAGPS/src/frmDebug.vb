''' <summary>
''' Shows a debug list of GPS and trip values. On load, the form fills lstMain with labelled rows
''' under three dividers: Raw, Position and Cost. Push is called with each new fix. It first feeds
''' the fix to the shared Glob.DistanceCalc, then passes the resulting distance to
''' Glob.FuelConsumption. It then writes the raw fields and the derived values into the rows.
''' </summary>
Public Class frmDebug

    Private objSep1 As New BribeRia.SenseSDK.SensePanelDividerItem
    ''' <summary>
    ''' Declaring several names with As New gives each name its own instance, so every row is a
    ''' separate item.
    ''' </summary>
    Private objLat, objLon, objHead, objAlt, objSea, objTime As New BribeRia.SenseSDK.SensePanelItem
    Private objSep2 As New BribeRia.SenseSDK.SensePanelDividerItem
    Private objDist, objSpeed, objSatCount As New BribeRia.SenseSDK.SensePanelItem
    Private objAcc, objSig As New BribeRia.SenseSDK.SensePanelTrackbarItem
    Private objSep3 As New BribeRia.SenseSDK.SensePanelDividerItem
    Private objLitres, objCost As New BribeRia.SenseSDK.SensePanelItem

    Private Sub frmDebug_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        objSep1.Text = "Raw"
        objSep2.Text = "Position"
        objSep3.Text = "Cost"

        objLat.PrimaryText = "Latitude"
        objLon.PrimaryText = "Longitude"
        objHead.PrimaryText = "Heading"
        objAlt.PrimaryText = "Altitude"
        objSea.PrimaryText = "Sea Level"
        objTime.PrimaryText = "Time"
        objDist.PrimaryText = "Distance"
        objSpeed.PrimaryText = "Speed"
        objSatCount.PrimaryText = "Sat Count"
        objLitres.PrimaryText = "Litres (ml)"
        objCost.PrimaryText = "Cost (LL)"
        objAcc.Text = "Accuracy"
        objSig.Text = "Signal Strenght"

        ' The AddItem order sets the display order. With no divider before them, the accuracy and
        ' signal trackbars and the satellite count sit under Position.
        lstMain.AddItem(objSep1)

        lstMain.AddItem(objLat)
        lstMain.AddItem(objLon)
        lstMain.AddItem(objHead)
        lstMain.AddItem(objAlt)
        lstMain.AddItem(objSea)
        lstMain.AddItem(objTime)

        lstMain.AddItem(objSep2)
        lstMain.AddItem(objDist)
        lstMain.AddItem(objSpeed)

        lstMain.AddItem(objAcc)
        lstMain.AddItem(objSig)
        lstMain.AddItem(objSatCount)
        lstMain.AddItem(objSep3)
        lstMain.AddItem(objLitres)
        lstMain.AddItem(objCost)

    End Sub

    <CLSCompliant(False)> _
    Public Sub Push(ByVal GPosition As Microsoft.WindowsMobile.Samples.Location.GpsPosition)

        Try
            'Debug Info

            Glob.DistanceCalc.Push(GPosition)
            ' This read comes after DistanceCalc.Push, so the fuel figures use the distance that
            ' includes this fix.
            Glob.FuelConsumption.Distance = Glob.DistanceCalc.Distance

            objLitres.SecondaryText = Glob.FuelConsumption.Litres
            objCost.SecondaryText = Glob.FuelConsumption.Cost

            ' Speed, satellite count, accuracy and signal strength come from this wrapper, not
            ' from GPosition directly.
            Dim objPos As New clsPosition(GPosition)

            objLat.SecondaryText = GPosition.Latitude
            objLon.SecondaryText = GPosition.Longitude
            objHead.SecondaryText = GPosition.Heading
            objAlt.SecondaryText = GPosition.EllipsoidAltitude
            objSea.SecondaryText = GPosition.SeaLevelAltitude
            objTime.SecondaryText = GPosition.Time
            objDist.SecondaryText = Glob.DistanceCalc.Distance
            objSpeed.SecondaryText = objPos.Speed
            objSatCount.SecondaryText = objPos.SatCount
            objAcc.Value = objPos.PositionAccuracy
            objSig.Value = objPos.SignalStrength
        Catch ex As Exception
            ' An exception stops the remaining updates. Rows set before the failure show new
            ' values, and later rows keep their previous ones.
            sHeader.Text = ex.Message

        End Try

    End Sub

End Class
