''' <summary>
''' Holds one shared instance each of the mobile settings, the distance calculator and the fuel
''' consumption calculator, all created in the constructor. The fuel calculator's rate and 20-litre
''' price are copied from the settings only once, there, so later changes to the settings do not
''' reach it. Only this class can replace the settings object, while callers can replace either
''' calculator.
''' </summary>
Public Class clsGlob
    Private _MobileSettings As clsMobileSettings
    Private _DistanceCalc As clsDistanceCalc
    Private _FuelConsumption As clsFuelConsumption


    Public Sub New()
        MobileSettings = New clsMobileSettings
        DistanceCalc = New clsDistanceCalc
        FuelConsumption = New clsFuelConsumption
        FuelConsumption.LitrePer100KM = MobileSettings.LitrePer100KM
        FuelConsumption.PriceOf20Litres = MobileSettings.PriceOf20Litres
    End Sub


    Public Property MobileSettings() As clsMobileSettings
        Get
            Return Me._MobileSettings
        End Get
        Private Set(ByVal Value As clsMobileSettings)
            Me._MobileSettings = Value
        End Set
    End Property

    Public Property DistanceCalc() As clsDistanceCalc
        Get
            Return _DistanceCalc
        End Get
        Set(ByVal value As clsDistanceCalc)
            _DistanceCalc = value
        End Set
    End Property

    Public Property FuelConsumption() As clsFuelConsumption
        Get
            Return _FuelConsumption
        End Get
        Set(ByVal value As clsFuelConsumption)
            _FuelConsumption = value
        End Set
    End Property
End Class
