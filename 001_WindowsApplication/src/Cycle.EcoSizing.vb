' Sizes a group of economizer compressors so their combined mass flow meets a target, either by
' running frequency or by capacity step. The two ForSelection functions size slot 0 around each
' candidate in Comp and keep the candidate with the fewest fixed plus modulating units in the
' shared Eco object. CalcEcoStep and NewCalcEcoFrequency then re-size the compressors whose
' indexes Eco holds, within the step or frequency Eco already carries, and write the result back
' into Eco. Every sizing starts from the fixed units that whole-divide into the target, then
' trades fixed units for modulating ones until the modulating setting clears a floor. All four
' return -1 on success and 0 on failure.
Partial Public Class Cycle

    ''' <summary>
    ''' Searches every compressor in Comp for a frequency-controlled layout and stores the best one
    ''' in Eco. It returns -1 when at least one candidate gave an accepted split, and 0 with an
    ''' error box otherwise.
    ''' </summary>
    Private Function NewCalcEcoFrequencyForSelectionAC(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor), ByRef Barra As ProgressBar, Optional ByVal mTarget As Double = 0) As Integer

        ' Starts both slots at the global maximum, but slot 0 is overwritten per candidate by that
        ' compressor's own CalcMaxFreq.
        Dim CompMaxFreq() As Double = {xMaxFreq, xMaxFreq}
        Dim eCapStep As Double = 0
        ' This is the frequency floor. If the modulating units would have to run below it, the
        ' split is rejected and another unit is made modulating.
        Dim contMax As Double = 30
        Dim Compr(1) As Compressor
        Dim xMassFlow(1) As Double
        Dim VarSpeed(1) As Double
        Dim i, j, k, x, y As Integer
        Dim ToSwitchOff(1) As Integer

        Dim cont1(1) As Integer
        Dim FixSpeed(1) As Integer

        Dim Vel(1) As Integer
        Dim VelGiri(1) As Double
        Dim massaVSGiri(1) As Double
        Dim massaBaseVar(1) As Double
        Dim FSLimitCk As Boolean
        Dim Selezione As New List(Of Sequenza)

        ' A zero mTarget means no target was passed, so the m of the E1 entry of p is used
        ' instead.
        If mTarget = 0 Then
            mTarget = p(id(p, "E1")).m
        End If


        Dim SuctionPress, DischargePress As Double
        Dim SuctionDensity, DischargeDensity As Double
        SuctionPress = p(id(p, "E0")).p
        DischargePress = p(id(p, "3")).p
        SuctionDensity = p(id(p, "E1")).D
        DischargeDensity = p(id(p, "E0")).D

        Dim LimiteI, LimiteC As Integer
        If MT(0).C2 Then
            'Mt2 is ON
            LimiteI = Comp.Count - 1
        Else
            LimiteI = 0
        End If
        If Eco.C2 Then
            'Mt2 is ON
            LimiteC = Comp.Count - 1
        Else
            LimiteC = 0
        End If

        ' The progress bar advances one tick per candidate, so its maximum is the candidate count.
        Barra.Maximum = Comp.Count
        Barra.Value = 0

        For x = 0 To Comp.Count - 1
            Barra.Value += 1
            ' Resets both slots to 0 for each candidate, because the while loop below exits only
            ' on -1 or on a negative fixed count.
            ToSwitchOff = New Integer(1) {}
            Compr(0) = Comp(x)
            ' Scales the compressor's own flow by the E1/E0 density ratio. For example, a flow of
            ' 0.5 with densities 60 and 40 gives 0.75 per unit.
            xMassFlow(0) = Compr(0).MassFlow(SuctionPress, DischargePress) * SuctionDensity / DischargeDensity

            ' With i fixed at 0, only slot 0 is sized, so ToSwitchOff(1) stays 0 for every
            ' candidate.
            i = 0
            For j = 0 To i

                CompMaxFreq(j) = Compr(j).CalcMaxFreq(SuctionPress, DischargePress)

                    ' A candidate is sized only if it has a positive maximum frequency and passes
                    ' LimitCk at these pressures. Otherwise its slot keeps the values from the
                    ' reset above.
                    If CompMaxFreq(j) > 0 And Compr(j).LimitCk(SuctionPress, DischargePress, True) Then
                        cont1(j) = 1
                        ' Integer division gives the most whole fixed units that fit in the
                        ' target. For example, a target of 1000 with 300 per unit gives 3.
                        FixSpeed(j) = mTarget \ (xMassFlow(j) * Compr(j).MotorFactor)
                        ' Each pass tries one split of fixed units plus cont1 modulating units.
                        ' The loop ends when a split is accepted (-1) or the fixed count goes
                        ' below zero.
                        While FixSpeed(j) >= 0 AndAlso ToSwitchOff(j) <> -1 'compressor fisso
                            ' The count is lowered at the top of every pass. After a rejected
                            ' pass, which also lowered it, the next pass starts two units down
                            ' unless it is already zero.
                            If FixSpeed(j) > 0 Then
                                FixSpeed(j) -= 1
                            End If

                            VelGiri(j) = FixSpeed(j) * xMassFlow(j) * Compr(j).MotorFactor
                            ' This is the flow each modulating unit must still supply once the
                            ' fixed units are counted.
                            massaVSGiri(j) = (mTarget - VelGiri(j)) / cont1(j)

                            ' Scans frequencies upward from eCapStep for the first one whose
                            ' scaled flow covers the per-unit remainder.
                            For k = eCapStep To CompMaxFreq(j)
                                If massaVSGiri(j) <= xMassFlow(j) * Compr(j).FrequencyFactorQ(SuctionPress, DischargePress, k) Then
                                    Vel(j) = k
                                    ' Setting k past the end stops the scan. The following Next
                                    ' then pushes k to max+2, so the test below sees max+1 only
                                    ' when no frequency matched.
                                    k = CompMaxFreq(j) + 1
                                End If
                            Next

                            ' If no frequency was enough, the loop ended with k at max+1, so the
                            ' modulating units are capped at maximum frequency. For example, with
                            ' a max of 70, k ends at 71 and Vel becomes 70.
                            If k = CompMaxFreq(j) + 1 Then Vel(j) = CompMaxFreq(j)

                            ' If the capped split still falls short of the target, one fixed unit
                            ' is added back and the frequency is searched again. If that search
                            ' also fails, Vel keeps its earlier value.
                            If mTarget > xMassFlow(j) * FixSpeed(j) * Compr(j).MotorFactor + xMassFlow(j) * Compr(j).FrequencyFactorQ(SuctionPress, DischargePress, Vel(j)) * cont1(j) Then
                                'portata parziale adeguamento
                                FixSpeed(j) += 1
                                massaVSGiri(j) = (mTarget - FixSpeed(j) * xMassFlow(j) * Compr(j).MotorFactor) / cont1(j)

                                For k = eCapStep To CompMaxFreq(j)
                                    If massaVSGiri(j) <= xMassFlow(j) * Compr(j).FrequencyFactorQ(SuctionPress, DischargePress, k) Then
                                        Vel(j) = k
                                        k = CompMaxFreq(j) + 1
                                    End If
                                Next
                            End If

                            ' Below the floor, the split is rejected: one fixed unit is swapped
                            ' for an extra modulating unit. When the fixed count is already 0, it
                            ' drops to -1 here and the loop ends without acceptance.
                            If Vel(j) < contMax Then
                                ToSwitchOff(j) = 2
                                FixSpeed(j) -= 1
                                cont1(j) += 1
                            Else
                                ToSwitchOff(j) = -1
                            End If
                        End While
                    Else
                        'compressors not compatible
                    End If
            Next

            ' Re-applies the floor to the final frequency of each slot after sizing.
            If ToSwitchOff(0) = -1 Then
                If Vel(0) < contMax Then ToSwitchOff(0) = 2
            End If

            If ToSwitchOff(1) = -1 Then
                If Vel(1) < contMax Then ToSwitchOff(1) = 2
            End If

            ' When both slots are accepted, only one is kept. A slot whose total count is greater
            ' than or equal to the other's is zeroed, so slot 0 wins a tie. Its frequency is set
            ' to the one already held in Eco.F.
            If ToSwitchOff(0) = -1 AndAlso ToSwitchOff(1) = -1 Then
                'tutto ok
                If i = 1 Then
                    If FixSpeed(1) + cont1(1) >= FixSpeed(0) + cont1(0) Then
                        'main compressors are on
                        FixSpeed(1) = 0
                        cont1(1) = 0
                        Vel(1) = Eco.F(1)
                    Else
                        'Eco compressors are on
                        FixSpeed(0) = 0
                        cont1(0) = 0
                        Vel(0) = Eco.F(0)
                    End If
                Else
                    'Mt2 is OFF
                    FixSpeed(1) = 0
                    cont1(1) = 0
                    Vel(1) = Eco.F(1)

                End If

            ElseIf ToSwitchOff(0) <> -1 AndAlso ToSwitchOff(1) = -1 Then
                'eco1 compressors are 
                FixSpeed(0) = 0
                cont1(0) = 0
                Vel(0) = Eco.F(0)
            ElseIf ToSwitchOff(0) = -1 AndAlso ToSwitchOff(1) <> -1 Then
                'eco2 compressors are 
                FixSpeed(1) = 0
                cont1(1) = 0
                Vel(1) = Eco.F(1)
            End If

            ' A candidate is recorded only if slot 0 ended accepted. The record holds its index in
            ' Comp, both fixed counts, both modulating counts and both frequencies.
            If ToSwitchOff(0) = -1 Then
                Selezione.Add(New Sequenza(x, y, FixSpeed(0), FixSpeed(1), cont1(0), cont1(1), Vel(0), Vel(1)))
            End If

        Next x

        ' -1 in Eco(0) marks that nothing has been picked yet, so the first record is always
        ' taken.
        Eco(0) = -1
        If Selezione.Count > 0 Then
            For x = 0 To Selezione.Count - 1
                If Eco(0) = -1 Then
                    For j = 0 To 1
                        Eco.FS(j) = Selezione(x).FS(j)
                        Eco.VS(j) = Selezione(x).VS(j)
                        ' Without EcoConfig, both slots get the global maximum frequency. With it,
                        ' a frequency above the floor is lowered by one, and one at or below the
                        ' floor is copied as is.
                        If Not EcoConfig Then
                            Eco.F(j) = xMaxFreq
                        Else
                            If Selezione(x).Freq(j) > contMax Then
                                Eco.F(j) = Selezione(x).Freq(j) - 1
                            Else
                                Eco.F(j) = Selezione(x).Freq(j)
                            End If
                        End If
                        Eco(j) = Selezione(x)(j)
                    Next
                Else
                    ' A later record replaces the current pick only when its slot 0 fixed plus
                    ' modulating total is strictly smaller, so ties keep the earlier candidate.
                    If Selezione(x).FS(0) + Selezione(x).VS(0) < Eco.FS(0) + Eco.VS(0) Then
                        For j = 0 To 1
                            Eco.FS(j) = Selezione(x).FS(j)
                            Eco.VS(j) = Selezione(x).VS(j)
                            If Not EcoConfig Then
                                Eco.F(j) = xMaxFreq
                            Else
                                If Selezione(x).Freq(j) > contMax Then
                                    Eco.F(j) = Selezione(x).Freq(j) - 1
                                Else
                                    Eco.F(j) = Selezione(x).Freq(j)
                                End If
                            End If
                            Eco(j) = Selezione(x)(j)
                        Next
                    End If
                End If
            Next
            Return -1
        Else
            MsgBox("No selection available", MsgBoxStyle.Critical)
            Return 0
        End If
    End Function

    ''' <summary>
    ''' This is the step-control counterpart of the frequency search above. It scans capacity steps
    ''' from frm_Main.minCapStep to 100 instead of frequencies, uses a floor of 20, and stores the
    ''' chosen step in Eco.StepParz. Like the frequency version, it returns -1 or 0.
    ''' </summary>
    Private Function CalcEcoStepForSelection(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor), ByRef Barra As ProgressBar, Optional ByVal mTarget As Double = 0) As Integer

        Dim CompMaxCapaFlex As Double = 100     'Eco Maximum Step
        Dim CompMinCapaFlex As Double = frm_Main.minCapStep    'Eco Minimum Step
        Dim contMax As Double = 20      'Maximum track for eco compressors on mid-load
        Dim Compr(1) As Compressor      'Selected Eco compressor
        Dim xMassFlow(1) As Double
        Dim VarSpeed(1) As Double
        Dim i, j, k, x, y As Integer       'Cycle counters
        Dim ToSwitchOff(1) As Integer   'Try to  switch off an Eco compressor to adjust step

        Dim cont1(1) As Integer     'Count the Eco compressor x time
        Dim FixSpeed(1) As Integer  'Count the Eco compressor x time

        Dim CapFlex(1) As Integer   'Define the best step for Eco compressors
        Dim CapFlexGiri(1) As Double    'Mass flow provided by eco compressor x time (number of times) 
        Dim massaVSGiri(1) As Double    'Compare this mass flow vs best step mass flow
        Dim massaBaseVar(1) As Double   'Maximum available mass flow for the selected lower step
        Dim EcoLimitCk As Boolean
        Dim Capa(1) As Integer      'Define the best Step after procedure
        Dim Selezione As New List(Of Sequenza)  'Define Selection Class object

        If mTarget = 0 Then
            ' A zero mTarget is replaced by the m of the E1 entry of p.
            mTarget = p(id(p, "E1")).m
        End If

        'Define P, T and Density at Suction and Discharge (from Working Point List p)
        Dim SuctionPress, DischargePress As Double
        Dim SuctionDensity, DischargeDensity As Double
        SuctionPress = p(id(p, "E0")).p
        DischargePress = p(id(p, "3")).p
        SuctionDensity = p(id(p, "E1")).D
        DischargeDensity = p(id(p, "E0")).D

        Dim LimiteI, LimiteC As Integer
        If MT(0).C2 Then
            'Mt2 is ON
            LimiteI = Comp.Count - 1
        Else
            LimiteI = 0
        End If
        If Eco.C2 Then
            'Mt2 is ON
            LimiteC = Comp.Count - 1
        Else
            LimiteC = 0
        End If

        Barra.Maximum = Comp.Count
        Barra.Value = 0

        For x = 0 To Comp.Count - 1
            Barra.Value += 1
            ' The switch-off flags are cleared for each candidate, so results from an earlier
            ' candidate cannot end this one's loop.
            ToSwitchOff = New Integer(1) {}
            Compr(0) = Comp(x)
            xMassFlow(0) = Compr(0).MassFlow(SuctionPress, DischargePress) * SuctionDensity / DischargeDensity

            i = 0
            For j = 0 To i


                ' Unlike the frequency version, the only gate here is LimitCk, because there is no
                ' maximum-frequency test for steps.
                If Compr(j).LimitCk(SuctionPress, DischargePress, True) Then
                    cont1(j) = 1
                    ' Integer division gives the starting number of whole fixed units.
                    FixSpeed(j) = mTarget \ (xMassFlow(j) * Compr(j).MotorFactor)
                    While FixSpeed(j) >= 0 AndAlso ToSwitchOff(j) <> -1 'compressor fisso
                        If FixSpeed(j) > 0 Then
                            FixSpeed(j) -= 1

                        End If

                        CapFlexGiri(j) = FixSpeed(j) * xMassFlow(j) * Compr(j).MotorFactor
                        ' This is the remaining flow divided evenly among the cont1
                        ' step-controlled units.
                        massaVSGiri(j) = (mTarget - CapFlexGiri(j)) / cont1(j)
                        ' Takes the lowest step whose flow covers the per-unit remainder. The Next
                        ' after the k assignment moves k to 102, which tells a match apart from an
                        ' exhausted scan that ends at 101.
                        For k = CompMinCapaFlex To CompMaxCapaFlex
                            If massaVSGiri(j) <= xMassFlow(j) * Compr(j).MotorFactor * Compr(j).StepFactorQ(k) Then
                                CapFlex(j) = k
                                k = CompMaxCapaFlex + 1
                            End If
                        Next

                        ' When the scan runs out, the step is capped at 100.
                        If k = CompMaxCapaFlex + 1 Then
                            CapFlex(j) = CompMaxCapaFlex
                        End If


                        ' If the capped split still misses the target, one fixed unit is added
                        ' back and the step is searched again.
                        If mTarget > xMassFlow(j) * FixSpeed(j) * Compr(j).MotorFactor + xMassFlow(j) * Compr(j).MotorFactor * Compr(j).StepFactorQ(CapFlex(j)) * cont1(j) Then
                            'se la portata non è ancora raggiunta
                            FixSpeed(j) += 1
                            massaVSGiri(j) = (mTarget - FixSpeed(j) * xMassFlow(j) * Compr(j).MotorFactor) / cont1(j)
                            For k = CompMinCapaFlex To CompMaxCapaFlex
                                If massaVSGiri(j) <= xMassFlow(j) * Compr(j).MotorFactor * Compr(j).StepFactorQ(k) Then
                                    CapFlex(j) = k
                                    k = CompMaxCapaFlex + 1
                                End If
                            Next
                        End If

                        ' A step below 20 counts as running too low. That pass is rejected, one
                        ' fixed unit becomes a step-controlled unit, and the loop tries again.
                        If CapFlex(j) < contMax Then
                            ToSwitchOff(j) = 2
                            FixSpeed(j) -= 1
                            cont1(j) += 1
                        Else
                            ToSwitchOff(j) = -1
                        End If
                    End While
                Else
                    'compressor not able
                End If
            Next

            If ToSwitchOff(0) = -1 Then If CapFlex(0) < contMax Then ToSwitchOff(0) = 2
            If ToSwitchOff(1) = -1 Then If CapFlex(1) < contMax Then ToSwitchOff(1) = 2

            If ToSwitchOff(0) = -1 AndAlso ToSwitchOff(1) = -1 Then
                'tutto ok
                If i = 1 Then
                    ' With both slots accepted, the slot with the larger or equal unit total is
                    ' switched off and given Eco.StepParz as its step.
                    If cont1(1) + FixSpeed(1) >= cont1(0) + FixSpeed(0) Then
                        'main compressors are on
                        cont1(1) = 0
                        FixSpeed(1) = 0
                        CapFlex(1) = Eco.StepParz(1)
                    Else
                        'Eco compressors are on
                        cont1(0) = 0
                        FixSpeed(0) = 0
                        CapFlex(0) = Eco.StepParz(0)
                    End If
                Else
                    'Mt2 is OFF
                    cont1(1) = 0
                    FixSpeed(1) = 0
                    CapFlex(1) = Eco.StepParz(1)

                End If
            ElseIf ToSwitchOff(0) <> -1 AndAlso ToSwitchOff(1) = -1 Then
                'eco1 compressors are 
                cont1(0) = 0
                FixSpeed(0) = 0
                CapFlex(0) = Eco.StepParz(0)
            ElseIf ToSwitchOff(0) = -1 AndAlso ToSwitchOff(1) <> -1 Then
                'eco2 compressors are 
                cont1(1) = 0
                FixSpeed(1) = 0
                CapFlex(1) = Eco.StepParz(1)
            End If

            If ToSwitchOff(0) = -1 Then
                ' Besides the counts and steps, the record carries Eco.isCapaFlex from the shared
                ' Eco object.
                Selezione.Add(New Sequenza(x, y, FixSpeed(0), FixSpeed(1), cont1(0), cont1(1), Eco.isCapaFlex, CapFlex(0), CapFlex(1)))
            End If

        Next x

        Eco(0) = -1
        If Selezione.Count > 0 Then
            For x = 0 To Selezione.Count - 1
                If Eco(0) = -1 Then
                    For j = 0 To 1
                        Eco.FS(j) = Selezione(x).FS(j)
                        Eco.Capa(j) = Selezione(x).CAPA(j)
                        If Not EcoConfig Then
                            ' Without EcoConfig, the stored step is the full 100. Otherwise, a
                            ' step above 20 is stored one lower.
                            Eco.StepParz(j) = CompMaxCapaFlex
                        Else
                            If Selezione(x).capStep(j) > contMax Then
                                Eco.StepParz(j) = Selezione(x).capStep(j) - 1
                            Else
                                Eco.StepParz(j) = Selezione(x).capStep(j)
                            End If
                        End If
                        Eco(j) = Selezione(x)(j)
                        ' The frequency is fixed at 50 for every stored step selection.
                        Eco.F(j) = 50
                    Next
                Else
                    ' Only a strictly smaller slot 0 total of FS plus CAPA replaces the current
                    ' pick.
                    If Selezione(x).FS(0) + Selezione(x).CAPA(0) < Eco.FS(0) + Eco.Capa(0) Then
                        For j = 0 To 1
                            Eco.FS(j) = Selezione(x).FS(j)
                            Eco.Capa(j) = Selezione(x).CAPA(j)
                            If Not EcoConfig Then
                                Eco.StepParz(j) = CompMaxCapaFlex
                            Else
                                If Selezione(x).capStep(j) > contMax Then
                                    Eco.StepParz(j) = Selezione(x).capStep(j) - 1
                                Else
                                    Eco.StepParz(j) = Selezione(x).capStep(j)
                                End If
                            End If
                            Eco(j) = Selezione(x)(j)
                            Eco.F(j) = 50
                        Next

                    End If
                End If
            Next
            Return -1
        Else
            MsgBox("No selection available", MsgBoxStyle.Critical)
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Re-sizes the step-controlled compressors already indexed by Eco(0) and Eco(1) against the E1
    ''' flow. Each slot's step is capped at the value Eco.StepParz already holds. On success it
    ''' returns -1 and writes the counts back to Eco.
    ''' </summary>
    Private Function CalcEcoStep(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor)) As Integer

        Dim FlussoTarget As Double = p(id(p, "E1")).m
        Dim CompMaxCapaFlex As Double = 100     'Eco Maximum Step
        Dim CompMinCapaFlex As Double = frm_Main.minCapStep    'Eco Minimum Step
        Dim contMax As Double = 20      'Maximum track for eco compressors on mid-load
        Dim Compr(1) As Compressor      'Selected Eco compressor
        Dim xMassFlow(1) As Double
        Dim VarSpeed(1) As Double
        Dim i, j, k As Integer       'Cycle counters
        Dim ToSwitchOff(1) As Integer   'Try to  switch off an Eco compressor to adjust step

        Dim cont1(1) As Integer     'Count the Eco compressor x time
        Dim FixSpeed(1) As Integer  'Count the Eco compressor x time

        Dim CapFlex(1) As Integer   'Define the best step for Eco compressors
        Dim CapFlexGiri(1) As Double    'Mass flow provided by eco compressor x time (number of times) 
        Dim massaVSGiri(1) As Double    'Compare this mass flow vs best step mass flow
        Dim massaBaseVar(1) As Double   'Maximum available mass flow for the selected lower step
        Dim EcoLimitCk As Boolean
        Dim Capa(1) As Integer      'Define the best Step after procedure

        'Define P, T and Density at Suction and Discharge (from Working Point List p)
        Dim SuctionPress, DischargePress As Double
        Dim SuctionDensity, DischargeDensity As Double
        SuctionPress = p(id(p, "E0")).p
        DischargePress = p(id(p, "3")).p
        SuctionDensity = p(id(p, "E1")).D
        DischargeDensity = p(id(p, "E0")).D

        'Calculate Mass Flow for selected compressors
        For j = 0 To 1
            ' Eco(j) is used as an index into Comp, so both entries must point at valid
            ' compressors before this is called.
            Compr(j) = Comp(Eco(j))
            xMassFlow(j) = Compr(j).MassFlow(SuctionPress, DischargePress) * SuctionDensity / DischargeDensity
        Next

        Dim PartLoad As Boolean
        Dim LimiteC As Integer  'Count the number of compressors to use
        PartLoad = Eco.C2
        ' Slot 1 is sized only when Eco.C2 is set. Otherwise the loop covers slot 0 alone.
        If PartLoad Then LimiteC = 1 Else LimiteC = 0

        For j = 0 To LimiteC

            'Define maximum step
            CompMaxCapaFlex = 100
            ' The step scan stops at the smaller of 100 and the step already stored, so the result
            ' never exceeds it.
            If CompMaxCapaFlex > Eco.StepParz(j) Then CompMaxCapaFlex = Eco.StepParz(j)

            ' Capa starts at one step-controlled unit and grows by one on each rejected pass.
            Capa(j) = 1
            ' This is the starting fixed count by integer division, for example 1000 \ 300 = 3.
            FixSpeed(j) = FlussoTarget \ (xMassFlow(j) * Compr(j).MotorFactor)
            While FixSpeed(j) >= 0 AndAlso ToSwitchOff(j) <> -1 'compressor fisso
                If FixSpeed(j) > 0 Then
                    FixSpeed(j) -= 1

                End If

                CapFlexGiri(j) = FixSpeed(j) * xMassFlow(j) * Compr(j).MotorFactor
                ' This is the flow still needed from each of the Capa step-controlled units.
                massaVSGiri(j) = (FlussoTarget - CapFlexGiri(j)) / Capa(j)
                For k = CompMinCapaFlex To CompMaxCapaFlex
                    If massaVSGiri(j) <= xMassFlow(j) * Compr(j).MotorFactor * Compr(j).StepFactorQ(k) Then
                        CapFlex(j) = k
                        k = CompMaxCapaFlex + 1
                    End If
                Next

                ' When no step covered the remainder, the capped maximum step is used.
                If k = CompMaxCapaFlex + 1 Then
                    CapFlex(j) = CompMaxCapaFlex
                End If
                ' If the capped split still misses the target, one fixed unit is added back and
                ' the step is searched again.
                If FlussoTarget > xMassFlow(j) * FixSpeed(j) * Compr(j).MotorFactor + xMassFlow(j) * Compr(j).MotorFactor * Compr(j).StepFactorQ(CapFlex(j)) * Capa(j) Then
                    'se la portata non è ancora raggiunta
                    FixSpeed(j) += 1
                    massaVSGiri(j) = (FlussoTarget - FixSpeed(j) * xMassFlow(j) * Compr(j).MotorFactor) / Capa(j)
                    For k = CompMinCapaFlex To CompMaxCapaFlex
                        If massaVSGiri(j) <= xMassFlow(j) * Compr(j).MotorFactor * Compr(j).StepFactorQ(k) Then
                            CapFlex(j) = k
                            k = CompMaxCapaFlex + 1
                        End If
                    Next
                End If

                ' A step under the floor rejects the pass and moves one unit from fixed to
                ' step-controlled. A fixed count of 0 becomes -1 here and ends the loop.
                If CapFlex(j) < contMax Then
                    ToSwitchOff(j) = 2
                    FixSpeed(j) -= 1
                    Capa(j) += 1
                Else
                    ToSwitchOff(j) = -1
                End If
            End While
        Next

        If ToSwitchOff(0) = -1 Then If CapFlex(0) < contMax Then ToSwitchOff(0) = 2
        If ToSwitchOff(1) = -1 Then If CapFlex(1) < contMax Then ToSwitchOff(1) = 2

        If ToSwitchOff(0) = -1 AndAlso ToSwitchOff(1) = -1 Then
            'tutto ok
            If PartLoad Then
                ' With both slots accepted, the slot with the larger or equal total is dropped.
                ' For example, totals of 3 and 3 drop slot 1.
                If Capa(1) + FixSpeed(1) >= Capa(0) + FixSpeed(0) Then
                    '1 contola
                    Capa(1) = 0
                    FixSpeed(1) = 0
                    CapFlex(1) = Eco.StepParz(1)
                Else
                    Capa(0) = 0
                    FixSpeed(0) = 0
                    CapFlex(0) = Eco.StepParz(0)
                    '2 contola
                End If
            Else
                'Mt2 is OFF
                Capa(1) = 0
                FixSpeed(1) = 0
                CapFlex(1) = Eco.StepParz(1)

            End If
        ElseIf ToSwitchOff(0) <> -1 AndAlso ToSwitchOff(1) = -1 Then
            'eco1 compressors are 
            Capa(0) = 0
            FixSpeed(0) = 0
            CapFlex(0) = Eco.StepParz(0)
        ElseIf ToSwitchOff(0) = -1 AndAlso ToSwitchOff(1) <> -1 Then
            'eco2 compressors are 
            Capa(1) = 0
            FixSpeed(1) = 0
            CapFlex(1) = Eco.StepParz(1)
        End If

        ' The result is accepted if either slot ended accepted. Without part load, slot 1 stays 0,
        ' so slot 0 alone decides.
        If ToSwitchOff(0) = -1 OrElse ToSwitchOff(1) = -1 Then
            For j = 0 To 1
                Eco.Capa(j) = Capa(j)
                Eco.FS(j) = FixSpeed(j)
                Eco.StepParz(j) = CapFlex(j)
            Next
            Return -1
        Else
            ' A flag of 2 means the last pass was rejected. Its swap is undone (fixed +1,
            ' step-controlled -1), a warning is shown unless this is a seasonal calculation, and
            ' xE is deactivated. For example, a fixed count of -1 returns to 0.
            If ToSwitchOff(0) = 2 Then
                FixSpeed(0) += 1
                Capa(0) -= 1
                If Not frm_Main.isSeasonalCalc Then MsgBox("Warning: Eco Compressors #1 are too big for this selection!" & vbCr &
                       "Try system without ECO or select another compressor" & vbCr & vbCr &
                       "Selection result:" & vbCr &
                       "- " & Compr(0).CName & " / # Capaflex Comp: " & Capa(0) & " / FS % Cap: " & CapFlex(0) & " / # Fixed Speed: " & FixSpeed(0), MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                xE.isActive = False
            End If
            If ToSwitchOff(1) = 2 Then
                FixSpeed(1) += 1
                Capa(1) -= 1
                If Not frm_Main.isSeasonalCalc Then MsgBox("Warning: Eco Compressors #1 are too big for this selection!" & vbCr &
                       "Try system without ECO or select another compressor" & vbCr & vbCr &
                       "Selection result:" & vbCr &
                       "- " & Compr(1).CName & " / # Capaflex Comp: " & Capa(1) & " / FS % Cap: " & CapFlex(1) & " / # Fixed Speed: " & FixSpeed(1), MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                xE.isActive = False
            End If
            ' On failure, Eco is left unchanged and 0 is returned.
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Re-sizes the frequency-controlled compressors indexed by Eco(0) and Eco(1), with each
    ''' frequency capped at Eco.F. Here Vel counts the modulating units and Freq holds their
    ''' frequency, while the selection version used cont1 and Vel for these.
    ''' </summary>
    Private Function NewCalcEcoFrequency(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor)) As Integer

        Dim FlussoTarget As Double = p(id(p, "E1")).m
        Dim CompMaxFreq() As Double = {xMaxFreq, xMaxFreq}
        Dim eCapStep As Double = 0
        Dim contMax As Double = 30
        Dim Compr(1) As Compressor
        Dim xMassFlow(1) As Double
        Dim VarSpeed(1) As Double
        Dim i, j, k As Integer
        Dim ToSwitchOff(1) As Integer

        Dim cont1(1) As Integer
        Dim FixSpeed(1) As Integer

        Dim Vel(1) As Integer
        Dim VelGiri(1) As Double
        Dim massaVSGiri(1) As Double
        Dim massaBaseVar(1) As Double
        Dim FSLimitCk As Boolean
        Dim Freq(1) As Integer

        Dim SuctionPress, DischargePress As Double
        Dim SuctionDensity, DischargeDensity As Double
        SuctionPress = p(id(p, "E0")).p
        DischargePress = p(id(p, "3")).p
        SuctionDensity = p(id(p, "E1")).D
        DischargeDensity = p(id(p, "E0")).D

        For j = 0 To 1
            ' Eco(j) must index a valid entry of Comp.
            Compr(j) = Comp(Eco(j))
            xMassFlow(j) = Compr(j).MassFlow(SuctionPress, DischargePress) * SuctionDensity / DischargeDensity
        Next

        Dim PartLoad As Boolean
        Dim LimiteC As Integer
        PartLoad = Eco.C2
        ' Slot 1 takes part only when Eco.C2 is set.
        If PartLoad Then LimiteC = 1 Else LimiteC = 0

        For j = 0 To LimiteC

            CompMaxFreq(j) = Compr(j).CalcMaxFreq(SuctionPress, DischargePress)
            ' A slot whose maximum frequency is not positive is skipped. It keeps a flag of 0,
            ' which counts as not accepted.
            If CompMaxFreq(j) > 0 Then
                ' The frequency search never goes above the frequency already held in Eco.F for
                ' this slot.
                If CompMaxFreq(j) > Eco.F(j) Then CompMaxFreq(j) = Eco.F(j)

                Vel(j) = 1
                ' The fixed units that whole-divide into the target are the starting point. The
                ' first pass removes one of them to make room for a modulating unit.
                FixSpeed(j) = FlussoTarget \ (xMassFlow(j) * Compr(j).MotorFactor)
                While FixSpeed(j) >= 0 AndAlso ToSwitchOff(j) <> -1 'compressor fisso
                    If FixSpeed(j) > 0 Then
                        FixSpeed(j) -= 1
                    End If

                    VelGiri(j) = FixSpeed(j) * xMassFlow(j) * Compr(j).MotorFactor
                    ' This is the flow still needed from each of the Vel modulating units.
                    massaVSGiri(j) = (FlussoTarget - VelGiri(j)) / Vel(j)

                    For k = eCapStep To CompMaxFreq(j)
                        If massaVSGiri(j) <= xMassFlow(j) * Compr(j).FrequencyFactorQ(SuctionPress, DischargePress, k) Then
                            Freq(j) = k
                            k = CompMaxFreq(j) + 1
                        End If
                    Next

                    ' An exhausted scan leaves k at max+1, so the frequency is capped at the
                    ' maximum. A matched scan leaves k at max+2 and keeps the found frequency.
                    If k = CompMaxFreq(j) + 1 Then Freq(j) = CompMaxFreq(j)

                    ' If even the capped frequency falls short, one fixed unit is restored and the
                    ' frequency is searched again.
                    If FlussoTarget > xMassFlow(j) * FixSpeed(j) * Compr(j).MotorFactor + xMassFlow(j) * Compr(j).FrequencyFactorQ(SuctionPress, DischargePress, Freq(j)) * Vel(j) Then
                        'portata parziale adeguamento
                        FixSpeed(j) += 1
                        massaVSGiri(j) = (FlussoTarget - FixSpeed(j) * xMassFlow(j) * Compr(j).MotorFactor) / Vel(j)

                        For k = eCapStep To CompMaxFreq(j)
                            If massaVSGiri(j) <= xMassFlow(j) * Compr(j).FrequencyFactorQ(SuctionPress, DischargePress, k) Then
                                Freq(j) = k
                                k = CompMaxFreq(j) + 1
                            End If
                        Next
                    End If

                    ' A frequency below 30 rejects the pass: one fixed unit becomes modulating,
                    ' and the loop retries with the load shared by one more unit.
                    If Freq(j) < contMax Then
                        ToSwitchOff(j) = 2
                        FixSpeed(j) -= 1
                        Vel(j) += 1
                    Else
                        ToSwitchOff(j) = -1
                    End If

                End While
            End If
        Next

        If ToSwitchOff(0) = -1 Then If Freq(0) < contMax Then ToSwitchOff(0) = 2
        If ToSwitchOff(1) = -1 Then If Freq(1) < contMax Then ToSwitchOff(1) = 2

        If ToSwitchOff(0) = -1 AndAlso ToSwitchOff(1) = -1 Then
            'tutto ok
            If PartLoad Then
                ' If both slots are accepted under part load, the slot with the larger or equal
                ' unit total is cleared, so slot 0 is kept on a tie.
                If FixSpeed(1) + Vel(1) >= FixSpeed(0) + Vel(0) Then
                    FixSpeed(1) = 0
                    Vel(1) = 0
                    Freq(1) = Eco.F(1)
                Else
                    FixSpeed(0) = 0
                    Vel(0) = 0
                    Freq(0) = Eco.F(0)
                End If
            Else
                FixSpeed(1) = 0
                Vel(1) = 0
                Freq(1) = Eco.F(1)
            End If
        ElseIf ToSwitchOff(0) <> -1 AndAlso ToSwitchOff(1) = -1 Then
            'eco1 compressors are 
            FixSpeed(0) = 0
            Vel(0) = 0
            Freq(0) = Eco.F(0)
        ElseIf ToSwitchOff(0) = -1 AndAlso ToSwitchOff(1) <> -1 Then
            'eco2 compressors are 
            FixSpeed(1) = 0
            Vel(1) = 0
            Freq(1) = Eco.F(1)
        End If

        ' On success, the fixed counts, modulating counts and frequencies of both slots are
        ' written to Eco and -1 is returned.
        If ToSwitchOff(0) = -1 OrElse ToSwitchOff(1) = -1 Then
            For j = 0 To 1
                Eco.FS(j) = FixSpeed(j)
                Eco.VS(j) = Vel(j)
                Eco.F(j) = Freq(j)
            Next
            Return -1
        Else
            ' The last rejected swap is undone before the warning, so the message reports the
            ' split tried just before it. xE is then deactivated.
            If ToSwitchOff(0) = 2 Then
                FixSpeed(0) += 1
                Vel(0) -= 1
                If Not frm_Main.isSeasonalCalc Then MsgBox("Warning: Eco Compressors #1 are too big for this selection!" & vbCr &
                       "Try system without ECO or select another compressor" & vbCr & vbCr &
                       "Selection result:" & vbCr &
                       "- " & Compr(0).CName & " / # Fixed Speed: " & FixSpeed(0) & " / # Variable Speed: " & Vel(0) & " / VS Frequency: " & Freq(0), MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                xE.isActive = False
            End If
            If ToSwitchOff(1) = 2 Then
                FixSpeed(1) += 1
                Vel(1) -= 1
                If Not frm_Main.isSeasonalCalc Then MsgBox("Warning: Eco Compressors #1 are too big for this selection!" & vbCr &
                       "Try system without ECO or select another compressor" & vbCr & vbCr &
                       "Selection result:" & vbCr &
                       "- " & Compr(1).CName & " / # Fixed Speed: " & FixSpeed(1) & " / # Variable Speed: " & Vel(1) & " / VS Frequency: " & Freq(1), MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                xE.isActive = False
            End If
            ' On failure, 0 is returned and Eco keeps its previous values.
            Return 0
        End If
    End Function

End Class
