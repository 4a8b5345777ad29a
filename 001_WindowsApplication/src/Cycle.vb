' Searches lists of compressors for combinations whose computed mass flow reaches a required
' target, then writes the chosen compressor indices and frequencies back into the cycle's stage
' objects. RedefineCycleForECO works in two passes: it first collects CompTK pairs for MT(0) that
' reach the target on their own, then tries Eco pairs for each of them, recalculating the working
' points and keeping only combinations where point "6" still reaches the target.
' ReDefineCycleForSelection handles one stage at a time, picked by State, with one or two
' compressors depending on the stage's C2 flag. Both methods advance the passed ProgressBar, keep
' the sufficient candidate with the smallest mass flow, and return -1 on success or a positive
' code when nothing qualifies.
Imports System.Math
Partial Public Class Cycle
    Dim xB As Booster
    Dim xE As Eco
    Dim xEcoConfig As Boolean
    Dim xTK As Boolean
    Dim xpMD, xpMDinput, xpMax, xpHD, xTHD, xoutTHR As Double
    Dim xRef, xfonte As String
    Dim xEjector As Boolean
    Dim xEntrRatio As Double
    Dim xHRmassRatio As Double
    Dim xSC, xTc, xBilancioPP As Double
    Dim xPowerSupply As Integer
    Dim xPtot, xQtot As Double
    Dim xPLT, xQLT As Double
    Dim xQEco, xPEco As Double
    Dim xQDOT As Double
    Dim xQIHEMT, xQIHELT As Double
    Dim xQFGB, xQESH, xQESC As Double
    Dim xILT, xIEco As Double
    Dim xisExtLiqSC As Boolean
    Dim xextLiqSC As Double
    Dim xFGBOHConfig, xFGBOHConfigSeas As Integer
    Dim xisFGBIHE As Boolean
    Dim xFGBOH As Double
    ''' <summary>
    ''' When 0, every compressor that passes CalcMaxFreq is run at its NomF for NMotor instead of
    ''' the CalcMaxFreq result; any other value keeps the CalcMaxFreq result in the search loops.
    ''' </summary>
    Dim xFreqTarget As Integer

    ''' <summary>
    ''' Stores the value in xMaxFreq, which ReDefineCycleForSelection copies into maxFreq before its
    ''' compressor loops.
    ''' </summary>
    Public WriteOnly Property MaxFrequency As Double
        Set(value As Double)
            xMaxFreq = value
        End Set
    End Property
    ''' <summary>
    ''' Returns -1 when a combination is found and applied to MT(0) and Eco, and 1 when none reaches
    ''' mTarget.
    ''' </summary>
    Private Function RedefineCycleForECO(ByVal p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByVal CompSK As List(Of Compressor), ByVal mTarget As Double, ByVal Barra As System.Windows.Forms.ProgressBar) As Integer
        'INPUT: p = WorkingPoint List, CompTK = Lista Compressori TK, CompSK = Lista Compressori SK, mTarget Real Capacity to Comply, Barra = ProgressBar Control
        'OUTPUT: terminates procedure with ending point = -1 if succeeds, exitPoint>0 (indicating last Comp[] for which the procedure reached its power limit) if fails.
        Dim i As Integer = -1
        Dim iP1, iP2, iM1, iM2 As Integer
        Dim nT As Integer = CompTK.Count - 1
        Dim nET1, jP1 As Integer
        Dim TK(1), SK(1) As Compressor
        Dim cicli As List(Of Sequenza)
        cicli = New List(Of Sequenza)
        Dim cicliECO As List(Of Sequenza)
        cicliECO = New List(Of Sequenza)
        Dim cicliFin As List(Of Sequenza)
        cicliFin = New List(Of Sequenza)
        Dim nSteps, nFreq As Integer
        Dim j2(1), jE(1), k(1), kE(1) As Integer
        Dim Ps, Pmedio, Peco, T, Ti As Double
        Dim mTKx(1) As Double

        Ps = p(id(p, "0")).p
        T = p(id(p, "0")).D
        ' Ti is read once here, so later recalculation of point MT1.1 inside the loops does not
        ' change the Ti/T scaling used in the first pass.
        Ti = p(id(p, "MT1.1")).D
        Pmedio = p(id(p, "3")).p
        Peco = p(id(p, "4")).p
        '-----------------------------------------------------------------
        If xFreqTarget = 0 Then
            nFreq = CompTK(0).NomF(CompTK(0).NMotor)
        ElseIf xFreqTarget = -1 Then
            nFreq = CInt(xMaxFreq)
        Else
            nFreq = xFreqTarget
        End If
        '-----------------------------------------------------------------

        If MT(0).C2 Then nET1 = nT Else nET1 = 0
        If Eco.C2 Then jP1 = nT Else jP1 = 0

        ' One counter tick per tried combination; for example, with three compressors (nT = 2) and
        ' both C2 flags set, the maximum is 3 * 3 * 3 * 3 = 81.
        nSteps = (nT + 1) * (nT + 1) * (nET1 + 1) * (jP1 + 1)
        Barra.Maximum = nSteps
        Barra.Value = 0

        Dim mf As Double
        '1)----Look For Main Circuit
        For iP1 = 0 To nT 'scroll TK compressors #1
            j2(0) = 0
            TK(0) = CompTK(iP1)

            ' A CalcMaxFreq result of 0 or less marks the compressor as unusable at these
            ' pressures; the check further down rejects it.
            j2(0) = TK(0).CalcMaxFreq(Ps, Pmedio)
            If j2(0) > 0 AndAlso xFreqTarget = 0 Then j2(0) = TK(0).NomF(TK(0).NMotor)
            ' CInt of a Boolean gives -1 for True and 0 for False, so a nonzero k means the limit
            ' check passed.
            k(0) = CInt(TK(0).LimitCk(Ps, Pmedio, True))

            For iP2 = 0 To nET1 'scroll TK compressors #2

                If nET1 > 0 Then
                    j2(1) = 0
                    TK(1) = CompTK(iP2)
                    j2(1) = TK(1).CalcMaxFreq(Ps, Pmedio)
                    If j2(1) > 0 AndAlso xFreqTarget = 0 Then j2(1) = TK(1).NomF(TK(1).NMotor)
                    k(1) = CInt(TK(1).LimitCk(Ps, Pmedio, True))
                Else
                    ' With no second compressor, slot 1 gets a positive frequency and k(1) = -1
                    ' (the CInt value of True), so the validity test depends only on slot 0.
                    j2(1) = TK(0).NomF(TK(0).NMotor)
                    k(1) = -1
                End If
                MT(0)(0) = iP1 : MT(0)(1) = iP2 : MT(0).F(0) = j2(0) : MT(0).F(1) = j2(1)

                If j2(0) > 0 AndAlso j2(1) > 0 AndAlso k(0) <> 0 AndAlso k(1) <> 0 Then 'valid point.

                    ' Each compressor's MassFlow is scaled by the Ti/T ratio before being weighted
                    ' by MT(0)'s VS and FS factors.
                    mTKx(0) = CompTK(iP1).MassFlow(Ps, Pmedio) * Ti / T
                    mTKx(1) = CompTK(iP2).MassFlow(Ps, Pmedio) * Ti / T
                    mf = MT(0).VS(0) * mTKx(0) * CompTK(iP1).FrequencyFactorQ(Ps, Pmedio, j2(0)) + MT(0).FS(0) * mTKx(0) * CompTK(iP1).MotorFactor + MT(0).VS(1) * mTKx(1) * CompTK(iP2).FrequencyFactorQ(Ps, Pmedio, j2(1)) + MT(0).FS(1) * mTKx(1) * CompTK(iP2).MotorFactor

                    ' Only main-circuit pairs that reach the target on their own are kept for the
                    ' Eco pass.
                    If mf >= mTarget Then cicli.Add(New Sequenza(iP1, iP2, j2(0), j2(1), mf))
                End If
            Next iP2
        Next iP1
        'Now to define skCycles, we need mT1 output.
        For iP1 = 0 To cicli.Count - 1 'scroll the first cicloMT definitions
            ' Eco candidates are taken from CompTK and evaluated between Peco and Pmedio rather
            ' than between Ps and Pmedio.
            For iM1 = 0 To nT 'scroll SK compressors #1
                jE(0) = 0
                SK(0) = CompTK(iM1)
                jE(0) = SK(0).CalcMaxFreq(Peco, Pmedio)
                If jE(0) > 0 AndAlso xFreqTarget = 0 Then jE(0) = SK(0).NomF(SK(0).NMotor)
                kE(0) = CInt(SK(0).LimitCk(Peco, Pmedio, True))
                For iM2 = 0 To jP1 'scroll SK compressors #2
                    If jP1 > 0 Then
                        jE(1) = 0
                        SK(1) = CompTK(iM2)
                        jE(1) = SK(1).CalcMaxFreq(Peco, Pmedio)
                        If jE(1) > 0 AndAlso xFreqTarget = 0 Then jE(1) = SK(1).NomF(SK(1).NMotor)
                        kE(1) = CInt(SK(1).LimitCk(Peco, Pmedio, True))
                    Else
                        jE(1) = SK(0).NomF(SK(0).NMotor)
                        kE(1) = -1
                    End If

                    ' The candidate is written into MT(0) and Eco before the enthalpy and
                    ' CalcMassFlow calls, because those calls receive no candidate as an argument;
                    ' the candidate has to be in place on these objects first.
                    MT(0)(0) = cicli(iP1)(0) : MT(0)(1) = cicli(iP1)(1) : Me.Eco(0) = iM1 : Me.Eco(1) = iM2
                    MT(0).F(0) = cicli(iP1).Freq(0) : MT(0).F(1) = cicli(iP1).Freq(1)
                    Eco.F(0) = jE(0) : Eco.F(1) = jE(1)
                    If jE(0) > 0 AndAlso jE(1) > 0 AndAlso kE(0) <> 0 AndAlso kE(1) <> 0 Then
                        p(id(p, "MT1.1")).Calc("ph", p(id(p, "0")).p, CalcEnthalpyH1ECO(p, CompTK, CompSK, -99))

                        CalcMassFlow(p, CompTK, CompSK)
                        ' Point "6" mass flow, recalculated for this candidate, decides
                        ' acceptance. cicliECO and cicliFin are appended together, so the same
                        ' index in both refers to one combination.
                        If p(id(p, "6")).m >= mTarget Then
                            cicliECO.Add(New Sequenza(iM1, iM2, jE(0), jE(1), 0))
                            cicliFin.Add(New Sequenza(cicli(iP1)(0), cicli(iP1)(1), cicli(iP1).Freq(0), cicli(iP1).Freq(1), p(id(p, "6")).m))
                        End If
                    End If
                    Barra.Value += 1
                Next iM2
            Next iM1
        Next iP1
        mf = 0
        ' If nothing qualifies, MT(0) and Eco keep the last candidate tried in the loops.
        If cicliFin.Count > 0 Then 'at least one point found
            mf = cicliFin(0).MassFlow
            For iP1 = 0 To 1
                MT(0)(iP1) = cicliFin(0)(iP1) : MT(0).F(iP1) = cicliFin(0).Freq(iP1)
                Eco(iP1) = cicliECO(0)(iP1) : Eco.F(iP1) = cicliECO(0).Freq(iP1)
            Next iP1
            For iP2 = 1 To cicliFin.Count - 1
                ' The strict comparison keeps the smallest flow, and the earliest one on a tie;
                ' for example, with flows 12, 10 and 11 the entry with 10 is applied.
                If mf > cicliFin(iP2).MassFlow Then
                    For iP1 = 0 To 1
                        MT(0)(iP1) = cicliFin(iP2)(iP1) : MT(0).F(iP1) = cicliFin(iP2).Freq(iP1)
                        Eco(iP1) = cicliECO(iP2)(iP1) : Eco.F(iP1) = cicliECO(iP2).Freq(iP1)
                    Next iP1
                    mf = cicliFin(iP2).MassFlow
                End If
            Next iP2
        Else
            i = 1
        End If
        Return i
    End Function
    ''' <summary>
    ''' Returns -1 on success; on failure it returns State for stages "1" to "3" and 4 for "B". The
    ''' chosen compressors are written into MT(State - 1) or Boost.
    ''' </summary>
    Private Function ReDefineCycleForSelection(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor), ByVal mTarget As Double, ByVal State As String, ByRef Barra As Windows.Forms.ProgressBar) As Integer


        Dim maxFreq As Double = xMaxFreq
        Dim IglooMinMedia As Double = 30
        Dim Tmax As Integer = 100


        Dim minCapStep As Integer = frm_Main.minCapStep

        Dim C(1) As Compressor
        Dim mcomp(1) As Double
        Dim q, i, r, Size As Integer
        Dim P3, Pmedio, DmedioIn, DmedioOut As Double
        Dim F(1), VS(1), Capa(1), S(1), Ccorr(1) As Integer
        Dim Mtot As Double
        Dim C2_II, LimitCk As Boolean
        Dim nC As Integer
        Dim cicli As List(Of Sequenza)
        cicli = New List(Of Sequenza)
        Dim ITsuc As Integer
        ITsuc = -1
        nC = Comp.Count - 1

        If State = "1" Then
            If MT(0).isCapaFlex Then
                maxFreq = Comp(0).NomF(Comp(0).NMotor)
            Else
                If xFreqTarget = 0 Then
                    maxFreq = Comp(0).NomF(Comp(0).NMotor)
                ElseIf xFreqTarget = -1 Then
                    maxFreq = xMaxFreq
                Else
                    maxFreq = xFreqTarget
                End If
            End If
        Else
            If xFreqTarget = 0 Then
                maxFreq = Comp(0).NomF(Comp(0).NMotor)
            ElseIf xFreqTarget = -1 Then
                maxFreq = xMaxFreq
            Else
                maxFreq = xFreqTarget
            End If
        End If

        Dim nSteps As Integer
        Dim maxFreq1, maxFreq2 As Double

        '======VARIABILI RELATIVE alla capa di PUNTI NUOVI (max +1)========

        Select Case State
            ' State is a String compared with numeric cases; the matching case selects the suction
            ' and discharge points and the two D values whose ratio scales MassFlow.
            Case 1
                P3 = p(id(p, "0")).p
                Pmedio = p(id(p, "3")).p
                ' For ConfigInt values 0, 4 and -1 the inlet D is taken from point "1"; otherwise
                ' it is taken from "MT1.1".
                If ConfigInt() = 0 OrElse ConfigInt() = 4 OrElse ConfigInt() = -1 Then
                    DmedioIn = p(id(p, "1")).D
                Else
                    DmedioIn = p(id(p, "MT1.1")).D
                End If
                DmedioOut = p(id(p, "0")).D
            Case 2
                P3 = p(id(p, "MT2.0")).p
                Pmedio = p(id(p, "3")).p
                DmedioIn = p(id(p, "MT2.1")).D
                DmedioOut = p(id(p, "MT2.0")).D
            Case 3
                P3 = p(id(p, "MT3.0")).p
                Pmedio = p(id(p, "3")).p
                DmedioIn = p(id(p, "MT3.1")).D
                DmedioOut = p(id(p, "MT3.0")).D
            Case "B"
                P3 = p(id(p, "LT0")).p
                Pmedio = p(id(p, "0")).p
                DmedioIn = p(id(p, "LT1")).D
                DmedioOut = p(id(p, "LT0")).D
        End Select

        Select Case State
            Case 1, 2, 3
                C2_II = MT(State - 1).C2
                If C2_II Then
                    Size = 1
                    ' Progress maximum for the pair loop; with nC = 2 this gives 2 * 3 + 1 = 7,
                    ' which equals the last value r + 1 + i * nC = 2 + 1 + 4 reached at i = r = 2.
                    nSteps = nC * (nC + 1) + 1
                Else
                    Size = 0
                    nSteps = nC + 1
                End If
                For q = 0 To Size
                    F(q) = MT(State - 1).FS(q)
                    VS(q) = MT(State - 1).VS(q)
                    Capa(q) = MT(State - 1).Capa(q)
                    Ccorr(q) = MT(State - 1).StepParz(q)
                Next q
            Case "B"
                C2_II = Boost.C2
                If C2_II Then
                    Size = 1
                    nSteps = nC * (nC + 1) + 1
                Else
                    Size = 0
                    nSteps = nC + 1
                End If
                For q = 0 To Size
                    F(q) = Boost.FS(q)
                    VS(q) = Boost.VS(q)
                    Capa(q) = 0
                    ' The Boost stage has no Capa term, so the step-factor part of the flow sum is
                    ' always zero for "B".
                    Ccorr(q) = 100
                Next q
        End Select
        Barra.Maximum = nSteps


        If Not C2_II Then 'single stage config
            For i = 0 To nC  'scroll all compressors array.
                C(0) = Comp(i)
                ' Only compressors whose name does not start with "(" and contains "SK3" or "TK"
                ' are considered; the others are skipped and do not move the progress bar.
                If C(0).CName.First <> "(" AndAlso (C(0).CName.Contains("SK3") OrElse C(0).CName.Contains("TK")) Then
                    maxFreq = C(0).CalcMaxFreq(P3, Pmedio)
                    If maxFreq > 0 AndAlso xFreqTarget = 0 Then maxFreq = C(0).NomF(C(0).NMotor)
                    LimitCk = C(0).LimitCk(P3, Pmedio, True)
                    If maxFreq > 0 AndAlso LimitCk Then  'keep going: the compressor works within limits AND the Frequency falls into limits.

                        mcomp(0) = C(0).MassFlow(P3, Pmedio) * DmedioIn / DmedioOut
                        ' Total flow is the sum of a VS term scaled by FrequencyFactorQ, an FS
                        ' term scaled by MotorFactor and a Capa term scaled by MotorFactor and
                        ' StepFactorQ of Ccorr.
                        Mtot = VS(0) * mcomp(0) * C(0).FrequencyFactorQ(P3, Pmedio, maxFreq) + F(0) * mcomp(0) * C(0).MotorFactor() + Capa(0) * mcomp(0) * C(0).MotorFactor * C(0).StepFactorQ(Ccorr(0))
                        If Mtot >= mTarget Then
                            ' In single-stage mode the second index and frequency are stored as 0,
                            ' and only slot 0 is copied back, because Size is 0.
                            cicli.Add(New Sequenza(i, 0, maxFreq, 0, Mtot))
                        End If
                    End If
                    Barra.Value = i + 1
                End If
            Next
        Else  'double stage config
            For i = 0 To nC  'scroll all compressors array.
                C(0) = Comp(i)
                If C(0).CName.First <> "(" AndAlso (C(0).CName.Contains("SK3") OrElse C(0).CName.Contains("TK")) Then
                    maxFreq1 = C(0).CalcMaxFreq(P3, Pmedio)
                    If maxFreq1 > 0 AndAlso xFreqTarget = 0 Then maxFreq1 = C(0).NomF(C(0).NMotor)
                    LimitCk = C(0).LimitCk(P3, Pmedio, True)
                    If maxFreq1 > 0 AndAlso LimitCk Then
                        ' Every ordered pair is tried, including a compressor paired with itself,
                        ' so (i, r) and (r, i) are evaluated separately.
                        For r = 0 To nC
                            C(1) = Comp(r)
                            If C(1).CName.First <> "(" AndAlso (C(1).CName.Contains("SK3") OrElse C(1).CName.Contains("TK")) Then
                                maxFreq2 = C(1).CalcMaxFreq(P3, Pmedio)
                                If maxFreq2 > 0 AndAlso xFreqTarget = 0 Then maxFreq2 = C(1).NomF(C(1).NMotor)
                                LimitCk = C(1).LimitCk(P3, Pmedio, True)
                                If maxFreq2 > 0 AndAlso LimitCk Then
                                    mcomp(0) = C(0).MassFlow(P3, Pmedio) * DmedioIn / DmedioOut
                                    mcomp(1) = C(1).MassFlow(P3, Pmedio) * DmedioIn / DmedioOut
                                    Mtot = VS(0) * mcomp(0) * C(0).FrequencyFactorQ(P3, Pmedio, maxFreq1) + F(0) * mcomp(0) * C(0).MotorFactor() + Capa(0) * mcomp(0) * C(0).MotorFactor * C(0).StepFactorQ(Ccorr(0)) + VS(1) * mcomp(1) * C(1).FrequencyFactorQ(P3, Pmedio, maxFreq2) + F(1) * mcomp(1) * C(1).MotorFactor() + Capa(1) * mcomp(1) * C(1).MotorFactor * C(1).StepFactorQ(Ccorr(1))

                                    If Mtot >= mTarget Then
                                        cicli.Add(New Sequenza(i, r, maxFreq1, maxFreq2, Mtot))
                                    End If


                                End If
                                Barra.Value = r + 1 + i * nC
                            End If
                        Next r

                    End If
                End If
            Next i

        End If
        ' The same smallest-sufficient-flow rule as in RedefineCycleForECO chooses the candidate;
        ' q runs only to Size, so a single-stage pick leaves slot 1 of the target unchanged.
        Select Case State
            Case 1, 2, 3
                If cicli.Count > 0 Then

                    Mtot = cicli(0).MassFlow
                    For q = 0 To Size
                        MT(State - 1)(q) = cicli(0)(q)
                        MT(State - 1).F(q) = cicli(0).Freq(q)
                    Next q
                    For i = 1 To cicli.Count - 1
                        If Mtot > cicli(i).MassFlow Then
                            For q = 0 To Size
                                MT(State - 1)(q) = cicli(i)(q)
                                MT(State - 1).F(q) = cicli(i).Freq(q)
                            Next q
                            Mtot = cicli(i).MassFlow
                        End If
                    Next i
                Else
                    ' Returns the State string converted to an Integer, so a failure in stage 2
                    ' returns 2.
                    ITsuc = State
                End If
            Case "B"
                If cicli.Count > 0 Then

                    Mtot = cicli(0).MassFlow
                    For q = 0 To Size
                        Boost(q) = cicli(0)(q)
                        Boost.F(q) = cicli(0).Freq(q)
                    Next q
                    For i = 1 To cicli.Count - 1
                        If Mtot > cicli(i).MassFlow Then
                            For q = 0 To Size
                                Boost(q) = cicli(i)(q)
                                Boost.F(q) = cicli(i).Freq(q)
                            Next q
                            Mtot = cicli(i).MassFlow
                        End If
                    Next i
                Else
                    ' The Boost stage reports failure as 4, which keeps it apart from the codes 1
                    ' to 3 used for the MT stages.
                    ITsuc = 4
                End If
        End Select

        Return ITsuc

    End Function
End Class
