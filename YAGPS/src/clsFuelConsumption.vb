''' <summary>
''' Converts a distance in meters into fuel litres and cost. Setting Distance recomputes Litres as
''' LitrePer100KM × meters / 100000 and Cost as PriceOf20Litres × Litres / 20. For example, 6 L/100
''' km over 50000 m gives 3 L, and a 20-litre price of 30 makes that 4.5. Changing the rate or price
''' alone does not refresh Litres or Cost until Distance is set again.
''' </summary>
Public Class clsFuelConsumption
    Private _LitrePer100KM As Double
    Private _PriceOf20Litres As Double
    Private _Distance As Double
    Private _Litres As Double
    Private _Cost As Double

    Public Property LitrePer100KM() As Double
        Get
            Return _LitrePer100KM
        End Get
        Set(ByVal value As Double)
            _LitrePer100KM = value
        End Set
    End Property

    Public Property PriceOf20Litres() As Double
        Get
            Return _PriceOf20Litres
        End Get
        Set(ByVal value As Double)
            _PriceOf20Litres = value
        End Set
    End Property

    Public Property Distance() As Double
        Get
            Return _Distance
        End Get
        Set(ByVal value As Double)
            _Distance = value

            Litres = LitrePer100KM * _Distance / 100000
            Cost = PriceOf20Litres * Litres / 20
        End Set
    End Property

    Public Property Litres() As Double
        Get
            Return _Litres
        End Get
        Private Set(ByVal value As Double)
            _Litres = value
        End Set
    End Property

    Public Property Cost() As Double
        Get
            Return _Cost
        End Get
        Private Set(ByVal value As Double)
            _Cost = value
        End Set
    End Property
End Class
