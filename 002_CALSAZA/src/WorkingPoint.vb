'----------------------------------------------------------------
'############### WORKING Point ############################
'----------------------------------------------------------------
''' <summary>
''' Stores temperature in kelvin and pressure in pascal; the T and p properties convert to and from
''' Celsius and bar.
''' </summary>
Public Class WorkingPoint
    Private xOP As String
    Private xRefrigerant As String
    Private xT As Double
    Private xp As Double
    Private xH As Double
    Private xS As Double
    Private xD As Double
    ''' <summary>
    ''' Quality is held as text, with "-" meaning it was not computed.
    ''' </summary>
    Private xQ As String
    Private xM As Double
    Private xV As Double
    Private xIsVisible As Boolean

#Region "Init Point"
    'New Point
    Public Sub New()
        ' Every field starts at zero or empty, with quality "-" and the point hidden.
        xOP = ""
        xRefrigerant = ""
        xT = 0
        xp = 0
        xH = 0
        xS = 0
        xD = 0
        xQ = "-"
        xM = 0
        xV = 0
        xIsVisible = False
    End Sub

    ' New Point with assigned P-O
    Public Sub New(OP As String, Refrigerant As String)
        ' Same defaults as the parameterless constructor, but with the label and refrigerant set
        ' so Calc can run later.
        Me.xOP = OP
        Me.xRefrigerant = Refrigerant
        xT = 0
        xp = 0
        xH = 0
        xS = 0
        xD = 0
        xQ = "-"
        xM = 0
        xV = 0
        xIsVisible = False
    End Sub

    ' New Point with assigned P-O & Refrigerant & Input p-h, T-p or T and calculated properties
    Public Sub New(OP As String, Refrigerant As String, Input As String, x1 As Double, x2 As Double)
        Me.xOP = OP
        Me.xRefrigerant = Refrigerant
        Me.xIsVisible = False

        ' Calc reads xRefrigerant, so the refrigerant must be assigned before this call; Calc also
        ' sets mass and volume to zero.
        Me.Calc(Input, x1, x2)
    End Sub

    ' New Point with assigned P-O & Refrigerant & Dew Temp.
    Public Sub New(OP As String, Refrigerant As String, Input As String, x1 As Double)
        Dim pDew As Double
        Dim tDew As Double

        ' For any Input other than "Tdew" or "pdew", temperature and pressure stay 0, and
        ' enthalpy, entropy and density below are still computed from those zeros.
        If Input = "Tdew" Then
            tDew = x1
        End If

        If Input = "pdew" Then
            pDew = x1
        End If

        Me.xOP = OP
        Me.xRefrigerant = Refrigerant
        Me.xIsVisible = False

        Select Case Input
            Case Is = "Tdew" 'x1 T-celsius
                ' Celsius to kelvin (5 °C becomes 278.15 K), then the dew-point pressure in
                ' pascal.
                xT = tDew + 273.15
                xp = LibreriaRefrigerante.p_D(Me.xRefrigerant, xT)

            Case Is = "pdew" 'x1 p-bar
                ' Bar to pascal (3 bar becomes 300000 Pa), then the dew temperature at that
                ' pressure.
                xp = pDew * 100000
                xT = LibreriaRefrigerante.T_D(Me.xRefrigerant, xp)
        End Select

        xH = LibreriaRefrigerante.h_Tp(Me.xRefrigerant, xT, xp)
        xS = LibreriaRefrigerante.s_Tp(xRefrigerant, xT, xp)
        ' Density is the reciprocal of the specific volume returned by the library.
        xD = 1 / LibreriaRefrigerante.v_Tp(xRefrigerant, xT, xp)
        xQ = "-"
        xM = 0
        xV = 0

    End Sub

    ' New Point with assigned P-O & Refrigerant & Boil Temp.
    Public Sub New(OP As String, Refrigerant As String, p As Double)
        Me.xOP = OP
        Me.xRefrigerant = Refrigerant
        Me.xIsVisible = False

        'p-bar
        xp = Math.Abs(p * 100000)
        ' The stored pressure is the magnitude: p = -2 stores 200000 Pa. T_B gets that positive
        ' value, while the three calls below get the signed -200000.
        xT = LibreriaRefrigerante.T_B(Me.xRefrigerant, xp)
        xH = LibreriaRefrigerante.h_Tp(Me.xRefrigerant, xT, Math.Sign(p) * xp)
        xS = LibreriaRefrigerante.s_Tp(xRefrigerant, xT, Math.Sign(p) * xp)
        xD = 1 / LibreriaRefrigerante.v_Tp(Me.xRefrigerant, xT, Math.Sign(p) * xp)
        xQ = "-"
        xM = 0
        xV = 0

    End Sub

#End Region

#Region "Propert"

    Public Property OP As String
        Get
            Return Me.xOP
        End Get
        Set(ByVal value As String)
            Me.xOP = value
        End Set
    End Property
    Public Property p As Double
        Get
            ' 250000 Pa reads as 2.5 bar. Setting p or T changes only that field; H, S, D and Q
            ' are not recalculated.
            Return Me.xp / 100000
        End Get
        Set(ByVal value As Double)
            Me.xp = value * 100000
        End Set
    End Property
    Public Property T As Double
        Get
            Return Me.xT - 273.15
        End Get
        Set(ByVal value As Double)
            Me.xT = value + 273.15
        End Set
    End Property
    Public Property H As Double
        Get
            Return Me.xH
        End Get
        Set(ByVal value As Double)
            Me.xH = value
        End Set
    End Property
    Public Property S As Double
        Get
            Return Me.xS
        End Get
        Set(ByVal value As Double)
            Me.xS = value
        End Set
    End Property
    Public Property V As Double
        Get
            Return Me.xV
        End Get
        Set(ByVal value As Double)
            Me.xV = value
        End Set
    End Property
    Public Property Q As String
        Get
            Return xQ
        End Get
        Set(ByVal value As String)
            Me.xQ = value
        End Set
    End Property
    Public Property D As Double
        Get
            Return Me.xD
        End Get
        Set(ByVal value As Double)
            Me.xD = value
        End Set
    End Property
    Public Property m As Double
        Get
            Return Me.xM
        End Get
        Set(ByVal value As Double)
            Me.xM = value
            ' Volume follows from density, so m = 0.5 with D = 25 gives V = 0.02. With the default
            ' D of 0 the division yields infinity, or NaN when m is also 0.
            Me.xV = value / Me.xD
        End Set
    End Property

    Public Property Refrigerant As String
        Get
            Return Me.xRefrigerant
        End Get
        Set(ByVal value As String)
            Me.xRefrigerant = value
        End Set
    End Property

    Public Property IsVisible As Boolean
        Get
            Return Me.xIsVisible
        End Get
        Set(ByVal value As Boolean)
            Me.xIsVisible = value
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Fills the state fields from one of three input pairs selected by Input. An unrecognized
    ''' Input leaves T, p, H, S, D and Q untouched and only clears mass and volume.
    ''' </summary>
    Sub Calc(Input As String, x1 As Double, x2 As Double)
        Dim pValue As Double
        Dim hValue As Double
        Dim tValue As Double

        If Input = "ph" Then 'x1 p-baricentrici, x2 h-entalpici
            pValue = x1
            hValue = x2
        End If

        If Input = "Tp" Then 'x1 T-celsius, x2 p-baricentrici
            tValue = x1
            pValue = x2
        End If

        If Input = "T" Then 'x1 T-celsius, x2 DT-celsius (differenziale)
            ' In the "T" case x2 is added, so the point sits x2 above the temperature whose dew
            ' pressure is used.
            tValue = x1 + x2
        End If

        Select Case Input
            Case Is = "ph" 'x1 p-baricentrici, x2 h-entalpici
                xp = pValue * 100000
                xH = hValue
                xT = LibreriaRefrigerante.T_ph(Me.xRefrigerant, xp, xH)
                xS = LibreriaRefrigerante.s_Tp(xRefrigerant, xT, xp)
                xQ = LibreriaRefrigerante.x_ph(Me.xRefrigerant, xp, xH)
                xD = 1 / LibreriaRefrigerante.v_Tp(Me.xRefrigerant, xT, xp)


            Case Is = "Tp" 'x1 T-celsius, x2 p-baricentrici
                xT = tValue + 273.15
                ' Same sign handling as the boil constructor: the magnitude is stored and the
                ' signed value is passed to the library calls.
                xp = Math.Abs(pValue * 100000)
                xH = LibreriaRefrigerante.h_Tp(Me.xRefrigerant, xT, Math.Sign(pValue) * xp)
                xS = LibreriaRefrigerante.s_Tp(xRefrigerant, xT, Math.Sign(pValue) * xp)
                xD = 1 / LibreriaRefrigerante.v_Tp(Me.xRefrigerant, xT, Math.Sign(pValue) * xp)
                xQ = LibreriaRefrigerante.x_ph(Me.xRefrigerant, Math.Sign(pValue) * xp, xH)

            Case Is = "T" 'x1 T-celsius, x2 DT-celsius (differenziale)
                xT = tValue + 273.15
                ' xT - x2 is x1 in kelvin: x1 = 5 and x2 = 10 give xT = 288.15 K and a dew
                ' pressure taken at 278.15 K.
                xp = LibreriaRefrigerante.p_D(Me.xRefrigerant, xT - x2)
                xH = LibreriaRefrigerante.h_Tp(Me.xRefrigerant, xT, xp)
                xS = LibreriaRefrigerante.s_Tp(xRefrigerant, xT, xp)
                xD = 1 / LibreriaRefrigerante.v_Tp(Me.xRefrigerant, xT, xp)
                xQ = -1
        End Select
        ' Any recalculation discards a previously set mass and volume, so m must be set again
        ' after Calc.
        xM = 0
        xV = 0
    End Sub

#End Region

End Class
