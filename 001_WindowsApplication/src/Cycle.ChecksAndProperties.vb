' Checks a refrigeration cycle's inputs and compressor operating limits, and exposes the cycle's
' inputs and results as properties. InputCkCycle tests the entered conditions against the critical
' point, the gas cooler outlet enthalpy and the order of the evaporating, intermediate and high
' pressures, then checks that every active level has some compressor capacity. LimitCkCycle,
' EcoLimitCkCycle and CurrentCkCycle pass the cycle's pressures to each selected compressor in the
' TK and SK lists. A compressor answer of 0 becomes the code of the level that failed: 1–3 for the
' MT levels, 4 for the booster, 5 for the economizer. All four return -1 when nothing fails, and
' once a code is set the later checks are guarded by ErrCode = -1, so the first failure in check
' order is the one reported.
Imports MathNet.Numerics
Imports MathNet.Numerics.Optimization
Imports WindowsApplication.LibreriaRefrigerante
Imports WindowsApplication.frm_Main.Costants
Imports WindowsApplication.SharedSubs

Partial Public Class Cycle

    ''' <summary>
    ''' Three MT levels. Index 0 (MT1) is checked in every mode; 1 and 2 are MT2 and MT3, which the
    ''' checks only look at when Config(0) or Config(1) is set.
    ''' </summary>
    Private xMT(2) As MT
    ''' <summary>
    ''' Six flags, read and written through the default Config property. In the checks below, 0
    ''' enables MT2, 1 MT3, 2 the booster, 3 the economizer and 4 the intermediate-pressure layout;
    ''' 5 lets MT1 reach pMD without error 1.
    ''' </summary>
    Private xConfig(5) As Boolean
    ''' <summary>
    ''' Two-slot arrays behind Q_HR_Target, T_HR1_Target and T_HR2_Target, so the index passed to
    ''' those properties must be 0 or 1.
    ''' </summary>
    Private xQHR_Target(1), xTHR1_Target(1), xTHR2_Target(1) As Double
    ''' <summary>
    ''' Power per MT level in W: P_MT divides it by 1000, and COP_MT uses it as the divisor.
    ''' </summary>
    Private xPMT(2) As Double
    ''' <summary>
    ''' Heat absorbed per MT level in W, read in kW through Q_MT.
    ''' </summary>
    Private xQMT(2) As Double
    ''' <summary>
    ''' Declared with upper bound 3, so indices 0–3 exist; I_MT reads any of them, and I_tot adds
    ''' indices 0 to 2.
    ''' </summary>
    Private xIMT(3) As Double
    Private xlimitsError(1) As Integer
    ''' <summary>
    ''' Fixed limits set at construction: a frequency of 70, a discharge temperature of 140 °C, an
    ''' oil temperature of 70, and suction superheat values of 10 K (minimum) and 1 K (limit).
    ''' </summary>
    Private xMaxFreq As Double = 70
    Private Tmax_lim As Double = 140 '[°C]
    Private TOil_lim As Double = 70
    Private SHsuc_min As Double = 10 'K
    Private SHsuc_lim As Double = 1 'K

    ''' <summary>
    ''' Returns -1 when the inputs pass, otherwise the code of the first failed check. Suggerimento
    ''' is only assigned for the thermodynamic errors, and it starts with two carriage returns so
    ''' the caller can append it to its own message text. In seasonal calculation only the capacity
    ''' checks (code 21) run.
    ''' </summary>
    Public Function InputCkCycle(ByRef Suggerimento As String) As Integer
        ' -1 means no error. Every later check tests for -1, so after the first failure the code
        ' is not overwritten.
        Dim ErrCode As Integer = -1
        ' Holds the state points built from refrigerant properties. Each label is added at most
        ' once per call, so findX finds the intended point; the list is cleared before returning.
        Dim L_WP As New List(Of WorkingPoint)

        ' Seasonal mode skips the critical-point and pressure checks and only makes sure each
        ' active level has some compressor capacity.
        If frm_Main.isSeasonalCalc Then
            If Me.Config(4) Then
                If ErrCode = -1 Then
                    'verifica portate
                    If ErrCode = -1 AndAlso xConfig(0) Then
                        If Not xMT(1).C2 Then
                            If (xMT(1).FS(0) + xMT(1).VS(0) + xMT(1).Capa(0)) = 0 Then ErrCode = 21
                        Else
                            If (xMT(1).FS(0) + xMT(1).VS(0) + xMT(1).Capa(0) + xMT(1).FS(1) + xMT(1).VS(1) + xMT(1).Capa(1)) = 0 Then ErrCode = 21
                        End If
                    End If
                    ' Same capacity test for MT3.
                    If xConfig(1) AndAlso ErrCode = -1 Then
                        If Not xMT(2).C2 Then
                            If (xMT(2).FS(0) + xMT(2).VS(0) + xMT(2).Capa(0)) = 0 Then ErrCode = 21
                        Else
                            If (xMT(2).FS(0) + xMT(2).VS(0) + xMT(2).Capa(0) + xMT(2).FS(1) + xMT(2).VS(1) + xMT(2).Capa(1)) = 0 Then ErrCode = 21
                        End If
                    End If
                    ' Same capacity test for the booster level.
                    If xConfig(2) AndAlso ErrCode = -1 Then
                        If Not xB.C2 Then
                            If (xB.FS(0) + xB.VS(0) + xB.Capa(0)) = 0 Then ErrCode = 21
                        Else
                            If (xB.FS(0) + xB.VS(0) + xB.Capa(0) + xB.FS(1) + xB.VS(1) + xB.Capa(1)) = 0 Then ErrCode = 21
                        End If
                    End If
                    ' The economizer capacity is checked here, in the seasonal branch; the
                    ' non-seasonal branch below does not include it.
                    If xConfig(3) AndAlso ErrCode = -1 Then
                        If Not Me.Eco.C2 Then
                            If (Me.Eco.FS(0) + Me.Eco.VS(0) + Me.Eco.Capa(0)) = 0 Then ErrCode = 21
                        Else
                            If (Me.Eco.FS(0) + Me.Eco.VS(0) + Me.Eco.Capa(0) + Me.Eco.FS(1) + Me.Eco.VS(1) + Me.Eco.Capa(1)) = 0 Then ErrCode = 21
                        End If
                    End If
                End If
            End If
            ' MT1 needs capacity in both modes, so this test sits outside the Config(4) block.
            If ErrCode = -1 Then
                If Not xMT(0).C2 Then
                    If (xMT(0).FS(0) + xMT(0).VS(0) + xMT(0).Capa(0)) = 0 Then ErrCode = 21
                Else
                    If (xMT(0).FS(0) + xMT(0).VS(0) + xMT(0).Capa(0) + xMT(0).FS(1) + xMT(0).VS(1) + xMT(0).Capa(1)) = 0 Then ErrCode = 21
                End If
            End If
        Else
            ' For a transcritical application, the high pressure pHD (bar) must be at least 73.77,
            ' the critical pressure of CO2; otherwise code 10.
            If Me.TK_Application Then
                If xpHD < 73.77 Then
                    ErrCode = 10
                    Suggerimento = vbCr & vbCr & "Suggestion: GasCooler Pressure > " & frm_Main.gbUM(7).CustomUM(73.77) & " " & frm_Main.gbUM(7).Unità
                End If
            Else
                ' Otherwise the condensing temperature in °C must not exceed xRef's critical
                ' temperature (T_crit minus 273.15), or code 11 is set. The suggestion text shows
                ' the fixed figure 30.98.
                If xTc > T_crit(xRef) - 273.15 Then
                    ErrCode = 11
                    Suggerimento = vbCr & vbCr & "Suggestion: Tc < " & frm_Main.gbUM(5).CustomUM(30.98) & " " & frm_Main.gbUM(5).Unità
                End If
            End If
            '*************************************************
            L_WP.Add(New WorkingPoint("3", xRef, "Tp", xTHD, xpHD))
            ' Point 3, built just above from THD and pHD, is the high-side outlet state. Without
            ' Config(4) it expands straight to MT1, so its enthalpy is compared with point 0,
            ' MT1's evaporator outlet at t0 with superheat EvOH.
            If Not Me.Config(4) Then
                If ErrCode = -1 Then
                    L_WP.Add(New WorkingPoint("0", xRef, "T", xMT(0).t0, xMT(0).EvOH)) 'stato all'uscita dell'evaporatore
                    ' If h3 exceeds h0, the evaporator cannot gain enthalpy, so code 9 is set.
                    ' Tc_min is the temperature at pHD whose enthalpy equals h0, and the
                    ' suggestion asks for an outlet temperature below it.
                    If L_WP(findX(L_WP, "3")).H > L_WP(findX(L_WP, "0")).H Then
                        ErrCode = 9
                        L_WP.Add(New WorkingPoint("Tc_min", xRef, "ph", xpHD, L_WP(findX(L_WP, "0")).H))
                        Suggerimento = vbCr & vbCr & "Suggestion: Outlet temperature < " & frm_Main.gbUM(5).CustomUM(L_WP(findX(L_WP, "Tc_min")).T) & " " & frm_Main.gbUM(5).Unità
                    End If
                End If
            End If
            '*********************************************
            If Me.Config(4) Then
                If ErrCode = -1 Then
                    ' The intermediate pressure must stay below 73.77 bar, or code 7 is set. The
                    ' two saturated points below are still built after this code is set.
                    If xpMD > 73.77 Then
                        ErrCode = 7
                        Suggerimento = vbCr & vbCr & "Suggestion: Intermediate Pressure < " & frm_Main.gbUM(7).CustomUM(73.77) & " " & frm_Main.gbUM(7).Unità
                    End If
                    ' Point "0" is saturated vapour at pMD and "0Liq" is saturated liquid at pMD;
                    ' as the two calls show, the sign of the pressure argument selects the liquid
                    ' side.
                    L_WP.Add(New WorkingPoint("0", xRef, xpMD)) 'punto vapore saturo alla pressione intermedia
                    L_WP.Add(New WorkingPoint("0Liq", xRef, -xpMD)) 'punto liquido alla pressione intermedia
                    ' h3 must lie between the liquid and vapour enthalpies at pMD so that
                    ' throttling to pMD lands inside the two-phase region. Tc_max (liquid
                    ' enthalpy) and Tc_min (vapour enthalpy), both taken at pHD, give the outlet
                    ' temperature range in the suggestion.
                    If (L_WP(findX(L_WP, "3")).H > L_WP(findX(L_WP, "0")).H OrElse L_WP(findX(L_WP, "3")).H < L_WP(findX(L_WP, "0Liq")).H) AndAlso ErrCode = -1 Then
                        ErrCode = 9
                        L_WP.Add(New WorkingPoint("Tc_min", xRef, "ph", xpHD, L_WP(findX(L_WP, "0")).H))
                        L_WP.Add(New WorkingPoint("Tc_max", xRef, "ph", xpHD, L_WP(findX(L_WP, "0Liq")).H))
                        Suggerimento = vbCr & vbCr & "Suggestion: " & frm_Main.gbUM(5).CustomUM(L_WP(findX(L_WP, "Tc_max")).T) & " " & frm_Main.gbUM(5).Unità & " < Outlet temperature < " & frm_Main.gbUM(5).CustomUM(L_WP(findX(L_WP, "Tc_min")).T) & " " & frm_Main.gbUM(5).Unità
                    End If
                    ' MT1's evaporator pressure, from t0 and EvOH, is compared with the saturation
                    ' pressure at pMD. Because the test uses >=, equal pressures also fail, and
                    ' Config(5) turns off code 1 only.
                    L_WP.Add(New WorkingPoint("MT1", xRef, "T", xMT(0).t0, xMT(0).EvOH)) 'punto vapore saturo limitante all'inizio dell'evaporatore di MT1
                    If L_WP(findX(L_WP, "MT1")).p >= L_WP(findX(L_WP, "0")).p Then
                        If ErrCode = -1 Then
                            If Not Me.Config(5) Then
                                ErrCode = 1
                                Suggerimento = vbCr & vbCr & "Suggestion: Intermediate pressure >" & frm_Main.gbUM(7).CustomUM(L_WP(findX(L_WP, "MT1")).p) & " " & frm_Main.gbUM(7).Unità
                            End If
                        End If
                    End If
                    ' MT2 and MT3 follow the same rule with codes 2 and 3, and they have no
                    ' Config(5) exemption.
                    If Me.Config(0) AndAlso ErrCode = -1 Then
                        L_WP.Add(New WorkingPoint("MT2", xRef, "T", xMT(1).t0, xMT(1).EvOH)) 'punto vapore saturo limitante all'inizio dell'evaporatore di MT2
                        If L_WP(findX(L_WP, "MT2")).p >= L_WP(findX(L_WP, "0")).p Then
                            ErrCode = 2
                            Suggerimento = vbCr & vbCr & "Suggestion: Intermediate pressure >" & frm_Main.gbUM(7).CustomUM(L_WP(findX(L_WP, "MT2")).p) & " " & frm_Main.gbUM(7).Unità
                        End If
                    End If
                    If Me.Config(1) AndAlso ErrCode = -1 Then
                        L_WP.Add(New WorkingPoint("MT3", xRef, "T", xMT(2).t0, xMT(2).EvOH)) 'punto vapore saturo limitante all'inizio dell'evaporatore di MT3
                        If L_WP(findX(L_WP, "MT3")).p >= L_WP(findX(L_WP, "0")).p Then
                            ErrCode = 3
                            Suggerimento = vbCr & vbCr & "Suggestion: Intermediate pressure >" & frm_Main.gbUM(7).CustomUM(L_WP(findX(L_WP, "MT3")).p) & " " & frm_Main.gbUM(7).Unità
                        End If
                    End If
                    If Me.Config(2) AndAlso ErrCode = -1 Then
                        ' The booster point uses superheat 0. MT1's pressure must be strictly
                        ' above it, or code 4 is set and the suggestion names MT1's t0 as the
                        ' upper bound.
                        L_WP.Add(New WorkingPoint("B", xRef, "T", xB.t0, 0))
                        If (L_WP(findX(L_WP, "MT1")).p <= L_WP(findX(L_WP, "B")).p) Then
                            ErrCode = 4
                            Suggerimento = vbCr & vbCr & "Suggestion: Evaporating Temperature at Low Temperature Level < " & frm_Main.gbUM(5).CustomUM(xMT(0).t0) & " " & frm_Main.gbUM(5).Unità
                        End If

                        'verifica dot
                        If xB.isDOT AndAlso ErrCode = -1 Then
                            If xMT(0).t0 > xB.DesuperheaterOT Then
                                ErrCode = 8
                                Suggerimento = vbCr & vbCr & "Suggestion: Desuperheater Outlet Temperature > " & frm_Main.gbUM(5).CustomUM(xMT(0).t0) & " " & frm_Main.gbUM(5).Unità
                            End If
                        End If
                    End If
                    'verifica portate
                    If ErrCode = -1 AndAlso xConfig(0) Then
                        If Not xMT(1).C2 Then
                            If (xMT(1).FS(0) + xMT(1).VS(0) + xMT(1).Capa(0)) = 0 Then ErrCode = 21
                        Else
                            If (xMT(1).FS(0) + xMT(1).VS(0) + xMT(1).Capa(0) + xMT(1).FS(1) + xMT(1).VS(1) + xMT(1).Capa(1)) = 0 Then ErrCode = 21
                        End If
                    End If
                    If ErrCode = -1 AndAlso xConfig(1) Then
                        If Not xMT(2).C2 Then
                            If (xMT(2).FS(0) + xMT(2).VS(0) + xMT(2).Capa(0)) = 0 Then ErrCode = 21
                        Else
                            If (xMT(2).FS(0) + xMT(2).VS(0) + xMT(2).Capa(0) + xMT(2).FS(1) + xMT(2).VS(1) + xMT(2).Capa(1)) = 0 Then ErrCode = 21
                        End If
                    End If
                    If ErrCode = -1 AndAlso xConfig(2) Then
                        If Not xB.C2 Then
                            If (xB.FS(0) + xB.VS(0) + xB.Capa(0)) = 0 Then ErrCode = 21
                        Else
                            If (xB.FS(0) + xB.VS(0) + xB.Capa(0) + xB.FS(1) + xB.VS(1) + xB.Capa(1)) = 0 Then ErrCode = 21
                        End If
                    End If
                End If
            End If
            ' The MT1 capacity check runs even after a thermodynamic error, but it cannot
            ' overwrite that error because of the -1 guard.
            If ErrCode = -1 Then
                If Not xMT(0).C2 Then
                    If (xMT(0).FS(0) + xMT(0).VS(0) + xMT(0).Capa(0)) = 0 Then ErrCode = 21
                Else
                    If (xMT(0).FS(0) + xMT(0).VS(0) + xMT(0).Capa(0) + xMT(0).FS(1) + xMT(0).VS(1) + xMT(0).Capa(1)) = 0 Then ErrCode = 21
                End If
            End If
        End If

        ' Empties the list of working points before returning.
        L_WP.Clear()

        Return ErrCode
    End Function
    ''' <summary>
    ''' Each selected compressor's LimitCk receives pCondMax and pCond in bar. A result of 0 becomes
    ''' the level's code (1, 2, 3, 5 or 4), -1 passes, and any other value is returned unchanged.
    ''' MT2, MT3, Eco and the booster are only checked under Config(4); valutaECO forces the Eco
    ''' check even when Config(3) is off.
    ''' </summary>
    Public Function LimitCkCycle(ByRef TK As List(Of Compressor), ByRef SK As List(Of Compressor), Optional valutaECO As Boolean = False) As Integer
        Dim pCondMax, pCond As Double
        Dim ErrCode As Integer = -1

        ' pCond is the high pressure pHD for every TK check here; only the booster block replaces
        ' it.
        pCond = xpHD

        'pressione massima
        pCondMax = p_D(xRef, Me.MT(0).t0 + 273.15) / 100000

        ' pCondMax is p_D at MT1's t0 in kelvin, divided by 100000 to match the bar scale of pHD.
        ' MT(0)(0) is the TK index of MT1's first compressor, read through MT's default member.
        ErrCode = CInt(TK(Me.MT(0)(0)).LimitCk(pCondMax, pCond, True))
        If ErrCode = 0 Then ErrCode = 1

        ' The second compressor slot is only checked when C2 is set, and only if the first slot
        ' passed.
        If Me.MT(0).C2 AndAlso ErrCode = -1 Then
            ErrCode = CInt(TK(Me.MT(0)(1)).LimitCk(pCondMax, pCond, True))
            If ErrCode = 0 Then ErrCode = 1
        End If

        If Me.Config(4) AndAlso ErrCode = -1 Then
            'MT2
            If Me.Config(0) AndAlso ErrCode = -1 Then
                ' pCondMax is recomputed from each level's own t0, while pCond stays at pHD.
                pCondMax = p_D(xRef, Me.MT(1).t0 + 273.15) / 100000

                ErrCode = CInt(TK(Me.MT(1)(0)).LimitCk(pCondMax, pCond, True))
                If ErrCode = 0 Then ErrCode = 2

                If Me.MT(1).C2 AndAlso ErrCode = -1 Then
                    ErrCode = CInt(TK(Me.MT(1)(1)).LimitCk(pCondMax, pCond, True))
                    If ErrCode = 0 Then ErrCode = 2
                End If
            End If

            'MT3
            If Me.Config(1) AndAlso ErrCode = -1 Then
                pCondMax = p_D(xRef, Me.MT(2).t0 + 273.15) / 100000

                ErrCode = CInt(TK(Me.MT(2)(0)).LimitCk(pCondMax, pCond, True))
                If ErrCode = 0 Then ErrCode = 3

                If Me.MT(2).C2 AndAlso ErrCode = -1 Then
                    ErrCode = CInt(TK(Me.MT(2)(1)).LimitCk(pCondMax, pCond, True))
                    If ErrCode = 0 Then ErrCode = 3
                End If
            End If

            'ECO
            If (Me.Config(3) OrElse valutaECO) AndAlso ErrCode = -1 Then
                ' Outside seasonal mode, the Eco compressors are checked between pMD and pHD with
                ' the third argument False, where the MT and booster checks pass True.
                If Not frm_Main.isSeasonalCalc Then
                    pCondMax = xpMD
                    ErrCode = CInt(TK(Me.Eco(0)).LimitCk(pCondMax, pCond, False))
                    If ErrCode = 0 Then ErrCode = 5

                    If Me.Eco.C2 AndAlso ErrCode = -1 Then
                        ErrCode = CInt(TK(Me.Eco(1)).LimitCk(pCondMax, pCond, False))
                        If ErrCode = 0 Then ErrCode = 5
                    End If
                Else
                    ' In seasonal mode nothing is checked. Instead pHD is lowered to the smaller
                    ' Tc_limit.Max of the Eco compressor(s), changing the stored value for later
                    ' reads; this call's pCond keeps the value captured on entry. For example, pHD
                    ' 95 with a Tc_limit.Max of 90 becomes 90.
                    xpHD = Math.Min(TK(Me.Eco(0)).Tc_limit.Max, xpHD)
                    If Me.Eco.C2 Then xpHD = Math.Min(TK(Me.Eco(1)).Tc_limit.Max, xpHD)
                End If
            End If

            'Booster
            If Me.Config(2) AndAlso ErrCode = -1 Then
                ' The booster works between its own evaporating pressure and MT1's, so pCond
                ' becomes p_D at MT1's t0 and pCondMax p_D at the booster's t0, and the SK list is
                ' used.
                pCond = p_D(xRef, Me.MT(0).t0 + 273.15) / 100000
                pCondMax = p_D(xRef, Me.Boost.t0 + 273.15) / 100000
                ErrCode = CInt(SK(Me.Boost(0)).LimitCk(pCondMax, pCond, True))
                If ErrCode = 0 Then ErrCode = 4
                If Me.Boost.C2 AndAlso ErrCode = -1 Then
                    ErrCode = CInt(SK(Me.Boost(1)).LimitCk(pCondMax, pCond, True))
                    If ErrCode = 0 Then ErrCode = 4
                End If
            End If
        End If

        Return ErrCode
    End Function
    ''' <summary>
    ''' Runs the Eco limit check on its own with the third argument True, whatever the seasonal
    ''' mode. It returns -1 when Config(3) is off.
    ''' </summary>
    Public Function EcoLimitCkCycle(ByRef TK As List(Of Compressor)) As Integer
        Dim ErrCode As Integer = -1

        If Me.Config(3) Then
            'ECO
            Dim pCondMax As Double = xpMD
            Dim pCond As Double = xpHD
            ErrCode = CInt(TK(Me.Eco(0)).LimitCk(pCondMax, pCond, True))
            If ErrCode = 0 Then ErrCode = 5

            If Me.Eco.C2 AndAlso ErrCode = -1 Then
                ErrCode = CInt(TK(Me.Eco(1)).LimitCk(pCondMax, pCond, True))
                If ErrCode = 0 Then ErrCode = 5
            End If
        Else
            ErrCode = -1
        End If

        Return ErrCode
    End Function
    ''' <summary>
    ''' Same levels, pressures and codes as LimitCkCycle, but through CurrentCk. Each slot is
    ''' checked once for fixed speed when FS &gt; 0 (frequency argument -1), and again for variable
    ''' speed when VS &gt; 0 with frequency F(i). The variable-speed checks are skipped in seasonal
    ''' calculation.
    ''' </summary>
    Public Function CurrentCkCycle(ByRef TK As List(Of Compressor), ByRef SK As List(Of Compressor)) As Integer
        Dim pCondMax, pCond As Double
        Dim ErrCode As Integer = -1

        pCond = xpHD

        'pressione massima
        pCondMax = p_D(xRef, Me.MT(0).t0 + 273.15) / 100000

        ' -1 in place of a frequency is passed for the fixed-speed check.
        If Me.MT(0).FS(0) > 0 Then
            ErrCode = CInt(TK(Me.MT(0)(0)).CurrentCk(pCondMax, pCond, -1))
            If ErrCode = 0 Then ErrCode = 1
        End If

        ' The variable-speed check passes the slot's frequency F(0), so a slot with both FS and VS
        ' set is tested twice.
        If Me.MT(0).VS(0) > 0 AndAlso ErrCode = -1 Then
            If Not frm_Main.isSeasonalCalc Then
                ErrCode = CInt(TK(Me.MT(0)(0)).CurrentCk(pCondMax, pCond, Me.MT(0).F(0)))
                If ErrCode = 0 Then ErrCode = 1
            End If
        End If

        If Me.MT(0).C2 AndAlso ErrCode = -1 Then
            If Me.MT(0).FS(1) > 0 Then
                ErrCode = CInt(TK(Me.MT(0)(1)).CurrentCk(pCondMax, pCond, -1))
                If ErrCode = 0 Then ErrCode = 1
            End If

            If Me.MT(0).VS(1) > 0 AndAlso ErrCode = -1 Then
                If Not frm_Main.isSeasonalCalc Then
                    ErrCode = CInt(TK(Me.MT(0)(1)).CurrentCk(pCondMax, pCond, Me.MT(0).F(1)))
                    If ErrCode = 0 Then ErrCode = 1
                End If
            End If
        End If

        If Me.Config(4) AndAlso ErrCode = -1 Then
            'MT2
            If Me.Config(0) AndAlso ErrCode = -1 Then
                ' As in LimitCkCycle, pCondMax follows the current level's t0 while pCond stays at
                ' pHD.
                pCondMax = p_D(xRef, Me.MT(1).t0 + 273.15) / 100000

                If Me.MT(1).FS(0) > 0 Then
                    ErrCode = CInt(TK(Me.MT(1)(0)).CurrentCk(pCondMax, pCond, -1))
                    If ErrCode = 0 Then ErrCode = 2
                End If

                If Me.MT(1).VS(0) > 0 AndAlso ErrCode = -1 Then
                    If Not frm_Main.isSeasonalCalc Then
                        ErrCode = CInt(TK(Me.MT(1)(0)).CurrentCk(pCondMax, pCond, Me.MT(1).F(0)))
                        If ErrCode = 0 Then ErrCode = 2
                    End If
                End If

                If Me.MT(1).C2 AndAlso ErrCode = -1 Then
                    If Me.MT(1).FS(1) > 0 Then
                        ErrCode = CInt(TK(Me.MT(1)(1)).CurrentCk(pCondMax, pCond, -1))
                        If ErrCode = 0 Then ErrCode = 2
                    End If

                    If Me.MT(1).VS(1) > 0 AndAlso ErrCode = -1 Then
                        If Not frm_Main.isSeasonalCalc Then
                            ErrCode = CInt(TK(Me.MT(1)(1)).CurrentCk(pCondMax, pCond, Me.MT(1).F(1)))
                            If ErrCode = 0 Then ErrCode = 2
                        End If
                    End If
                End If
            End If

            'MT3
            If Me.Config(1) AndAlso ErrCode = -1 Then
                pCondMax = p_D(xRef, Me.MT(2).t0 + 273.15) / 100000

                If Me.MT(2).FS(0) > 0 Then
                    ErrCode = CInt(TK(Me.MT(2)(0)).CurrentCk(pCondMax, pCond, -1))
                    If ErrCode = 0 Then ErrCode = 3
                End If

                If Me.MT(2).VS(0) > 0 AndAlso ErrCode = -1 Then
                    If Not frm_Main.isSeasonalCalc Then
                        ErrCode = CInt(TK(Me.MT(2)(0)).CurrentCk(pCondMax, pCond, Me.MT(2).F(0)))
                        If ErrCode = 0 Then ErrCode = 3
                    End If
                End If

                If Me.MT(2).C2 AndAlso ErrCode = -1 Then
                    If Me.MT(2).FS(1) > 0 Then
                        ErrCode = CInt(TK(Me.MT(2)(1)).CurrentCk(pCondMax, pCond, -1))
                        If ErrCode = 0 Then ErrCode = 3
                    End If

                    If Me.MT(2).VS(1) > 0 AndAlso ErrCode = -1 Then
                        If Not frm_Main.isSeasonalCalc Then
                            ErrCode = CInt(TK(Me.MT(2)(1)).CurrentCk(pCondMax, pCond, Me.MT(2).F(1)))
                            If ErrCode = 0 Then ErrCode = 3
                        End If
                    End If
                End If
            End If

            'ECO
            If Me.EcoConfig AndAlso ErrCode = -1 Then
                pCondMax = xpMD
                If Me.Eco.FS(0) > 0 Then
                    ErrCode = CInt(TK(Me.Eco(0)).CurrentCk(pCondMax, pCond, -1))
                    If ErrCode = 0 Then ErrCode = 5
                End If

                If Me.Eco.VS(0) > 0 AndAlso ErrCode = -1 Then
                    If Not frm_Main.isSeasonalCalc Then
                        ErrCode = CInt(TK(Me.Eco(0)).CurrentCk(pCondMax, pCond, Me.Eco.F(0)))
                        If ErrCode = 0 Then ErrCode = 5
                    End If
                End If

                If Me.Eco.C2 AndAlso ErrCode = -1 Then
                    If Me.Eco.FS(1) > 0 Then
                        ErrCode = CInt(TK(Me.Eco(1)).CurrentCk(pCondMax, pCond, -1))
                        If ErrCode = 0 Then ErrCode = 5
                    End If

                    If Me.Eco.VS(1) > 0 AndAlso ErrCode = -1 Then
                        If Not frm_Main.isSeasonalCalc Then
                            ErrCode = CInt(TK(Me.Eco(1)).CurrentCk(pCondMax, pCond, Me.Eco.F(1)))
                            If ErrCode = 0 Then ErrCode = 5
                        End If
                    End If
                End If
            End If

            'Booster
            If Me.Config(2) AndAlso ErrCode = -1 Then
                ' The booster uses MT1's pressure as pCond and its own as pCondMax, checked on the
                ' SK list.
                pCond = p_D(xRef, Me.MT(0).t0 + 273.15) / 100000
                pCondMax = p_D(xRef, Me.Boost.t0 + 273.15) / 100000
                If Me.Boost.FS(0) > 0 Then
                    ErrCode = CInt(SK(Me.Boost(0)).CurrentCk(pCondMax, pCond, -1))
                    If ErrCode = 0 Then ErrCode = 4
                End If

                If Me.Boost.VS(0) > 0 AndAlso ErrCode = -1 Then
                    If Not frm_Main.isSeasonalCalc Then
                        ErrCode = CInt(SK(Me.Boost(0)).CurrentCk(pCondMax, pCond, Me.Boost.F(0)))
                        If ErrCode = 0 Then ErrCode = 4
                    End If
                End If

                If Me.Boost.C2 AndAlso ErrCode = -1 Then
                    If Me.Boost.FS(1) > 0 Then
                        ErrCode = CInt(SK(Me.Boost(1)).CurrentCk(pCondMax, pCond, -1))
                        If ErrCode = 0 Then ErrCode = 4
                    End If

                    If Me.Boost.VS(1) > 0 AndAlso ErrCode = -1 Then
                        If Not frm_Main.isSeasonalCalc Then
                            ErrCode = CInt(SK(Me.Boost(1)).CurrentCk(pCondMax, pCond, Me.Boost.F(1)))
                            If ErrCode = 0 Then ErrCode = 4
                        End If
                    End If
                End If
            End If
        End If

        Return ErrCode
    End Function

    ''' <summary>Configuration Information</summary>
    Default Public Property Config(ByVal i As Integer) As Boolean
        Get
            ' As the default property, Config lets callers write cycle(i) to read flag i; valid
            ' indices are 0 to 5.
            Return xConfig(i)
        End Get
        Set(value As Boolean)
            xConfig(i) = value
        End Set
    End Property
    Public Property EcoConfig As Boolean
        Get
            Return xEcoConfig
        End Get
        Set(ByVal value As Boolean)
            xEcoConfig = value
        End Set
    End Property

    'DEFINITIZIONE PROPRIETA'
    ''' <summary>MT Input Information</summary>
    Public Property MT(ByVal i As Integer) As MT
        Get
            ' Valid indices are 0 to 2, matching the three MT levels created in the constructor.
            Return xMT(i)
        End Get
        Set(value As MT)
            xMT(i) = value
        End Set
    End Property
    ''' <summary>BOOSTER Input Information</summary>
    Public Property Boost As Booster
        Get
            Return xB
        End Get
        Set(value As Booster)
            xB = value
        End Set
    End Property

    ''' <summary>ECO Input Information</summary>
    Public Property Eco As Eco
        Get
            Return xE
        End Get
        Set(value As Eco)
            xE = value
        End Set
    End Property
    ''' <summary>Pressione Intermedia [bar]</summary>
    Public Property pMD As Double
        Get
            Return xpMD
        End Get
        Set(value As Double)
            xpMD = value
        End Set
    End Property
    ''' <summary>Pressione Intermedia Ottimizzata [bar]</summary>
    Public Property pMDinput As Double
        Get
            Return xpMDinput
        End Get
        Set(value As Double)
            xpMDinput = value
        End Set
    End Property
    ''' <summary>Pressione massima</summary>
    Public Property pMax As Double
        Get
            Return xpMax
        End Get
        Set(value As Double)
            xpMax = value
        End Set
    End Property
    ''' <summary>Pressione di mandata [bar]</summary>
    Public Property pHD As Double
        Get
            Return xpHD
        End Get
        Set(value As Double)
            xpHD = value
        End Set
    End Property
    ''' <summary>Temperatura di Mandata [°C]</summary>
    Public Property THD As Double
        Get
            Return xTHD
        End Get
        Set(value As Double)
            xTHD = value
        End Set
    End Property
    ''' <summary>Temperatura uscita Gascooler [°C]</summary>
    Public Property outTHR As Double
        Get
            Return xoutTHR
        End Get
        Set(value As Double)
            xoutTHR = value
        End Set
    End Property
    ''' <summary>Temperatura liquido opzione SC [°C]</summary>
    Public Property extLiqSC As Double
        Get
            Return xextLiqSC
        End Get
        Set(value As Double)
            xextLiqSC = value
        End Set
    End Property
    ''' <summary>Opzione SC presente e attivata</summary>
    Public Property isExtLiqSC As Boolean
        Get
            Return xisExtLiqSC
        End Get
        Set(value As Boolean)
            xisExtLiqSC = value
        End Set
    End Property
    ''' <summary>Configurazione aggiunta FGBOH in IHE</summary>
    Public Property isFGBIHE As Boolean
        Get
            Return xisFGBIHE
        End Get
        Set(value As Boolean)
            xisFGBIHE = value
        End Set
    End Property
    ''' <summary>Temperatura liquido in uscita da FGBOH [°C]</summary>
    Public Property FGBOH As Double
        Get
            Return xFGBOH
        End Get
        Set(value As Double)
            xFGBOH = value
        End Set
    End Property
    ''' <summary>Configurazione FGBOH</summary>
    Public Property FGBOHConfig As Integer
        Get
            Return xFGBOHConfig
        End Get
        Set(value As Integer)
            xFGBOHConfig = value
        End Set
    End Property
    Public Property FGBOHConfigSeas As Integer
        Get
            Return xFGBOHConfigSeas
        End Get
        Set(value As Integer)
            xFGBOHConfigSeas = value
        End Set
    End Property
    ''' <summary> calore recuperabile da Gascooler [W]</summary>
    Public Property Q_HR_Target(ByVal i As Integer) As Double
        Get
            ' Index 0 or 1; the same holds for T_HR1_Target and T_HR2_Target.
            Return xQHR_Target(i)
        End Get
        Set(value As Double)
            xQHR_Target(i) = value
        End Set
    End Property
    ''' <summary>ingresso acqua in Gascooler [°C]</summary>
    Public Property T_HR1_Target(ByVal i As Integer) As Double
        Get
            Return xTHR1_Target(i)
        End Get
        Set(value As Double)
            xTHR1_Target(i) = value
        End Set
    End Property
    ''' <summary>Uscita acqua in Gascooler [°C]</summary>
    Public Property T_HR2_Target(ByVal i As Integer) As Double
        Get
            Return xTHR2_Target(i)
        End Get
        Set(value As Double)
            xTHR2_Target(i) = value
        End Set
    End Property
    ''' <summary>Recupero termico da gascooler/mandata</summary>
    Public Property HRmassRatio As Double
        Get
            Return xHRmassRatio
        End Get
        Set(value As Double)
            xHRmassRatio = value
        End Set
    End Property
    ''' <summary>calore assorbito da MT [kW]</summary>
    Public ReadOnly Property Q_MT(ByVal i As Integer) As Double
        Get
            ' Stored in W and returned in kW: 12500 W reads 12.5. The other Q and P readers below
            ' use the same division.
            Return xQMT(i) / 1000
        End Get
    End Property
    ''' <summary>potenza ai singoli MT [kW]</summary>
    Public ReadOnly Property P_MT(ByVal i As Integer) As Double
        Get
            Return xPMT(i) / 1000
        End Get
    End Property
    ''' <summary>Stato limitante portate circolanti</summary>
    Public Property limitsError(ByVal i As Integer) As Integer
        Get
            ' Index 0 or 1.
            Return xlimitsError(i)
        End Get
        Set(value As Integer)
            xlimitsError(i) = value
        End Set
    End Property
    ''' <summary>calore assorbito da LT [kW]</summary>
    Public ReadOnly Property Q_LT As Double
        Get
            Return xQLT / 1000
        End Get
    End Property
    ''' <summary>potenza a LT [kW]</summary>
    Public ReadOnly Property P_LT As Double
        Get
            Return xPLT / 1000
        End Get
    End Property
    ''' <summary>potenza ECO [kW]</summary>
    Public ReadOnly Property P_Eco As Double
        Get
            Return xPEco / 1000
        End Get
    End Property
    ''' <summary>calore assorbito da Eco [kW]</summary>
    Public ReadOnly Property Q_Eco As Double
        Get
            Return xQEco / 1000
        End Get
    End Property
    ''' <summary>potenza totale [kW]</summary>
    Public ReadOnly Property P_tot As Double
        Get
            Return xPtot / 1000
        End Get
    End Property
    ''' <summary>calore assorbito totale [kW]</summary>
    Public ReadOnly Property Q_tot As Double
        Get
            Return xQtot / 1000
        End Get
    End Property
    ''' <summary>calore recuperabile da DOT [kW]</summary>
    Public ReadOnly Property Q_DOT As Double
        Get
            Return xQDOT / 1000
        End Get
    End Property
    ''' <summary>calore scambiato da ECO [kW]</summary>
    Public ReadOnly Property Q_ESC As Double
        Get
            Return xQESC / 1000
        End Get
    End Property
    ''' <summary>calore recuperabile da IHE in mandata [kW]</summary>
    Public ReadOnly Property Q_IHEMT As Double
        Get
            Return xQIHEMT / 1000
        End Get
    End Property
    ''' <summary>calore recuperabile da IHE in aspirazione [kW]</summary>
    Public ReadOnly Property Q_IHELT As Double
        Get
            Return xQIHELT / 1000
        End Get
    End Property
    ''' <summary>calore recuperabile da FGBOH [kW]</summary>
    Public ReadOnly Property Q_FGB As Double
        Get
            Return xQFGB / 1000
        End Get
    End Property
    ''' <summary>calore recuperabile da ESH [kW]</summary>
    Public ReadOnly Property Q_ESH As Double
        Get
            Return xQESH / 1000
        End Get
    End Property
    ''' <summary>Coefficiente di Prestazione Caldo Totale [W/W]</summary>
    Public ReadOnly Property COP_hot_tot As Double
        Get
            ' The heat rejected is the heat absorbed plus the compressor power: Qtot 30000 W and
            ' Ptot 10000 W give 4.0 here and 3.0 from COP_tot. With Ptot 0, Double division yields
            ' Infinity or NaN rather than an exception.
            Return (xQtot + xPtot) / xPtot
        End Get
    End Property
    ''' <summary>Coefficiente di Prestazione Freddo Totale [W/W]</summary>
    Public ReadOnly Property COP_tot As Double
        Get
            Return xQtot / xPtot
        End Get
    End Property
    ''' <summary>Coefficiente di Prestazione MT () [W/W]</summary>
    Public ReadOnly Property COP_MT(ByVal i As Integer) As Double
        Get
            ' Both values are in W, so the ratio has no unit; a zero power gives Infinity or NaN,
            ' as above.
            Return xQMT(i) / xPMT(i)
        End Get
    End Property

    ''' <summary>Coefficiente di Prestazione Eco(economatore) [W/W]</summary>
    Public ReadOnly Property COP_Eco As Double
        Get
            Return xQEco / xPEco
        End Get
    End Property

    ''' <summary>Coefficiente di Prestazione LT [W/W]</summary>
    Public ReadOnly Property COP_LT As Double
        Get
            Return xQLT / xPLT
        End Get
    End Property

    ''' <summary>Coefficiente Frequenza Target</summary>
    Public Property FreqTarget As Integer
        Get
            Return xFreqTarget
        End Get
        Set(value As Integer)
            xFreqTarget = value
        End Set
    End Property

    ''' <summary>PowerSupply [V] 380V=1</summary>
    Public Property PowerSupply As Integer
        Get
            Return xPowerSupply
        End Get
        Set(value As Integer)
            xPowerSupply = value
        End Set
    End Property
    ''' <summary>Corrente aspirata da Compressore [A]/flow rate</summary>
    Public ReadOnly Property I_MT(ByVal i As Integer) As Double
        Get
            ' Currents are returned as stored, without the /1000 applied to heat and power.
            Return xIMT(i)
        End Get
    End Property
    ''' <summary>Corrente aspirata da Compressore di Bassa/flow rate</summary>
    Public ReadOnly Property I_LT As Double
        Get
            Return xILT
        End Get
    End Property
    ''' <summary>Corrente aspirata da Compressore ECO/flow rate</summary>
    Public ReadOnly Property I_Eco As Double
        Get
            Return xIEco
        End Get
    End Property
    ''' <summary>Corrente totale aspirata</summary>
    Public ReadOnly Property I_tot As Double
        Get
            ' Adds the economizer, the three MT levels and the low-temperature current.
            Return xIEco + xIMT(0) + xIMT(1) + xIMT(2) + xILT
        End Get
    End Property

    ''' <summary>refrigerante utilizzato nel ciclo</summary>
    Public ReadOnly Property Refrigerant As String
        Get
            ' Set to R744 in the constructor and passed as xRef to every refrigerant property call
            ' in the checks.
            Return xRef
        End Get
    End Property

    ''' <summary>Fonte di energia utilizzata nel ciclo</summary>
    Public Property fonte As String
        Get
            Return xfonte
        End Get
        Set(value As String)
            xfonte = value
        End Set
    End Property

    ''' <summary>sottoraffreddamento [K]</summary>
    Public Property Subcooling As Double
        Get
            Return xSC
        End Get
        Set(value As Double)
            xSC = value
        End Set
    End Property
    ''' <summary>Temperatura di condensazione [°C]</summary>
    Public Property Tc As Double
        Get
            Return xTc
        End Get
        Set(value As Double)
            xTc = value
        End Set
    End Property

    ''' <summary><c>Bilancio del PP</c></summary>
    Public Property BilancioPP As Double
        Get
            Return xBilancioPP
        End Get
        Set(value As Double)
            xBilancioPP = value
        End Set
    End Property

    Public Property TK_Application As Boolean
        Get
            Return xTK
        End Get
        Set(value As Boolean)
            xTK = value
        End Set
    End Property

    Public Property Ejector As Boolean
        Get
            Return xEjector
        End Get
        Set(value As Boolean)
            xEjector = value
        End Set
    End Property

    Public Property EntrRatio As Double
        Get
            Return xEntrRatio
        End Get
        Set(value As Double)
            xEntrRatio = value
        End Set
    End Property
    ''' <summary>MT racks with no frequency set by the calculation: AggiornaInput keeps the user's MT frequencies</summary>
    Public Property NPRacks As Boolean

    ''' <summary>
    ''' Creates the three MT levels, the booster and the economizer so the checks can read them
    ''' straight away. ReDim reallocates the flags as all False and the limit codes as zero. The
    ''' refrigerant starts as R744 and HRmassRatio as 1.
    ''' </summary>
    Sub New()
        xMT(0) = New MT
        xMT(1) = New MT
        xMT(2) = New MT

        xB = New Booster
        xE = New Eco

        ReDim xConfig(5)

        xpMD = 0
        xpMax = 0
        xpHD = 0
        xTHD = 0
        xoutTHR = 0
        xRef = "R744"
        xEjector = False
        xHRmassRatio = 1

        ReDim xlimitsError(1)

        xBilancioPP = 0

        xIEco = 0
        xIMT(0) = 0
        xIMT(1) = 0
        xIMT(2) = 0
        xILT = 0
    End Sub

End Class
