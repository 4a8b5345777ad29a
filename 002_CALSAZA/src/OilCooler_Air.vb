Public Class OilCooler_Air
    'Questa classe contiene i dati necessari per ciascun modello di Olive Cooler ad aria

#Region "Private Variable"
    Private xName As String                 'Identificativo del refrigeratore (Es.: KB 20M)
    Private xMax_OilFlow As Double          'Portata di olio massima ammissibile [m3/h]
    Private xAirFlow As Double              '[m3/h]
    ''' <summary>
    ''' Ten coefficients, indices 0 to 9. Any other index raises IndexOutOfRangeException.
    ''' </summary>
    Private xCoef_Q(0 To 9) As Double
    ''' <summary>
    ''' Four coefficients, indices 0 to 3, of a cubic in vOil/60.
    ''' </summary>
    Private xCoef_FvOil(0 To 3) As Double   'Coefficienti della legge che lega la portata d'aria alla portata di olio

#End Region

#Region " Public "

    ''' <summary>Identificativo del refrigeratore (Es.: KB 20M)</summary>
    Public Property Name() As String
        Get
            Name = Me.xName
        End Get
        Set(ByVal value As String)
            Me.xName = value
        End Set
    End Property

    ''' <summary>Portata di olio massima ammissibile (m3/h) </summary>
    Public Property Max_OilFlow() As Double
        Get
            Max_OilFlow = Me.xMax_OilFlow
        End Get
        Set(ByVal value As Double)
            Me.xMax_OilFlow = value
        End Set
    End Property

    ''' <summary>Portata Aria (m3/h)</summary>
    Public Property AirFlow() As Double
        Get
            AirFlow = Me.xAirFlow
        End Get
        Set(ByVal value As Double)
            Me.xAirFlow = value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Default property, so obj(i) on an instance reads and writes Coef_Q(i).
    ''' </summary>
    Default Public Property Coef_Q(i As Integer) As Double
        Get
            Return Me.xCoef_Q(i)
        End Get
        Set(value As Double)
            Me.xCoef_Q(i) = value
        End Set
    End Property

    ''' <summary>Coefficienti della legge che lega la portata d'aria alla portata di olio</summary>
    Public Property Coef_FvOil(i As Integer) As Double
        Get
            Return Me.xCoef_FvOil(i)
        End Get
        Set(value As Double)
            Me.xCoef_FvOil(i) = value
        End Set
    End Property

    ''' <summary>
    ''' Cubic fit in Tamb and Toil, scaled by a cubic correction in vOil/60. For example, vOil 120
    ''' gives x = 2 and FvOil = c0 + 2·c1 + 4·c2 + 8·c3. The result is in whatever unit the Coef_Q
    ''' fit was built for.
    ''' </summary>
    Public Function CoolingCapacity(ByVal Tamb As Double, ByVal Toil As Double, ByVal vOil As Double) As Double
        'Tamb       : temperatura ambiente [°C]
        'Toil       : in [°C]
        'vOil       : Portata di olio in [l/min]

        Dim dQ As Double        'Scambio termico a temperatura ambiente diversa rispetto alla temperatura nominale
        Dim FvOil As Double     'Correzione del coefficiente di scambio termico causato dal variare della portata di olio

        'Valutazione delle caratteristiche al variare della temperatura ambiente
        dQ = Me.xCoef_Q(0) + Me.xCoef_Q(1) * Tamb + Me.xCoef_Q(2) * Toil +
            Me.xCoef_Q(3) * Tamb ^ 2 + Me.xCoef_Q(4) * Tamb * Toil + Me.xCoef_Q(5) * Toil ^ 2 +
            Me.xCoef_Q(6) * Tamb ^ 3 + Me.xCoef_Q(7) * Toil * Tamb ^ 2 +
            Me.xCoef_Q(8) * Tamb * Toil ^ 2 + Me.xCoef_Q(9) * Toil ^ 3

        'Valutazione delle caratteristiche al variare della portata d'olio
        FvOil = Me.xCoef_FvOil(0) + Me.xCoef_FvOil(1) * (vOil / 60) + Me.xCoef_FvOil(2) * (vOil / 60) ^ 2 + Me.xCoef_FvOil(3) * (vOil / 60) ^ 3

        'Valutazione dello scambio termico
        CoolingCapacity = dQ * FvOil
        CoolingCapacity = CoolingCapacity

    End Function

#End Region

End Class
