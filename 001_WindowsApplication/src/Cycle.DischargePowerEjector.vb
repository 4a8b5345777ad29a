' Computes compressor-rack quantities for a refrigeration cycle from shared Cycle fields:
' mass-flow ceilings, frequency-limit checks, electrical current, power input, mixed discharge
' enthalpies and the ejector outlet state. Rack settings in Eco, Boost and MT(0..2) are chosen by
' a State code, and each slot's compressor is fetched from the passed list through IDComp. The two
' MaxMassFlow functions rewrite a rack's frequencies and unit counts, call MassFlow, then put the
' saved values back, so the rack is unchanged on a normal return. calcEjector writes xEntrRatio
' and points EJm, EJs, EJd and 4, or clears Ejector.
Imports System.Math

Partial Public Class Cycle


    ''' <summary>
    ''' Returns the economizer mass flow with the input unit counts and each variable-speed slot at
    ''' its highest allowed frequency, leaving Eco as it was found.
    ''' </summary>
    Public Function MaxMassFlow_ECO(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor)) As Double    'per x = 0

        Dim i As Integer
        Dim Comp_(1) As Compressor
        Dim Max, n_(1), F_(1), V_(1) As Double
        ' i is the last slot index, so the loops touch slot 0 only, or slots 0 and 1 when C2 is
        ' set.
        If Me.Eco.C2 = True Then i = 1 Else i = 0               'per decidere se usare un compressore o due

        For n = 0 To i         'scorro gli eventuali due compressori

            ' Saves frequency, fixed-speed count and variable-speed count so the restore loop can
            ' undo the override.
            F_(n) = Me.Eco.F(n) : n_(n) = Me.Eco.FS(n) : V_(n) = Me.Eco.VS(n)
            ' Counts are taken from the input values, not from whatever an earlier calculation
            ' left in FS and VS.
            Me.Eco.FS(n) = Me.Eco.FSinput(n) : Me.Eco.VS(n) = Me.Eco.VSinput(n)

            If Me.Eco.VS(n) > 0 Then
                Comp_(n) = Comp(Me.Eco.IDComp(n))
                ' The compressor's pressure-limited frequency between xpMD and xpHD, capped at the
                ' rack maximum; with MaxFreq 60 and CalcMaxFreq 72 the slot runs at 60.
                Me.Eco.F(n) = Comp_(n).CalcMaxFreq(xpMD, xpHD)
                If Me.Eco.F(n) > Me.Eco.MaxFreq(n) Then Me.Eco.F(n) = Me.Eco.MaxFreq(n)
            End If

        Next
        ' MassFlow reads the overridden Eco fields, which is why the override must come before
        ' this call and the restore after it.
        Max = MassFlow(p(id(p, "E1")), p(id(p, "3'")), p(id(p, "E0")), Comp, "E", -1)

        ' Only the slots changed above are restored; slot 1 is left alone when C2 is off.
        For n = 0 To i          'resetto e ri-calcolo
            Me.Eco.F(n) = F_(n) : Me.Eco.FS(n) = n_(n) : Me.Eco.VS(n) = V_(n)
        Next

        Return Max

    End Function

    ''' <summary>
    ''' Same save, override, compute and restore sequence as MaxMassFlow_ECO, applied to the Boost
    ''' rack with its own compressor list.
    ''' </summary>
    Public Function MaxMassFlow_LT(ByRef p As List(Of WorkingPoint), ByRef CompSK As List(Of Compressor)) As Double

        Dim i As Integer
        Dim Comp_(1) As Compressor
        Dim Max, n_(1), F_(1), V_(1) As Double

        If Boost.C2 = True Then i = 1 Else i = 0 'per decidere se usare un compressore o due
        For n = 0 To i          'scorro gli eventuali due compressori

            F_(n) = Boost.F(n) : n_(n) = Boost.FS(n) : V_(n) = Boost.VS(n)
            Boost.FS(n) = Boost.FSinput(n) : Boost.VS(n) = Boost.VSinput(n)

            If Boost.VS(n) > 0 Then
                Comp_(n) = CompSK(Boost.IDComp(n))
                ' For the booster the suction pressure is point LT0 and the discharge pressure is
                ' point 0.
                Boost.F(n) = Comp_(n).CalcMaxFreq(p(id(p, "LT0")).p, p(id(p, "0")).p)
                If Boost.F(n) > Boost.MaxFreq(n) Then Boost.F(n) = Boost.MaxFreq(n)
            End If

        Next
        Max = MassFlow(p(id(p, "LT1")), p(id(p, "0")), p(id(p, "LT0")), CompSK, "B", -1)

        For n = 0 To i          'resetto e ri-calcolo
            Boost.F(n) = F_(n) : Boost.FS(n) = n_(n) : Boost.VS(n) = V_(n)
        Next

        Return Max

    End Function

    ''' <summary>
    ''' State "1" to "3" selects MT(State - 1); "E" and "B" select Eco and Boost. Only slots with
    ''' variable-speed units are checked.
    ''' </summary>
    Public Function Frequencyck(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor), ByVal State As String) As Double
        Dim ck As Boolean = False
        Dim i As Integer
        Dim Comp_(1) As Compressor
        Dim n_(1), F_(1), V_(1) As Double

        Select Case State

            Case 1, 2, 3

                Dim p_ As Double
                ' Suction pressure per MT circuit: point 0 for circuit 1, MT2.0 for 2, MT3.0 for
                ' 3; discharge is always xpHD.
                If State = 1 Then p_ = p(id(p, "0")).p Else If State = 2 Then p_ = p(id(p, "MT2.0")).p Else p_ = p(id(p, "MT3.0")).p
                If Me.MT(State - 1).C2 = True Then i = 1 Else i = 0 'per decidere se usare un compressore o due

                For n = 0 To i          'scorro gli eventuali due compressori
                    If Me.MT(State - 1).VS(n) > 0 Then
                        Comp_(n) = Comp(Me.MT(State - 1).IDComp(n))
                        F_(n) = Comp_(n).CalcMaxFreq(p_, xpHD)
                        ' ck becomes True when a slot already runs exactly at its pressure-limited
                        ' frequency and that limit is below MaxFreq, e.g. F 55, limit 55, MaxFreq
                        ' 60.
                        If Me.MT(State - 1).F(n) = F_(n) And F_(n) < Me.MT(State - 1).MaxFreq(n) Then ck = True
                    End If
                Next

            Case "E"

                If Me.Eco.C2 = True Then i = 1 Else i = 0 'per decidere se usare un compressore o due
                For n = 0 To i          'scorro gli eventuali due compressori
                    If Me.Eco.VS(n) > 0 Then
                        Comp_(n) = Comp(Me.Eco.IDComp(n))
                        F_(n) = Comp_(n).CalcMaxFreq(xpMD, xpHD)
                        If Me.Eco.F(n) = F_(n) And F_(n) < Me.Eco.MaxFreq(n) Then ck = True
                    End If
                Next

            Case "B"

                If Boost.C2 = True Then i = 1 Else i = 0 'per decidere se usare un compressore o due
                For n = 0 To i          'scorro gli eventuali due compressori
                    If Boost.VS(n) > 0 Then
                        Comp_(n) = Comp(Boost.IDComp(n))
                        ' Same test as above, with the booster's LT0 to 0 pressure pair.
                        F_(n) = Comp_(n).CalcMaxFreq(p(id(p, "LT0")).p, p(id(p, "0")).p)
                        If Boost.F(n) = F_(n) And F_(n) < Boost.MaxFreq(n) Then ck = True
                    End If
                Next

        End Select

        ' The Boolean is returned through a Double result, so VB hands callers -1 for True and 0
        ' for False.
        Return ck

    End Function

    ''' <summary>
    ''' Sums the current drawn by every active slot at suction pressure Wp0 and discharge pressure
    ''' WpHD. The result is built in the implicit Current variable.
    ''' </summary>
    Private Function Current(ByRef Wp0 As WorkingPoint, ByRef WpHD As WorkingPoint, ByRef Comp As List(Of Compressor), ByVal State As String) As Double

        Dim i As Integer
        Dim n_(1), V_(1), Capa_(1) As Integer
        Dim F_(1) As Double
        ' Boost has no Capa or StepParz fields, so for "B" the step stays at 100 and Capa_ stays
        ' 0, dropping the step term.
        Dim StepParz_() As Integer = {100, 100}
        Dim Comp_(1) As Compressor
        Dim c2 As Boolean
        Dim p, p0, S_i As Double
        p0 = Wp0.p : p = WpHD.p

        Select Case State

            Case 1, 2, 3
                ' Both slots are read even when C2 is off, so IDComp(1) must still be a valid
                ' index into Comp.
                For n = 0 To 1
                    Comp_(n) = Comp(Me.MT(State - 1).IDComp(n))
                    F_(n) = Me.MT(State - 1).F(n) : n_(n) = Me.MT(State - 1).FS(n) : V_(n) = Me.MT(State - 1).VS(n)
                    Capa_(n) = Me.MT(State - 1).Capa(n) : StepParz_(n) = Me.MT(State - 1).StepParz(n)
                Next
                c2 = Me.MT(State - 1).C2

            Case "E"
                For n = 0 To 1
                    Comp_(n) = Comp(Me.Eco.IDComp(n))
                    F_(n) = Me.Eco.F(n) : n_(n) = Me.Eco.FS(n) : V_(n) = Me.Eco.VS(n)
                    Capa_(n) = Me.Eco.Capa(n) : StepParz_(n) = Me.Eco.StepParz(n)
                Next
                c2 = Me.Eco.C2

            Case "B"
                For n = 0 To 1
                    Comp_(n) = Comp(Boost.IDComp(n))
                    F_(n) = Boost.F(n) : n_(n) = Boost.FS(n) : V_(n) = Boost.VS(n)
                Next
                c2 = Boost.C2
        End Select

        If c2 = True Then i = 1 Else i = 0
        Current = 0
        For n = 0 To i          'scorro gli eventuali due compressori

            ' Power at these pressures, divided by 1000 before it is passed to Current.
            S_i = Comp_(n).PowerInput(p0, p) / 1000
            ' Three groups per slot: fixed-speed units at MotorFactor power, capacity-stepped
            ' units also scaled by StepFactorP of their step, and variable-speed units scaled by
            ' FrequencyFactorP at frequency F. Each current is multiplied by its unit count.
            Current += Comp_(n).Current(S_i * Comp_(n).MotorFactor, p0, p, -1) * n_(n) + Comp_(n).Current(S_i * Comp_(n).MotorFactor * Comp_(n).StepFactorP(StepParz_(n)), p0, p, -1) * Capa_(n) + Comp_(n).Current(S_i * Comp_(n).FrequencyFactorP(p0, p, F_(n)), p0, p, F_(n)) * V_(n)

        Next

    End Function

    ''' <summary>
    ''' Mass-weighted mixing of the four discharge streams, weights taken from the suction points;
    ''' e.g. masses 1,1,0,2 with H 400,420,0,430 give 1680/4 = 420. All-zero masses divide by zero.
    ''' </summary>
    Private Function CalcEnthalpyH2_E_MT3(ByRef p As List(Of WorkingPoint)) As Double
        Dim mLP, mMT1, mMT2, mMT3 As Double
        mLP = p(id(p, "E1")).m : mMT1 = p(id(p, "MT1.1")).m : mMT2 = p(id(p, "MT2.1")).m : mMT3 = p(id(p, "MT3.1")).m

        Return (mMT1 * p(id(p, "MT1.2")).H + mMT2 * p(id(p, "MT2.2")).H + mMT3 * p(id(p, "MT3.2")).H + mLP * p(id(p, "E2")).H) / (mMT1 + mMT2 + mMT3 + mLP)
    End Function

    Private Function CalcEnthalpyH2_E_MT2(ByRef p As List(Of WorkingPoint)) As Double
        Dim mLP, mMT1, mMT2 As Double
        mLP = p(id(p, "E1")).m : mMT1 = p(id(p, "MT1.1")).m : mMT2 = p(id(p, "MT2.1")).m

        Return (p(id(p, "E2")).H * mLP + p(id(p, "MT1.2")).H * mMT1 + p(id(p, "MT2.2")).H * mMT2) / (mLP + mMT1 + mMT2)
    End Function

    Private Function CalcEnthalpyH2_E_MT1(ByRef p As List(Of WorkingPoint)) As Double
        ' Uses the quality Q of point 4 as the weight of E2 and 1 - Q as the weight of MT1.2, not
        ' the mass flows.
        Return p(id(p, "E2")).H * p(id(p, "4")).Q + p(id(p, "MT1.2")).H * (1 - p(id(p, "4")).Q)
    End Function

    Private Function CalcEnthalpyH2_E_MT1_New(ByRef p As List(Of WorkingPoint)) As Double
        ' Divides by point 3's mass, so it is a true average only when that mass equals the E2
        ' plus MT1.2 masses.
        Return (p(id(p, "E2")).H * p(id(p, "E2")).m + p(id(p, "MT1.2")).H * p(id(p, "MT1.2")).m) / p(id(p, "3")).m
    End Function

    Private Function CalcEnthalpyH2_MT12(ByRef p As List(Of WorkingPoint)) As Double
        Dim mMT1, mMT2 As Double
        mMT1 = p(id(p, "MT1.1")).m : mMT2 = p(id(p, "MT2.1")).m

        Return (p(id(p, "MT1.2")).H * mMT1 + p(id(p, "MT2.2")).H * mMT2) / (mMT1 + mMT2)

    End Function

    Private Function CalcEnthalpyH2_MT123(ByRef p As List(Of WorkingPoint)) As Double
        Dim mMT1, mMT2, mMT3 As Double
        mMT1 = p(id(p, "MT1.1")).m : mMT2 = p(id(p, "MT2.1")).m : mMT3 = p(id(p, "MT3.1")).m

        Return (p(id(p, "MT1.2")).H * mMT1 + p(id(p, "MT2.2")).H * mMT2 + p(id(p, "MT3.2")).H * mMT3) / (mMT1 + mMT2 + mMT3)

    End Function

    ''' <summary>
    ''' Adds power per unit mass to the inlet enthalpy, with m treated as per hour: m 360 gives 0.1
    ''' per second, so power 10 adds 100 to H.
    ''' </summary>
    Private Function CalcEnthalpyH2(ByVal p As WorkingPoint, ByVal PowerInput As Double) As Double
        Return PowerInput / (p.m / 3600) + p.H
    End Function

    ''' <summary>
    ''' Total rack power at p0 and pHD from the same per-slot settings as Current, without the
    ''' 1/1000 scaling.
    ''' </summary>
    Public Function CalcPowerInput(ByRef p0 As Double, ByRef pHD As Double, ByRef Comp As List(Of Compressor), ByVal State As String) As Double

        Dim Comp_(1) As Compressor
        Dim n_(1), V_(1), Capa_(1) As Integer
        Dim F_(1) As Double
        Dim StepParz_() As Integer = {100, 100}
        Dim c2 As Boolean

        Select Case State

            Case 1, 2, 3
                For n = 0 To 1
                    Comp_(n) = Comp(Me.MT(State - 1).IDComp(n))
                    F_(n) = Me.MT(State - 1).F(n) : n_(n) = Me.MT(State - 1).FS(n) : V_(n) = Me.MT(State - 1).VS(n)
                    Capa_(n) = Me.MT(State - 1).Capa(n) : StepParz_(n) = Me.MT(State - 1).StepParz(n)
                Next
                c2 = Me.MT(State - 1).C2

            Case "E"
                For n = 0 To 1
                    Comp_(n) = Comp(Me.Eco.IDComp(n))
                    F_(n) = Me.Eco.F(n) : n_(n) = Me.Eco.FS(n) : V_(n) = Me.Eco.VS(n)
                    Capa_(n) = Me.Eco.Capa(n) : StepParz_(n) = Me.Eco.StepParz(n)
                Next
                c2 = Me.Eco.C2

            Case "B"
                For n = 0 To 1
                    Comp_(n) = Comp(Boost.IDComp(n))
                    F_(n) = Boost.F(n) : n_(n) = Boost.FS(n) : V_(n) = Boost.VS(n)
                Next
                c2 = Boost.C2
        End Select

        If c2 = True Then
            ' Per slot: variable-speed units times FrequencyFactorP, fixed-speed units times
            ' MotorFactor, stepped units times MotorFactor and StepFactorP; slot 1 is added only
            ' with C2.
            CalcPowerInput = Comp_(0).PowerInput(p0, pHD) * Comp_(0).FrequencyFactorP(p0, pHD, F_(0)) * V_(0) + Comp_(0).PowerInput(p0, pHD) * n_(0) * Comp_(0).MotorFactor + Comp_(0).PowerInput(p0, pHD) * Capa_(0) * Comp_(0).MotorFactor * Comp_(0).StepFactorP(StepParz_(0)) +
                            Comp_(1).PowerInput(p0, pHD) * Comp_(1).FrequencyFactorP(p0, pHD, F_(1)) * V_(1) + Comp_(1).PowerInput(p0, pHD) * n_(1) * Comp_(1).MotorFactor + Comp_(1).PowerInput(p0, pHD) * Capa_(1) * Comp_(1).MotorFactor * Comp_(1).StepFactorP(StepParz_(1))
        Else
            CalcPowerInput = Comp_(0).PowerInput(p0, pHD) * Comp_(0).FrequencyFactorP(p0, pHD, F_(0)) * V_(0) + Comp_(0).PowerInput(p0, pHD) * n_(0) * Comp_(0).MotorFactor + Comp_(0).PowerInput(p0, pHD) * Capa_(0) * Comp_(0).MotorFactor * Comp_(0).StepFactorP(StepParz_(0))
        End If

    End Function

    ''' <summary>
    ''' Sets the ejector discharge and point 4 enthalpy at xpMD, using either the user's entrainment
    ''' ratio or one estimated from the lift and temperature.
    ''' </summary>
    Private Sub calcEjector(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor))

        Dim pMT1C, THDC As Double
        Dim UT As Double
        Dim uHd, uTn As Double

        ' uHd and uTn serve below only as the lower and upper bounds on the pressure lift pMT1C.
        uHd = 4 'grado surriscaldamento aspirazione compressore ausiliario
        uTn = 40 ' differenza temperatura tra il gas del refrigerante e lato scambiatore dell'acqua refrigerata

        ' A nonzero value here overrides the estimate below.
        xEntrRatio = Convert.ToDouble(frm_Main.ud_entrRatio.Value)

        If TK_Application = True Then
            ' THDC is THD minus the approach entered in the UI, converted back from the display
            ' unit; gas-cooler approach for TK applications, condenser approach otherwise.
            THDC = THD - frm_Main.gbUM(6).ReverseCustomUM(Convert.ToDouble(frm_Main.ud_apGC.Value))
        Else
            THDC = THD - frm_Main.gbUM(6).ReverseCustomUM(Convert.ToDouble(frm_Main.ud_apCond.Value))
        End If
        ' Lift between pMD and the MT1 suction pressure; it drives both the range check and the
        ' correlation.
        pMT1C = pMD - p(id(p, "MT1.1")).p
        UT = THD

        ' The estimate runs only with a lift from 4 to 40 inclusive and no user ratio.
        If pMT1C >= uHd AndAlso pMT1C <= uTn AndAlso xEntrRatio = 0 Then
            Dim b_ As Double
            Dim b0, b1, b2, b3, b4 As Double
            ' The band is chosen by THDC, while the formulas themselves use UT, which is THD.
            If THDC <= 17 Then
                b0 = 0.6610985 : b1 = -0.2128984 : b2 = 0.0180093 : b3 = -0.0048173 : b4 = 0.0002467
                b_ = b0 + b1 * pMT1C + b2 * pMT1C ^ 2 + b3 * UT + b4 * UT ^ 2
            ElseIf THDC <= 27 Then
                b0 = 0.9807737 : b1 = -0.0461714 : b2 = 0.001527 : b3 = -0.1303932 : b4 = 0.0064457
                b_ = b0 + b1 * UT + b2 * UT ^ 2 + b3 * pMT1C + b4 * pMT1C ^ 2
            Else
                b0 = -0.0147727 : b1 = -0.088113 : b2 = 0.0336677
                b_ = b0 + b1 * pMT1C + b2 * UT
            End If

            ' Clamped to 0 through 0.4: a result of 0.55 becomes 0.4 and -0.1 becomes 0. At 0 the
            ' mix below reduces to the motive enthalpy.
            xEntrRatio = Max(Min(0.4, b_), 0)
            p(id(p, "EJm")).Calc("Tp", xTHD, xpHD)
            p(id(p, "EJs")).Calc("Tp", p(id(p, "MT1.1")).T, p(id(p, "MT1.1")).p)
            ' Mixed enthalpy per unit motive-plus-suction flow: x 0.25, motive 300, suction 450
            ' gives (300 + 112.5) / 1.25 = 330.
            Dim H = 1 / (1 + xEntrRatio) * p(id(p, "EJm")).H + xEntrRatio / (1 + xEntrRatio) * p(id(p, "EJs")).H
            p(id(p, "EJd")).Calc("ph", xpMD, H)
            p(id(p, "4")).Calc("ph", xpMD, H)

        ElseIf xEntrRatio <> 0 Then
            ' A user-set ratio skips the lift range check and the 0.4 clamp.
            p(id(p, "EJm")).Calc("Tp", xTHD, xpHD)
            p(id(p, "EJs")).Calc("Tp", p(id(p, "MT1.1")).T, p(id(p, "MT1.1")).p)
            Dim H = 1 / (1 + xEntrRatio) * p(id(p, "EJm")).H + xEntrRatio / (1 + xEntrRatio) * p(id(p, "EJs")).H
            p(id(p, "EJd")).Calc("ph", xpMD, H)
            p(id(p, "4")).Calc("ph", xpMD, H)

        Else
            ' With no ratio, point 4 takes point 3's enthalpy at xpMD, so the expansion keeps
            ' enthalpy unchanged.
            Ejector = False
            p(id(p, "4")).Calc("ph", xpMD, p(id(p, "3")).H)
        End If

    End Sub

End Class
