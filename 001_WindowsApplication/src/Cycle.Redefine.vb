' Works out, for the medium-temperature stages 1 to 3 and the booster stage "B", the
' separator-inlet enthalpy that holds the target process temperature, the mass flow needed for a
' heat target, and which compressors and how many of them must run. The CalcEnthalpy functions
' average the enthalpies of named points in the working-point list p, weighted by the stage mass
' flows. MassFlowTarget turns a stage heat target and an enthalpy rise into a mass flow.
' ReDefineCycle sizes fixed-speed units plus one frequency-driven unit for the compressors already
' set on MT or Boost and stores the counts in FS, VS and F. ReDefineCycleForSelectionAC reads
' those counts back, tries every eligible compressor or pair of compressors against the target,
' and writes the smallest capacity that meets it into MT or Boost, reusing the Sequenze list on
' later calls.
Partial Public Class Cycle

    ' ------------------------------------------------------
    ' Provides Evaluation of Enthalpy in input to separator to mantain the target process temperature
    ' Everything is refeered i.e. the mass flow must be multiplied for xHR to obsain the real mass flow
    ' ------------------------------------------------------
    Private Function CalcEnthalpyH1_B_MT123_Target(ByRef p As List(Of WorkingPoint), m1 As Double, m2 As Double, m3 As Double, mB As Double) As Double
        ' The weights add up to one, because (m1+m2+m3)·x4 + (m1+m2+m3)(1-x4) - (m2+m3+mB) + mB =
        ' m1, so the result is a true mass-weighted average; for example m1=2, m2=1, m3=0, mB=0.5,
        ' x4=0.2 gives the weights 0.3 on point 9, 0.45 on 7' and 0.25 on LT2.
        Dim x4 As Double = p(id(p, "4")).Q
        ' The booster return enthalpy is taken from LT2 or LT2' according to xB.isDOT; the formula
        ' is otherwise the same in both branches.
        If xB.isDOT = False Then
            ' If m1 is zero the division gives an infinite or NaN Double rather than an error, and
            ' a large mB can make the 7' weight negative.
            CalcEnthalpyH1_B_MT123_Target = ((m1 + m2 + m3) * x4 * p(id(p, "9")).H + ((m1 + m2 + m3) * (1 - x4) - (m2 + m3 + mB)) * p(id(p, "7'")).H + (mB) * p(id(p, "LT2")).H) / m1
        Else
            CalcEnthalpyH1_B_MT123_Target = ((m1 + m2 + m3) * x4 * p(id(p, "9")).H + ((m1 + m2 + m3) * (1 - x4) - (m2 + m3 + mB)) * p(id(p, "7'")).H + (mB) * p(id(p, "LT2'")).H) / m1
        End If

    End Function
    ''' <summary>
    ''' Same balance as the three-stage version with m3 left out, so its weights again sum to
    ''' (m1+m2)/m1 - m2/m1 = 1.
    ''' </summary>
    Private Function CalcEnthalpyH1_B_MT12_Target(ByRef p As List(Of WorkingPoint), m1 As Double, m2 As Double, mB As Double) As Double
        Dim x4 As Double = p(id(p, "4")).Q
        If xB.isDOT = False Then
            CalcEnthalpyH1_B_MT12_Target = ((m1 + m2) * x4 * p(id(p, "9")).H + ((m1 + m2) * (1 - x4) - m2 - mB) * p(id(p, "7'")).H + (mB) * p(id(p, "LT2")).H) / m1
        Else
            CalcEnthalpyH1_B_MT12_Target = ((m1 + m2) * x4 * p(id(p, "9")).H + ((m1 + m2) * (1 - x4) - m2 - mB) * p(id(p, "7'")).H + (mB) * p(id(p, "LT2'")).H) / m1
        End If
    End Function
    ' ------------------------------------------------------
    ' Provides Evaluation of Enthalpy in input to separator to mantain the target process temperature
    ' Everything is refeered i.e. the mass flow must be multiplied for xHR to obsain the real mass flow
    ' ------------------------------------------------------
    Private Function CalcEnthalpyH1_MT1_Target(ByRef p As List(Of WorkingPoint), m1 As Double, m2 As Double, Optional m3 As Double = 0) As Double
        ' With m3 left at 0 this is the two-stage balance with no booster stream: vapour
        ' (m1+m2+m3)·x4 at point 9, and the remaining liquid minus the flows of stages 2 and 3 at
        ' 7'.
        Dim x4 As Double = p(id(p, "4")).Q
        ' Example: m1=1, m2=1, x4=0.25 gives weights 0.5 on H9 and (1.5-1)=0.5 on H7', which sum
        ' to one.
        CalcEnthalpyH1_MT1_Target = ((m1 + m2 + m3) * x4 * p(id(p, "9")).H + ((m1 + m2 + m3) * (1 - x4) - m2 - m3) * p(id(p, "7'")).H) / m1
    End Function
    ' ------------------------------------------------------
    ' Provides Evaluation of Enthalpy in input to separator to mantain the target process temperature
    ' ------------------------------------------------------
    Private Function CalcEnthalpyH1_E_B_MT1_Target(ByRef p As List(Of WorkingPoint), m1 As Double, mB As Double) As Double
        Dim x4 As Double = p(id(p, "4")).Q
        If xB.isDOT = False Then
            ' No flash vapour term here: the inlet is only mB at the booster return enthalpy and
            ' m1-mB at 7', so with mB=0 the result equals H(7').
            CalcEnthalpyH1_E_B_MT1_Target = (mB * p(id(p, "LT2")).H + (m1 - mB) * p(id(p, "7'")).H) / m1

        Else
            CalcEnthalpyH1_E_B_MT1_Target = (mB * p(id(p, "LT2'")).H + (m1 - mB) * p(id(p, "7'")).H) / m1
        End If
    End Function
    ' ------------------------------------------------------
    ' Provides Evaluation of Enthalpy in input to separator to mantain the target process temperature
    ' Everything is refeered i.e. the mass flow must be multiplied for xHR to obsain the real mass flow
    ' ------------------------------------------------------
    Private Function CalcEnthalpyH1_B_MT1_Target(ByRef p As List(Of WorkingPoint), m1 As Double, mB As Double, Optional x4 As Double = -99) As Double
        ' -99 acts as the "not given" marker; callers may pass their own quality, for instance
        ' during an iteration, and otherwise the quality of point 4 is used.
        If x4 = -99 Then x4 = p(id(p, "4")).Q
        If xB.isDOT = False Then
            ' Weights: (m1(1-x4) - mB)/m1 at 7', x4 at point 9 and mB/m1 at the booster return;
            ' e.g. x4=0.2 and mB=0.3·m1 give 0.5, 0.2 and 0.3.
            CalcEnthalpyH1_B_MT1_Target = ((m1 * (1 - x4) - mB) * p(id(p, "7'")).H + m1 * x4 * p(id(p, "9")).H + (mB) * p(id(p, "LT2")).H) / m1
        Else
            CalcEnthalpyH1_B_MT1_Target = ((m1 * (1 - x4) - mB) * p(id(p, "7'")).H + m1 * x4 * p(id(p, "9")).H + (mB) * p(id(p, "LT2'")).H) / m1
        End If

    End Function
    ' ------------------------------------------------------
    ' Provides Evaluation of the compressors job split when the storage is needed
    ' ------------------------------------------------------
    Private Function ReDefineCycleForSelectionAC(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor),
                           mTarget As Double, State As String, ByRef Sequenze As List(Of Sequenza),
                           ByRef Barra As ProgressBar) As Integer
        Dim MaxFreq As Double = xMaxFreq
        Dim MinFreq As Double = 30
        Dim C(1) As Compressor
        Dim m(1) As Double
        Dim i, j, N As Integer
        Dim ij, ik As Double
        Dim xP1, xP2, xHR, xHR1 As Double
        Dim CurrentMass As Double
        Dim SelectedComp(1) As Integer
        Dim SelectedNumber(1) As Integer
        Dim SelectedFrequency(1) As Integer
        Dim xMLTMT123(1) As Double
        Dim xMLTMT1(1) As Double
        Dim ActualFreqLaw(1) As Double
        Dim ActualNumberLaw(1) As Double
        Dim check As Boolean
        Dim k4 As Integer
        Dim difference0 As Integer
        ' -1 is the success result; State is returned when an MT stage finds no candidate, and 4
        ' when the booster finds none.
        ReDefineCycleForSelectionAC = -1
        ' A list already filled by an earlier call is only searched again, with the current
        ' densities; the Else branch builds it from scratch.
        If Sequenze.Count > 0 Then
            Select Case State
                Case 1
                    If ConfigInt() = 0 OrElse ConfigInt() = 4 OrElse ConfigInt() = -1 Then
                        xHR1 = p(id(p, "1")).D
                    Else
                        xHR1 = p(id(p, "MT1.1")).D
                    End If
                    ' For stage 1 the density is divided by the snapshot at MT1.1_prec, which the
                    ' building branch refreshes from MT1.1 on its first call.
                    xHR = p(id(p, "MT1.1_prec")).D
                Case 2
                    xHR1 = p(id(p, "MT2.1")).D
                    xHR = p(id(p, "MT2.0")).D
                Case 3
                    xHR1 = p(id(p, "MT3.1")).D
                    xHR = p(id(p, "MT3.0")).D
                Case "B"
                    xHR1 = p(id(p, "LT1")).D
                    xHR = p(id(p, "LT0")).D
            End Select

            Select Case State
                Case 1, 2, 3
                    If Sequenze.Count > 0 Then
                        ' C2 marks a stage that runs two compressor models, so slots 0 and 1 are
                        ' both copied (k4=1); otherwise only slot 0 is copied.
                        check = MT(State - 1).C2
                        If check = True Then
                            k4 = 1
                        Else
                            k4 = 0
                        End If
                        ' Stored mass flows are rescaled by the ratio of the current densities, so
                        ' the list stays valid after the state points move.
                        CurrentMass = Sequenze(0).MassFlow * xHR1 / xHR
                        For i = 0 To k4
                            MT(State - 1)(i) = Sequenze(0)(i)
                            MT(State - 1).F(i) = Sequenze(0).Freq(i)
                        Next i
                        For j = 1 To Sequenze.Count - 1
                            ' The pick moves to candidate j when the current pick is below target,
                            ' or when j still exceeds the target with less flow. Example with
                            ' target 100 and flows 120, 90, 110: 120 is kept over 90, then 110
                            ' replaces it, so the result is the smallest flow at or above target.
                            If CurrentMass < mTarget OrElse (CurrentMass > Sequenze(j).MassFlow * xHR1 / xHR AndAlso Sequenze(j).MassFlow * xHR1 / xHR > mTarget) Then
                                For i = 0 To k4
                                    MT(State - 1)(i) = Sequenze(j)(i)
                                    MT(State - 1).F(i) = Sequenze(j).Freq(i)
                                Next i
                                CurrentMass = Sequenze(j).MassFlow * xHR1 / xHR
                            End If
                        Next j
                    Else
                        ReDefineCycleForSelectionAC = State
                    End If
                Case "B"
                    If Sequenze.Count > 0 Then
                        check = Boost.C2
                        If check = True Then
                            k4 = 1
                        Else
                            k4 = 0
                        End If
                        ' Booster candidates are compared on the stored mass flow as it is, with
                        ' no density rescaling and no target test, so the smallest flow in the
                        ' list wins.
                        CurrentMass = Sequenze(0).MassFlow
                        For i = 0 To k4
                            Boost(i) = Sequenze(0)(i)
                            Boost.F(i) = Sequenze(0).Freq(i)
                        Next i
                        For j = 1 To Sequenze.Count - 1
                            If CurrentMass > Sequenze(j).MassFlow Then
                                For i = 0 To k4
                                    Boost(i) = Sequenze(j)(i)
                                    Boost.F(i) = Sequenze(j).Freq(i)
                                Next i
                                CurrentMass = Sequenze(j).MassFlow
                            End If
                        Next j
                    Else
                        ReDefineCycleForSelectionAC = 4
                    End If
            End Select
        Else
            ' Refreshes the MT1.1_prec snapshot from the pressure and enthalpy of MT1.1, so that
            ' later list searches for stage 1 can rescale against it.
            p(id(p, "MT1.1_prec")).Calc("ph", p(id(p, "MT1.1")).p, p(id(p, "MT1.1")).H)

            ' N is the last index in Comp; the loops below run from 0 to N.
            N = Comp.Count - 1 '' Numero di stadi meno uno
            ' xFreqTarget 0 selects the nominal motor frequency of the first compressor, -1
            ' selects xMaxFreq, and any other value is used as the frequency itself.
            If xFreqTarget = 0 Then
                MaxFreq = Comp(0).NomF(Comp(0).NMotor)
            ElseIf xFreqTarget = -1 Then
                MaxFreq = xMaxFreq
            Else
                MaxFreq = xFreqTarget
            End If
            Select Case State
                Case 1
                    xP1 = p(id(p, "0")).p
                    xP2 = p(id(p, "3")).p
                    If ConfigInt() = 0 OrElse ConfigInt() = 4 OrElse ConfigInt() = -1 Then
                        xHR1 = p(id(p, "1")).D
                    Else
                        xHR1 = p(id(p, "MT1.1")).D
                    End If
                    ' Here stage 1 divides by the density at point 0, whereas the list-search
                    ' branch divides by the snapshot at MT1.1_prec.
                    xHR = p(id(p, "0")).D
                Case 2
                    xP1 = p(id(p, "MT2.0")).p
                    xP2 = p(id(p, "3")).p
                    xHR1 = p(id(p, "MT2.1")).D
                    xHR = p(id(p, "MT2.0")).D
                Case 3
                    xP1 = p(id(p, "MT3.0")).p
                    xP2 = p(id(p, "3")).p
                    xHR1 = p(id(p, "MT3.1")).D
                    xHR = p(id(p, "MT3.0")).D
                Case "B"
                    xP1 = p(id(p, "LT0")).p
                    xP2 = p(id(p, "0")).p
                    xHR1 = p(id(p, "LT1")).D
                    xHR = p(id(p, "LT0")).D
            End Select

            Select Case State
                Case 1, 2, 3
                    check = MT(State - 1).C2
                    If check = True Then
                        k4 = 1
                        ' The progress bar maximum matches the last value set in the pair loop:
                        ' with N=2 the maximum is 7, and i=2, j=2 gives 2+1+2·2=7.
                        difference0 = N * (N + 1) + 1
                    Else
                        k4 = 0
                        difference0 = N + 1
                    End If
                    For i = 0 To k4
                        ' The names are swapped with respect to ReDefineCycle: SelectedComp takes
                        ' FS, the fixed-unit count that ReDefineCycle stored, and SelectedNumber
                        ' takes VS, its 0/1 variable-unit flag. This keeps the sums below the same
                        ' as ReDefineCycle's capacity formula.
                        SelectedComp(i) = MT(State - 1).FS(i)
                        SelectedNumber(i) = MT(State - 1).VS(i)
                    Next i
                Case "B"
                    check = Boost.C2
                    If check = True Then
                        k4 = 1
                        difference0 = N * (N + 1) + 1
                    Else
                        k4 = 0
                        difference0 = N + 1
                    End If
                    For i = 0 To k4
                        SelectedComp(i) = Boost.FS(i)
                        SelectedNumber(i) = Boost.VS(i)
                    Next i
            End Select
            Barra.Maximum = difference0
            ' check still holds the C2 flag at this point; it is overwritten inside the loops by
            ' each LimitCk result.
            If Not check Then
                For i = 0 To N
                    C(0) = Comp(i)
                    ' Compressors whose name starts with "(" are skipped, and only names
                    ' containing one of the two tested substrings are evaluated.
                    If Not (C(0).CName.First = "(") Then
                        If C(0).CName.Contains("SK3") OrElse C(0).CName.Contains("TK") Then
                            ' A per-compressor frequency limit replaces the MaxFreq chosen above;
                            ' a value of zero or less marks the compressor as unusable between xP1
                            ' and xP2.
                            MaxFreq = C(0).CalcMaxFreq(xP1, xP2)
                            ' When xFreqTarget is 0, a usable compressor runs at its own nominal
                            ' motor frequency instead of its computed limit.
                            If MaxFreq > 0 AndAlso xFreqTarget = 0 Then MaxFreq = C(0).NomF(C(0).NMotor)
                            check = C(0).LimitCk(xP1, xP2, True)
                            If MaxFreq > 0 AndAlso check Then
                                m(0) = C(0).MassFlow(xP1, xP2) * xHR1 / xHR
                                ' Capacity is the variable unit at MaxFreq plus FS fixed units at
                                ' the motor factor. For example, VS=1 and FS=2 with m=50, a
                                ' frequency factor of 0.8 and a motor factor of 1 give 40+100=140.
                                CurrentMass = SelectedNumber(0) * m(0) * C(0).FrequencyFactorQ(xP1, xP2, MaxFreq) +
                                              SelectedComp(0) * m(0) * C(0).MotorFactor()
                                ' Only candidates that reach mTarget are stored, so every Sequenza
                                ' in the list meets the target.
                                If CurrentMass >= mTarget Then
                                    Sequenze.Add(New Sequenza(i, 0, MaxFreq, 0, CurrentMass))
                                End If
                            End If
                            ' The bar only advances for compressors that pass the name tests, so
                            ' it can stop short of its maximum.
                            Barra.Value = i + 1
                        End If
                    End If
                Next i
            Else
                For i = 0 To N
                    C(0) = Comp(i)
                    If Not (C(0).CName.First = "(") Then
                        If C(0).CName.Contains("SK3") OrElse C(0).CName.Contains("TK") Then
                            ' ij and ik hold the frequencies for slots 0 and 1, with the same
                            ' nominal-frequency rule as the single case; every ordered pair is
                            ' tried, including a compressor paired with itself.
                            ij = C(0).CalcMaxFreq(xP1, xP2)
                            If ij > 0 AndAlso xFreqTarget = 0 Then ij = C(0).NomF(C(0).NMotor)
                            check = C(0).LimitCk(xP1, xP2, True)
                            If ij > 0 AndAlso check Then
                                For j = 0 To N
                                    C(1) = Comp(j)
                                    If Not (C(1).CName.First = "(") Then
                                        If C(1).CName.Contains("SK3") OrElse C(1).CName.Contains("TK") Then
                                            ik = C(1).CalcMaxFreq(xP1, xP2)
                                            If ik > 0 AndAlso xFreqTarget = 0 Then ik = C(1).NomF(C(1).NMotor)
                                            check = C(1).LimitCk(xP1, xP2, True)
                                            If ik > 0 AndAlso check Then
                                                m(0) = C(0).MassFlow(xP1, xP2) * xHR1 / xHR
                                                m(1) = C(1).MassFlow(xP1, xP2) * xHR1 / xHR
                                                CurrentMass = SelectedNumber(0) * m(0) * C(0).FrequencyFactorQ(xP1, xP2, ij) +
                                                      SelectedComp(0) * m(0) * C(0).MotorFactor() +
                                                      SelectedNumber(1) * m(1) * C(1).FrequencyFactorQ(xP1, xP2, ik) +
                                                      SelectedComp(1) * m(1) * C(1).MotorFactor()
                                                If CurrentMass >= mTarget Then
                                                    Sequenze.Add(New Sequenza(i, j, ij, ik, CurrentMass))
                                                End If
                                            End If
                                            ' The pair loop reports j+1+i·N, which moves forward
                                            ' as i and j grow and reaches difference0 at i=j=N.
                                            Barra.Value = j + 1 + i * N
                                        End If
                                    End If
                                Next j
                            End If
                        End If
                    End If
                Next i
            End If
            ' Because every stored entry already meets mTarget, taking the minimum MassFlow gives
            ' the least capacity that still covers the target.
            Select Case State
                Case 1, 2, 3
                    If Sequenze.Count > 0 Then
                        CurrentMass = Sequenze(0).MassFlow
                        For i = 0 To k4
                            MT(State - 1)(i) = Sequenze(0)(i)
                            MT(State - 1).F(i) = Sequenze(0).Freq(i)
                        Next i
                        For j = 1 To Sequenze.Count - 1
                            If CurrentMass > Sequenze(j).MassFlow Then
                                For i = 0 To k4
                                    MT(State - 1)(i) = Sequenze(j)(i)
                                    MT(State - 1).F(i) = Sequenze(j).Freq(i)
                                Next i
                                CurrentMass = Sequenze(j).MassFlow
                            End If
                        Next j
                    Else
                        ' An empty list means no compressor reached the target at this stage, and
                        ' the stage number is reported to the caller.
                        ReDefineCycleForSelectionAC = State
                    End If
                Case "B"
                    If Sequenze.Count > 0 Then
                        CurrentMass = Sequenze(0).MassFlow
                        For i = 0 To k4
                            Boost(i) = Sequenze(0)(i)
                            Boost.F(i) = Sequenze(0).Freq(i)
                        Next i
                        For j = 1 To Sequenze.Count - 1
                            If CurrentMass > Sequenze(j).MassFlow Then
                                For i = 0 To k4
                                    Boost(i) = Sequenze(j)(i)
                                    Boost.F(i) = Sequenze(j).Freq(i)
                                Next i
                                CurrentMass = Sequenze(j).MassFlow
                            End If
                        Next j
                    Else
                        ReDefineCycleForSelectionAC = 4
                    End If

            End Select
        End If

    End Function

    Private Function ReDefineCycle(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor), mTarget As Double, State As String) As Boolean
        Dim MaxFreq As Double = xMaxFreq
        Dim MinFreq As Double = 30
        Dim C(1) As Compressor
        Dim m(1) As Double
        Dim i, j, k, N As Integer
        Dim xP1, xP2, xHR1, xHR As Double
        Dim SelectedComp(1) As Integer
        Dim SelectedNumber(1) As Integer
        Dim SelectedFrequency(1) As Integer
        Dim ActualMassLaw(1) As Double
        Dim ActualFreqLaw(1) As Double
        Dim check As Boolean
        Dim indicators(1) As Boolean
        indicators = {False, False}
        ' Picks the suction and discharge pressures and the density pair for the stage: MT stages
        ' discharge at point 3, and the booster discharges at point 0.
        Select Case State
            Case 1
                xP1 = p(id(p, "0")).p
                xP2 = p(id(p, "3")).p
                If ConfigInt() = 0 OrElse ConfigInt() = 4 OrElse ConfigInt() = -1 Then
                    xHR1 = p(id(p, "1")).D
                Else
                    xHR1 = p(id(p, "MT1.1")).D
                End If
                xHR = p(id(p, "0")).D
            Case 2
                xP1 = p(id(p, "MT2.0")).p
                xP2 = p(id(p, "3")).p
                xHR1 = p(id(p, "MT2.1")).D
                xHR = p(id(p, "MT2.0")).D
            Case 3
                xP1 = p(id(p, "MT3.0")).p
                xP2 = p(id(p, "3")).p
                xHR1 = p(id(p, "MT3.1")).D
                xHR = p(id(p, "MT3.0")).D
            Case "B"
                xP1 = p(id(p, "LT0")).p
                xP2 = p(id(p, "0")).p
                xHR1 = p(id(p, "LT1")).D
                xHR = p(id(p, "LT0")).D
        End Select

        Select Case State
            Case 1, 2, 3
                For j = 0 To 1
                    ' Both slots are always read from MT or Boost, even when C2 is off, so slot 1
                    ' must hold a valid index into Comp.
                    C(j) = Comp(MT(State - 1)(j))
                    m(j) = C(j).MassFlow(xP1, xP2) * xHR1 / xHR
                Next j
                check = MT(State - 1).C2
            Case "B"
                For j = 0 To 1
                    C(j) = Comp(Boost(j))
                    m(j) = C(j).MassFlow(xP1, xP2) * xHR1 / xHR
                Next j
                check = Boost.C2
        End Select
        ' N=1 sizes both slots, and N=0 sizes only slot 0.
        If check Then
            N = 1
        Else
            N = 0
        End If
        For j = 0 To N
            ' A compressor with no positive frequency limit leaves its indicator False and is not
            ' sized.
            MaxFreq = C(j).CalcMaxFreq(xP1, xP2)
            If MaxFreq > 0 Then
                SelectedComp(j) = 1
                ' The \ operator turns both operands into whole numbers before dividing; for
                ' example 1000 \ 300 gives 3 fixed units.
                SelectedNumber(j) = mTarget \ (m(j) * C(j).MotorFactor())
                ' One fixed unit is taken back so that the frequency-driven unit covers the rest:
                ' 3 becomes 2, and 1000-600=400 is left for the variable unit.
                If SelectedNumber(j) > 0 Then SelectedNumber(j) -= 1
                ActualMassLaw(j) = SelectedNumber(j) * m(j) * C(j).MotorFactor()
                ActualFreqLaw(j) = mTarget - ActualMassLaw(j)
                ' Scans whole frequencies from 30 upward for the first one whose flow covers the
                ' remainder, and leaves the loop by setting k past MaxFreq.
                For k = MinFreq To MaxFreq
                    If ActualFreqLaw(j) <= m(j) * C(j).FrequencyFactorQ(xP1, xP2, k) Then
                        SelectedFrequency(j) = k
                        k = MaxFreq + 1
                    End If
                Next k
                ' For a whole-number MaxFreq, k ends at MaxFreq+1 only when no frequency matched,
                ' because the early exit leaves k at MaxFreq+2; in that case the unit is set to
                ' maximum frequency.
                If k = MaxFreq + 1 Then SelectedFrequency(j) = MaxFreq
                ' ^^^^^^^ To improve the precision of the value I add a step
                If mTarget > m(j) * SelectedNumber(j) * C(j).MotorFactor() + m(j) * C(j).FrequencyFactorQ(xP1, xP2, SelectedFrequency(j)) * SelectedComp(j) Then
                    ' If no frequency matches in this second scan, the frequency from the first
                    ' scan is kept.
                    SelectedNumber(j) += 1
                    ActualFreqLaw(j) = mTarget - SelectedNumber(j) * m(j) * C(j).MotorFactor()
                    For k = MinFreq To MaxFreq
                        If ActualFreqLaw(j) <= m(j) * C(j).FrequencyFactorQ(xP1, xP2, k) Then
                            SelectedFrequency(j) = k
                            k = MaxFreq + 1
                        End If
                    Next k
                End If
                indicators(j) = True
            End If
        Next j
        ' When both slots are usable, the one needing fewer fixed units is kept, and a tie keeps
        ' slot 0; a slot that could not be sized is cleared so that only one slot stays active.
        If indicators(0) AndAlso indicators(1) Then
            If N = 1 Then
                If SelectedNumber(1) >= SelectedNumber(0) Then
                    SelectedNumber(1) = 0
                    SelectedComp(1) = 0
                    SelectedFrequency(1) = 0
                Else
                    SelectedNumber(0) = 0
                    SelectedComp(0) = 0
                    SelectedFrequency(0) = 0
                End If
            Else
                SelectedNumber(1) = 0
                SelectedComp(1) = 0
                SelectedFrequency(1) = 0
            End If
        ElseIf Not indicators(0) AndAlso indicators(1) Then
            SelectedNumber(0) = 0
            SelectedComp(0) = 0
            SelectedFrequency(0) = 0
        ElseIf indicators(0) AndAlso Not indicators(1) Then
            SelectedNumber(1) = 0
            SelectedComp(1) = 0
            SelectedFrequency(1) = 0
        End If
        ' FS receives the fixed-unit count, VS the 0/1 variable-unit flag and F the frequency;
        ' ReDefineCycleForSelectionAC reads these back later.
        If indicators(0) OrElse indicators(1) Then
            Select Case State
                Case 1, 2, 3
                    For j = 0 To 1
                        MT(State - 1).FS(j) = SelectedNumber(j)
                        MT(State - 1).VS(j) = SelectedComp(j)
                        MT(State - 1).F(j) = SelectedFrequency(j)
                    Next j
                Case "B"
                    For j = 0 To 1
                        Boost.FS(j) = SelectedNumber(j)
                        Boost.VS(j) = SelectedComp(j)
                        Boost.F(j) = SelectedFrequency(j)
                    Next j
            End Select
            ReDefineCycle = True
        Else
            ' False means neither slot had a positive frequency limit, and MT and Boost are left
            ' unchanged.
            ReDefineCycle = False

        End If
    End Function
    ''' <summary>
    ''' The result is a Double boxed as Object; if h2 equals h1 the division gives an infinite or
    ''' NaN value.
    ''' </summary>
    Function MassFlowTarget(h1 As Double, h2 As Double, state As String) As Object
        Dim MassFlowTarget_loc As Double
        Select Case state
            Case 1
                ' Example: Qtarget=100 and h2-h1=200 give 0.5·1000·3600 = 1,800,000 before the
                ' stage 1 scaling by xHRmassRatio.
                MassFlowTarget_loc = MT(state - 1).Qtarget / (h2 - h1) * 1000 * 3600 * xHRmassRatio
            Case 2, 3
                MassFlowTarget_loc = MT(state - 1).Qtarget / (h2 - h1) * 1000 * 3600 ' In this case the mass flow must not be modified
            Case "B"
                ' The booster target is read from Boost rather than from the MT array.
                MassFlowTarget_loc = Boost.Qtarget / (h2 - h1) * 1000 * 3600 ' Not modified because it is implicit in xHR for the second part of cycle
        End Select
        Return MassFlowTarget_loc
    End Function
End Class
