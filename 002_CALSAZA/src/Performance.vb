''' <summary>
''' One compressor row of a system at one working point: the inputs copied from the screens, and
''' the results that DefineWorkingPoints and CalcOilPerformance compute from the catalogue
''' Compressor and the refrigerant library. Units: °C, K for differences, bar, W, kg/h, oil flow
''' in l/min. FS and VS are the numbers of fixed- and variable-speed compressors of the row; every
''' _FS/_VS capacity, power, current and flow is the total of that share, while temperatures and
''' COP are per compressor. A share with no compressor gives zero results and a NaN Tdis.
''' </summary>
Public Class Performance

    'Inputs
    Public Property Mode As Integer                 '0 = Refrigeration / Air Cond. 1 = Heat pump
    Public Property Refrigerant As String
    Public Property ReferanceT As Integer           '0 = dew point, 1 = mean temperature
    Public Property Te As Double
    Public Property Tc As Double
    Public Property Flag_OH As Integer              '0 = OH given, 1 = Tasp given
    Public Property OH As Double
    Public Property Tasp As Double
    Public Property Flag_SC As Integer              '0 = SC given, 1 = Tliq given
    Public Property SC As Double
    Public Property TransMode As Integer            '0 = subcritical (Tc), 1 = transcritical (TgcOut, Pgc)
    Public Property TgcOut As Double
    Public Property Pgc As Double
    Public Property Flag_EvOH As Integer            '0 = EvOH in K, 1 = EvOH_Perc of OH
    Public Property EvOH As Double
    Public Property EvOH_Perc As Double
    Public Property Flag_OilCooler As Integer
    Public Property OilMaxTemp As Double
    Public Property MotorAlimentazione As String = ""
    Public Property MotorDescription As String = ""
    Public Property MotorConnessione As String = ""
    Public Property UL_ID As String = ""
    Public Property Compressor As Integer           'index in the compressor list
    Public Property CName As String = ""
    Public Property FS As Integer
    Public Property VS As Integer
    Public Property Frequency As Double
    Public Property StepValue As Double = 100
    Public Property isEco As Integer
    Public Property Ratio As Double = 100
    Public Property LimitCkOFF As Boolean
    Public Property pEvap As Double
    Public Property pCond As Double
    Public Property ErrorCode As String = ""         '"" ok, "1" outside envelope, "2" no refrigerating effect, "10" motor not available

    'Target capacity of this row in selection mode (set by PerformanceTOT.CalcSingleTarget)
    Friend Target As Double

    'Results, index 0 = FS share, 1 = VS share
    Private xCool(1), xEvap(1), xPow(1), xCond(1), xOilQ(1), xCurr(1), xCOP(1), xMAsp(1), xMMand(1) As Double
    Private xTdis() As Double = {Double.NaN, Double.NaN}
    Private xErrI(1) As Integer
    Private xTliq, xTliqEco, xOilFlow, xOilOut, xDensity, xTEcoSat As Double
    Private xEcoOn, xWithMotor, xTdisHigh, xTdisClose, xTdisLow, xTOilHigh As Boolean

    Private Const CP_OIL As Double = 1923.1           'J/(kg K), as in the oil cooler screen

    ''' <summary>Liquid temperature: the input with Flag_SC = 1, otherwise Tc − SC; after an active economiser it is the economiser liquid outlet.</summary>
    Public Property Tliq As Double
        Get
            If xEcoOn Then Return xTliqEco
            Return xTliq
        End Get
        Set(value As Double)
            xTliq = value
        End Set
    End Property

    Public ReadOnly Property ModeDescription As String
        Get
            If Mode = 0 Then Return "Refrigeration / Air Cond."
            Return "Heat pump"
        End Get
    End Property

    ''' <summary>Motor as voltage / phases / frequency / start, e.g. "400V/3ph/50Hz PWS".</summary>
    Public ReadOnly Property MotorDescription_VPFS As String
        Get
            Dim s() As String = Split(MotorAlimentazione, "/")
            If s.Length < 3 Then Return MotorDescription
            Return Trim(s(0) & "V/" & s(1) & "ph/" & s(2) & "Hz " & MotorConnessione)
        End Get
    End Property

    Public ReadOnly Property WithMotor As Boolean
        Get
            Return xWithMotor
        End Get
    End Property
    Public ReadOnly Property CoolingCapacity_FS As Double
        Get
            Return xCool(0)
        End Get
    End Property
    Public ReadOnly Property CoolingCapacity_VS As Double
        Get
            Return xCool(1)
        End Get
    End Property
    Public ReadOnly Property EvaporatorCapacity_FS As Double
        Get
            Return xEvap(0)
        End Get
    End Property
    Public ReadOnly Property EvaporatorCapacity_VS As Double
        Get
            Return xEvap(1)
        End Get
    End Property
    ''' <summary>Written by the air-unit list, which adds the fan power.</summary>
    Public Property PowerInput_FS As Double
        Get
            Return xPow(0)
        End Get
        Set(value As Double)
            xPow(0) = value
        End Set
    End Property
    Public Property PowerInput_VS As Double
        Get
            Return xPow(1)
        End Get
        Set(value As Double)
            xPow(1) = value
        End Set
    End Property
    ''' <summary>Heat rejected at the condenser / gas cooler, without the oil cooler share.</summary>
    Public ReadOnly Property CondenserCapacity_FS As Double
        Get
            Return xCond(0)
        End Get
    End Property
    Public ReadOnly Property CondenserCapacity_VS As Double
        Get
            Return xCond(1)
        End Get
    End Property
    Public ReadOnly Property OilCoolingCapacity_FS As Double
        Get
            Return xOilQ(0)
        End Get
    End Property
    Public ReadOnly Property OilCoolingCapacity_VS As Double
        Get
            Return xOilQ(1)
        End Get
    End Property
    Public ReadOnly Property Current_FS As Double
        Get
            Return xCurr(0)
        End Get
    End Property
    Public ReadOnly Property Current_VS As Double
        Get
            Return xCurr(1)
        End Get
    End Property
    Public ReadOnly Property Error_I_FS As Integer
        Get
            Return xErrI(0)
        End Get
    End Property
    Public ReadOnly Property Error_I_VS As Integer
        Get
            Return xErrI(1)
        End Get
    End Property
    Public Property COP_FS As Double
        Get
            Return xCOP(0)
        End Get
        Set(value As Double)
            xCOP(0) = value
        End Set
    End Property
    Public Property COP_VS As Double
        Get
            Return xCOP(1)
        End Get
        Set(value As Double)
            xCOP(1) = value
        End Set
    End Property
    Public ReadOnly Property MassFlow_Asp_FS As Double
        Get
            Return xMAsp(0)
        End Get
    End Property
    Public ReadOnly Property MassFlow_Asp_VS As Double
        Get
            Return xMAsp(1)
        End Get
    End Property
    Public ReadOnly Property MassFlow_Mand_FS As Double
        Get
            Return xMMand(0)
        End Get
    End Property
    Public ReadOnly Property MassFlow_Mand_VS As Double
        Get
            Return xMMand(1)
        End Get
    End Property
    Public ReadOnly Property Tdis_FS As Double
        Get
            Return xTdis(0)
        End Get
    End Property
    Public ReadOnly Property Tdis_VS As Double
        Get
            Return xTdis(1)
        End Get
    End Property
    Public ReadOnly Property OilMassFlow As Double
        Get
            Return xOilFlow
        End Get
    End Property
    Public ReadOnly Property OilCoolerOutletTemp_FS As Double
        Get
            Return xOilOut
        End Get
    End Property
    ''' <summary>Suction gas density, kg/m³ (times a displacement in m³/h gives kg/h).</summary>
    Public ReadOnly Property RefrigerantDensity As Double
        Get
            Return xDensity
        End Get
    End Property
    Public ReadOnly Property TEco_Sat As Double
        Get
            Return xTEcoSat
        End Get
    End Property
    Public ReadOnly Property Tdis_isHigh_FS As Boolean
        Get
            Return xTdisHigh
        End Get
    End Property
    Public ReadOnly Property Tdis_isClose_FS As Boolean
        Get
            Return xTdisClose
        End Get
    End Property
    Public ReadOnly Property Tdis_isLow_FS As Boolean
        Get
            Return xTdisLow
        End Get
    End Property
    Public ReadOnly Property TOil_isHigh_FS As Boolean
        Get
            Return xTOilHigh
        End Get
    End Property

#Region "Working point"
    ''' <summary>Sets Pgc to the saturation pressure of Tc (bar), for transcritical compressors run with a Tc.</summary>
    Public Sub SetPgc()
        Pgc = SatPressure(Tc)
    End Sub

    ''' <summary>Pressure in bar whose dew temperature (ReferanceT 0, or no glide: bubble and dew pressure equal) or mean of dew and bubble temperature (ReferanceT 1) is T °C.</summary>
    Private Function SatPressure(T As Double) As Double
        Dim pD As Double = LibreriaRefrigerante.p_D(Refrigerant, T + 273.15)
        If ReferanceT = 0 Then Return pD / 100000
        Dim lo As Double = pD, hi As Double = LibreriaRefrigerante.p_B(Refrigerant, T + 273.15), pm As Double
        If hi - lo < 1 Then Return pD / 100000
        For k As Integer = 1 To 40
            pm = (lo + hi) / 2
            If (LibreriaRefrigerante.T_D(Refrigerant, pm) + LibreriaRefrigerante.T_B(Refrigerant, pm)) / 2 - 273.15 > T Then hi = pm Else lo = pm
        Next
        Return (lo + hi) / 2 / 100000
    End Function

    ''' <summary>Pressures and the suction / liquid pairs (OH-Tasp, SC-Tliq, EvOH-EvOH_Perc) that follow from the flags.</summary>
    Private Sub SetConditions()
        Dim t0 As Double
        pEvap = SatPressure(Te)
        If TransMode = 0 Then pCond = SatPressure(Tc) Else pCond = Pgc
        t0 = LibreriaRefrigerante.T_D(Refrigerant, pEvap * 100000) - 273.15
        If Flag_OH = 0 Then Tasp = t0 + OH Else OH = Tasp - t0
        If Flag_EvOH = 0 Then
            If OH > 0 Then EvOH_Perc = EvOH / OH * 100 Else EvOH_Perc = 100
        Else
            EvOH = OH * EvOH_Perc / 100
        End If
        If TransMode = 0 Then
            Dim tBub As Double = LibreriaRefrigerante.T_B(Refrigerant, pCond * 100000) - 273.15
            If Flag_SC = 0 Then xTliq = tBub - SC Else SC = tBub - xTliq
        Else
            xTliq = TgcOut
        End If
    End Sub

    ''' <summary>Liquid enthalpy at T °C and p bar; at or above the bubble point the saturated liquid.</summary>
    Private Function hLiquid(T As Double, p As Double) As Double
        If p * 100000 < LibreriaRefrigerante.p_crit(Refrigerant) Then
            Dim tBub As Double = LibreriaRefrigerante.T_B(Refrigerant, p * 100000)
            If T + 273.15 >= tBub - 0.000001 Then Return LibreriaRefrigerante.h_B(Refrigerant, tBub)
        End If
        Return LibreriaRefrigerante.h_Tp(Refrigerant, T + 273.15, p * 100000)
    End Function

    ''' <summary>
    ''' Envelope check of the working point for comps(Compressor): 0 inside, 1 outside. Checks the
    ''' application limits (ECO outline when the economiser is on) at the dew temperatures (TK: Tc
    ''' axis is the pressure in bar), the frequency lines of the VS share, the step lines and the
    ''' maximum suction superheat. LimitCkOFF is not applied here.
    ''' </summary>
    Public Function PerformanceLimitCk(comps As ListWelrevioCompressors) As Integer
        Dim c As Global.CALSAZA.Compressor = comps(Compressor, "index")
        Dim t0 As Double
        Dim eco As Integer = 0
        SetConditions()
        t0 = Math.Round(LibreriaRefrigerante.T_D(Refrigerant, pEvap * 100000) - 273.15, 5)
        If isEco <> 0 AndAlso c.EcoEnable Then eco = 1
        If Not c.NewLimitCk(t0, pCond, eco) Then Return 1
        If VS > 0 AndAlso Not c.FrequencyLimitCk(t0, pCond, Frequency, eco) Then Return 1
        If (StepValue <> 100 OrElse comps.ModelDef = WelrevioModels.A209NKX_N) AndAlso Not c.StepLimitCk(t0, pCond, StepValue, eco) Then Return 1
        If c.OH_max > 0 AndAlso OH > c.OH_max Then Return 1
        Return 0
    End Function

    ''' <summary>
    ''' Computes the cycle and every result of both shares. The catalogue polynomials hold at the
    ''' reference suction state (t0 + OH_Ref, or Tasp_Ref when OH_Ref is 999) and reference liquid
    ''' (Tliq_Ref, or SC_Ref): the mass flow is converted to the actual suction density and the capacities use the
    ''' actual enthalpies; power input is taken as the polynomial gives it. Then the frequency /
    ''' speed, step (RSH) and economiser corrections, the discharge state from the energy balance
    ''' and the motor current. igc = 1 marks the Pgc-driven polynomial grids, where the capacities
    ''' are not used, so no "no refrigerating effect" error is raised there.
    ''' </summary>
    Public Sub DefineWorkingPoints(comps As ListWelrevioCompressors, igc As Integer)
        Dim c As Global.CALSAZA.Compressor = comps(Compressor, "index")
        Dim r As String = Refrigerant
        Dim p0 As Double, pc As Double, t0 As Double, tRef As Double
        Dim hSuc, hEvapOut, hLiqC, hLiqE, hVInt, mRef, mAct, P0w, ecoP As Double
        Dim motorOK As Boolean = False
        Dim motorDesc As String = ""

        ErrorCode = ""
        If PerformanceLimitCk(comps) <> 0 AndAlso Not LimitCkOFF Then ErrorCode = "1"
        p0 = pEvap : pc = pCond
        t0 = LibreriaRefrigerante.T_D(r, p0 * 100000) - 273.15

        'suction and evaporator outlet
        hSuc = LibreriaRefrigerante.h_Tp(r, Tasp + 273.15, p0 * 100000)
        xDensity = 1 / LibreriaRefrigerante.v_Tp(r, Tasp + 273.15, p0 * 100000)
        hEvapOut = LibreriaRefrigerante.h_Tp(r, t0 + EvOH + 273.15, p0 * 100000)

        'liquid leaving condenser / gas cooler
        If TransMode = 0 Then hLiqC = hLiquid(xTliq, pc) Else hLiqC = LibreriaRefrigerante.h_Tp(r, TgcOut + 273.15, pc * 100000)

        'catalogue values at the reference suction state, mass flow brought to the actual suction density
        mRef = c.MassFlow(p0, pc)
        P0w = c.PowerInput(p0, pc)
        If c.OH_Ref <> 999 Then tRef = t0 + c.OH_Ref Else tRef = c.Tasp_Ref
        If c.Type = "SK" Then
            'MassFlow divides the capacity by the rise from saturated liquid: refer it to the catalogue liquid (Tliq_Ref, or SC_Ref; 999 = not given)
            Dim hRef As Double = LibreriaRefrigerante.h_Tp(r, tRef + 273.15, p0 * 100000)
            Dim tBub As Double = LibreriaRefrigerante.T_B(r, pc * 100000) - 273.15
            Dim hLRef As Double = hLiquid(If(c.Tliq_Ref <> 999, c.Tliq_Ref, tBub - If(c.SC_Ref <> 999, c.SC_Ref, 0)), pc)
            mRef = mRef * (hRef - hLiquid(tBub, pc)) / (hRef - hLRef)
        End If
        mAct = mRef * LibreriaRefrigerante.v_Tp(r, tRef + 273.15, p0 * 100000) * xDensity

        'economiser: liquid subcooled to TEco_Sat + approach by flashing a side flow at the intermediate pressure
        xEcoOn = isEco <> 0 AndAlso c.EcoEnable
        hLiqE = hLiqC : hVInt = 0 : ecoP = 1 : xTEcoSat = 0
        If xEcoOn Then
            Dim pInt As Double = Math.Sqrt(p0 * pc)
            Dim sSuc, sInt, wSuc, wInt As Double
            xTEcoSat = LibreriaRefrigerante.T_D(r, pInt * 100000) - 273.15
            xTliqEco = xTEcoSat + frmMainScreen.gbUM(6).ReverseCustomUM(frmMainScreen.ud_SC_Eco.Value)
            If TransMode = 0 Then xTliqEco = Math.Min(xTliqEco, xTliq)
            hLiqE = Math.Min(hLiqC, LibreriaRefrigerante.h_Tp(r, xTliqEco + 273.15, pc * 100000))
            hVInt = LibreriaRefrigerante.h_D(r, xTEcoSat + 273.15)
            'extra work of the injected flow, from the isentropic works of the two compressions
            sSuc = LibreriaRefrigerante.s_Tp(r, Tasp + 273.15, p0 * 100000)
            sInt = LibreriaRefrigerante.s_D(r, xTEcoSat + 273.15)
            wSuc = LibreriaRefrigerante.h_Tp(r, LibreriaRefrigerante.T_ps(r, pc * 100000, sSuc), pc * 100000) - hSuc
            wInt = LibreriaRefrigerante.h_Tp(r, LibreriaRefrigerante.T_ps(r, pc * 100000, sInt), pc * 100000) - hVInt
            ecoP = 1 + (hLiqC - hLiqE) / (hVInt - hLiqC) * wInt / wSuc
        End If

        'motor
        xWithMotor = c.WithMotor
        If xWithMotor AndAlso c.MotorCount > 0 Then
            If MotorDescription <> "" AndAlso c.MotorCk(MotorDescription) Then
                motorOK = True
            ElseIf c.MotorAlimCk(MotorAlimentazione) Then
                motorOK = True
            Else
                c.MotorCk("STANDARD")
                If ErrorCode = "" Then ErrorCode = "10"
            End If
            motorDesc = c.MotorDescription
        End If

        'capacity step: RSH when the value is only among the RSH steps (index > 5)
        Dim stepQ As Double = 1, stepP As Double = 1
        If StepValue <> 100 Then
            Dim isRSH As Boolean = False, isStep As Boolean = False
            For k As Integer = 0 To c.StepCount - 1
                If c.StepValue(k) = StepValue Then
                    If k > 5 Then isRSH = True Else isStep = True
                End If
            Next
            If isRSH AndAlso Not isStep Then
                stepQ = c.RSHFactorQ(p0, pc, StepValue) : stepP = c.RSHFactorP(p0, pc, StepValue)
            Else
                stepQ = c.StepFactorQ(p0, pc, StepValue) : stepP = c.StepFactorP(p0, pc, StepValue)
            End If
        End If

        For k As Integer = 0 To 1
            Dim n As Integer = If(k = 0, FS, VS)
            Dim fq As Double = 1, fp As Double = 1, f As Double = -1
            Dim m, mInj, Pw, hDis As Double
            xCool(k) = 0 : xEvap(k) = 0 : xPow(k) = 0 : xCond(k) = 0 : xOilQ(k) = 0 : xCurr(k) = 0
            xCOP(k) = 0 : xMAsp(k) = 0 : xMMand(k) = 0 : xTdis(k) = Double.NaN : xErrI(k) = 0
            If n <= 0 Then Continue For

            'frequency (Hz): FS at the motor's, VS at Frequency; speed (rpm) for open drives and
            'for motor compressors rated by speed: Frequency, FS of a motor compressor at NomSpeed
            If c.FreqEnable OrElse (xWithMotor AndAlso Not c.SpeedEnable) Then
                If k = 1 Then f = Frequency Else If motorOK Then f = 50 * c.MotorFactor() Else f = 50
                If c.FreqEnable Then
                    If f <> 50 Then fq = c.FrequencyFactorQ(p0, pc, f) : fp = c.FrequencyFactorP(p0, pc, f)
                Else
                    fq = f / 50 : fp = fq
                End If
                If k = 0 Then f = -1
            Else
                If k = 1 OrElse Not xWithMotor Then f = If(Frequency > 0, Frequency, c.NomSpeed) Else f = c.NomSpeed * If(motorOK, c.MotorFactor(), 1)
                If c.SpeedEnable Then
                    fq = c.SpeedFactorQ(p0, pc, f) : fp = c.SpeedFactorP(p0, pc, f)
                ElseIf c.NomSpeed > 0 Then
                    fq = f / c.NomSpeed : fp = fq
                End If
            End If

            m = mAct * fq * stepQ
            Pw = P0w * fp * stepP * ecoP
            If xEcoOn AndAlso hVInt > hLiqC Then mInj = m * (hLiqC - hLiqE) / (hVInt - hLiqC) Else mInj = 0
            hDis = (m * hSuc + mInj * hVInt + Pw * 3600) / (m + mInj)

            xMAsp(k) = n * m
            xMMand(k) = n * (m + mInj)
            xCool(k) = n * m / 3600 * (hSuc - hLiqE)
            xEvap(k) = n * m / 3600 * (hEvapOut - hLiqE)
            xPow(k) = n * Pw
            xCond(k) = n * (m + mInj) / 3600 * (hDis - hLiqC)
            xTdis(k) = LibreriaRefrigerante.T_ph(r, pc * 100000, hDis) - 273.15
            If Mode = 0 Then xCOP(k) = xCool(k) / xPow(k) Else xCOP(k) = xCond(k) / xPow(k)
            If motorOK Then
                Dim err As Integer = 0
                xCurr(k) = n * c.Current(Pw / 1000, motorDesc, p0, pc, err, Compressor, isEco, f)
                xErrI(k) = err
            End If
            If xCool(k) <= 0 AndAlso igc = 0 AndAlso ErrorCode = "" Then ErrorCode = "2"
        Next

        SetTdisFlags(c.TdisMax)
        xOilFlow = 0 : xOilOut = 0 : xTOilHigh = False
    End Sub

    ''' <summary>Discharge warnings against OilMaxTemp (or the compressor's TdisMax): above it without oil cooler, within 10 K of it, below 50 °C.</summary>
    Private Sub SetTdisFlags(TdisMax As Double)
        Dim lim As Double = If(OilMaxTemp > 0, OilMaxTemp, TdisMax)
        Dim t As Double = Double.NaN
        If Not Double.IsNaN(xTdis(0)) Then t = xTdis(0)
        If Not Double.IsNaN(xTdis(1)) AndAlso (Double.IsNaN(t) OrElse xTdis(1) > t) Then t = xTdis(1)
        xTdisHigh = t > lim AndAlso Flag_OilCooler = 0
        xTdisClose = Not xTdisHigh AndAlso t > lim - 10 AndAlso t <= lim
        xTdisLow = t < 50
    End Sub

    ''' <summary>
    ''' Oil side, after DefineWorkingPoints: the oil flow of the row (compressor oil curve PolyOil
    ''' in the pressure difference, times FS + VS), the heat an additional oil cooler removes to keep
    ''' the discharge at OilMaxTemp (taken off the condenser capacity), the oil temperature at the
    ''' cooler outlet and the warning for oil hotter than 70 °C.
    ''' </summary>
    Public Sub CalcOilPerformance(comps As ListWelrevioCompressors)
        Dim c As Global.CALSAZA.Compressor = comps(Compressor, "index")
        Dim dp As Double = pCond - pEvap
        Dim hMax As Double
        xOilFlow = 0 : xOilOut = 0
        If c.isInfoOil Then xOilFlow = Math.Max(0, c.PolyOil(0) * dp ^ 2 + c.PolyOil(1) * dp + c.PolyOil(2)) * (FS + VS)
        If Flag_OilCooler <> 0 Then
            hMax = LibreriaRefrigerante.h_Tp(Refrigerant, OilMaxTemp + 273.15, pCond * 100000)
            For k As Integer = 0 To 1
                xCond(k) += xOilQ(k)
                xOilQ(k) = 0
                If Not Double.IsNaN(xTdis(k)) AndAlso xTdis(k) > OilMaxTemp Then
                    xOilQ(k) = Math.Min(xCond(k), xMMand(k) / 3600 * (LibreriaRefrigerante.h_Tp(Refrigerant, xTdis(k) + 273.15, pCond * 100000) - hMax))
                    xCond(k) -= xOilQ(k)
                End If
            Next
            If xOilFlow > 0 AndAlso xOilQ(0) + xOilQ(1) > 0 Then xOilOut = OilMaxTemp - (xOilQ(0) + xOilQ(1)) / (CP_OIL * xOilFlow / 60)
        End If
        xTOilHigh = xOilOut > 70
    End Sub
#End Region

#Region "Selection"
    ''' <summary>
    ''' Selection mode: tries every compressor of comps at this row's inputs and keeps the smallest
    ''' one, inside its limits, whose capacity (evaporator capacity, or condenser capacity in heat
    ''' pump mode, FS + VS shares) reaches Target; if none does, the largest valid one. The
    ''' economiser stays on only where the compressor has one. Sets Compressor, CName and isEco.
    ''' </summary>
    Public Sub CompressorSelection(comps As ListWelrevioCompressors)
        Dim wantEco As Integer = isEco
        Dim best As Integer = -1, bestQ As Double, bestOver As Boolean = False
        Dim q As Double
        For j As Integer = 0 To comps.Count - 1
            Compressor = j
            isEco = If(comps(j, "index").EcoEnable, wantEco, 0)
            DefineWorkingPoints(comps, 0)
            If ErrorCode <> "" Then Continue For
            If Mode = 0 Then q = xEvap(0) + xEvap(1) Else q = xCond(0) + xCond(1)
            If q >= Target Then
                If Not bestOver OrElse q < bestQ Then best = j : bestQ = q : bestOver = True
            ElseIf Not bestOver AndAlso (best = -1 OrElse q > bestQ) Then
                best = j : bestQ = q
            End If
        Next
        If best = -1 Then best = 0
        Compressor = best
        CName = comps(best, "index").CName
        isEco = If(comps(best, "index").EcoEnable, wantEco, 0)
    End Sub
#End Region

#Region "Total"
    ''' <summary>
    ''' Makes this the total of the rows: inputs and cycle values of the first row; FS and VS
    ''' counts, capacities, powers, currents, flows summed into the _FS results (the _VS results
    ''' hold the VS shares alone); Tdis as the discharge mixing temperature, oil outlet
    ''' temperature weighted by oil flow, COP from the sums; first error, warnings of any row.
    ''' </summary>
    Friend Sub SumOf(rows As List(Of Performance))
        If rows.Count = 0 Then Exit Sub
        Dim a As Performance = rows(0)
        Mode = a.Mode : Refrigerant = a.Refrigerant : ReferanceT = a.ReferanceT : Te = a.Te : Tc = a.Tc
        Flag_OH = a.Flag_OH : OH = a.OH : Tasp = a.Tasp : Flag_SC = a.Flag_SC : SC = a.SC : xTliq = a.xTliq
        TransMode = a.TransMode : TgcOut = a.TgcOut : Pgc = a.Pgc : Flag_EvOH = a.Flag_EvOH : EvOH = a.EvOH : EvOH_Perc = a.EvOH_Perc
        Flag_OilCooler = a.Flag_OilCooler : OilMaxTemp = a.OilMaxTemp : MotorAlimentazione = a.MotorAlimentazione
        MotorDescription = a.MotorDescription : MotorConnessione = a.MotorConnessione : UL_ID = a.UL_ID
        Compressor = a.Compressor : Frequency = a.Frequency : StepValue = a.StepValue : isEco = a.isEco : Ratio = a.Ratio
        LimitCkOFF = a.LimitCkOFF : pEvap = a.pEvap : pCond = a.pCond : xDensity = a.xDensity
        xTEcoSat = a.xTEcoSat : xTliqEco = a.xTliqEco : xEcoOn = a.xEcoOn : xWithMotor = a.xWithMotor
        CName = a.CName
        Dim hm, om, toil As Double
        For Each p As Performance In rows
            If p IsNot a Then CName &= " + " & p.CName
            FS += p.FS : VS += p.VS
            If ErrorCode = "" Then ErrorCode = p.ErrorCode
            For k As Integer = 0 To 1
                xCool(0) += p.xCool(k) : xEvap(0) += p.xEvap(k) : xPow(0) += p.xPow(k) : xCond(0) += p.xCond(k)
                xOilQ(0) += p.xOilQ(k) : xCurr(0) += p.xCurr(k) : xMAsp(0) += p.xMAsp(k) : xMMand(0) += p.xMMand(k)
                xErrI(0) = Math.Max(xErrI(0), p.xErrI(k))
                If Not Double.IsNaN(p.xTdis(k)) Then hm += p.xMMand(k) * p.xTdis(k)
            Next
            xCool(1) += p.xCool(1) : xEvap(1) += p.xEvap(1) : xPow(1) += p.xPow(1) : xCond(1) += p.xCond(1)
            xOilQ(1) += p.xOilQ(1) : xCurr(1) += p.xCurr(1) : xMAsp(1) += p.xMAsp(1) : xMMand(1) += p.xMMand(1)
            xErrI(1) = Math.Max(xErrI(1), p.xErrI(1))
            xOilFlow += p.xOilFlow
            If p.xOilOut > 0 Then om += p.xOilFlow : toil += p.xOilFlow * p.xOilOut
            xTdisHigh = xTdisHigh Or p.xTdisHigh : xTdisClose = xTdisClose Or p.xTdisClose
            xTdisLow = xTdisLow Or p.xTdisLow : xTOilHigh = xTOilHigh Or p.xTOilHigh
        Next
        If xMMand(0) > 0 Then xTdis(0) = hm / xMMand(0)
        If om > 0 Then xOilOut = toil / om
        For k As Integer = 0 To 1
            If xPow(k) > 0 Then xCOP(k) = If(Mode = 0, xCool(k), xCond(k) + xOilQ(k)) / xPow(k)
        Next
        xTdis(1) = Double.NaN
        Dim v As Double
        For Each p As Performance In rows
            If Not Double.IsNaN(p.xTdis(1)) Then xTdis(1) = If(Double.IsNaN(xTdis(1)), 0, xTdis(1)) + p.xMMand(1) * p.xTdis(1) : v += p.xMMand(1)
        Next
        If v > 0 Then xTdis(1) /= v
    End Sub
#End Region

End Class
