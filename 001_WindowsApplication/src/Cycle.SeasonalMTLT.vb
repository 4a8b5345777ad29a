' Stages two-type compressor groups so that their combined mass flow meets a target, and computes
' mixed suction enthalpies. Each Seasonal routine reads pressures and D values from the shared
' working-point list and derives a per-unit flow for each compressor type. It then switches units
' on in a fixed order (type-1 modulated, type-1 raised, type-0 modulated, type-0 raised, then
' constant units) until the estimate reaches mTarget. The unit that crosses the target is trimmed
' by back-solving the remaining flow. Results are written back into the MT group or Boost objects.
' The enthalpy functions weight stream enthalpies by the quality at point "4", and one of them
' iterates with the compressor flow until the value settles.
Imports System.Math
Imports System.Data.OleDb
Partial Public Class Cycle


    ''' <summary>
    ''' Load-step staging for MT group 0. Capa units scale their flow by StepFactorQ of a load step,
    ''' while FS units give a constant flow. The load step of the last type changed ends up in
    ''' StepParz. In every phase, type 1 is handled before type 0.
    ''' </summary>
    Private Sub SeasonalMTStep(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor), ByVal mTarget As Double, Optional ByVal isIterative As Boolean = False)

        Dim mcalc As Double
        ' Full-load step. The back-solve below expresses the trimmed load on the same 0–100 scale.
        Dim MaxLoadA As Double = 100

        ' Every newly switched-on step unit starts at this minimum load step taken from the main
        ' form.
        Dim mStep As Double = frm_Main.minCapStep

        Dim MT(1) As Compressor, massaVol(1) As Double
        Dim NumComp, C2index, sommaMF As Integer, sommaFS As Integer, otherindex As Integer
        Dim pev, thev1, pc, thec, vi As Double, sommacapacity As Integer
        Dim ccc(1) As Integer, FSxc(1) As Integer, Capacity(1) As Integer, FSx(1) As Integer, outCap(1) As Integer,
            outFS(1) As Integer
        Dim checkC2 As Boolean
        Dim stepflagnew As Integer = 0
        Dim calcptr As WorkingPoint


        ' Suction pressure comes from "7'" and discharge pressure from "3"; both feed the
        ' compressor model's MassFlow.
        pev = p(id(p, "7'")).p
        pc = p(id(p, "3")).p

        ' Config(3) makes "MT1.1" the suction point instead of "1". The same choice is made again
        ' for calcptr below.
        If Not Me.Config(3) Then
            thev1 = p(id(p, "1")).D
        Else
            thev1 = p(id(p, "MT1.1")).D
        End If
        thec = p(id(p, "0")).D
        For i = 0 To 1
            MT(i) = Comp(Me.MT(0).Compressori(i))
            ' Per-unit flow is the model flow scaled by the ratio of the suction point's D to
            ' point "0"'s D. For example, model 0.5 with D values 20 and 25 gives 0.5*20/25 = 0.4.
            massaVol(i) = MT(i).MassFlow(pev, pc) * thev1 / thec
        Next

        ' Without C2, only index 0 is filled, so ccc(1) and FSxc(1) stay 0 and type 1 never gets a
        ' unit.
        checkC2 = Me.MT(0).C2
        If checkC2 = True Then
            C2index = 1
        Else
            C2index = 0
        End If

        For i = 0 To C2index

            ' Iterative runs read the available counts from the numeric up-down controls named
            ' with suffix 1 or 2 in the main form's group box. Other runs read the counts stored
            ' on the group.
            If isIterative Then
                ccc(i) = CType(frm_Main.gBox_1MT.Controls("ud_1MT_Capa" & (i + 1)), NumericUpDown).Value
                FSxc(i) = CType(frm_Main.gBox_1MT.Controls("ud_1MT_FS" & (i + 1)), NumericUpDown).Value
            Else
                ccc(i) = Me.MT(0).Capa(i)
                FSxc(i) = Me.MT(0).FS(i)
            End If
            ' sommacapacity is the total number of units that may be switched on. The search ends
            ' when the running count sommaFS equals it.
            sommacapacity += ccc(i) + FSxc(i)
            outCap(i) = 0
            outFS(i) = 0
        Next


        sommaFS = 0

        If Me.Config(3) Then
            calcptr = p(id(p, "MT1.1"))
        Else
            calcptr = p(id(p, "1"))
        End If

        'calola portata di liquido
        If isIterative Then
            ' In iterative mode, when mTarget is below the flow MassFlow returns for the current
            ' points, StepParz is preset to the minimum step for type 0 and full load for type 1.
            ' The inner branch runs only if a second MassFlow call returns more than mTarget...
            ' reversed, i.e. a value below mTarget. It then starts the search from the stored
            ' counts instead of from zero, with sommaFS already counting them.
            If mTarget < MassFlow(calcptr, p(id(p, "3")), p(id(p, "0")), Comp, "1", -1) Then
                Me.MT(0).StepParz(0) = mStep
                Me.MT(0).StepParz(1) = MaxLoadA
                If mTarget > MassFlow(calcptr, p(id(p, "3")), p(id(p, "0")), Comp, "1", -1) Then
                    FSx(1) = MaxLoadA
                    FSx(0) = mStep
                    For indexOR = 0 To C2index
                        outCap(indexOR) = Me.MT(0).Capa(indexOR)
                        outFS(indexOR) = Me.MT(0).FS(indexOR)
                        sommaFS += outFS(indexOR) + outCap(indexOR)
                    Next
                End If
            End If
        End If

        ' Each pass switches on at most one unit per phase and re-estimates mcalc. It ends when
        ' mcalc reaches mTarget, when stepflagnew marks that a trim is needed, or when every unit
        ' is on.
        While sommaFS <= sommacapacity AndAlso stepflagnew <> -1 AndAlso mcalc < mTarget

            ' Phase 1: one more type-1 step unit, with both types at the minimum step.
            If outCap(1) < ccc(1) Then
                outCap(1) += 1
                sommaFS += 1
            End If

            FSx(1) = mStep
            FSx(0) = mStep

            ' Constant units contribute massaVol*MotorFactor each; step units are further scaled
            ' by StepFactorQ of their type's current step.
            mcalc = outFS(0) * massaVol(0) * MT(0).MotorFactor + outFS(1) * massaVol(1) * MT(1).MotorFactor +
                    outCap(0) * massaVol(0) * MT(0).MotorFactor * MT(0).StepFactorQ(FSx(0)) +
                    outCap(1) * massaVol(1) * MT(1).MotorFactor * MT(1).StepFactorQ(FSx(1))

            ' If the target is already met at the minimum step, the loop ends through its mcalc
            ' test without setting the flag, so both steps stay at mStep and no trim is done.
            If mTarget > mcalc Then
                FSx(1) = MaxLoadA
                mcalc = outFS(0) * massaVol(0) * MT(0).MotorFactor + outFS(1) * massaVol(1) * MT(1).MotorFactor +
                        outCap(0) * massaVol(0) * MT(0).MotorFactor * MT(0).StepFactorQ(FSx(0)) +
                        outCap(1) * massaVol(1) * MT(1).MotorFactor * MT(1).StepFactorQ(FSx(1))

                ' Still short with type 1 at full load, so one type-0 step unit is added at the
                ' minimum step.
                If mTarget > mcalc Then
                    If outCap(0) < ccc(0) Then
                        outCap(0) += 1
                        sommaFS += 1
                    End If
                    FSx(0) = mStep
                    mcalc = outFS(0) * massaVol(0) * MT(0).MotorFactor +
                            outFS(1) * massaVol(1) * MT(1).MotorFactor +
                            outCap(0) * massaVol(0) * MT(0).MotorFactor * MT(0).StepFactorQ(FSx(0)) +
                            outCap(1) * massaVol(1) * MT(1).MotorFactor * MT(1).StepFactorQ(FSx(1))

                    ' Still short, so type 0 is raised to full load.
                    If mTarget > mcalc Then
                        FSx(0) = MaxLoadA
                        mcalc = outFS(0) * massaVol(0) * MT(0).MotorFactor +
                                outFS(1) * massaVol(1) * MT(1).MotorFactor +
                                outCap(0) * massaVol(0) * MT(0).MotorFactor * MT(0).StepFactorQ(FSx(0)) +
                                outCap(1) * massaVol(1) * MT(1).MotorFactor * MT(1).StepFactorQ(FSx(1))

                        ' Both step types are at full load and the flow is still short, so a
                        ' constant unit is added, type 1 before type 0.
                        If mTarget > mcalc Then
                            If outFS(1) < FSxc(1) Then
                                outFS(1) += 1
                                sommaFS += 1
                            Else
                                If outFS(0) < FSxc(0) Then
                                    outFS(0) += 1
                                    sommaFS += 1
                                Else
                                    ' With all constant units already on, the loop exits once the
                                    ' count equals sommacapacity; otherwise a message box is shown
                                    ' and the loop repeats.
                                    If sommacapacity = sommaFS Then
                                        Exit While
                                    Else
                                        MsgBox("cippa")
                                    End If
                                End If
                            End If
                        Else
                            ' Raising type 0 to full load overshot the target, so the flag stops
                            ' the loop and type 0's step is trimmed below.
                            stepflagnew = -1
                        End If
                    Else
                        ' Adding a type-0 unit at the minimum step overshot the target. FSx(0) is
                        ' not at full load, so the trim falls to type 1, with type 0 held at
                        ' mStep.
                        stepflagnew = -1
                    End If
                Else
                    ' Raising type 1 to full load overshot the target, so type 1's step is
                    ' trimmed.
                    stepflagnew = -1
                End If
            End If

        End While

        ' The trim holds every other contribution fixed and solves for the load of the step units
        ' of the type last raised. The remaining flow is divided by those units' full flow and
        ' scaled to 0–100.
        If stepflagnew = -1 Then
            ' Example: mTarget 0.35, other terms 0.2, outCap(0)=1, massaVol(0)=0.2 and MotorFactor
            ' 1 give 0.15/0.2 = 0.75, so FSx(0) = 75.
            If FSx(0) = MaxLoadA Then
                mcalc = (mTarget - (outFS(0) * massaVol(0) * MT(0).MotorFactor +
                                    outFS(1) * massaVol(1) * MT(1).MotorFactor +
                                    outCap(1) * massaVol(1) * MT(1).MotorFactor *
                                    MT(1).StepFactorQ(FSx(1)))) / (outCap(0) * massaVol(0) * MT(
                                                                    0).MotorFactor)
                ' FSx is Integer, so the percentage is rounded on assignment.
                FSx(0) = mcalc * 100
            Else
                ' Skipped when no type-1 step unit is on, which also keeps the divisor from being
                ' zero.
                If outCap(1) > 0 Then
                    mcalc = (mTarget - (outFS(0) * massaVol(0) * MT(0).MotorFactor +
                                        outFS(1) * massaVol(1) * MT(1).MotorFactor +
                                        outCap(0) * massaVol(0) * MT(0).MotorFactor *
                                        MT(0).StepFactorQ(FSx(0)))) / (outCap(1) *
                                                                        massaVol(1) *
                                                                        MT(1).MotorFactor)
                    FSx(1) = mcalc * 100
                End If
            End If
        End If

        ' Counts and steps are written back to group 0. This is what later iterative runs read as
        ' their starting counts.
        Me.MT(0).Capa(0) = outCap(0)
        Me.MT(0).FS(0) = outFS(0)
        Me.MT(0).Capa(1) = outCap(1)
        Me.MT(0).FS(1) = outFS(1)
        Me.MT(0).StepParz(0) = FSx(0)
        Me.MT(0).StepParz(1) = FSx(1)

    End Sub


    ''' <summary>
    ''' Frequency version for the group chosen by MTindex. VS units scale by FrequencyFactorQ at a
    ''' frequency between mStep (30) and a per-type maximum, and FS units give a constant
    ''' MotorFactor flow. The last VS type's frequency is recovered from the remaining flow.
    ''' </summary>
    Private Sub SeasonalMTFrequency(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor),
                                    ByVal mTarget As Double, ByVal MTindex As Integer,
                                    Optional ByVal isIterative As Boolean = False)


        Dim mcalc As Double
        ' xMaxFreq stays as the ceiling for index 1 when C2 is off. The iterative preset still
        ' writes that value into F(1).
        Dim MaxFreqA(1) As Double
        MaxFreqA(0) = xMaxFreq
        MaxFreqA(1) = xMaxFreq
        Dim mStep As Double = 30
        Dim massaFreq As Double

        Dim MT(1) As Compressor, massaVol(1) As Double
        Dim NumComp, C2index, sommaMF As Integer, sommaFS As Integer, otherindex As Integer
        Dim pev, thev1, pc, thec, vi As Double, sommacapacity As Integer
        Dim ccc(1) As Integer, FSxc(1) As Integer, Capacity(1) As Integer, FSx(1) As Double, outCap(1) As Integer,
            outFS(1) As Integer
        Dim checkC2 As Boolean
        Dim stepflagnew As Integer = 0
        Dim collettore1, collettore2 As WorkingPoint

        ' Only 0, 1 and 2 are handled. Group 0 uses "0" with "1", or "MT1.1" when Config(3) or
        ' Config(0) is set; groups 1 and 2 use their own MTn.0 and MTn.1 points.
        Select Case MTindex
            Case 0
                collettore1 = p(id(p, "0"))
                pev = collettore1.p

                thec = collettore1.D

                If Not Me.Config(3) AndAlso Not Me.Config(0) Then
                    collettore2 = p(id(p, "1"))
                    thev1 = p(id(p, "1")).D
                Else
                    collettore2 = p(id(p, "MT1.1"))
                    thev1 = p(id(p, "MT1.1")).D

                End If

            Case 1
                collettore1 = p(id(p, "MT2.0"))
                pev = collettore1.p

                thec = collettore1.D

                collettore2 = p(id(p, "MT2.1"))
                thev1 = p(id(p, "MT2.1")).D

            Case 2
                collettore1 = p(id(p, "MT3.0"))
                pev = collettore1.p

                thec = collettore1.D

                collettore2 = p(id(p, "MT3.1"))
                thev1 = p(id(p, "MT3.1")).D

        End Select

        For i = 0 To 1
            MT(i) = Comp(Me.MT(MTindex).Compressori(i))
            ' Unlike the step version, the discharge pressure is Me.xpHD rather than point "3".
            massaVol(i) = MT(i).MassFlow(pev, Me.xpHD) * thev1 / thec
        Next


        checkC2 = Me.MT(MTindex).C2
        If checkC2 = True Then
            C2index = 1
        Else
            C2index = 0
        End If

        For i = 0 To C2index

            ' The ceiling is the lower of the model's limit at these pressures and the group's
            ' configured MaxFreq. For example, a model limit of 70 and a configured 60 give 60.
            MaxFreqA(i) = MT(i).CalcMaxFreq(pev, Me.xpHD)
            If MaxFreqA(i) > Me.MT(MTindex).MaxFreq(i) Then
                MaxFreqA(i) = Me.MT(MTindex).MaxFreq(i)
            End If

            ' Iterative runs take counts from FSinput/VSinput; others reuse the FS/VS counts from
            ' the previous result.
            If isIterative Then
                FSxc(i) = Me.MT(MTindex).FSinput(i)
                Capacity(i) = Me.MT(MTindex).VSinput(i)

            Else
                FSxc(i) = Me.MT(MTindex).FS(i)
                Capacity(i) = Me.MT(MTindex).VS(i)
            End If

            sommacapacity += FSxc(i) + Capacity(i)
            outFS(i) = 0
            outCap(i) = 0
        Next

        sommaFS = 0


        'calola portata di liquido
        If isIterative Then
            ' Same preset as the step version, with F(0) at mStep and F(1) at the type-1 ceiling.
            ' The inner branch seeds the counts from FS/VS when the second MassFlow call returns
            ' less than mTarget.
            If mTarget < MassFlow(collettore2, p(id(p, "3")), collettore1, Comp, "1", -1) Then
                Me.MT(MTindex).F(0) = mStep
                Me.MT(MTindex).F(1) = MaxFreqA(1)
                If mTarget > MassFlow(collettore2, p(id(p, "3")), collettore1, Comp, "1", -1) Then
                    FSx(1) = MaxFreqA(1)
                    FSx(0) = mStep
                    For i = 0 To C2index
                        outFS(i) = Me.MT(MTindex).FS(i)
                        outCap(i) = Me.MT(MTindex).VS(i)
                        sommaFS += outFS(i) + outCap(i)
                    Next
                End If
            End If
        End If


        ' Same phase order as the step version. Here the VS terms are not multiplied by
        ' MotorFactor: the flow of a VS unit is massaVol times FrequencyFactorQ.
        While sommaFS <= sommacapacity AndAlso stepflagnew <> -1 AndAlso mcalc < mTarget

            If outCap(1) < Capacity(1) Then
                outCap(1) += 1
                sommaFS += 1
            End If

            FSx(1) = mStep
            FSx(0) = mStep

            mcalc = outFS(0) * massaVol(0) * MT(0).MotorFactor +
                    outFS(1) * massaVol(1) * MT(1).MotorFactor +
                    outCap(0) * massaVol(0) * MT(0).FrequencyFactorQ(pev, xpHD, FSx(0)) +
                    outCap(1) * massaVol(1) * MT(1).FrequencyFactorQ(pev, xpHD, FSx(1))

            If mTarget > mcalc Then
                FSx(1) = MaxFreqA(1)
                mcalc = outFS(0) * massaVol(0) * MT(0).MotorFactor +
                        outFS(1) * massaVol(1) * MT(1).MotorFactor +
                        outCap(0) * massaVol(0) * MT(0).FrequencyFactorQ(pev, xpHD, FSx(0)) +
                        outCap(1) * massaVol(1) * MT(1).FrequencyFactorQ(pev, xpHD, FSx(1))
                If mTarget > mcalc Then
                    If outCap(0) < Capacity(0) Then
                        outCap(0) += 1
                        sommaFS += 1
                    End If
                    FSx(0) = mStep
                    mcalc = outFS(0) * massaVol(0) * MT(0).MotorFactor +
                            outFS(1) * massaVol(1) * MT(1).MotorFactor +
                            outCap(0) * massaVol(0) * MT(0).FrequencyFactorQ(pev, Me.xpHD, FSx(0)) +
                            outCap(1) * massaVol(1) * MT(1).FrequencyFactorQ(pev, Me.xpHD, FSx(1))
                    If mTarget > mcalc Then

                        FSx(0) = MaxFreqA(0)
                        mcalc = outFS(0) * massaVol(0) * MT(0).MotorFactor +
                                outFS(1) * massaVol(1) * MT(1).MotorFactor +
                                outCap(0) * massaVol(0) * MT(0).FrequencyFactorQ(pev, xpHD, FSx(0)) +
                                outCap(1) * massaVol(1) * MT(1).FrequencyFactorQ(pev, xpHD, FSx(1))

                        If mTarget > mcalc Then
                            If outFS(1) < FSxc(1) Then
                                outFS(1) += 1
                                sommaFS += 1
                            Else
                                If outFS(0) < FSxc(0) Then
                                    outFS(0) += 1
                                    sommaFS += 1
                                Else
                                    ' Once every unit is on, the count equals sommacapacity and
                                    ' the loop exits. No message is shown here.
                                    If sommacapacity = sommaFS Then
                                        Exit While
                                    End If
                                End If
                            End If

                        Else
                            stepflagnew = -1
                        End If
                    Else
                        stepflagnew = -1
                    End If
                Else
                    stepflagnew = -1
                End If
            End If

        End While

        ' massaFreq is the FrequencyFactorQ each unit of the last-raised type must deliver; for
        ' example, remaining 0.3 over 2 units of massaVol 0.25 gives 0.6. FrequencyByFreqFactQ
        ' turns it back into a frequency between mStep and that type's ceiling.
        If stepflagnew = -1 Then
            If FSx(0) = MaxFreqA(0) Then
                massaFreq = (mTarget - (outFS(0) * massaVol(0) * MT(0).MotorFactor +
                                        outFS(1) * massaVol(1) * MT(1).MotorFactor +
                                        outCap(1) * massaVol(1) *
                                        MT(1).FrequencyFactorQ(pev, xpHD, FSx(1)))) / (outCap(0) *
                                                                                       massaVol(
                                                                                           0))
                FSx(0) = MT(0).FrequencyByFreqFactQ(pev, xpHD, massaFreq, mStep, MaxFreqA(0), 99)
            Else
                ' As in the step version, type 1 is solved only when it has running VS units, so
                ' the divisor is nonzero.
                If outCap(1) > 0 Then
                    massaFreq = (mTarget - (outFS(0) * massaVol(0) * MT(0).MotorFactor +
                                            outFS(1) * massaVol(1) * MT(1).MotorFactor +
                                            outCap(0) * massaVol(0) *
                                            MT(0).FrequencyFactorQ(pev, xpHD, FSx(0)))) / (outCap(
                                                                                            1) *
                                                                                            massaVol(
                                                                                                1))
                    FSx(1) = MT(1).FrequencyByFreqFactQ(pev, xpHD, massaFreq, mStep, MaxFreqA(1), 99)
                End If
            End If
        End If
        ' Counts and frequencies are written back to the selected group and become the stored
        ' FS/VS used by the next non-iterative call.
        Me.MT(MTindex).FS(0) = outFS(0)
        Me.MT(MTindex).VS(0) = outCap(0)
        Me.MT(MTindex).FS(1) = outFS(1)
        Me.MT(MTindex).VS(1) = outCap(1)
        Me.MT(MTindex).F(0) = FSx(0)
        Me.MT(MTindex).F(1) = FSx(1)

    End Sub

    ''' <summary>
    ''' Booster counterpart working on Boost. Suction pressure is from "LT0", discharge pressure
    ''' from point "0", and the D ratio is taken between "LT1" and "LT0".
    ''' </summary>
    Private Sub SeasonalLTFrequency(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor),
                                    ByVal mTarget As Double,
                                    Optional ByVal isIterative As Boolean = False)


        Dim mcalc As Double
        Dim MaxFreqA(1) As Double
        MaxFreqA(0) = xMaxFreq
        MaxFreqA(1) = xMaxFreq
        Dim mStep As Double = 30
        Dim massaFreq As Double

        Dim BC(1) As Compressor, massaVol(1) As Double
        Dim NumComp, C2index, sommaMF As Integer, sommaFS As Integer, otherindex As Integer
        Dim thev1, pc, thec, vi As Double, sommacapacity As Integer
        Dim ccc(1) As Integer, FSxc(1) As Integer, Capacity(1) As Integer, FSx(1) As Double, outCap(1) As Integer,
            outFS(1) As Integer
        Dim checkC2 As Boolean
        Dim stepflagnew As Integer = 0
        Dim pev1, pev, thev, thec1 As Double


        pev1 = p(id(p, "LT0")).p
        pev = p(id(p, "0")).p
        thev = p(id(p, "LT1")).D
        thec1 = p(id(p, "LT0")).D

        ' Boost(i) indexes into Comp the same way Compressori(i) does for MT groups.
        For i = 0 To 1
            BC(i) = Comp(Boost(i))
            massaVol(i) = BC(i).MassFlow(pev1, pev) * thev / thec1
        Next

        checkC2 = Boost.C2
        If checkC2 = True Then
            C2index = 1
        Else
            C2index = 0
        End If

        For i = 0 To C2index

            MaxFreqA(i) = BC(i).CalcMaxFreq(pev1, pev)
            If MaxFreqA(i) > Boost.MaxFreq(i) Then
                MaxFreqA(i) = Boost.MaxFreq(i)
            End If

            ' Array roles are swapped relative to the MT routines: Capacity/outCap count the
            ' constant units (Boost.FS or FSinput), while FSxc/outFS count the frequency-driven
            ' units (Boost.VS or VSinput).
            If isIterative Then
                Capacity(i) = Boost.FSinput(i)
                FSxc(i) = Boost.VSinput(i)
            Else
                Capacity(i) = Boost.FS(i)
                FSxc(i) = Boost.VS(i)
            End If

            sommacapacity += Capacity(i) + FSxc(i)
            outCap(i) = 0
            outFS(i) = 0
        Next

        sommaFS = 0
        Dim collettore0, collettore2 As WorkingPoint

        collettore2 = p(id(p, "LT1"))


        'calola portata di liquido
        If isIterative Then
            ' Each check calls MassFlow again after Boost.F has been changed. If the second check
            ' is below mTarget, the search is skipped through the flag and type 1's frequency is
            ' solved with type 0 at mStep. Otherwise type 0 is raised to its ceiling and checked
            ' again: below target skips the search and solves type 0. Only the last case seeds the
            ' counts and runs the search.
            If mTarget < MassFlow(collettore2, p(id(p, "0")), p(id(p, "LT0")), Comp, "B", -1) Then
                Boost.F(0) = mStep
                Boost.F(1) = MaxFreqA(1)
                If mTarget > MassFlow(collettore2, p(id(p, "0")), p(id(p, "LT0")), Comp, "B", -1) Then
                    stepflagnew = -1
                    FSx(1) = MaxFreqA(1)
                    FSx(0) = mStep
                    For i = 0 To C2index
                        outCap(i) = Boost.FS(i)
                        outFS(i) = Boost.VS(i)
                        ' The exact sommaFS does not matter on this path, because the flag already
                        ' skips the loop.
                        sommaFS = outCap(i) + outFS(i)
                    Next
                Else
                    Boost.F(0) = MaxFreqA(0)
                    If mTarget > MassFlow(collettore2, p(id(p, "0")), p(id(p, "LT0")), Comp, "B", -1) Then
                        stepflagnew = -1
                        ' FSx(1) is not set on this path, so the type-1 term in the trim is
                        ' evaluated at FSx(1) = 0.
                        FSx(0) = MaxFreqA(0)
                        For i = 0 To C2index
                            outCap(i) = Boost.FS(i)
                            outFS(i) = Boost.VS(i)
                            sommaFS = outCap(i) + outFS(i)
                        Next
                    Else
                        For i = 0 To C2index
                            outCap(i) = Boost.FS(i)
                            outFS(i) = Boost.VS(i)
                            sommaFS += outCap(i) + outFS(i)
                        Next
                    End If
                End If
            End If
        End If


        ' Same phase order, but with the swapped roles: variable-speed units (outFS) are added
        ' first, type 1 then type 0, and constant units (outCap) last.
        While sommaFS <= sommacapacity AndAlso stepflagnew <> -1 AndAlso mcalc < mTarget

            If outFS(1) < FSxc(1) Then
                outFS(1) += 1
                sommaFS += 1
            End If

            FSx(1) = mStep
            FSx(0) = mStep

            mcalc = outCap(0) * massaVol(0) * BC(0).MotorFactor +
                    outCap(1) * massaVol(1) * BC(1).MotorFactor +
                    outFS(0) * massaVol(0) * BC(0).FrequencyFactorQ(pev1, pev, FSx(0)) +
                    outFS(1) * massaVol(1) * BC(1).FrequencyFactorQ(pev1, pev, FSx(1))

            If mTarget > mcalc Then
                FSx(1) = MaxFreqA(1)
                mcalc = outCap(0) * massaVol(0) * BC(0).MotorFactor +
                        outCap(1) * massaVol(1) * BC(1).MotorFactor +
                        outFS(0) * massaVol(0) * BC(0).FrequencyFactorQ(pev1, pev, FSx(0)) +
                        outFS(1) * massaVol(1) * BC(1).FrequencyFactorQ(pev1, pev, FSx(1))
                If mTarget > mcalc Then
                    If outFS(0) < FSxc(0) Then
                        outFS(0) += 1
                        sommaFS += 1
                    End If
                    FSx(0) = mStep
                    mcalc = outCap(0) * massaVol(0) * BC(0).MotorFactor +
                            outCap(1) * massaVol(1) * BC(1).MotorFactor +
                            outFS(0) * massaVol(0) * BC(0).FrequencyFactorQ(pev1, pev, FSx(0)) +
                            outFS(1) * massaVol(1) * BC(1).FrequencyFactorQ(pev1, pev, FSx(1))
                    If mTarget > mcalc Then

                        FSx(0) = MaxFreqA(0)
                        mcalc = outCap(0) * massaVol(0) * BC(0).MotorFactor +
                                    outCap(1) * massaVol(1) * BC(1).MotorFactor +
                                    outFS(0) * massaVol(0) * BC(0).FrequencyFactorQ(pev1, pev, FSx(0)) +
                                    outFS(1) * massaVol(1) * BC(1).FrequencyFactorQ(pev1, pev, FSx(1))

                        If mTarget > mcalc Then
                            If outCap(1) < Capacity(1) Then
                                outCap(1) += 1
                                sommaFS += 1
                            Else
                                If outCap(0) < Capacity(0) Then
                                    outCap(0) += 1
                                    sommaFS += 1
                                Else
                                    If sommacapacity = sommaFS Then
                                        Exit While
                                    End If
                                End If
                            End If
                        Else
                            stepflagnew = -1
                        End If
                    Else
                        stepflagnew = -1
                    End If
                Else
                    stepflagnew = -1
                End If
            End If

        End While


        ' Trim as in the MT frequency version, solving for the variable-speed units (outFS) of the
        ' last type raised.
        If stepflagnew = -1 Then
            If FSx(0) = MaxFreqA(0) Then
                massaFreq = (mTarget - (outCap(0) * massaVol(0) * BC(0).MotorFactor +
                                          outCap(1) * massaVol(1) * BC(1).MotorFactor +
                                          outFS(1) * massaVol(1) * BC(1).FrequencyFactorQ(
                                              pev1, pev, FSx(1)))) / (outFS(0) * massaVol(0))
                FSx(0) = BC(0).FrequencyByFreqFactQ(pev1, pev, massaFreq, mStep, MaxFreqA(0), 99)
            Else
                If outFS(1) > 0 Then
                    massaFreq = (mTarget - (outCap(0) * massaVol(0) * BC(0).MotorFactor +
                                            outCap(1) * massaVol(1) * BC(1).MotorFactor +
                                            outFS(0) * massaVol(0) * BC(0).FrequencyFactorQ(
                                                pev1, pev, FSx(0)))) / (outFS(1) * massaVol(1))
                    FSx(1) = BC(1).FrequencyByFreqFactQ(pev1, pev, massaFreq, mStep, MaxFreqA(1), 99)
                End If
            End If
        End If

        ' FS receives the constant counts and VS the variable-speed counts, matching the swapped
        ' roles above.
        Boost.FS(0) = outCap(0)
        Boost.VS(0) = outFS(0)
        Boost.FS(1) = outCap(1)
        Boost.VS(1) = outFS(1)
        Boost.F(0) = FSx(0)
        Boost.F(1) = FSx(1)

    End Sub

    ''' <summary>
    ''' Mixed enthalpy weighted by quality x4. The -99 default means "take the quality stored at
    ''' point "4"", so callers may pass another quality.
    ''' </summary>
    Private Function CalcEnthalpyH1(ByRef p As List(Of WorkingPoint), Optional ByVal x4 As Double = -99) As Double
        Dim hcalc As Double
        Dim collettore2 As WorkingPoint

        If x4 = -99 Then
            x4 = p(id(p, "4")).Q
        End If


        ' FGBOHConfig 2 or 3 mixes "10" (weight x4) with "7'". Config(5) gives the x4 weight to
        ' "7'" and the rest to LT2' or LT2, depending on xB.isDOT. Otherwise "9" (weight x4) is
        ' mixed with "7'". Example: x4 0.2, H9 420 and H7' 400 give 84+320 = 404.
        If Me.FGBOHConfig = 2 OrElse Me.FGBOHConfig = 3 Then
            hcalc = x4 * p(id(p, "10")).H + (1 - x4) * p(id(p, "7'")).H
        Else
            If Me.Config(5) Then
                If Me.xB.isDOT Then
                    collettore2 = p(id(p, "LT2'"))
                Else
                    collettore2 = p(id(p, "LT2"))
                End If
                hcalc = x4 * p(id(p, "7'")).H + (1 - x4) * collettore2.H
            Else
                hcalc = x4 * p(id(p, "9")).H + (1 - x4) * p(id(p, "7'")).H
            End If
        End If

        Return hcalc
    End Function


    ''' <summary>
    ''' Fixed-point search for the suction enthalpy of MT group 1. The mixing ratio depends on MT1's
    ''' compressor flow, and that flow depends on the suction state set from the mixed enthalpy.
    ''' </summary>
    Private Function CalcEnthalpyH1_MT1(ByRef p As List(Of WorkingPoint),
                                        ByRef CompTK As List(Of Compressor),
                                        ByRef CompSK As List(Of Compressor)) As Double

        Dim hcalc1_MT1 As Double
        Dim mfSK2 As Double
        ' MT2 and MT3 suction flows are read as already stored. MT3 counts only when Config(1) is
        ' set, and otherwise adds 0.
        mfSK2 = p(id(p, "MT2.1")).m
        Dim mfSK3 As Double = 0
        If Me.Config(1) Then
            mfSK3 = p(id(p, "MT3.1")).m
        End If
        Dim m1 As Double
        Dim m As Double

        ' The first MT1 flow estimate uses "7'" as the suction point.
        m1 = MassFlow(p(id(p, "7'")), p(id(p, "3")), p(id(p, "0")), CompTK, "1", -1)
        m = m1 + mfSK2 + mfSK3

        Dim x4, hx4, hx4MT, color1, po, hcalcOld, pei As Double
        Dim p7, p9, p1nterm, pc, hcalc As WorkingPoint

        x4 = p(id(p, "4")).Q
        ' hx4 is the part of the total flow m taken from the "9" stream, and hx4MT is the rest of
        ' MT1's flow from "7'". Example: m1 10, mfSK2 3, x4 0.2 give m 13, hx4 2.6, hx4MT 7.4;
        ' with H7' 400 and H9 250, po = (2960+650)/10 = 361.
        hx4 = m * x4
        hx4MT = m1 - hx4

        p7 = p(id(p, "7'"))
        p9 = p(id(p, "9"))


        ' color1 holds the previous estimate. Starting at 0 makes the loop run at least once
        ' unless po is within 1 of zero.
        color1 = 0
        po = (hx4MT * p7.H + hx4 * p9.H) / m1
        pei = p(id(p, "0")).p

        p1nterm = p(id(p, "MT1.1"))
        pc = p(id(p, "3"))
        hcalc = p(id(p, "0"))

        ' When the "9" share already covers all of MT1's flow, there is no iteration and the first
        ' estimate is returned.
        If hx4MT > 0 Then
            While (Abs(color1 - po) >= 1)

                ' MT1.1 is recomputed from the pressure of "0" and the current enthalpy, then the
                ' flows and mix are recomputed, until po changes by less than 1.
                p(id(p, "MT1.1")).Calc("ph", pei, po)
                m1 = MassFlow(p1nterm, pc, hcalc, CompTK, "1", -1)
                m = m1 + mfSK2 + mfSK3
                hx4 = m * x4
                hx4MT = m1 - hx4
                color1 = po
                po = (hx4MT * p7.H + hx4 * p9.H) / m1

            End While
        End If

        ' Returns only the enthalpy. After iteration, MT1.1 in p is left at the state computed in
        ' the last pass.
        Return po
    End Function

End Class
