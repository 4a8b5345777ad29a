' Models one compressor: it holds ten-coefficient polynomial sets, operating-envelope outlines and
' a list of motors, and evaluates them at given suction and discharge conditions. Most performance
' methods turn pressures into temperatures with LibreriaRefrigerante.T_D. They then return either
' a base value (MassFlow, PowerInput, CoolingCapacityRef) or a multiplicative factor for speed,
' frequency, capacity step or the RSH set, which callers apply to that base value. Envelope checks
' test a point against outline edges through TestLim. Every motor-dependent member reads the motor
' at index xNMotor, which MotorCk, MotorAlimCk, NMotor and Current change, so a motor must be
' selected before current, voltage or frequency-factor calls. Current and CalcLimEstremi also read
' or write state on frmMainScreen.
Option Explicit On
Imports CALSAZA.LibreriaRefrigerante
Imports MathNet.Numerics


Public Class Compressor

    Private xName As String
    Private xKey As Integer
    Private xDisp As Double
    ''' <summary>
    ''' Divisor of the speed ratio in SpeedFactorQ and SpeedFactorP; with zero, floating-point
    ''' division gives an infinite or NaN ratio rather than an exception.
    ''' </summary>
    Private xNomSpeed As Integer
    Private xEcoEnable As Boolean
    Private xFreqEnable As Boolean
    Private xSpeedEnable As Boolean
    ''' <summary>
    ''' MinF, MaxF, MinSpeed and MaxSpeed must all be nonzero for CkFreqEnable and CkSpeedEnable to
    ''' set their flags; CalcMaxFreq overwrites MinF with 30 and MaxF with 70.
    ''' </summary>
    Private xMinF As Double
    Private xMinSpeed As Double
    Private xMaxF As Double
    Private xMaxSpeed As Double
    Private xGestioneInverter As Integer
    Private xSpeed60Hz As Integer
    Private xPistNum As Integer
    ''' <summary>
    ''' Current reads this value from the compressor selected on the main screen; zero skips its
    ''' frequency-dependent condensing-limit test, and errorCk keeps the value the caller passed in.
    ''' </summary>
    Private xSpan_freq As Double
    Private xkEco As String
    'polynomials
    Private xQ0(9), xP0(9), xM0(9), xfQ(9), xfP(9), xfTdis(9), xfCurr(9), xStepQ_75(9), xStepP_75(9), xStepTdis_75(9) As Double
    ''' <summary>
    ''' Every coefficient array has ten entries (0..9), and each evaluation reads all ten. The _75
    ''' set also serves CapStep 67 and the _50 set serves 33, as chosen in StepFactorQ and
    ''' StepFactorP.
    ''' </summary>
    Private xStepQ_50(9), xStepP_50(9), xStepTdis_50(9) As Double
    Private xStepQ_25(9), xStepP_25(9), xStepTdis_25(9) As Double
    ''' <summary>
    ''' The RSH and speed sets share the step sets' layout: c0 + c1·r + c2·t0 + c3·y + c4·r·t0 +
    ''' c5·t0·y + c6·r·y + c7·r² + c8·t0² + c9·y², where r is the ratio passed in and y is a
    ''' temperature or a pressure.
    ''' </summary>
    Private xRSHQ(9), xRSHP(9), xRSHTdis(9) As Double
    Private xSpeedQ(9), xSpeedP(9), xSpeedTdis(9) As Double
    ''' <summary>
    ''' Three oil coefficients; isInfoOil reports whether any of them is nonzero.
    ''' </summary>
    Private xOil(2) As Double
    ''' <summary>
    ''' Standard outline vertices, x in evaporating temperature and y in the value the checks use as
    ''' tc. The outline ends at the first index whose x and y are equal, so unfilled slots (0, 0)
    ''' terminate it, and a real vertex with equal coordinates would cut the outline short there.
    ''' </summary>
    Private lx(7), ly(7) As Double
    Private xCerLimitCk As Boolean
    ''' <summary>
    ''' ECO outline with the same eight-slot layout and terminator rule; NewLimitCk uses it when Eco
    ''' is nonzero, and CalcLimEstremi_ECO reads its bounds.
    ''' </summary>
    Private lEcox(7), lEcoy(7) As Double
    ''' <summary>
    ''' Cooling and Inj outlines have six slots. Each colour pair has two points and forms a single
    ''' edge. FrequencyLimitCk and StepLimitCk both read the colour lines, so one stored line
    ''' answers a frequency check or a step check depending on the caller.
    ''' </summary>
    Private lx_Cooling(5), ly_Cooling(5), lx_Inj(5), ly_Inj(5), lx_Green(1), ly_Green(1), lx_Purple(1), ly_Purple(1), lx_Maroon(1), ly_Maroon(1) As Double
    Private lEcox_Cooling(5), lEcoy_Cooling(5), lEcox_Inj(5), lEcoy_Inj(5), lEcox_Green(1), lEcoy_Green(1), lEcox_Purple(1), lEcoy_Purple(1), lEcox_Maroon(1), lEcoy_Maroon(1) As Double
    ''' <summary>
    ''' Extended outlines with eight slots each; lxe and lye feed ContFraNewLimitCk and
    ''' CalcLimEstremi.
    ''' </summary>
    Private lxe(7), lye(7), lEcox_e(7), lEcoy_e(7) As Double
    Public ContWelrevio_FLAG As Integer
    Public ContWelrevio_FLAG2 As Integer
    Private xRef As String
    Private xType As String
    Private xRgt As Integer
    ''' <summary>
    ''' MassFlow adds this to the evaporating temperature to get the suction temperature; the value
    ''' 999 switches MassFlow to xRgt as an absolute suction temperature instead.
    ''' </summary>
    Private xSuct_OH As Integer
    Private xLiq_sub As Integer
    Private xLiq_temp As Integer
    ''' <summary>
    ''' Twelve fixed slots; StepCount reports 12 whatever has been filled.
    ''' </summary>
    Private xStep(11) As Double
    Private xCertificationDesc(2) As String
    Private xCertificationLogo(2) As String
    Private xTdisMax As Double
    Private xOH_max As Double
    Private xWithMotor As Boolean
    'current polynomials and motor MRA limit
    Private xI_Coef(1, 5), xW_Coef(1, 5), xMRA(1), xNomF(1), xNomV(1) As Double
    ''' <summary>
    ''' Selected motor index, shared by the xMotors list and the two-entry arrays above; an
    ''' out-of-range value makes every motor read throw.
    ''' </summary>
    Private xNMotor As Integer
    'List of motors
    Private xMotors As New List(Of Motore)
    ''' <summary>
    ''' Looked up by position or by its kWMotore text through MotoreGiuntoCoprigiuntoItem.
    ''' </summary>
    Private xMotoreGiuntoCoprigiunto As New List(Of MotoreGiuntoCoprigiunto)


    Public Property CName() As String
        Get
            CName = xName
        End Get
        Set(ByVal value As String)
            xName = value
        End Set
    End Property

    Public Property kEco() As String
        Get
            kEco = xkEco
        End Get
        Set(ByVal value As String)
            xkEco = value
        End Set
    End Property

    Public Property PistNum() As Integer
        Get
            PistNum = xPistNum
        End Get
        Set(ByVal value As Integer)
            xPistNum = value
        End Set
    End Property

    Public Property Span_freq() As Double
        Get
            Span_freq = xSpan_freq
        End Get
        Set(ByVal value As Double)
            xSpan_freq = value
        End Set
    End Property

    Public Property Key() As Integer
        Get
            Key = xKey
        End Get
        Set(ByVal value As Integer)
            xKey = value
        End Set
    End Property

    Public Property NomSpeed() As Integer
        Get
            NomSpeed = xNomSpeed
        End Get
        Set(ByVal value As Integer)
            xNomSpeed = value
        End Set
    End Property

    Public Property Speed60Hz() As Integer
        Get
            Speed60Hz = xSpeed60Hz
        End Get
        Set(ByVal value As Integer)
            xSpeed60Hz = value
        End Set
    End Property


    Public Property Refrigerant() As String
        Get
            Refrigerant = xRef
        End Get
        Set(ByVal value As String)
            xRef = value
        End Set
    End Property


    ''' <summary>
    ''' Returns the array itself, so writes through the returned reference change later evaluations.
    ''' An assigned array needs at least ten entries, because the polynomials index 0..9.
    ''' </summary>
    Public Property PolyQ() As Double()
        Get
            Return xQ0
        End Get
        Set(ByVal Value As Double())
            xQ0 = Value
        End Set
    End Property
    Public Property PolyP() As Double()
        Get
            Return xP0
        End Get
        Set(ByVal Value As Double())
            xP0 = Value
        End Set
    End Property

    ''' <summary>
    ''' Indexed overloads write a single coefficient; an index outside 0..9 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Property PolyP(i As Integer) As Double
        Get
            Return xP0(i)
        End Get
        Set(ByVal Value As Double)
            xP0(i) = Value
        End Set
    End Property

    Public Property PolyQ(i As Integer) As Double
        Get
            Return xQ0(i)
        End Get
        Set(ByVal Value As Double)
            xQ0(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the TK branch of MassFlow reads these coefficients.
    ''' </summary>
    Public Property PolyM(i As Integer) As Double
        Get
            Return xM0(i)
        End Get
        Set(ByVal Value As Double)
            xM0(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' FrequencyFactorQ and FrequencyFactorP evaluate these sets; CkFreqEnable looks only at
    ''' element 0 of each.
    ''' </summary>
    Public Property PolyfQ() As Double()
        Get
            Return xfQ
        End Get
        Set(ByVal Value As Double())
            xfQ = Value
        End Set
    End Property

    Public Property PolyfP() As Double()
        Get
            Return xfP
        End Get
        Set(ByVal Value As Double())
            xfP = Value
        End Set
    End Property

    Public Property PolyfQ(i As Integer) As Double
        Get
            Return xfQ(i)
        End Get
        Set(ByVal Value As Double)
            xfQ(i) = Value
        End Set
    End Property

    Public Property PolyfP(i As Integer) As Double
        Get
            Return xfP(i)
        End Get
        Set(ByVal Value As Double)
            xfP(i) = Value
        End Set
    End Property

    Public Property PolyfTdis(i As Integer) As Double
        Get
            Return xfTdis(i)
        End Get
        Set(ByVal Value As Double)
            xfTdis(i) = Value
        End Set
    End Property


    ''' <summary>
    ''' Coefficients read by FrequencyFactorI.
    ''' </summary>
    Public Property PolyfCurr(i As Integer) As Double
        Get
            Return xfCurr(i)
        End Get
        Set(ByVal Value As Double)
            xfCurr(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' Read for CapStep 75 and 67.
    ''' </summary>
    Public Property PolyStepQ_75(i As Integer) As Double
        Get
            Return xStepQ_75(i)
        End Get
        Set(ByVal Value As Double)
            xStepQ_75(i) = Value
        End Set
    End Property

    Public Property PolyStepP_75(i As Integer) As Double
        Get
            Return xStepP_75(i)
        End Get
        Set(ByVal Value As Double)
            xStepP_75(i) = Value
        End Set
    End Property


    Public Property PolyStepTdis_75(i As Integer) As Double
        Get
            Return xStepTdis_75(i)
        End Get
        Set(ByVal Value As Double)
            xStepTdis_75(i) = Value
        End Set
    End Property
    ''' <summary>
    ''' Read for CapStep 50 and 33.
    ''' </summary>
    Public Property PolyStepQ_50(i As Integer) As Double
        Get
            Return xStepQ_50(i)
        End Get
        Set(ByVal Value As Double)
            xStepQ_50(i) = Value
        End Set
    End Property

    Public Property PolyStepP_50(i As Integer) As Double
        Get
            Return xStepP_50(i)
        End Get
        Set(ByVal Value As Double)
            xStepP_50(i) = Value
        End Set
    End Property
    Public Property PolyStepTdis_50(i As Integer) As Double
        Get
            Return xStepTdis_50(i)
        End Get
        Set(ByVal Value As Double)
            xStepTdis_50(i) = Value
        End Set
    End Property
    ''' <summary>
    ''' Read only for CapStep 25.
    ''' </summary>
    Public Property PolyStepQ_25(i As Integer) As Double
        Get
            Return xStepQ_25(i)
        End Get
        Set(ByVal Value As Double)
            xStepQ_25(i) = Value
        End Set
    End Property

    Public Property PolyStepP_25(i As Integer) As Double
        Get
            Return xStepP_25(i)
        End Get
        Set(ByVal Value As Double)
            xStepP_25(i) = Value
        End Set
    End Property
    Public Property PolyStepTdis_25(i As Integer) As Double
        Get
            Return xStepTdis_25(i)
        End Get
        Set(ByVal Value As Double)
            xStepTdis_25(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' Single coefficient set used by RSHFactorQ and RSHFactorP at any CapStep.
    ''' </summary>
    Public Property PolyRSHQ(i As Integer) As Double
        Get
            Return xRSHQ(i)
        End Get
        Set(ByVal Value As Double)
            xRSHQ(i) = Value
        End Set
    End Property

    Public Property PolyRSHP(i As Integer) As Double
        Get
            Return xRSHP(i)
        End Get
        Set(ByVal Value As Double)
            xRSHP(i) = Value
        End Set
    End Property

    Public Property PolyRSHTdis(i As Integer) As Double
        Get
            Return xRSHTdis(i)
        End Get
        Set(ByVal Value As Double)
            xRSHTdis(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' Read by SpeedFactorQ and SpeedFactorP.
    ''' </summary>
    Public Property PolySpeedQ(i As Integer) As Double
        Get
            Return xSpeedQ(i)
        End Get
        Set(ByVal Value As Double)
            xSpeedQ(i) = Value
        End Set
    End Property

    Public Property PolySpeedP(i As Integer) As Double
        Get
            Return xSpeedP(i)
        End Get
        Set(ByVal Value As Double)
            xSpeedP(i) = Value
        End Set
    End Property

    Public Property PolySpeedTdis(i As Integer) As Double
        Get
            Return xSpeedTdis(i)
        End Get
        Set(ByVal Value As Double)
            xSpeedTdis(i) = Value
        End Set
    End Property


    Public Property PolyOil(i As Integer) As Double
        Get
            Return xOil(i)
        End Get
        Set(ByVal Value As Double)
            xOil(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' Scans all three coefficients and reports True if any is nonzero; all zeros give False.
    ''' </summary>
    Public ReadOnly Property isInfoOil() As Boolean
        Get
            Dim i As Integer
            isInfoOil = False
            For i = 0 To xOil.Count - 1
                If xOil(i) <> 0 Then
                    isInfoOil = True
                End If
            Next
        End Get
    End Property

    ''' <summary>
    ''' Backs xRgt, which the SK branch of MassFlow uses as the suction temperature in °C when
    ''' OH_Ref is 999.
    ''' </summary>
    Public Property Tasp_Ref() As Integer
        Get
            Tasp_Ref = xRgt
        End Get
        Set(ByVal value As Integer)
            xRgt = value
        End Set

    End Property

    ''' <summary>
    ''' Superheat added to t0 in MassFlow; 999 is the switch value described at the field.
    ''' </summary>
    Public Property OH_Ref() As Integer
        Get
            OH_Ref = xSuct_OH
        End Get
        Set(ByVal value As Integer)
            xSuct_OH = value
        End Set

    End Property

    Public Property SC_Ref() As Integer
        Get
            SC_Ref = xLiq_sub
        End Get
        Set(ByVal value As Integer)
            xLiq_sub = value
        End Set
    End Property

    Public Property Tliq_Ref() As Integer
        Get
            Tliq_Ref = xLiq_temp
        End Get
        Set(ByVal value As Integer)
            xLiq_temp = value
        End Set
    End Property


    Public Property Displacement() As Double
        Get
            Displacement = xDisp
        End Get
        Set(ByVal value As Double)
            xDisp = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the live outline array. A replacement needs eight entries, because the terminator
    ''' search reads indexes up to 7 when no terminator appears earlier.
    ''' </summary>
    Public Property Te_limit() As Double()
        Get
            Return lx
        End Get
        Set(ByVal Value As Double())
            lx = Value
        End Set
    End Property

    Public Property Tc_limit() As Double()
        Get
            Return ly
        End Get
        Set(ByVal Value As Double())
            ly = Value
        End Set
    End Property
    ''' <summary>
    ''' Indexed access to one outline vertex; the terminator rule at the field decides where the
    ''' outline ends.
    ''' </summary>
    Public Property Tc_limit(i As Integer) As Double
        Get
            Return ly(i)
        End Get
        Set(ByVal Value As Double)
            ly(i) = Value
        End Set
    End Property

    Public Property Te_limit(i As Integer) As Double
        Get
            Return lx(i)
        End Get
        Set(ByVal Value As Double)
            lx(i) = Value
        End Set
    End Property
    Public Property CerLimitCk() As Boolean
        Get
            Return xCerLimitCk
        End Get
        Set(ByVal Value As Boolean)
            xCerLimitCk = Value
        End Set
    End Property

    ''' <summary>
    ''' ECO outline vertices, read by NewLimitCk with Eco nonzero and by CalcLimEstremi_ECO.
    ''' </summary>
    Public Property Tc_eco_limit(i As Integer) As Double
        Get
            Return lEcoy(i)
        End Get
        Set(ByVal Value As Double)
            lEcoy(i) = Value
        End Set
    End Property

    Public Property Te_eco_limit(i As Integer) As Double
        Get
            Return lEcox(i)
        End Get
        Set(ByVal Value As Double)
            lEcox(i) = Value
        End Set
    End Property

    Public Property Te_Cooling_limit(i As Integer) As Double
        Get
            Return lx_Cooling(i)
        End Get
        Set(ByVal Value As Double)
            lx_Cooling(i) = Value
        End Set
    End Property

    Public Property Tc_Cooling_limit(i As Integer) As Double
        Get
            Return ly_Cooling(i)
        End Get
        Set(ByVal Value As Double)
            ly_Cooling(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' StepLimitCk reads only the first edge, points 0 and 1, of this outline.
    ''' </summary>
    Public Property Te_Inj_limit(i As Integer) As Double
        Get
            Return lx_Inj(i)
        End Get
        Set(ByVal Value As Double)
            lx_Inj(i) = Value
        End Set
    End Property

    Public Property Tc_Inj_limit(i As Integer) As Double
        Get
            Return ly_Inj(i)
        End Get
        Set(ByVal Value As Double)
            ly_Inj(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' Count on a fixed-size array returns its length, so this is always 6, not the number of
    ''' vertices actually set.
    ''' </summary>
    Public ReadOnly Property Inj_Limit_Count() As Integer
        Get
            Inj_Limit_Count = lx_Inj.Count
        End Get
    End Property

    ''' <summary>
    ''' Always 6, for the same reason as Inj_Limit_Count.
    ''' </summary>
    Public ReadOnly Property Cooling_Limit_Count() As Integer
        Get
            Cooling_Limit_Count = lx_Cooling.Count
        End Get
    End Property

    ''' <summary>
    ''' Two points of one edge: FrequencyLimitCk uses it for 65 and StepLimitCk for step 50.
    ''' </summary>
    Public Property Te_Green_limit(i As Integer) As Double
        Get
            Return lx_Green(i)
        End Get
        Set(ByVal Value As Double)
            lx_Green(i) = Value
        End Set
    End Property

    Public Property Tc_Green_limit(i As Integer) As Double
        Get
            Return ly_Green(i)
        End Get
        Set(ByVal Value As Double)
            ly_Green(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' Edge used for frequency 60 and for step 25.
    ''' </summary>
    Public Property Te_Purple_limit(i As Integer) As Double
        Get
            Return lx_Purple(i)
        End Get
        Set(ByVal Value As Double)
            lx_Purple(i) = Value
        End Set
    End Property

    Public Property Tc_Purple_limit(i As Integer) As Double
        Get
            Return ly_Purple(i)
        End Get
        Set(ByVal Value As Double)
            ly_Purple(i) = Value
        End Set
    End Property
    ''' <summary>
    ''' Edge used for frequency 70 and for step 75.
    ''' </summary>
    Public Property Te_Maroon_limit(i As Integer) As Double
        Get
            Return lx_Maroon(i)
        End Get
        Set(ByVal Value As Double)
            lx_Maroon(i) = Value
        End Set
    End Property

    Public Property Tc_Maroon_limit(i As Integer) As Double
        Get
            Return ly_Maroon(i)
        End Get
        Set(ByVal Value As Double)
            ly_Maroon(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' Tc_limit_extd and Tc_extd_limit read and write the same lye array, so they are
    ''' interchangeable.
    ''' </summary>
    Public Property Tc_limit_extd(i As Integer) As Double
        Get
            Return lye(i)
        End Get
        Set(ByVal Value As Double)
            lye(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' Te_limit_extd and Te_extd_limit both access lxe.
    ''' </summary>
    Public Property Te_limit_extd(i As Integer) As Double
        Get
            Return lxe(i)
        End Get
        Set(ByVal Value As Double)
            lxe(i) = Value
        End Set
    End Property

    Public Property Te_extd_limit(i As Integer) As Double
        Get
            Return lxe(i)
        End Get
        Set(ByVal Value As Double)
            lxe(i) = Value
        End Set
    End Property

    Public Property Tc_extd_limit(i As Integer) As Double
        Get
            Return lye(i)
        End Get
        Set(ByVal Value As Double)
            lye(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' Array length of lxe, always 8.
    ''' </summary>
    Public ReadOnly Property Extd_Limit_Count() As Integer
        Get
            Extd_Limit_Count = lxe.Count
        End Get
    End Property

    ''' <summary>
    ''' ECO extended outline, eight slots, set and read through these properties.
    ''' </summary>
    Public Property Te_eco_extd_limit(i As Integer) As Double
        Get
            Return lEcox_e(i)
        End Get
        Set(ByVal Value As Double)
            lEcox_e(i) = Value
        End Set
    End Property

    Public Property Tc_eco_extd_limit(i As Integer) As Double
        Get
            Return lEcoy_e(i)
        End Get
        Set(ByVal Value As Double)
            lEcoy_e(i) = Value
        End Set
    End Property
    Public Property Te_eco_Cooling_limit(i As Integer) As Double
        Get
            Return lEcox_Cooling(i)
        End Get
        Set(ByVal Value As Double)
            lEcox_Cooling(i) = Value
        End Set
    End Property

    Public Property Tc_eco_Cooling_limit(i As Integer) As Double
        Get
            Return lEcoy_Cooling(i)
        End Get
        Set(ByVal Value As Double)
            lEcoy_Cooling(i) = Value
        End Set
    End Property

    Public Property Te_eco_Inj_limit(i As Integer) As Double
        Get
            Return lEcox_Inj(i)
        End Get
        Set(ByVal Value As Double)
            lEcox_Inj(i) = Value
        End Set
    End Property

    Public Property Tc_eco_Inj_limit(i As Integer) As Double
        Get
            Return lEcoy_Inj(i)
        End Get
        Set(ByVal Value As Double)
            lEcoy_Inj(i) = Value
        End Set
    End Property

    Public Property Te_eco_Green_limit(i As Integer) As Double
        Get
            Return lEcox_Green(i)
        End Get
        Set(ByVal Value As Double)
            lEcox_Green(i) = Value
        End Set
    End Property

    Public Property Tc_eco_Green_limit(i As Integer) As Double
        Get
            Return lEcoy_Green(i)
        End Get
        Set(ByVal Value As Double)
            lEcoy_Green(i) = Value
        End Set
    End Property

    Public Property Te_eco_Purple_limit(i As Integer) As Double
        Get
            Return lEcox_Purple(i)
        End Get
        Set(ByVal Value As Double)
            lEcox_Purple(i) = Value
        End Set
    End Property

    Public Property Tc_eco_Purple_limit(i As Integer) As Double
        Get
            Return lEcoy_Purple(i)
        End Get
        Set(ByVal Value As Double)
            lEcoy_Purple(i) = Value
        End Set
    End Property
    Public Property Te_eco_Maroon_limit(i As Integer) As Double
        Get
            Return lEcox_Maroon(i)
        End Get
        Set(ByVal Value As Double)
            lEcox_Maroon(i) = Value
        End Set
    End Property

    Public Property Tc_eco_Maroon_limit(i As Integer) As Double
        Get
            Return lEcoy_Maroon(i)
        End Get
        Set(ByVal Value As Double)
            lEcoy_Maroon(i) = Value
        End Set
    End Property
    ''' <summary>
    ''' CalcMaxFreq resets this to 30.
    ''' </summary>
    Public Property MinFrequency() As Double
        Get
            MinFrequency = xMinF
        End Get
        Set(ByVal value As Double)
            xMinF = value
        End Set
    End Property

    ''' <summary>
    ''' CalcMaxFreq resets this to 70 before it searches downward.
    ''' </summary>
    Public Property MaxFrequency() As Double
        Get
            MaxFrequency = xMaxF
        End Get
        Set(ByVal value As Double)
            xMaxF = value
        End Set
    End Property

    Public Property MinSpeed() As Double
        Get
            MinSpeed = xMinSpeed
        End Get
        Set(ByVal value As Double)
            xMinSpeed = value
        End Set
    End Property

    Public Property MaxSpeed() As Double
        Get
            MaxSpeed = xMaxSpeed
        End Get
        Set(ByVal value As Double)
            xMaxSpeed = value
        End Set
    End Property


    Public Property Type() As String
        Get
            Type = xType
        End Get
        Set(ByVal value As String)
            xType = value
        End Set
    End Property

    Public Property OH_max() As Double
        Get
            OH_max = xOH_max
        End Get
        Set(ByVal value As Double)
            xOH_max = value
        End Set
    End Property

    Public Property TdisMax() As Double
        Get
            TdisMax = xTdisMax
        End Get
        Set(ByVal value As Double)
            xTdisMax = value
        End Set
    End Property

    ''' <summary>
    ''' Compressor-level two-entry array indexed by motor number; CurrentCk compares against this,
    ''' while the parameterless MRA reads the selected Motore's own value.
    ''' </summary>
    Public Property MRA(i As Integer) As Double
        Get
            Return xMRA(i)
        End Get
        Set(ByVal Value As Double)
            xMRA(i) = Value
        End Set
    End Property

    Public Property NMotor() As Integer
        Get
            NMotor = xNMotor
        End Get
        Set(ByVal value As Integer)
            xNMotor = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Double but exposed as Integer. The getter converts with Visual Basic rounding,
    ''' which goes to the nearest even number on .5, so 50.5 reads back as 50.
    ''' </summary>
    Public Property NomF(i As Integer) As Integer
        Get
            Return xNomF(i)
        End Get
        Set(ByVal Value As Integer)
            xNomF(i) = Value
        End Set
    End Property

    Public Property NomV(i As Integer) As Integer
        Get
            Return xNomV(i)
        End Get
        Set(ByVal Value As Integer)
            xNomV(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' i is the motor row (0 or 1) and j the interpolation point (0..5) used by OLDCurrent.
    ''' </summary>
    Public Property I_Coef(i As Integer, j As Integer) As Double
        Get
            Return xI_Coef(i, j)
        End Get
        Set(ByVal Value As Double)
            xI_Coef(i, j) = Value
        End Set
    End Property

    Public Property W_Coef(i As Integer, j As Integer) As Double
        Get
            Return xW_Coef(i, j)
        End Get
        Set(ByVal Value As Double)
            xW_Coef(i, j) = Value
        End Set
    End Property


    Public Property StepValue(i As Integer) As Double
        Get
            Return xStep(i)
        End Get
        Set(ByVal Value As Double)
            xStep(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' Array length, always 12.
    ''' </summary>
    Public ReadOnly Property StepCount() As Integer
        Get
            StepCount = xStep.Count
        End Get

    End Property

    Public Property CertificationDesc(i As Integer) As String
        Get
            Return xCertificationDesc(i)
        End Get
        Set(ByVal Value As String)
            xCertificationDesc(i) = Value
        End Set
    End Property


    Public Property CertificationLogo(i As Integer) As String
        Get
            Return xCertificationLogo(i)
        End Get
        Set(ByVal Value As String)
            xCertificationLogo(i) = Value
        End Set
    End Property

    ''' <summary>
    ''' Array length, always 3.
    ''' </summary>
    Public ReadOnly Property CertificationCount() As Integer
        Get
            CertificationCount = xCertificationDesc.Count

        End Get
    End Property
    Public Property EcoEnable() As Boolean
        Get
            EcoEnable = xEcoEnable
        End Get
        Set(ByVal value As Boolean)
            xEcoEnable = value
        End Set
    End Property

    Public Property FreqEnable() As Boolean
        Get
            FreqEnable = xFreqEnable
        End Get
        Set(ByVal value As Boolean)
            xFreqEnable = value
        End Set
    End Property

    Public Property SpeedEnable() As Boolean
        Get
            SpeedEnable = xSpeedEnable
        End Get
        Set(ByVal value As Boolean)
            xSpeedEnable = value
        End Set
    End Property

    Public Property WithMotor() As Boolean
        Get
            WithMotor = xWithMotor
        End Get
        Set(ByVal value As Boolean)
            xWithMotor = value
        End Set
    End Property

    ''' <summary>
    ''' List indexing: an index outside the list throws ArgumentOutOfRangeException.
    ''' </summary>
    Public ReadOnly Property Motors(i As Integer) As Motore
        Get
            Motors = xMotors.Item(i)
        End Get
    End Property
    ''' <summary>
    ''' Returns the first motor whose Description equals s; with no match FindIndex yields -1 and
    ''' Item throws ArgumentOutOfRangeException.
    ''' </summary>
    Public ReadOnly Property Motors(s As String) As Motore
        Get
            Motors = xMotors.Item(xMotors.FindIndex(Function(i) i.Description = s))

        End Get

    End Property
    ''' <summary>
    ''' Appends a default Motore, which is filled afterwards through Motors(i). List order matters,
    ''' because MotorCk and Current treat index 0 as "STANDARD".
    ''' </summary>
    Public Sub AddMotor()
        xMotors.Add(New Motore)
    End Sub
    ''' <summary>
    ''' Inserting shifts later motors up by one, so a previously set xNMotor may then refer to a
    ''' different motor.
    ''' </summary>
    Public Sub InsertMotor(z As Integer)
        xMotors.Insert(z, New Motore)
    End Sub

    Public Function MotorCount() As Integer
        MotorCount = xMotors.Count
    End Function

    ''' <summary>
    ''' Appends an empty entry to be filled through MotoreGiuntoCoprigiuntoItem.
    ''' </summary>
    Public Sub AddMotoreGiuntoCoprigiunto()
        xMotoreGiuntoCoprigiunto.Add(New MotoreGiuntoCoprigiunto)
    End Sub
    Public Function MotoreGiuntoCoprigiuntoCount() As Integer
        MotoreGiuntoCoprigiuntoCount = xMotoreGiuntoCoprigiunto.Count
    End Function
    Public ReadOnly Property MotoreGiuntoCoprigiuntoItem(i As Integer) As MotoreGiuntoCoprigiunto
        Get
            MotoreGiuntoCoprigiuntoItem = xMotoreGiuntoCoprigiunto.Item(i)
        End Get
    End Property

    ''' <summary>
    ''' First entry whose kWMotore equals s; no match gives index -1, and Item throws.
    ''' </summary>
    Public ReadOnly Property MotoreGiuntoCoprigiuntoItem(s As String) As MotoreGiuntoCoprigiunto
        Get
            MotoreGiuntoCoprigiuntoItem = xMotoreGiuntoCoprigiunto.Item(xMotoreGiuntoCoprigiunto.FindIndex(Function(i) i.kWMotore = s))

        End Get

    End Property
    ''' <summary>
    ''' Recomputes the flag from the current fields only. It has to run after the frequency
    ''' coefficients and limits are loaded, because nothing else updates FreqEnable when they
    ''' change.
    ''' </summary>
    Public Sub CkFreqEnable()
        If xfQ(0) <> 0 And xfP(0) <> 0 And xMinF <> 0 And xMaxF <> 0 Then
            xFreqEnable = True
        Else
            xFreqEnable = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule as CkFreqEnable, for the speed coefficient set and the speed limits.
    ''' </summary>
    Public Sub CkSpeedEnable()
        If xSpeedQ(0) <> 0 And xSpeedP(0) <> 0 And xMinSpeed <> 0 And xMaxSpeed <> 0 Then
            xSpeedEnable = True
        Else
            xSpeedEnable = False
        End If
    End Sub

    Public Property GestioneInverter() As Integer
        Get
            GestioneInverter = xGestioneInverter
        End Get
        Set(ByVal value As Integer)
            xGestioneInverter = value
        End Set
    End Property

    ''' <summary>
    ''' Mass flow per hour at suction pressure p0 and discharge pressure Pc. A type other than TK or
    ''' SK yields 0 before the floor below is applied.
    ''' </summary>
    Public Function MassFlow(p0 As Double, Pc As Double) As Double

        Dim t0, tc, tdisC, HdisO, HdisC As Double
        Dim m_d As Double

        ' The ×100000 scaling sends p0 to T_D, and the 273.15 shift turns its kelvin result into
        ' °C, which the polynomials expect.
        t0 = LibreriaRefrigerante.T_D(Refrigerant, p0 * 100000) - 273.15
        Select Case Type
            Case "TK"
                ' TK evaluates PolyM in t0 and the raw pressure Pc, and the ×3600 scales the
                ' per-second polynomial result to an hourly flow.
                m_d = (PolyM(0) + PolyM(1) * t0 + PolyM(2) * Pc + PolyM(3) * t0 ^ 2 + PolyM(4) * t0 * Pc + PolyM(5) * Pc ^ 2 +
                       PolyM(6) * t0 ^ 3 + PolyM(7) * Pc * t0 ^ 2 + PolyM(8) * t0 * Pc ^ 2 + PolyM(9) * Pc ^ 3) * 3600

            Case "SK"
                ' Suction temperature is t0 plus xSuct_OH (for example t0 = −10 and OH 10 give 0
                ' °C, passed to h_Tp as 273.15 K), unless OH is 999, in which case xRgt is used
                ' directly.
                If xSuct_OH <> 999 Then
                    HdisO = h_Tp(Refrigerant, (t0 + xSuct_OH) + 273.15, p0 * 100000)
                Else
                    HdisO = h_Tp(Refrigerant, xRgt + 273.15, p0 * 100000)
                End If
                ' The polynomial is evaluated at the T_D temperature for Pc, while HdisC uses the
                ' T_B temperature for the same pressure.
                tdisC = LibreriaRefrigerante.T_D(Refrigerant, Pc * 100000) - 273.15
                tc = LibreriaRefrigerante.T_B(Refrigerant, Pc * 100000) - 273.15

                HdisC = h_B(Refrigerant, tc + 273.15)

                ' SK flow is the PolyQ polynomial divided by HdisO − HdisC, then scaled by 3600;
                ' equal h values would divide by zero.
                m_d = PolyQ(0) + PolyQ(1) * t0 + PolyQ(2) * tdisC + PolyQ(3) * t0 ^ 2 + PolyQ(4) * t0 * tdisC + PolyQ(5) * tdisC ^ 2 +
                       PolyQ(6) * t0 ^ 3 + PolyQ(7) * tdisC * t0 ^ 2 + PolyQ(8) * t0 * tdisC ^ 2 + PolyQ(9) * tdisC ^ 3
                m_d = m_d / (HdisO - HdisC) * 3600
            Case Else
                m_d = 0

        End Select
        ' The 0.0001 floor keeps later divisions by flow away from zero and negatives out; a type
        ' other than TK or SK returns exactly 0.0001.
        m_d = Math.Max(0.0001, m_d)
        MassFlow = m_d

    End Function

    ''' <summary>
    ''' Takes temperatures directly, with no pressure conversion, and floors the PolyQ value at
    ''' 0.0001.
    ''' </summary>
    Public Function CoolingCapacityRef(t0 As Double, tc As Double) As Double

        CoolingCapacityRef = Math.Max(0.0001, PolyQ(0) + PolyQ(1) * t0 + PolyQ(2) * tc + PolyQ(3) * t0 ^ 2 + PolyQ(4) * t0 * tc + PolyQ(5) * tc ^ 2 +
                PolyQ(6) * t0 ^ 3 + PolyQ(7) * tc * t0 ^ 2 + PolyQ(8) * t0 * tc ^ 2 + PolyQ(9) * tc ^ 3)


    End Function

    ''' <summary>
    ''' TK evaluates PolyP in t0 and the raw Pc; SK converts Pc to its T_D temperature first. The
    ''' result is floored at 0.0001, so an unknown type gives 0.0001.
    ''' </summary>
    Public Function PowerInput(p0 As Double, Pc As Double) As Double

        Dim t0, tc As Double
        Dim P_e As Double

        t0 = LibreriaRefrigerante.T_D(Refrigerant, p0 * 100000) - 273.15
        Select Case Type
            Case "TK"
                P_e = Me.PolyP(0) + Me.PolyP(1) * t0 + Me.PolyP(2) * Pc + Me.PolyP(3) * t0 ^ 2 + Me.PolyP(4) * t0 * Pc + Me.PolyP(5) * Pc ^ 2 +
                      Me.PolyP(6) * t0 ^ 3 + Me.PolyP(7) * Pc * t0 ^ 2 + Me.PolyP(8) * t0 * Pc ^ 2 + Me.PolyP(9) * Pc ^ 3
            Case "SK"
                tc = LibreriaRefrigerante.T_D(Refrigerant, Pc * 100000) - 273.15
                P_e = Me.PolyP(0) + Me.PolyP(1) * t0 + Me.PolyP(2) * tc + Me.PolyP(3) * t0 ^ 2 + Me.PolyP(4) * t0 * tc + Me.PolyP(5) * tc ^ 2 +
                     Me.PolyP(6) * t0 ^ 3 + Me.PolyP(7) * tc * t0 ^ 2 + Me.PolyP(8) * t0 * tc ^ 2 + Me.PolyP(9) * tc ^ 3
            Case Else
                P_e = 0
        End Select
        PowerInput = Math.Max(0.0001, P_e)

    End Function
    ''' <summary>
    ''' Factor to multiply nominal-speed capacity by. r = speed/NomSpeed − 1, for example 3600 over
    ''' 3000 gives 0.2 and a factor of 1 + 0.2·poly; at nominal speed the factor is exactly 1.
    ''' </summary>
    Public Function SpeedFactorQ(p0 As Double, Pc As Double, speed As Double) As Double

        Dim t0, tc As Double
        Dim Qnom As Double
        Dim QRtio As Double
        QRtio = speed / NomSpeed - 1
        t0 = LibreriaRefrigerante.T_D(xRef, p0 * 100000) - 273.15
        ' Both speed factors convert Pc to a temperature for either compressor type, unlike the
        ' frequency and step factors, which keep the raw pressure for non-SK types.
        tc = LibreriaRefrigerante.T_D(xRef, Pc * 100000) - 273.15
        Qnom = xSpeedQ(0) + xSpeedQ(1) * QRtio + xSpeedQ(2) * t0 + xSpeedQ(3) * tc + xSpeedQ(4) * QRtio * t0 + xSpeedQ(5) * t0 * tc + xSpeedQ(6) * QRtio * tc + xSpeedQ(7) * QRtio * QRtio + xSpeedQ(8) * t0 * t0 + xSpeedQ(9) * tc * tc
        SpeedFactorQ = 1 + QRtio * Qnom
    End Function
    ''' <summary>
    ''' Power counterpart of SpeedFactorQ, with the xSpeedP set and the same ratio.
    ''' </summary>
    Public Function SpeedFactorP(p0 As Double, Pc As Double, speed As Double) As Double

        Dim t0, tc As Double
        Dim Pnom As Double
        Dim PRtio As Double

        PRtio = speed / NomSpeed - 1
        t0 = LibreriaRefrigerante.T_D(xRef, p0 * 100000) - 273.15
        tc = LibreriaRefrigerante.T_D(xRef, Pc * 100000) - 273.15
        Pnom = xSpeedP(0) + xSpeedP(1) * PRtio + xSpeedP(2) * t0 + xSpeedP(3) * tc + xSpeedP(4) * PRtio * t0 + xSpeedP(5) * t0 * tc + xSpeedP(6) * PRtio * tc + xSpeedP(7) * PRtio * PRtio + xSpeedP(8) * t0 * t0 + xSpeedP(9) * tc * tc
        SpeedFactorP = 1 + PRtio * Pnom
    End Function

    ''' <summary>
    ''' Ratio against a fixed 50 base: f = 60 gives 0.2 and a factor of 1 + 0.2·poly, and f = 50
    ''' gives exactly 1.
    ''' </summary>
    Public Function FrequencyFactorQ(p0 As Double, Pc As Double, f As Double) As Double

        Dim t0, tc As Double
        Dim Qnom As Double
        Dim FRtio As Double

        FRtio = f / 50 - 1
        t0 = LibreriaRefrigerante.T_D(xRef, p0 * 100000) - 273.15
        tc = LibreriaRefrigerante.T_D(xRef, Pc * 100000) - 273.15


        ' Non-positive f sets the polynomial to 0, so the factor is 1 regardless of the ratio; f =
        ' 0 gives 1 + (−1)·0 = 1.
        If f > 0 Then
            If xType = "SK" Then
                Qnom = xfQ(0) + xfQ(1) * FRtio + xfQ(2) * t0 + xfQ(3) * tc + xfQ(4) * FRtio * t0 + xfQ(5) * t0 * tc + xfQ(6) * FRtio * tc + xfQ(7) * FRtio * FRtio + xfQ(8) * t0 * t0 + xfQ(9) * tc * tc
            Else
                ' Non-SK types use the raw pressure Pc in place of tc in the last, mixed and
                ' squared terms.
                Qnom = xfQ(0) + xfQ(1) * FRtio + xfQ(2) * t0 + xfQ(3) * Pc + xfQ(4) * FRtio * t0 + xfQ(5) * t0 * Pc + xfQ(6) * FRtio * Pc + xfQ(7) * FRtio * FRtio + xfQ(8) * t0 * t0 + xfQ(9) * Pc * Pc
            End If
        Else
            Qnom = 0
        End If

        FrequencyFactorQ = 1 + FRtio * Qnom

    End Function
    ''' <summary>
    ''' Power counterpart of FrequencyFactorQ, with the same 50 base and the same f ≤ 0 rule.
    ''' </summary>
    Public Function FrequencyFactorP(p0 As Double, Pc As Double, f As Double) As Double

        Dim t0, tc As Double
        Dim Pnom As Double
        Dim FRtio As Double

        FRtio = f / 50 - 1
        t0 = LibreriaRefrigerante.T_D(xRef, p0 * 100000) - 273.15
        tc = LibreriaRefrigerante.T_D(xRef, Pc * 100000) - 273.15

        If f > 0 Then
            If xType = "SK" Then
                Pnom = xfP(0) + xfP(1) * FRtio + xfP(2) * t0 + xfP(3) * tc + xfP(4) * FRtio * t0 + xfP(5) * t0 * tc + xfP(6) * FRtio * tc + xfP(7) * FRtio * FRtio + xfP(8) * t0 * t0 + xfP(9) * tc * tc
            Else
                Pnom = xfP(0) + xfP(1) * FRtio + xfP(2) * t0 + xfP(3) * Pc + xfP(4) * FRtio * t0 + xfP(5) * t0 * Pc + xfP(6) * FRtio * Pc + xfP(7) * FRtio * FRtio + xfP(8) * t0 * t0 + xfP(9) * Pc * Pc
            End If
        Else
            Pnom = 0
        End If

        FrequencyFactorP = 1 + FRtio * Pnom

    End Function
    ''' <summary>
    ''' Current factor with the ratio taken against the selected motor's NomF, not 50. There is no f
    ''' ≤ 0 guard, so the polynomial applies to any f, and an invalid xNMotor throws.
    ''' </summary>
    Public Function FrequencyFactorI(p0 As Double, pc As Double, f As Double) As Double

        Dim t0, tc As Double
        Dim Inom As Double
        Dim FRtio As Double
        FRtio = f / xMotors.Item(xNMotor).NomF - 1
        t0 = LibreriaRefrigerante.T_D(xRef, p0 * 100000) - 273.15
        tc = LibreriaRefrigerante.T_D(xRef, pc * 100000) - 273.15
        If xType = "SK" Then
            Inom = xfCurr(0) + xfCurr(1) * FRtio + xfCurr(2) * t0 + xfCurr(3) * tc + xfCurr(4) * FRtio * t0 + xfCurr(5) * t0 * tc + xfCurr(6) * FRtio * tc + xfCurr(7) * FRtio * FRtio + xfCurr(8) * t0 * t0 + xfCurr(9) * tc * tc
        Else
            Inom = xfCurr(0) + xfCurr(1) * FRtio + xfCurr(2) * t0 + xfCurr(3) * pc + xfCurr(4) * FRtio * t0 + xfCurr(5) * t0 * pc + xfCurr(6) * FRtio * pc + xfCurr(7) * FRtio * FRtio + xfCurr(8) * t0 * t0 + xfCurr(9) * pc * pc
        End If

        FrequencyFactorI = 1 + FRtio * Inom

    End Function


    ''' <summary>
    ''' Declared without a return type, so callers receive an Object holding the Double. CapStep is
    ''' a percentage: 75 gives a ratio of −0.25 and a factor of 1 − 0.25·poly.
    ''' </summary>
    Public Function StepFactorP(p0 As Double, pc As Double, CapStep As Double)

        Dim t0, tc As Double
        Dim Pomega As Double
        Dim StepRatio As Double

        t0 = LibreriaRefrigerante.T_D(xRef, p0 * 100000) - 273.15
        tc = LibreriaRefrigerante.T_D(xRef, pc * 100000) - 273.15
        StepRatio = (CapStep - 100) / 100

        ' Exact match only: 75 and 67 share the _75 set, 50 and 33 the _50 set, and 25 its own.
        ' Any other value, 100 included, leaves the polynomial at 0 and the factor at 1.
        Select Case CapStep
            Case 75, 67
                If xType = "SK" Then
                    Pomega = xStepP_75(0) + xStepP_75(1) * StepRatio + xStepP_75(2) * t0 + xStepP_75(3) * tc + xStepP_75(4) * StepRatio * t0 + xStepP_75(5) * t0 * tc + xStepP_75(6) * StepRatio * tc + xStepP_75(7) * StepRatio * StepRatio + xStepP_75(8) * t0 * t0 + xStepP_75(9) * tc * tc
                Else
                    Pomega = xStepP_75(0) + xStepP_75(1) * StepRatio + xStepP_75(2) * t0 + xStepP_75(3) * pc + xStepP_75(4) * StepRatio * t0 + xStepP_75(5) * t0 * pc + xStepP_75(6) * StepRatio * pc + xStepP_75(7) * StepRatio * StepRatio + xStepP_75(8) * t0 * t0 + xStepP_75(9) * pc * pc
                End If
            Case 50, 33
                If xType = "SK" Then
                    Pomega = xStepP_50(0) + xStepP_50(1) * StepRatio + xStepP_50(2) * t0 + xStepP_50(3) * tc + xStepP_50(4) * StepRatio * t0 + xStepP_50(5) * t0 * tc + xStepP_50(6) * StepRatio * tc + xStepP_50(7) * StepRatio * StepRatio + xStepP_50(8) * t0 * t0 + xStepP_50(9) * tc * tc
                Else
                    Pomega = xStepP_50(0) + xStepP_50(1) * StepRatio + xStepP_50(2) * t0 + xStepP_50(3) * pc + xStepP_50(4) * StepRatio * t0 + xStepP_50(5) * t0 * pc + xStepP_50(6) * StepRatio * pc + xStepP_50(7) * StepRatio * StepRatio + xStepP_50(8) * t0 * t0 + xStepP_50(9) * pc * pc
                End If
            Case 25
                If xType = "SK" Then
                    Pomega = xStepP_25(0) + xStepP_25(1) * StepRatio + xStepP_25(2) * t0 + xStepP_25(3) * tc + xStepP_25(4) * StepRatio * t0 + xStepP_25(5) * t0 * tc + xStepP_25(6) * StepRatio * tc + xStepP_25(7) * StepRatio * StepRatio + xStepP_25(8) * t0 * t0 + xStepP_25(9) * tc * tc
                Else
                    Pomega = xStepP_25(0) + xStepP_25(1) * StepRatio + xStepP_25(2) * t0 + xStepP_25(3) * pc + xStepP_25(4) * StepRatio * t0 + xStepP_25(5) * t0 * pc + xStepP_25(6) * StepRatio * pc + xStepP_25(7) * StepRatio * StepRatio + xStepP_25(8) * t0 * t0 + xStepP_25(9) * pc * pc
                End If
        End Select

        StepFactorP = 1 + StepRatio * Pomega

    End Function
    ''' <summary>
    ''' Capacity counterpart of StepFactorP, with the same step-to-set mapping and the same Object
    ''' return.
    ''' </summary>
    Public Function StepFactorQ(p0 As Double, pc As Double, CapStep As Double)

        Dim t0, tc As Double
        Dim Qomega As Double
        Dim StepRatio As Double
        t0 = LibreriaRefrigerante.T_D(xRef, p0 * 100000) - 273.15
        tc = LibreriaRefrigerante.T_D(xRef, pc * 100000) - 273.15
        StepRatio = (CapStep - 100) / 100


        Select Case CapStep
            Case 75, 67
                If xType = "SK" Then
                    Qomega = xStepQ_75(0) + xStepQ_75(1) * StepRatio + xStepQ_75(2) * t0 + xStepQ_75(3) * tc + xStepQ_75(4) * StepRatio * t0 + xStepQ_75(5) * t0 * tc + xStepQ_75(6) * StepRatio * tc + xStepQ_75(7) * StepRatio * StepRatio + xStepQ_75(8) * t0 * t0 + xStepQ_75(9) * tc * tc
                Else
                    Qomega = xStepQ_75(0) + xStepQ_75(1) * StepRatio + xStepQ_75(2) * t0 + xStepQ_75(3) * pc + xStepQ_75(4) * StepRatio * t0 + xStepQ_75(5) * t0 * pc + xStepQ_75(6) * StepRatio * pc + xStepQ_75(7) * StepRatio * StepRatio + xStepQ_75(8) * t0 * t0 + xStepQ_75(9) * pc * pc
                End If
            Case 50, 33
                If xType = "SK" Then
                    Qomega = xStepQ_50(0) + xStepQ_50(1) * StepRatio + xStepQ_50(2) * t0 + xStepQ_50(3) * tc + xStepQ_50(4) * StepRatio * t0 + xStepQ_50(5) * t0 * tc + xStepQ_50(6) * StepRatio * tc + xStepQ_50(7) * StepRatio * StepRatio + xStepQ_50(8) * t0 * t0 + xStepQ_50(9) * tc * tc
                Else
                    Qomega = xStepQ_50(0) + xStepQ_50(1) * StepRatio + xStepQ_50(2) * t0 + xStepQ_50(3) * pc + xStepQ_50(4) * StepRatio * t0 + xStepQ_50(5) * t0 * pc + xStepQ_50(6) * StepRatio * pc + xStepQ_50(7) * StepRatio * StepRatio + xStepQ_50(8) * t0 * t0 + xStepQ_50(9) * pc * pc
                End If
            Case 25
                If xType = "SK" Then
                    Qomega = xStepQ_25(0) + xStepQ_25(1) * StepRatio + xStepQ_25(2) * t0 + xStepQ_25(3) * tc + xStepQ_25(4) * StepRatio * t0 + xStepQ_25(5) * t0 * tc + xStepQ_25(6) * StepRatio * tc + xStepQ_25(7) * StepRatio * StepRatio + xStepQ_25(8) * t0 * t0 + xStepQ_25(9) * tc * tc
                Else
                    Qomega = xStepQ_25(0) + xStepQ_25(1) * StepRatio + xStepQ_25(2) * t0 + xStepQ_25(3) * pc + xStepQ_25(4) * StepRatio * t0 + xStepQ_25(5) * t0 * pc + xStepQ_25(6) * StepRatio * pc + xStepQ_25(7) * StepRatio * StepRatio + xStepQ_25(8) * t0 * t0 + xStepQ_25(9) * pc * pc
                End If
        End Select
        StepFactorQ = 1 + StepRatio * Qomega

    End Function
    ''' <summary>
    ''' Same ratio (CapStep − 100)/100 as the step factors, but a single coefficient set applies at
    ''' every CapStep, so 80 still gives 1 − 0.2·poly.
    ''' </summary>
    Public Function RSHFactorP(p0 As Double, pc As Double, CapStep As Double)

        Dim t0, tc As Double
        Dim Pomega As Double
        Dim StepRatio As Double
        t0 = LibreriaRefrigerante.T_D(xRef, p0 * 100000) - 273.15
        tc = LibreriaRefrigerante.T_D(xRef, pc * 100000) - 273.15
        StepRatio = (CapStep - 100) / 100
        If xType = "SK" Then
            Pomega = xRSHP(0) + xRSHP(1) * StepRatio + xRSHP(2) * t0 + xRSHP(3) * tc + xRSHP(4) * StepRatio * t0 + xRSHP(5) * t0 * tc + xRSHP(6) * StepRatio * tc + xRSHP(7) * StepRatio * StepRatio + xRSHP(8) * t0 * t0 + xRSHP(9) * tc * tc
        Else
            Pomega = xRSHP(0) + xRSHP(1) * StepRatio + xRSHP(2) * t0 + xRSHP(3) * pc + xRSHP(4) * StepRatio * t0 + xRSHP(5) * t0 * pc + xRSHP(6) * StepRatio * pc + xRSHP(7) * StepRatio * StepRatio + xRSHP(8) * t0 * t0 + xRSHP(9) * pc * pc
        End If

        RSHFactorP = 1 + StepRatio * Pomega

    End Function

    ''' <summary>
    ''' Capacity counterpart of RSHFactorP.
    ''' </summary>
    Public Function RSHFactorQ(p0 As Double, pc As Double, CapStep As Double)

        Dim t0, tc As Double
        Dim Qomega As Double
        Dim StepRatio As Double
        t0 = LibreriaRefrigerante.T_D(xRef, p0 * 100000) - 273.15
        tc = LibreriaRefrigerante.T_D(xRef, pc * 100000) - 273.15
        StepRatio = (CapStep - 100) / 100
        If xType = "SK" Then
            Qomega = xRSHQ(0) + xRSHQ(1) * StepRatio + xRSHQ(2) * t0 + xRSHQ(3) * tc + xRSHQ(4) * StepRatio * t0 + xRSHQ(5) * t0 * tc + xRSHQ(6) * StepRatio * tc + xRSHQ(7) * StepRatio * StepRatio + xRSHQ(8) * t0 * t0 + xRSHQ(9) * tc * tc
        Else
            Qomega = xRSHQ(0) + xRSHQ(1) * StepRatio + xRSHQ(2) * t0 + xRSHQ(3) * pc + xRSHQ(4) * StepRatio * t0 + xRSHQ(5) * t0 * pc + xRSHQ(6) * StepRatio * pc + xRSHQ(7) * StepRatio * StepRatio + xRSHQ(8) * t0 * t0 + xRSHQ(9) * pc * pc
        End If

        RSHFactorQ = 1 + StepRatio * Qomega

    End Function


    ''' <summary>
    ''' Selected motor's nominal frequency over 50, for example 60 gives 1.2; CurrentCk uses it to
    ''' scale PowerInput.
    ''' </summary>
    Public Function MotorFactor() As Double


        MotorFactor = xMotors.Item(xNMotor).NomF / 50

    End Function


    ''' <summary>
    ''' These read-only motor properties all go through xNMotor, so they reflect the last selection
    ''' made by MotorCk, MotorAlimCk, NMotor or Current.
    ''' </summary>
    Public ReadOnly Property MotorVoltage() As String
        Get
            MotorVoltage = xMotors.Item(xNMotor).NomV
        End Get

    End Property

    Public ReadOnly Property LRA(i As Integer) As Double
        Get
            LRA = xMotors.Item(xNMotor).LRA(i)
        End Get
    End Property
    ''' <summary>
    ''' Unlike MRA(i), which reads the compressor's own two-entry array, this returns the selected
    ''' Motore's value; Current compares against this one.
    ''' </summary>
    Public ReadOnly Property MRA() As Double
        Get
            MRA = xMotors.Item(xNMotor).MRA
        End Get
    End Property

    Public ReadOnly Property MotorDescription() As String
        Get
            MotorDescription = xMotors.Item(xNMotor).Description
        End Get
    End Property
    Public ReadOnly Property MotorAlimentazione() As String
        Get
            MotorAlimentazione = xMotors.Item(xNMotor).Alimentazione
        End Get
    End Property

    Public ReadOnly Property MotorConnessione() As String
        Get
            MotorConnessione = xMotors.Item(xNMotor).Connessione
        End Get
    End Property

    Public ReadOnly Property ConnectionDraw() As String
        Get
            ConnectionDraw = xMotors.Item(xNMotor).ConnectionDraw
        End Get
    End Property

    Public ReadOnly Property ConnectionPDF() As String
        Get
            ConnectionPDF = xMotors.Item(xNMotor).ConnectionPDF
        End Get
    End Property

    ''' <summary>
    ''' Selects a motor and reports success. "STANDARD" always maps to index 0 without checking that
    ''' the list has entries; otherwise the first Description match is used.
    ''' </summary>
    Public Function MotorCk(Motore As String) As Boolean

        Dim j As Integer
        If Motore = "STANDARD" Then
            j = 0
        Else
            j = xMotors.FindIndex(Function(i) i.Description = Motore)
        End If

        ' xNMotor changes only on a match, so a failed check leaves the previous selection in
        ' place.
        If j >= 0 Then
            xNMotor = j
            MotorCk = True
        Else
            MotorCk = False
        End If

    End Function
    ''' <summary>
    ''' Same selection rule as MotorCk, matching on Alimentazione; a failure leaves xNMotor
    ''' unchanged.
    ''' </summary>
    Public Function MotorAlimCk(MotorAlim As String) As Boolean

        Dim j As Integer

        j = xMotors.FindIndex(Function(i) i.Alimentazione = MotorAlim)


        If j >= 0 Then
            xNMotor = j
            MotorAlimCk = True
        Else
            MotorAlimCk = False
        End If

    End Function

    ''' <summary>
    ''' True when (t0, tc) lies inside the standard outline. TK uses pc itself as the y coordinate,
    ''' SK its T_D temperature, and any other type leaves tc at 0.
    ''' </summary>
    Public Function LimitCk(p0 As Double, pc As Double) As Boolean

        Dim j As Integer
        Dim x As Double
        Dim t0, tc As Double
        Dim Start As Integer
        Dim test As Integer
        Dim RiteLim As Boolean
        Start = 0
        test = 0
        ' Rounding to five decimals keeps points exactly on an edge from flipping side through
        ' floating-point noise in the conversion.
        t0 = Math.Round(LibreriaRefrigerante.T_D(Refrigerant, p0 * 100000) - 273.15, 5)
        Select Case Type
            Case "TK"
                tc = pc
            Case "SK"
                tc = Math.Round(LibreriaRefrigerante.T_D(Refrigerant, pc * 100000) - 273.15, 5)
        End Select

        'cerco la prima coppia (e,c) coincidente come riferimento
        While (Start < 8 AndAlso ly(Start) <> lx(Start))
            ' After the search, Start is the number of vertices before the terminator, or 8 when
            ' none is found.
            Start += 1
        End While

        ' With n vertices, the loop tests edges 0→1 up to (n−2)→(n−1), and the closing edge
        ' (n−1)→0 comes after it.
        test = Start - 1
        j = -1

        'Ciclo sulle 8 rette che bordano la superficie permessa al compressore + banale test finale
        'j = numero della retta da controllare
        'x = x0 + (x1-x0)*j
        'y = y0 + (y1-y0)*j

        x = -1
        RiteLim = True

        ' A point is accepted only if it is on or right of every edge, which marks the inside of a
        ' convex outline listed clockwise. The first edge that yields a positive value stops the
        ' loop.
        While x <= 0 And j < test - 1
            j += 1
            x = TestLim(t0, tc, lx(j), lx(j + 1), ly(j), ly(j + 1))
            If x > 0 Then
                RiteLim = False
            End If
        End While

        ' The closing edge returns to vertex 0. With no vertices, j stays −1 and this compares
        ' vertex 0 with itself, which gives 0, so every point passes.
        If RiteLim Then
            x = TestLim(t0, tc, lx(j + 1), lx(0), ly(j + 1), ly(0))
            If x > 0 Then
                RiteLim = False
            End If
        End If


        LimitCk = RiteLim

    End Function


    ''' <summary>
    ''' Like LimitCk, but Te is already a temperature and is used as given, SK condensing
    ''' temperatures are rounded to three decimals, and Eco chooses the outline.
    ''' </summary>
    Public Function NewLimitCk(Te As Double, pc As Double, Optional Eco As Integer = 0) As Boolean

        Dim j As Integer
        Dim x As Double
        Dim te_comp, tc As Double
        Dim Start As Integer
        Dim test As Integer
        Dim RiteLim, ExitLoop As Boolean
        Start = 0
        ExitLoop = False
        test = 0
        te_comp = Te
        Select Case Type
            Case "TK"
                tc = pc
            Case "SK"
                tc = Math.Round(LibreriaRefrigerante.T_D(Refrigerant, pc * 100000) - 273.15, 3)
        End Select

        ' Eco = 0 tests the standard lx/ly outline; any other value tests the ECO lEcox/lEcoy
        ' outline with the same terminator and edge rules.
        If Eco = 0 Then

            'cerco la prima coppia (e,c) coincidente come riferimento limite in BOT -ECO +
            While Start < 8 And Not ExitLoop
                If ly(Start) <> lx(Start) Then
                    Start += 1
                Else
                    ExitLoop = True
                End If
            End While

            test = Start - 1
            j = -1

            'Ciclo sulle 8 rette che bordano la superficie permessa al compressore + banale test finale
            'j = numero della retta da controllare
            'x = x0 + (x1-x0)*j
            'y = y0 + (y1-y0)*j

            x = -1
            RiteLim = True

            While x <= 0 And j < test - 1
                j += 1
                x = TestLim(te_comp, tc, lx(j), lx(j + 1), ly(j), ly(j + 1))
                If x > 0 Then
                    RiteLim = False
                End If
            End While

            If RiteLim Then
                x = TestLim(te_comp, tc, lx(j + 1), lx(0), ly(j + 1), ly(0))
                If x > 0 Then
                    RiteLim = False
                End If
            End If
        Else
            'cerco la prima coppia (e,c) coincidente come riferimento ECO
            ExitLoop = False
            ' Terminator search on the ECO outline; Start was left at the standard count only if
            ' the standard branch ran, which it does not here, so it starts from 0.
            While Start < 8 And Not ExitLoop
                If lEcoy(Start) <> lEcox(Start) Then
                    Start += 1
                Else
                    ExitLoop = True
                End If
            End While

            test = Start - 1
            j = -1

            'Ciclo sulle 8 rette che bordano la superficie permessa al compressore + banale test finale
            'j = numero della retta da controllare
            'x = x0 + (x1-x0)*j
            'y = y0 + (y1-y0)*j

            x = -1
            RiteLim = True

            While x <= 0 And j < test - 1
                j += 1
                x = TestLim(te_comp, tc, lEcox(j), lEcox(j + 1), lEcoy(j), lEcoy(j + 1))
                If x > 0 Then
                    RiteLim = False
                End If
            End While

            If RiteLim Then
                x = TestLim(te_comp, tc, lEcox(j + 1), lEcox(0), lEcoy(j + 1), lEcoy(0))
                If x > 0 Then
                    RiteLim = False
                End If
            End If
        End If

        NewLimitCk = RiteLim

    End Function

    ''' <summary>
    ''' Same edge test as NewLimitCk but on the extended lxe/lye outline; the Eco argument is
    ''' ignored.
    ''' </summary>
    Public Function ContFraNewLimitCk(Te As Double, pc As Double, Optional Eco As Integer = 0) As Boolean

        Dim j As Integer
        Dim x As Double
        Dim te_comp, tc As Double
        Dim Start As Integer
        Dim test As Integer
        Dim RiteLim, ExitLoop As Boolean
        Start = 0
        ExitLoop = False
        test = 0
        te_comp = Te
        Select Case Type
            Case "TK"
                tc = pc
            Case "SK"
                tc = Math.Round(LibreriaRefrigerante.T_D(Refrigerant, pc * 100000) - 273.15, 3)
        End Select


        'cerco la prima coppia (e,c) coincidente come riferimento limite in BOT -ECO +
        While Start < 8 And Not ExitLoop
            If lye(Start) <> lxe(Start) Then
                Start += 1
            Else
                ExitLoop = True
            End If
        End While

        test = Start - 1
        j = -1

        'Ciclo sulle 8 rette che bordano la superficie permessa al compressore + banale test finale
        'j = numero della retta da controllare
        'x = x0 + (x1-x0)*j
        'y = y0 + (y1-y0)*j

        x = -1
        RiteLim = True

        While x <= 0 And j < test - 1
            j += 1
            x = TestLim(te_comp, tc, lxe(j), lxe(j + 1), lye(j), lye(j + 1))
            If x > 0 Then
                RiteLim = False
            End If
        End While

        If RiteLim Then
            x = TestLim(te_comp, tc, lxe(j + 1), lxe(0), lye(j + 1), lye(0))
            If x > 0 Then
                RiteLim = False
            End If
        End If

        ContFraNewLimitCk = RiteLim

    End Function

    ''' <summary>
    ''' Tests a single two-point edge picked by frequency. The loop runs exactly once (test = 1),
    ''' and the point passes when it is on or right of that edge.
    ''' </summary>
    Public Function FrequencyLimitCk(Te As Double, pc As Double, Freq As Double, Optional Eco As Integer = 0) As Boolean

        Dim j As Integer
        Dim x As Double
        Dim te_comp, tc As Double
        Dim Start As Integer
        Dim test As Integer
        Dim RiteLim, ExitLoop As Boolean
        Start = 0
        ExitLoop = False
        test = 0
        te_comp = Te
        Select Case Type
            Case "TK"
                tc = pc
            Case "SK"
                tc = Math.Round(LibreriaRefrigerante.T_D(Refrigerant, pc * 100000) - 273.15, 3)
        End Select

        If Eco = 0 Then

            'ciclo su tc limiti correnti

            test = 1
            j = -1

            x = -1
            RiteLim = True

            While x <= 0 And j < test - 1
                j += 1
                ' Exact Double comparison: only 60, 65 and 70 select an edge, and any other
                ' frequency leaves x at −1, so the point passes.
                Select Case Freq
                    Case 60
                        x = TestLim(te_comp, tc, lx_Purple(j), lx_Purple(j + 1), ly_Purple(j), ly_Purple(j + 1))
                    Case 65
                        x = TestLim(te_comp, tc, lx_Green(j), lx_Green(j + 1), ly_Green(j), ly_Green(j + 1))
                    Case 70
                        x = TestLim(te_comp, tc, lx_Maroon(j), lx_Maroon(j + 1), ly_Maroon(j), ly_Maroon(j + 1))
                End Select
                If x > 0 Then
                    RiteLim = False
                End If
            End While

        Else


            'ciclo su tc limiti correnti

            test = 1
            j = -1

            x = -1
            RiteLim = True

            ' Same single-edge test on the ECO colour lines.
            While x <= 0 And j < test - 1
                j += 1
                Select Case Freq
                    Case 60
                        x = TestLim(te_comp, tc, lEcox_Purple(j), lEcox_Purple(j + 1), lEcoy_Purple(j), lEcoy_Purple(j + 1))
                    Case 65
                        x = TestLim(te_comp, tc, lEcox_Green(j), lEcox_Green(j + 1), lEcoy_Green(j), lEcoy_Green(j + 1))
                    Case 70
                        x = TestLim(te_comp, tc, lEcox_Maroon(j), lEcox_Maroon(j + 1), lEcoy_Maroon(j), lEcoy_Maroon(j + 1))
                End Select
                If x > 0 Then
                    RiteLim = False
                End If
            End While

        End If

        FrequencyLimitCk = RiteLim

    End Function
    ''' <summary>
    ''' Tests one edge chosen by step. Steps below 100 must be on or right of it, while step 100
    ''' must be on or left, so the accepted side is reversed.
    ''' </summary>
    Public Function StepLimitCk(Te As Double, pc As Double, Stepscelto As Double, Optional Eco As Integer = 0) As Boolean

        Dim j As Integer
        Dim x As Double
        Dim te_comp, tc As Double
        Dim Start As Integer
        Dim test As Integer
        Dim RiteLim, ExitLoop As Boolean
        Start = 0
        ExitLoop = False
        test = 0
        te_comp = Te
        Select Case Type
            Case "TK"
                tc = pc
            Case "SK"
                tc = Math.Round(LibreriaRefrigerante.T_D(Refrigerant, pc * 100000) - 273.15, 3)
        End Select

        If Eco = 0 Then

            'ciclo su tc limiti correnti

            test = 1
            j = -1

            x = -1
            RiteLim = True

            While x <= 0 And j < test - 1
                j += 1
                ' 25, 50 and 75 reuse the Purple, Green and Maroon lines that FrequencyLimitCk
                ' reads for 60, 65 and 70.
                Select Case Stepscelto
                    Case 25
                        x = TestLim(te_comp, tc, lx_Purple(j), lx_Purple(j + 1), ly_Purple(j), ly_Purple(j + 1))
                    Case 50
                        x = TestLim(te_comp, tc, lx_Green(j), lx_Green(j + 1), ly_Green(j), ly_Green(j + 1))
                    Case 75
                        x = TestLim(te_comp, tc, lx_Maroon(j), lx_Maroon(j + 1), ly_Maroon(j), ly_Maroon(j + 1))
                    ' Step 100 reads the first Inj edge only for the model selected on the main
                    ' screen; otherwise x = 1, which passes the reversed test.
                    Case 100
                        If frmMainScreen.Compressori.ModelDef = WelrevioModels.A209NKX_N Then
                            x = TestLim(te_comp, tc, lx_Inj(j), lx_Inj(j + 1), ly_Inj(j), ly_Inj(j + 1))
                        Else
                            x = 1
                        End If
                End Select
                ' A step value matching no case keeps x = −1. Below 100 that passes, but above 100
                ' the reversed test sees x < 0 and rejects it.
                If Stepscelto < 100 Then
                    If x > 0 Then
                        RiteLim = False
                    End If
                Else
                    If x < 0 Then
                        RiteLim = False
                    End If
                End If

            End While

        Else


            'ciclo su tc limiti correnti

            test = 1
            j = -1

            x = -1
            RiteLim = True

            ' ECO branch with the same step mapping on the ECO colour lines and Inj outline.
            While x <= 0 And j < test - 1
                j += 1
                Select Case Stepscelto
                    Case 25
                        x = TestLim(te_comp, tc, lEcox_Purple(j), lEcox_Purple(j + 1), lEcoy_Purple(j), lEcoy_Purple(j + 1))
                    Case 50
                        x = TestLim(te_comp, tc, lEcox_Green(j), lEcox_Green(j + 1), lEcoy_Green(j), lEcoy_Green(j + 1))
                    Case 75
                        x = TestLim(te_comp, tc, lEcox_Maroon(j), lEcox_Maroon(j + 1), lEcoy_Maroon(j), lEcoy_Maroon(j + 1))
                    Case 100
                        If frmMainScreen.Compressori.ModelDef = WelrevioModels.A209NKX_N Then
                            x = TestLim(te_comp, tc, lEcox_Inj(j), lEcox_Inj(j + 1), lEcoy_Inj(j), lEcoy_Inj(j + 1))
                        Else
                            x = 1
                        End If
                End Select

                If Stepscelto < 100 Then
                    If x > 0 Then
                        RiteLim = False
                    End If
                Else
                    If x < 0 Then
                        RiteLim = False
                    End If
                End If


            End While


        End If

        StepLimitCk = RiteLim

    End Function
    ''' <summary>
    ''' The value equals the cross product (P1−P0)×(P−P0). For P0 = (0,0), P1 = (10,0) and point
    ''' (5,5): 5·0 − 5·(−10) + 0 − 0 = 50, which is positive; for point (5,−5) the value is −50.
    ''' </summary>
    Public Function TestLim(x As Double, y As Double, x0 As Double, x1 As Double, y0 As Double, y1 As Double) As Double
        'testa il punto (x,y) rispetto ad un piano passante per P0(x0,y0) P1(x1,y1)
        'restituisce >0 se il punto è al di là del piano
        'restituisce <0 se il punto è al di qua del piano
        'restituisce =0 il punto è ON Plane
        TestLim = x * (y0 - y1) - y * (x0 - x1) + x0 * y1 - x1 * y0

    End Function
    ''' <summary>
    ''' Returns the bounding box of the standard outline, plus the extended outline when present. It
    ''' also sets the public ContWelrevio_FLAG: 2 when frmMainScreen.gbIsAirCondUnit is set, in
    ''' which case the extended outline is skipped; 1 when the extended outline was merged; 0
    ''' otherwise.
    ''' </summary>
    Public Sub CalcLimEstremi(ByRef xMinX As Double, ByRef xMaxX As Double, ByRef xMinY As Double, ByRef xMaxY As Double)

        Dim j, Kindex, Hindex, dimVect As Integer
        Dim ExitLoop As Boolean
        Dim lx_Tot() As Double
        Dim ly_Tot() As Double


        j = 0
        ' The flag is reset on every call, so it describes only the most recent bounds
        ' calculation.
        If frmMainScreen.gbIsAirCondUnit Then
            ContWelrevio_FLAG = 2
        Else
            ContWelrevio_FLAG = 0

        End If

        'cerco la prima coppia (e,c) coincidente come riferimento
        ExitLoop = False
        ' Kindex counts the standard vertices before the terminator.
        While (j < 8 And Not ExitLoop)
            If ly(j) <> lx(j) Then
                j += 1
            Else
                ExitLoop = True
            End If
        End While

        Kindex = j


        'cerco la prima coppia (e,c) coincidente come riferimento
        If ContWelrevio_FLAG <> 2 Then
            ' The extended outline is merged only when its first pair is not a terminator;
            ' otherwise Hindex keeps its default 0.
            If (lxe(0) <> lye(0)) Then
                j = 0
                ExitLoop = False
                While (j < 8 And Not ExitLoop)
                    If lye(j) <> lxe(j) Then
                        j += 1
                    Else
                        ExitLoop = True
                    End If
                End While

                Hindex = j
                ContWelrevio_FLAG = 1
            End If
        End If

        ' Combined length minus one for ReDim: 5 standard and 3 extended vertices give 7, that is
        ' eight slots, with the extended ones at 5..7. When both counts are 0, ReDim(−1) leaves
        ' empty arrays and Min throws.
        dimVect = Kindex + Hindex - 1

        ReDim lx_Tot(dimVect)
        ReDim ly_Tot(dimVect)

        For j = 0 To Kindex - 1

            lx_Tot(j) = lx(j)
            ly_Tot(j) = ly(j)
        Next j

        If Hindex <> 0 Then
            For j = 0 To Hindex - 1

                lx_Tot(Kindex + j) = lxe(j)
                ly_Tot(Kindex + j) = lye(j)
            Next j
        End If

        'calcola minX e maxX del preperimetro totale
        xMinX = lx_Tot.Min
        xMaxX = lx_Tot.Max

        'calcola minY e maxY del preperimetro totale
        xMinY = ly_Tot.Min
        xMaxY = ly_Tot.Max

    End Sub

    ''' <summary>
    ''' Bounding box of the ECO outline alone; ContWelrevio_FLAG is not touched. A terminator at
    ''' index 0 leaves empty arrays, and Min throws.
    ''' </summary>
    Public Sub CalcLimEstremi_ECO(ByRef xMinX As Double, ByRef xMaxX As Double, ByRef xMinY As Double, ByRef xMaxY As Double)

        Dim j, Kindex As Integer
        Dim ExitLoop As Boolean
        Dim lx_Tot() As Double
        Dim ly_Tot() As Double


        'cerco la prima coppia (e,c) coincidente come riferimento
        j = 0
        ExitLoop = False
        While (j < 8 And Not ExitLoop)
            If lEcoy(j) <> lEcox(j) Then
                j += 1
            Else
                ExitLoop = True
            End If
        End While

        ' Number of ECO vertices before the terminator; only these enter the bounds.
        Kindex = j

        ReDim lx_Tot(Kindex - 1)
        ReDim ly_Tot(Kindex - 1)

        For j = 0 To Kindex - 1

            lx_Tot(j) = lEcox(j)
            ly_Tot(j) = lEcoy(j)
        Next j

        'calcola minX e maxX del preperimetro totale
        xMinX = lx_Tot.Min
        xMaxX = lx_Tot.Max

        'calcola minY e maxY del preperimetro totale
        xMinY = ly_Tot.Min
        xMaxY = ly_Tot.Max


    End Sub

    ''' <summary>
    ''' Power is scaled by MotorFactor and divided by 1000 before interpolation. A frequency between
    ''' 0 and the nominal value is dropped and treated as nominal, and the check passes when the
    ''' interpolated current equals or is below xMRA.
    ''' </summary>
    Public Function CurrentCk(p0 As Double, pc As Double, Optional f As Double = -1) As Boolean

        'restituisce TRUE se la corrente attesa è inferiore a MRA

        Dim P As Double
        Dim Current As Double


        ' For example, PowerInput 10000 with a 60 nominal-frequency motor gives 10000·1.2/1000 =
        ' 12.
        P = PowerInput(p0, pc) * MotorFactor() / 1000

        If f > 0 And f < xNomF(xNMotor) Then
            'Simulazione VFD: f viene ignorato
            f = -1
        End If
        ' At or above nominal frequency the MotorFactor scaling is replaced by FrequencyFactorP at
        ' f, whose ratio uses the fixed 50 base.
        If f > 0 Then
            P = PowerInput(p0, pc) * FrequencyFactorP(p0, pc, f) / 1000
        End If
        Current = OLDCurrent(P, f)
        If Current > xMRA(xNMotor) Then
            CurrentCk = False
        Else
            CurrentCk = True
        End If

    End Function
    ''' <summary>
    ''' Lagrange interpolation through the six (xW_Coef, xI_Coef) points of row xNMotor, evaluated
    ''' at P. At P equal to one node W_k the result is exactly I_k, and two equal W values divide by
    ''' zero.
    ''' </summary>
    Public Function OLDCurrent(P As Double, Optional f As Double = -1) As Double

        Dim prodP As Double

        OLDCurrent = 0

        'calcolo del valore della corrente corretta con W in input
        'k-esimo monomio di grado m(k)-esimo polinomio I di W

        Dim m As Integer
        m = xNMotor

        For k As Integer = 0 To 5
            prodP = xI_Coef(m, k)

            'Compongo il prodotto di ki con i parametri calcolati contenuti nel vettore W
            For z As Integer = 0 To 5
                If k <> z Then
                    ' Multiplies in one Lagrange basis factor (P − W_z)/(W_k − W_z) for every
                    ' other node z.
                    prodP = prodP * (P - xW_Coef(m, z)) / (xW_Coef(m, k) - xW_Coef(m, z))
                End If

            Next
            'Contenitore intermedio per i parametri
            OLDCurrent += prodP
        Next
        If f = -1 Then f = xNomF(xNMotor)


    End Function

    ''' <summary>
    ''' Returns the motor current for power P and sets errorCk plus frmMainScreen.NotaMRA. The codes
    ''' are 0 when within the limit, 1 when above MRA, and 2 when above MRA with gbSbloccaMRA set; 5
    ''' and 7 come from the family-specific checks, and with gbSbloccaMRA set they become 6 and 8.
    ''' </summary>
    Public Function Current(P As Double, Motor As String, p0 As Double, pc As Double, ByRef errorCk As Integer, n_comp As Integer, isECO As Integer, Optional f As Double = -1) As Double
        Dim j As Integer
        Dim containerP As Double
        Dim prodP As Double
        Dim nMotore As Integer
        Dim c_Carico As Double
        Dim FFC As String
        Dim rif_max_cur_tot As Double

        Current = 0

        Dim Y(2) As Double
        Dim X1(5), X2(5) As Double
        Dim te_range_min, te_range_max, tc_range_min, tc_range_max, teECO_range_min, teECO_range_max, tcECO_range_min, tcECO_range_max As Double

        'calcolo del valore della corrente corretta con W in input
        'containerP contiene il prodotto parziale dei nuovi parametri
        'k-esimo monomio di grado m(k)-esimo polinomio I di W


        'Seleziono il motore

        If Motor = "STANDARD" Then
            nMotore = 0
        Else
            ' An unknown description gives −1, which is then stored in xNMotor and makes the motor
            ' reads below throw. A valid index becomes the compressor's selected motor for every
            ' later call.
            nMotore = xMotors.FindIndex(Function(i) i.Description = Motor)
        End If

        'La scelta dell'ordine di presentazione del motore può condizionare sensibilmente i risultati di OLDCurrent
        'Ci riferiamo al motore 2460-30 che seguito da 2460-15 fornisce un valore di corrente negativo (!!!??)
        'In teoria i risultati non possono dipendere dall'ordine di presentazione dei motori.
        'MotorCk al momento setta xNMotor su un motore standard che può condizionare invece i risultati
        'In attesa di capire meglio ho cambiato l'ordine dei motori AE nel database riportando prima i 2460-15 e poi 2460-30

        xNMotor = nMotore
        'motore standard

        'inserisci gli array dei polinomi motore
        For k As Integer = 0 To 5
            'Inserisci gli array dei polinomi
            X1(k) = xMotors.Item(nMotore)(k)
            ' X1 and X2 gather the six current values and power nodes of the motor, used only by
            ' the quadratic fit below.
            X2(k) = xMotors.Item(nMotore).W_Coef(k)
        Next

        'X2 contiene i parametri della pressione in ingresso del modello corrente scelto
        'X1 contiene i coefficienti dei monomi

        containerP = 0

        'Motori AE
        If frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key <> 157 And frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key <> 156 And frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key <> 155 Then
            'Motori standard
            'k è il numero dei parametri della pressione in ingresso
            For k As Integer = 0 To 5
                'Itera sui vari parametri nella pressione in ingresso
                prodP = xMotors.Item(nMotore)(k)
                'Compongo il prodotto di ki con i parametri calcolati contenuti nel vettore W
                For j = 0 To 5
                    If k <> j Then
                        prodP = prodP * (P - xMotors.Item(nMotore).W_Coef(j)) / (xMotors.Item(nMotore).W_Coef(k) - xMotors.Item(nMotore).W_Coef(j))
                    End If
                Next
                'Contenitore intermedio per i parametri
                containerP = containerP + prodP
            Next

            ' Above the sixth node, the fifth-degree interpolant is replaced by a least-squares
            ' quadratic through the same six points. If the fit throws, the interpolated value is
            ' kept.
            If P > xMotors.Item(nMotore).W_Coef(5) Then
                Try

                    ' Fit.Polynomial returns coefficients lowest order first, so Y(0) is the
                    ' constant term.
                    Y = Fit.Polynomial(X2, X1, 2)
                    containerP = Y(2) * P ^ 2 + Y(1) * P + Y(0)
                Catch ex As Exception

                End Try

            End If
        Else
            'Motori IPM
            c_Carico = P * (60 / (2 * Math.PI * f) * 1000)
            ' Linear in c_Carico, which is P·60/(2π·f)·1000; P = 10 and f = 50 give about 1909.9.
            ' f is used as passed, because the −1 default is only replaced on the next line.
            containerP = xMotors.Item(nMotore).coeff_IPM(0) * c_Carico + xMotors.Item(nMotore).coeff_IPM(1)
        End If

        If f = -1 Then f = xMotors.Item(nMotore).NomF
        ' Only one compressor name has a reference line; for any other name rif_max_cur_tot stays
        ' 0, so any c_Carico above 0 with f above 5100 sets code 5.
        If frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 157 OrElse frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 156 OrElse frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 155 Then
            'cerco rif_max_cur_tot = max_cur_tot per le softstarter a 20°C
            FFC = frmMainScreen.Compressori(n_comp, "index").CName.ToString()
            Select Case FFC
                Case "MAG5-02"
                    rif_max_cur_tot = (-0.102655) * f + 830.990057
            End Select

            If (f > 5100 AndAlso c_Carico > rif_max_cur_tot) Then
                errorCk = 5
                'Valore solo orientativo da affinare
            Else
                errorCk = 0


            End If
        ElseIf frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 161 OrElse frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 163 Then
            Dim REF As String = frmMainScreen.Compressori(n_comp, "index").Refrigerant
            ' Condensing-side temperature of the selected compressor's refrigerant at pc, compared
            ' with the limit derived below.
            Dim Tsat As Double = LibreriaRefrigerante.T_D(REF, pc * 100000) - 273.15
            ' The limit is checked only above the motor's nominal frequency; at or below it
            ' errorCk is cleared to 0.
            If f > xMotors.Item(nMotore).NomF Then
                ' CalcLimEstremi also resets ContWelrevio_FLAG on that compressor.
                frmMainScreen.Compressori(n_comp, "index").CalcLimEstremi(te_range_min, te_range_max, tc_range_min, tc_range_max)
                frmMainScreen.Compressori(n_comp, "index").CalcLimEstremi_ECO(teECO_range_min, teECO_range_max, tcECO_range_min, tcECO_range_max)
                Dim campoFreq As Double = frmMainScreen.Compressori(n_comp, "index").Span_freq
                If campoFreq <> 0 Then
                    Dim maxFr As Double = campoFreq + 3
                    Dim pF As Double = f / xMotors.Item(nMotore).NomF
                    Dim qBeta As Double = 0.45  ' porzione limite inf
                    ' With qBeta 0.45 these reduce to pAlfa = 0.5·maxFr, pBeta = −1.25·maxFr and
                    ' pGamma = 0.75·maxFr. The curve maxFr·(−1.25·pF² + 0.5·pF + 0.75) is 0 at
                    ' nominal frequency and falls above it.
                    Dim pAlfa As Double = ((0.45833333333333337 - qBeta) * maxFr) / 0.01666666666666669
                    Dim pBeta As Double = (-maxFr - 0.4 * pAlfa) / 0.96
                    Dim pGamma As Double = (-pBeta - pAlfa)
                    Dim p_Freq_range_max As Double = (pBeta * pF ^ 2 + pAlfa * pF + pGamma)
                    ' Example: Span_freq 10 gives maxFr 13, and pF 1.2 gives 13·(−0.45) = −5.85,
                    ' so the limit is tc_range_max + 3 − 5.85.
                    Dim pTcmax_ext_max As Double = tc_range_max + 3 + p_Freq_range_max
                    ' For ECO, the limit drops by the gap between the standard and ECO maximum
                    ' condensing values, or by 5 when that gap is 0.
                    If isECO = 1 Then
                        If (tc_range_max - tcECO_range_max) <> 0 Then
                            pTcmax_ext_max = pTcmax_ext_max - (tc_range_max - tcECO_range_max)
                        Else
                            pTcmax_ext_max = pTcmax_ext_max - 5
                        End If
                    End If
                    If (Tsat > pTcmax_ext_max) Then
                        errorCk = 7
                    Else
                        errorCk = 0
                    End If
                End If
            Else
                errorCk = 0
            End If


        End If

        ' Below nominal frequency, only the MRA comparison decides, and it overwrites whatever
        ' code was set above.
        If f < xMotors.Item(nMotore).NomF Then
            If (containerP <= xMotors.Item(nMotore).MRA) Then
                errorCk = 0
                frmMainScreen.NotaMRA = ""
            Else
                If frmMainScreen.gbSbloccaMRA Then
                    errorCk = 2
                    frmMainScreen.NotaMRA = frmMainScreen.gbDizionario.Desc2(2156)
                Else
                    errorCk = 1
                    frmMainScreen.NotaMRA = ""
                End If
            End If
        Else
            ' At or above nominal frequency, codes 5 and 7 skip the MRA comparison. gbSbloccaMRA
            ' turns them into 6 and 8 with a dictionary note; otherwise they stay and NotaMRA is
            ' left as it was.
            If errorCk = 5 Then 'Errore di corrente in aziona a vith
                If frmMainScreen.gbSbloccaMRA Then
                    errorCk = 6
                    frmMainScreen.NotaMRA = frmMainScreen.gbDizionario.Desc2(1125)
                End If
            ElseIf errorCk = 7 Then ' Errore cut out orizzontale
                If frmMainScreen.gbSbloccaMRA Then
                    errorCk = 8
                    frmMainScreen.NotaMRA = frmMainScreen.gbDizionario.Desc2(2119)
                End If

            Else 'Errore MRA

                ' With no family code pending, the MRA comparison decides as it does below nominal
                ' frequency.
                If (containerP <= xMotors.Item(nMotore).MRA) Then
                    errorCk = 0
                    frmMainScreen.NotaMRA = ""
                Else
                    If frmMainScreen.gbSbloccaMRA Then
                        errorCk = 2
                        frmMainScreen.NotaMRA = frmMainScreen.gbDizionario.Desc2(2156)
                    Else
                        errorCk = 1
                        frmMainScreen.NotaMRA = ""
                    End If
                End If

            End If

        End If

        Current = containerP

    End Function
    ''' <summary>
    ''' Searches downward from 70 for the highest whole frequency that CurrentCk accepts, and
    ''' returns −1 if none at or above the nominal frequency passes. It also overwrites MinFrequency
    ''' and MaxFrequency with 30 and 70.
    ''' </summary>
    Public Function CalcMaxFreq(p0 As Double, pc As Double) As Integer
        'calcola il range di freq in aziona a vith

        xMinF = 30
        'xMaxF come default un valore sicuramente superiore a EC_max_freq
        xMaxF = 70

        Dim nMaxF As Integer = xMaxF

        Dim FreqGood, FreqOk As Boolean

        'Parto da xMaxF e opero decrementi di 1 verso xNomF
        FreqGood = True
        FreqOk = False

        Do
            ' Each trial frequency is at least xNomF here, so CurrentCk keeps it and scales power
            ' with FrequencyFactorP.
            If CurrentCk(p0, pc, nMaxF) Then
                'Posto che la corrente per freq=nMaxF è minore di MRA, le freq > di nMaxF sono sicuramente maggiori di xNomF
                FreqOk = True
            Else
                nMaxF = nMaxF - 1
                ' With xNomF 50, the trials run 70, 69 down to 50; if 50 fails, nMaxF becomes 49
                ' and the loop ends without testing it.
                If nMaxF < xNomF(xNMotor) Then
                    'Le freq < di xNomF si escludono aprioristicamente
                    FreqGood = False
                End If
            End If
        Loop Until Not (Not FreqOk And FreqGood)

        ' FreqOk is set only by a passing trial, so −1 means every frequency from 70 down to
        ' nominal exceeded xMRA.
        If FreqOk = True Then
            CalcMaxFreq = nMaxF

        Else
            CalcMaxFreq = -1

        End If

    End Function

End Class
