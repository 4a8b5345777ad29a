''' <summary>
''' Holds one state point of a named refrigerant, storing pressure scaled by 100000 and temperature
''' in kelvin while its properties read and write bar and degrees Celsius. The constructors and Calc
''' fill the state from one input pair chosen by a mode string ("ph", "Tp", "T" or "pQ"), pass the
''' internal values to external property functions, and take density as the reciprocal of their
''' volume result. Every computation resets m and V to zero, and setting m then derives V from the
''' stored density, so m must be set after the state is computed.
''' </summary>
Public Class WorkingPoint
    Private xOP As String = ""
    Private xRefrigerant As String = ""
    Private xT As Double = 0
    Private xp As Double = 0
    Private xH As Double = 0
    Private xS As Double = 0
    Private xD As Double = 0
    ''' <summary>
    ''' Q is kept as a string, so the -1 start value and the numeric results assigned later are
    ''' converted implicitly.
    ''' </summary>
    Private xQ As String = -1
    Private xM As Double = 0
    Private xV As Double = 0
    Private xIsVisible As Boolean = False
    Public Sub New()

    End Sub
    Public Sub New(OP As String, Refrigerant As String)
        xOP = OP
        xRefrigerant = Refrigerant
    End Sub
    ''' <summary>
    ''' Calc reads xRefrigerant, so OP and the refrigerant name must be stored before it is called.
    ''' </summary>
    Public Sub New(OP As String, Refrigerant As String, Input As String, x1 As Double, x2 As Double)
        Dim p, H, T, Q As Double
        If Input = "ph" Then
            p = x1
            H = x2
        End If
        If Input = "Tp" Then
            T = x1
            p = x2
        End If
        If Input = "T" Then
            T = x1 + x2
        End If
        If Input = "pQ" Then
            p = x1
            Q = x2
        End If
        xOP = OP
        xRefrigerant = Refrigerant
        Calc(Input, x1, x2)
    End Sub
    ''' <summary>
    ''' p is in bar. Only its magnitude is stored, but its sign is passed on to h_Tp, s_Tp and v_Tp,
    ''' while T_B gets the unsigned value.
    ''' </summary>
    Public Sub New(OP As String, Refrigerant As String, p As Double)
        xOP = OP
        xRefrigerant = Refrigerant
        xp = Math.Abs(p * 100000)
        xT = T_B(xRefrigerant, xp)
        xH = h_Tp(xRefrigerant, xT, Math.Sign(p) * xp)
        xS = s_Tp(xRefrigerant, xT, Math.Sign(p) * xp)
        xD = 1 / v_Tp(xRefrigerant, xT, Math.Sign(p) * xp)
        xQ = x_ph(xRefrigerant, xp, xH)
        xM = 0
        xV = 0
    End Sub
    Public Property OP As String
        Get
            Return xOP
        End Get
        Set(value As String)
            xOP = value
        End Set
    End Property
    ''' <summary>
    ''' Converts between bar and the internal unit, e.g. 2 bar is stored as 200000. Setting p or T
    ''' does not recompute the other fields.
    ''' </summary>
    Public Property p As Double
        Get
            Return xp / 100000
        End Get
        Set(value As Double)
            xp = value * 100000
        End Set
    End Property
    ''' <summary>
    ''' Converts with a 273.15 offset, so 20 °C is stored as 293.15.
    ''' </summary>
    Public Property T As Double
        Get
            Return xT - 273.15
        End Get
        Set(value As Double)
            xT = value + 273.15
        End Set
    End Property
    Public Property H As Double
        Get
            Return xH
        End Get
        Set(value As Double)
            xH = value
        End Set
    End Property
    Public Property S As Double
        Get
            Return xS
        End Get
        Set(value As Double)
            xS = value
        End Set
    End Property
    Public Property V As Double
        Get
            Return xV
        End Get
        Set(value As Double)
            xV = value
        End Set
    End Property
    Public Property Q As String
        Get
            Return xQ
        End Get
        Set(value As String)
            xQ = value
        End Set
    End Property
    Public Property D As Double
        Get
            Return xD
        End Get
        Set(value As Double)
            xD = value
        End Set
    End Property
    ''' <summary>
    ''' V becomes m divided by the current density. While xD is still 0 the Double division yields
    ''' Infinity or NaN, not an error.
    ''' </summary>
    Public Property m As Double
        Get
            Return xM
        End Get
        Set(value As Double)
            xM = value
            xV = value / xD
        End Set
    End Property
    Public Property Refrigerant As String
        Get
            Return xRefrigerant
        End Get
        Set(value As String)
            xRefrigerant = value
        End Set
    End Property
    Public Property IsVisible As Boolean
        Get
            Return xIsVisible
        End Get
        Set(value As Boolean)
            xIsVisible = value
        End Set
    End Property
    'Calcoli
    Public Sub Calc(Input As String, x1 As Double, x2 As Double)
        ' The locals only unpack x1 and x2 for each mode. An Input that matches no case leaves the
        ' state unchanged, apart from the reset of xM and xV.
        Dim p, H, T, Q As Double
        If Input = "ph" Then
            p = x1
            H = x2
        End If
        If Input = "Tp" Then
            T = x1
            p = x2
        End If
        If Input = "T" Then
            T = x1 + x2
        End If
        If Input = "pQ" Then
            p = x1
            Q = x2
        End If
        Select Case Input
            Case Is = "ph"
                xp = p * 100000
                xH = H
                xT = T_ph(xRefrigerant, xp, xH)
                xS = s_Tp(xRefrigerant, xT, xp)
                xQ = x_ph(xRefrigerant, xp, xH)
                xD = 1 / v_ph(xRefrigerant, xp, xH)
            Case Is = "Tp"
                xT = T + 273.15
                ' Because the magnitude of the pressure is used, a negative input gives the same
                ' state as the positive one.
                xp = Math.Abs(p * 100000)
                xH = h_Tp(xRefrigerant, xT, xp)
                xS = s_Tp(xRefrigerant, xT, xp)
                xD = 1 / v_Tp(xRefrigerant, xT, xp)
                xQ = x_ph(xRefrigerant, xp, xH)
            ' Here x2 is an offset: the stored temperature is x1 + x2, but p_D receives x1 alone
            ' in kelvin. For example, x1 = 5 and x2 = 3 store 281.15 K and ask p_D at 278.15 K.
            Case Is = "T"
                xT = T + 273.15
                xp = p_D(xRefrigerant, xT - x2)
                xH = h_Tp(xRefrigerant, xT, xp)
                xS = s_Tp(xRefrigerant, xT, xp)
                xD = 1 / v_Tp(xRefrigerant, xT, xp)
                xQ = x_ph(xRefrigerant, xp, xH)
            ' Blends the results at -xp and +xp linearly by x2: x2 = 0 gives the -xp values and x2
            ' = 1 the +xp values. x2 is then stored directly as Q.
            Case Is = "pQ"
                xp = x1 * 100000
                xT = T_D(xRefrigerant, xp)
                xH = h_Tp(xRefrigerant, xT, -xp) * (1 - x2) + h_Tp(xRefrigerant, xT, xp) * x2
                xS = s_Tp(xRefrigerant, xT, -xp) * (1 - x2) + s_Tp(xRefrigerant, xT, xp) * x2
                xD = 1 / v_px(xRefrigerant, xp, x2)
                xQ = x2
        End Select
        ' Every recomputation clears m and V, so callers must set m again afterwards.
        xM = 0
        xV = 0
    End Sub
End Class
