' Sizes the compressor groups of the cycle against a mass-flow demand and totals an energy balance
' over the cycle's working points. NewCalcMTFrequency splits the flow at point "1" between
' fixed-speed and variable-speed units on one or two MT groups and writes counts and frequency
' back to MT(0). SeasonalEcoFrequency and SeasonalEcoStep start from the Eco group's stored or
' input unit counts, trim them, then solve the last variable unit's frequency or capacity step so
' the delivered flow meets mTarget, writing the result back to Eco. All sizing methods read points
' by label through id and scale each compressor's flow by the density ratio between two points.
' calcBilancio resets BilancioPP and adds mass flow times enthalpy difference over 3600 for each
' segment the configuration flags switch on.
Imports System.Math
Imports WindowsApplication.LibreriaRefrigerante

Partial Public Class Cycle

    ''' <summary>
    ''' Returns -1 when at least one MT group reaches a split whose variable-speed frequency is at
    ''' or above minStepFreq, and stores that split in MT(0); returns 0 when neither group does,
    ''' leaving MT(0) unchanged and warning unless a seasonal run is in progress.
    ''' </summary>
    Private Function NewCalcMTFrequency(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor)) As Integer
        Dim maxFreq(1) As Double
        maxFreq(0) = xMaxFreq
        maxFreq(1) = xMaxFreq
        Dim minFreq As Double = 0
        ' Lowest variable-speed frequency accepted; a split needing less moves one unit from fixed
        ' to variable speed.
        Dim minStepFreq As Double = 30
        Dim Compr1(1) As Compressor
        Dim mPresq(1) As Double

        Dim fs(1) As Integer ''# Fixed Speed
        Dim capa(1) As Integer
        Dim stepParz(1) As Integer
        Dim stepTotq(1) As Double
        Dim volGap(1) As Double
        Dim dV(1) As Double
        ' Per-group state: 0 not sized, 2 last split fell under minStepFreq, -1 accepted.
        Dim isGapq(1) As Integer

        Dim q As Double
        Dim i As Integer
        Dim Comp1 As Integer
        Dim sSuctionMassFlow, sDischargePress, sSuctionV, sDischargeV As Double
        ' The mass flow at point "1", the demand that the fixed and variable speed units together
        ' must cover.
        sSuctionMassFlow = p(id(p, "1")).m
        sDischargePress = p(id(p, "0")).p
        q = p(id(p, "3")).p
        sSuctionV = p(id(p, "1")).D
        sDischargeV = p(id(p, "0")).D

        For i = 0 To 1
            Compr1(i) = Comp(MT(0)(i))
            ' Per-unit flow of each group at the discharge pressure and the point 3 pressure,
            ' scaled by the density ratio of points 1 and 0.
            mPresq(i) = Compr1(i).MassFlow(sDischargePress, q) * sSuctionV / sDischargeV
        Next

        ' The second group is sized only when C2 is set; otherwise its isGapq stays 0 and it
        ' counts as not accepted below.
        If MT(0).C2 Then
            Comp1 = 1
        Else
            Comp1 = 0
        End If

        Dim tmpfreq As Integer
        For i = 0 To Comp1
            maxFreq(i) = Compr1(i).CalcMaxFreq(sDischargePress, q)
            ' A non-positive maximum frequency skips the group, leaving isGapq at 0.
            If maxFreq(i) > 0 Then
                If maxFreq(i) > MT(0).F(i) Then maxFreq(i) = MT(0).F(i)
                capa(i) = 1
                ' Starts with as many fixed units as fit in the demand; the \ operator rounds both
                ' operands to whole numbers first, e.g. a demand of 10 over a unit flow of 3 gives
                ' 3, which the loop cuts to 2 so one variable unit covers the remaining 4.
                fs(i) = sSuctionMassFlow \ (mPresq(i) * Compr1(i).MotorFactor)
                ' Each pass hands one fixed unit to the variable side; fs reaching -1 at the gap
                ' step ends the loop with isGapq still 2.
                While fs(i) >= 0 AndAlso Not isGapq(i) = -1
                    If fs(i) > 0 Then fs(i) -= 1 'non sono capace di usare il -- di default
                    volGap(i) = fs(i) * mPresq(i) * Compr1(i).MotorFactor
                    ' Flow each variable unit must carry once the fixed units are counted, shared
                    ' over capa units.
                    dV(i) = (sSuctionMassFlow - volGap(i)) / capa(i)
                    ' Finds the lowest whole frequency whose scaled flow covers dV; a match sets
                    ' the counter past the limit to leave the loop.
                    For tmpfreq = minFreq To maxFreq(i)
                        If dV(i) <= mPresq(i) * Compr1(i).FrequencyFactorQ(sDischargePress, q, tmpfreq) Then
                            stepParz(i) = tmpfreq
                            tmpfreq = maxFreq(i) + 1
                        End If
                    Next
                    ' A scan with no match ends with the counter one past the limit, so the group
                    ' runs at its maximum frequency; an early match ends it further on and keeps
                    ' the found value.
                    If tmpfreq = maxFreq(i) + 1 Then stepParz(i) = maxFreq(i)


                    ' If fixed units plus variable units at the chosen frequency still fall short
                    ' of the demand, one fixed unit is restored and the frequency searched again.
                    If sSuctionMassFlow > (mPresq(i) * fs(i) * Compr1(i).MotorFactor + mPresq(i) * Compr1(i).FrequencyFactorQ(sDischargePress, q, stepParz(i)) * capa(i)) Then
                        fs(i) += 1
                        dV(i) = (sSuctionMassFlow - fs(i) * mPresq(i) * Compr1(i).MotorFactor) / capa(i)
                        For tmpfreq = minFreq To maxFreq(i)
                            If dV(i) <= mPresq(i) * Compr1(i).FrequencyFactorQ(sDischargePress, q, tmpfreq) Then
                                stepParz(i) = tmpfreq
                                tmpfreq = maxFreq(i) + 1
                            End If
                        Next
                    End If

                    ' Too low a frequency means too many fixed units, so one moves to variable
                    ' speed and the loop retries.
                    If stepParz(i) < minStepFreq Then
                        isGapq(i) = 2
                        fs(i) -= 1
                        capa(i) += 1
                    Else
                        isGapq(i) = -1
                    End If
                End While
            End If
        Next

        ' Repeats the minimum-frequency test on an accepted result.
        If isGapq(0) = -1 Then If stepParz(0) < minStepFreq Then isGapq(0) = 2
        If isGapq(1) = -1 Then If stepParz(1) < minStepFreq Then isGapq(1) = 2

        ' With both groups accepted only the one with fewer total units is kept, a tie keeping
        ' group 0; the dropped group gets zero units and its configured frequency.
        If isGapq(0) = -1 AndAlso isGapq(1) = -1 Then
            If Comp1 = 1 Then
                If (fs(1) + capa(1)) >= (fs(0) + capa(0)) Then
                    fs(1) = 0
                    capa(1) = 0
                    stepParz(1) = MT(0).F(1)
                Else
                    fs(0) = 0
                    capa(0) = 0
                    stepParz(0) = MT(0).F(0)
                End If
            Else 'se c'è solo l'1°
                fs(1) = 0
                capa(1) = 0
                stepParz(1) = MT(0).F(1)
            End If
        ElseIf isGapq(0) <> -1 AndAlso isGapq(1) = -1 Then 'se c'è solo il 2°
            fs(0) = 0
            capa(0) = 0
            stepParz(0) = MT(0).F(0)
        ElseIf isGapq(0) = -1 AndAlso isGapq(1) <> -1 Then 'se c'è solo l'1°
            fs(1) = 0
            capa(1) = 0
            stepParz(1) = MT(0).F(1)
        End If

        ' Writes both groups, including the zeros of a dropped one.
        If isGapq(0) = -1 OrElse isGapq(1) = -1 Then
            For i = 0 To 1
                MT(0).FS(i) = fs(i)
                MT(0).VS(i) = capa(i)
                MT(0).F(i) = stepParz(i)
            Next
            Return -1
        Else
            ' Reverts the counts of the last gap step so the message reports the split tried
            ' before the frequency fell under the minimum.
            If isGapq(0) = 2 Then
                fs(0) += 1
                capa(0) -= 1
                If Not frm_Main.isSeasonalCalc Then
                    MsgBox("Warning: MT Compressors #1 are too big for this selection!" & vbCr & "Try system without MT #1 or select another compressor" & vbCr & vbCr & _
                       "Selection result:" & vbCr & _
                       "- " & Compr1(0).CName & " / # Fixed Speed: " & fs(0) & " / # Variable Speed: " & capa(0) & " / VS Frequency: " & stepParz(0), MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                End If
            End If
            If isGapq(1) = 2 Then
                fs(1) += 1
                capa(1) -= 1
                If Not frm_Main.isSeasonalCalc Then
                    MsgBox("Warning: MT Compressors #2 are too big for this selection!" & vbCr & "Try system without MT #2 or select another compressor" & vbCr & vbCr & _
                           "Selection result:" & vbCr & _
                           "- " & Compr1(1).CName & " / # Fixed Speed: " & fs(1) & " / # Variable Speed: " & capa(1) & " / VS Frequency: " & stepParz(1), MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                End If
            End If
            Return 0
        End If
    End Function


    ''' <summary>
    ''' Adds to BilancioPP one term per active cycle segment: the mass flow at a labelled point
    ''' times an enthalpy difference between two points, divided by 3600. The point labels depend on
    ''' the configuration flags chosen first.
    ''' </summary>
    Private Sub calcBilancio(ByVal wpsTemp As List(Of WorkingPoint))
        ' Reset because every term below adds to the field.
        BilancioPP = 0
        Dim [SET], SET2 As String
        If Me(3) OrElse Me(0) Then
            [SET] = "MT1.1"
            SET2 = "MT1.2"
        Else
            [SET] = "1"
            SET2 = "2"
        End If

        Dim RET As String
        If Me(4) Then RET = "6" Else RET = "4"

        Dim PRE As String
        If (Eco.isECOIHE AndAlso Me(3)) OrElse FGBOHConfig = 1 OrElse (MT(0).IHEOH > 0) Then PRE = "3'" Else PRE = "3"
        If Eco.isECOIHE AndAlso Me(3) Then If wpsTemp.Item(id(wpsTemp, "E1")).m = 0 AndAlso Not FGBOHConfig = 1 Then PRE = "3"

        Dim DIS As String
        If FGBOHConfig = 3 Then DIS = "5''" Else DIS = "5s"

        '#### MT ####
        BilancioPP += (wpsTemp.Item(id(wpsTemp, [SET])).m * ((wpsTemp.Item(id(wpsTemp, SET2)).H - wpsTemp.Item(id(wpsTemp, [SET])).H))) / 3600

        ' With Me(5) the 7'-to-8 difference is weighted by the flow at 8; otherwise the flow at 7'
        ' is used over 7' to RET.
        If Me(5) Then
            BilancioPP += (wpsTemp.Item(id(wpsTemp, "8")).m * (wpsTemp.Item(id(wpsTemp, "7'")).H - wpsTemp.Item(id(wpsTemp, "8")).H)) / 3600
        Else
            BilancioPP += (wpsTemp.Item(id(wpsTemp, "7'")).m * ((wpsTemp.Item(id(wpsTemp, "7'")).H - wpsTemp.Item(id(wpsTemp, RET)).H))) / 3600
        End If
        '#########

        Dim hE1m As Double
        If Me(2) Then
            Dim B As String
            ' LT1' replaces LT1 as the end state when the Boost group's IHEOH is positive.
            If Boost.IHEOH > 0 Then B = "LT1'" Else B = "LT1"
            BilancioPP += (wpsTemp.Item(id(wpsTemp, "LT1")).m * ((wpsTemp.Item(id(wpsTemp, "LT2")).H - wpsTemp.Item(id(wpsTemp, "LT1")).H))) / 3600
            BilancioPP += (wpsTemp.Item(id(wpsTemp, "LT1")).m * ((wpsTemp.Item(id(wpsTemp, B)).H - wpsTemp.Item(id(wpsTemp, "LT3")).H))) / 3600

            If Boost.isDOT Then
                BilancioPP += (wpsTemp.Item(id(wpsTemp, "LT1")).m * ((wpsTemp.Item(id(wpsTemp, "LT2'")).H - wpsTemp.Item(id(wpsTemp, "LT2")).H))) / 3600
            End If
        End If

        If Me(3) Then 'Compressore inferiore
            ' The E1 terms are skipped when E1 has no flow.
            If wpsTemp.Item(id(wpsTemp, "E1")).m > 0 Then
                ' Converts E1's temperature, lowered by Eco.POH, to kelvin and scales its pressure
                ' by 100000 before the enthalpy lookup.
                hE1m = h_Tp(Refrigerant, wpsTemp.Item(id(wpsTemp, "E1")).T - Eco.POH + 273.15, wpsTemp.Item(id(wpsTemp, "E1")).p * 100000)
                BilancioPP += wpsTemp.Item(id(wpsTemp, "E1")).m * (wpsTemp(id(wpsTemp, "E2")).H - wpsTemp(id(wpsTemp, "E1")).H) / 3600
                BilancioPP += (wpsTemp.Item(id(wpsTemp, "E1")).m * ((wpsTemp.Item(id(wpsTemp, "E1")).H - hE1m)) / 3600)
                If Eco.isAC Then
                    BilancioPP += wpsTemp.Item(id(wpsTemp, "AC")).m * (wpsTemp(id(wpsTemp, "AC")).H - wpsTemp(id(wpsTemp, "4'")).H) / 3600
                End If
            End If
        End If


        If Me(0) Then
            BilancioPP += (wpsTemp.Item(id(wpsTemp, "MT2.1")).m * (wpsTemp.Item(id(wpsTemp, "MT2.2")).H - wpsTemp.Item(id(wpsTemp, "MT2.1")).H)) / 3600
            BilancioPP += wpsTemp.Item(id(wpsTemp, "MT2.1")).m * (wpsTemp.Item(id(wpsTemp, "MT2.1")).H - wpsTemp.Item(id(wpsTemp, "MT2.3")).H) / 3600
        End If

        ' The term from 5 to DIS, whose label follows FGBOHConfig, is added only when isExtLiqSC
        ' is set.
        If isExtLiqSC Then
            BilancioPP += wpsTemp.Item(id(wpsTemp, "5")).m * ((wpsTemp.Item(id(wpsTemp, "5")).H - wpsTemp.Item(id(wpsTemp, DIS)).H)) / 3600
        End If


        BilancioPP += (wpsTemp.Item(id(wpsTemp, PRE)).m * ((wpsTemp.Item(id(wpsTemp, PRE)).H - wpsTemp.Item(id(wpsTemp, "2")).H))) / 3600

    End Sub

    ''' <summary>
    ''' Seasonal Eco Condition regulation: Frequency Analysis
    ''' </summary>
    ''' <param name="p">List of workingpoint</param>
    ''' <param name="Comp">List of Compressor</param>
    ''' <param name="mTarget">Mass flow target to reach</param>
    Private Sub SeasonalEcoFrequency(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor), ByVal mTarget As Double, Optional ByVal isIterative As Boolean = False)
        Dim maxFreq(1) As Double
        maxFreq(0) = xMaxFreq
        maxFreq(1) = xMaxFreq
        Dim minStepFreq As Double = 30
        Dim mDot As Double
        Dim Compr1(1) As Compressor
        Dim mPresq(1) As Double
        Dim i As Integer
        Dim n As Integer
        Dim Comp1 As Integer
        Dim dV As Double
        Dim sSuctionV As Double
        Dim sDischargeV As Double
        Dim sumOfStep As Integer
        Dim fs(1) As Integer ''# Fixed Speed
        Dim cs(1) As Integer ''# Variable Speed
        Dim fq(1) As Double ''# Step
        Dim isGapq As Boolean
        Dim isGap As Integer = 0

        sSuctionV = p(id(p, "E1")).D
        sDischargeV = p(id(p, "E0")).D
        For i = 0 To 1
            Compr1(i) = Comp(Eco(i))
            ' Per-unit flow at xpMD and xpHD, scaled by the density ratio of points E1 and E0.
            mPresq(i) = Compr1(i).MassFlow(xpMD, xpHD) * sSuctionV / sDischargeV
        Next
        isGapq = Eco.C2
        If isGapq Then
            Comp1 = 1
        Else
            Comp1 = 0
        End If

        If isIterative Then
            ' Input counts are used only when mTarget is at least the flow MassFlow gives for the
            ' E stage; below it the stored FS and VS counts are the starting point.
            If mTarget < MassFlow(p(id(p, "E1")), p(id(p, "3")), p(id(p, "E0")), Comp, "E", -1) Then
                isIterative = False
            End If
        End If

        For i = 0 To Comp1
            If isIterative Then
                ' Groups with no variable units cap at 70; any cap is then limited by Eco.MaxFreq.
                If Eco.VSinput(i) > 0 Then
                    maxFreq(i) = Compr1(i).CalcMaxFreq(xpMD, xpHD)
                Else
                    maxFreq(i) = 70
                End If
            Else
                If Eco.VS(i) > 0 Then
                    maxFreq(i) = Compr1(i).CalcMaxFreq(xpMD, xpHD)
                Else
                    maxFreq(i) = 70
                End If
            End If
            If maxFreq(i) > Eco.MaxFreq(i) Then maxFreq(i) = Eco.MaxFreq(i)

            If isIterative Then
                fs(i) = Eco.FSinput(i)
                cs(i) = Eco.VSinput(i)
            Else
                fs(i) = Eco.FS(i)
                cs(i) = Eco.VS(i)
            End If

            ' Total units across the sized groups; the loop stops when it reaches 0.
            sumOfStep += fs(i) + cs(i)
        Next

        fq(0) = maxFreq(0)
        fq(1) = maxFreq(1)
        ' Delivered flow: fixed units at MotorFactor plus variable units at the flow factor of
        ' their current frequency. Group 1's terms are zero when only one group is sized, since
        ' its counts stay 0.
        dV = fs(0) * mPresq(0) * Compr1(0).MotorFactor + fs(1) * mPresq(1) * Compr1(1).MotorFactor + cs(0) * mPresq(0) * Compr1(0).FrequencyFactorQ(xpMD, xpHD, fq(0)) + cs(1) * mPresq(1) * Compr1(1).FrequencyFactorQ(xpMD, xpHD, fq(1))
        ' Each pass lowers group 0's variable units to minStepFreq, then group 1's, and only if
        ' the flow still exceeds mTarget removes one unit, fixed before variable and group 0
        ' before group 1, then restarts at maximum frequency. The loop settles (isGap -1) at the
        ' first turn-down that brings the flow to mTarget or below.
        While sumOfStep > 0 AndAlso Not isGap = -1 AndAlso dV > mTarget
            fq(0) = minStepFreq
            dV = fs(0) * mPresq(0) * Compr1(0).MotorFactor + fs(1) * mPresq(1) * Compr1(1).MotorFactor + cs(0) * mPresq(0) * Compr1(0).FrequencyFactorQ(xpMD, xpHD, fq(0)) + cs(1) * mPresq(1) * Compr1(1).FrequencyFactorQ(xpMD, xpHD, fq(1))
            If dV > mTarget Then
                fq(1) = minStepFreq
                dV = fs(0) * mPresq(0) * Compr1(0).MotorFactor + fs(1) * mPresq(1) * Compr1(1).MotorFactor + cs(0) * mPresq(0) * Compr1(0).FrequencyFactorQ(xpMD, xpHD, fq(0)) + cs(1) * mPresq(1) * Compr1(1).FrequencyFactorQ(xpMD, xpHD, fq(1))
                If dV > mTarget Then
                    sumOfStep -= 1
                    If fs(0) <> 0 Then
                        fs(0) -= 1
                    ElseIf fs(1) <> 0 Then
                        fs(1) -= 1
                    ElseIf cs(0) <> 0 Then
                        cs(0) -= 1
                    ElseIf cs(1) <> 0 Then
                        cs(1) -= 1
                    End If
                    ' When the last unit is removed dV is not recomputed and the loop ends on
                    ' sumOfStep.
                    If sumOfStep > 0 Then
                        fq(0) = maxFreq(0)
                        fq(1) = maxFreq(1)
                        dV = fs(0) * mPresq(0) * Compr1(0).MotorFactor + fs(1) * mPresq(1) * Compr1(1).MotorFactor + cs(0) * mPresq(0) * Compr1(0).FrequencyFactorQ(xpMD, xpHD, fq(0)) + cs(1) * mPresq(1) * Compr1(1).FrequencyFactorQ(xpMD, xpHD, fq(1))
                    End If
                Else
                    isGap = -1
                End If
            Else
                isGap = -1
            End If

        End While

        ' Only a settled search solves a frequency; otherwise the frequencies are stored as the
        ' loop left them.
        If isGap = -1 Then
            ' If group 1 is still at its maximum only group 0 was turned down, so group 0's
            ' frequency is solved; otherwise group 0 stays at minStepFreq and group 1's is solved.
            If fq(1) <> minStepFreq Then
                ' Per-unit flow factor needed, e.g. mTarget 100, other units 60, cs(0) 2 and
                ' mPresq(0) 25 give (100-60)/(2*25) = 0.8, which FrequencyByFreqFactQ turns into a
                ' frequency between minStepFreq and maxFreq(0).
                mDot = (mTarget - (fs(0) * mPresq(0) * Compr1(0).MotorFactor + fs(1) * mPresq(1) * Compr1(1).MotorFactor + cs(1) * mPresq(1) * Compr1(1).FrequencyFactorQ(xpMD, xpHD, fq(1)))) / (cs(0) * mPresq(0))
                fq(0) = Compr1(0).FrequencyByFreqFactQ(xpMD, xpHD, mDot, minStepFreq, maxFreq(0), 99)
            Else
                mDot = (mTarget - (fs(0) * mPresq(0) * Compr1(0).MotorFactor + fs(1) * mPresq(1) * Compr1(1).MotorFactor + cs(0) * mPresq(0) * Compr1(0).FrequencyFactorQ(xpMD, xpHD, fq(0)))) / (cs(1) * mPresq(1))
                fq(1) = Compr1(1).FrequencyByFreqFactQ(xpMD, xpHD, mDot, minStepFreq, maxFreq(1), 99)
            End If
        End If

        ' Writes the trimmed counts and frequencies back to Eco, replacing FS and VS even when the
        ' run started from the input counts.
        Eco.FS(0) = fs(0)
        Eco.VS(0) = cs(0)
        Eco.FS(1) = fs(1)
        Eco.VS(1) = cs(1)
        Eco.F(0) = fq(0)
        Eco.F(1) = fq(1)
    End Sub

    ''' <summary>
    ''' Same trimming as SeasonalEcoFrequency for units regulated by capacity step: steps run from
    ''' frm_Main.minCapStep to 100, flow scales with MotorFactor times StepFactorQ, the per-unit
    ''' flow uses the pressures at E0 and 3, and variable counts come from Capa.
    ''' </summary>
    Private Sub SeasonalEcoStep(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor), ByVal mTarget As Double, Optional ByVal isIterative As Boolean = False)
        Dim maxFreq As Double = 100
        Dim minStepFreq As Double = frm_Main.minCapStep
        Dim mDot As Double
        Dim Compr1(1) As Compressor
        Dim mPresq(1) As Double
        Dim i As Integer
        Dim n As Integer
        Dim Comp1 As Integer
        Dim dV As Double
        Dim sumOfStep As Integer
        Dim fs(1) As Integer ''# Fixed Speed
        Dim cs(1) As Integer ''# Variable Speed
        ' Integer, so solved steps are rounded to whole steps.
        Dim fq(1) As Integer ''# Step
        Dim isGapq As Boolean
        Dim isGap As Integer = 0
        Dim pm, p2, v_r, v1 As Double

        pm = p(id(p, "E0")).p
        p2 = p(id(p, "3")).p
        v_r = p(id(p, "E1")).D
        v1 = p(id(p, "E0")).D
        For i = 0 To 1
            Compr1(i) = Comp(Eco(i))
            mPresq(i) = Compr1(i).MassFlow(pm, p2) * v_r / v1
        Next
        isGapq = Eco.C2
        If isGapq Then
            Comp1 = 1
        Else
            Comp1 = 0
        End If

        If isIterative Then
            If mTarget < MassFlow(p(id(p, "E1")), p(id(p, "3")), p(id(p, "E0")), Comp, "E", -1) Then
                isIterative = False
            End If
        End If

        For i = 0 To Comp1
            If isIterative Then
                fs(i) = Eco.FSinput(i)
                cs(i) = Eco.VSinput(i)
            Else
                fs(i) = Eco.FS(i)
                cs(i) = Eco.Capa(i)
            End If

            sumOfStep += fs(i) + cs(i)
        Next

        fq(0) = maxFreq
        fq(1) = maxFreq
        dV = fs(0) * mPresq(0) * Compr1(0).MotorFactor + fs(1) * mPresq(1) * Compr1(1).MotorFactor + cs(0) * mPresq(0) * Compr1(0).MotorFactor * Compr1(0).StepFactorQ(fq(0)) + cs(1) * mPresq(1) * Compr1(1).MotorFactor * Compr1(1).StepFactorQ(fq(1))
        While sumOfStep > 0 AndAlso Not isGap = -1 AndAlso dV > mTarget
            fq(0) = minStepFreq
            dV = fs(0) * mPresq(0) * Compr1(0).MotorFactor + fs(1) * mPresq(1) * Compr1(1).MotorFactor + cs(0) * mPresq(0) * Compr1(0).MotorFactor * Compr1(0).StepFactorQ(fq(0)) + cs(1) * mPresq(1) * Compr1(1).MotorFactor * Compr1(1).StepFactorQ(fq(1))
            If dV > mTarget Then
                fq(1) = minStepFreq
                dV = fs(0) * mPresq(0) * Compr1(0).MotorFactor + fs(1) * mPresq(1) * Compr1(1).MotorFactor + cs(0) * mPresq(0) * Compr1(0).MotorFactor * Compr1(0).StepFactorQ(fq(0)) + cs(1) * mPresq(1) * Compr1(1).MotorFactor * Compr1(1).StepFactorQ(fq(1))
                If dV > mTarget Then
                    sumOfStep -= 1
                    If fs(0) <> 0 Then
                        fs(0) -= 1
                    ElseIf fs(1) <> 0 Then
                        fs(1) -= 1
                    ElseIf cs(0) <> 0 Then
                        cs(0) -= 1
                    ElseIf cs(1) <> 0 Then
                        cs(1) -= 1
                    End If
                    If sumOfStep > 0 Then
                        fq(0) = maxFreq
                        fq(1) = maxFreq
                        dV = fs(0) * mPresq(0) * Compr1(0).MotorFactor + fs(1) * mPresq(1) * Compr1(1).MotorFactor + cs(0) * mPresq(0) * Compr1(0).MotorFactor * Compr1(0).StepFactorQ(fq(0)) + cs(1) * mPresq(1) * Compr1(1).MotorFactor * Compr1(1).StepFactorQ(fq(1))
                    End If
                Else
                    isGap = -1
                End If
            Else
                isGap = -1
            End If

        End While

        If isGap = -1 Then
            If fq(1) <> minStepFreq Then
                mDot = (mTarget - (fs(0) * mPresq(0) * Compr1(0).MotorFactor + fs(1) * mPresq(1) * Compr1(1).MotorFactor + cs(1) * mPresq(1) * Compr1(1).MotorFactor * Compr1(1).StepFactorQ(fq(1)))) / (cs(0) * mPresq(0) * Compr1(0).MotorFactor)
                ' The step is taken as proportional to the needed factor: a factor of 0.734 gives
                ' 73.4, stored as 73.
                fq(0) = mDot * 100
            Else
                mDot = (mTarget - (fs(0) * mPresq(0) * Compr1(0).MotorFactor + fs(1) * mPresq(1) * Compr1(1).MotorFactor + cs(0) * mPresq(0) * Compr1(0).MotorFactor * Compr1(0).StepFactorQ(fq(0)))) / (cs(1) * mPresq(1) * Compr1(1).MotorFactor)
                fq(1) = mDot * 100
            End If
        End If

        ' Results go to FS, Capa and StepParz rather than VS and F.
        Eco.FS(0) = fs(0)
        Eco.Capa(0) = cs(0)
        Eco.FS(1) = fs(1)
        Eco.Capa(1) = cs(1)
        Eco.StepParz(0) = fq(0)
        Eco.StepParz(1) = fq(1)
    End Sub
End Class
