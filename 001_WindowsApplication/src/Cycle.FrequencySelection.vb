' Sizes the economizer and medium-temperature compressor groups of the cycle, and checks whether
' an economizer group already configured fits the flow available to it. The methods look up state
' points in the working-point list by label through id. They turn a compressor's catalog mass flow
' into actual flow by a density ratio. A group is described as a count of fixed-speed units plus
' variable-speed units running at a frequency. The two selection functions scan the candidate
' models, keep the arrangement with the fewest first-slot units and write it into Eco or MT(0),
' while CalcEcoFrequency and EvaluateEcoFrequency work on the group already stored in Eco.
' Warnings and suggestions go to message boxes, which stay silent when frm_Main reports a seasonal
' calculation.
Partial Public Class Cycle

    'PARALLEL


    Public Sub SetMotorComp(ByRef TK As List(Of Compressor), ByRef SK As List(Of Compressor))
        ' Both lists get the same motor setting from xPowerSupply; an empty list is simply
        ' skipped.
        For i = 0 To TK.Count - 1
            TK(i).NMotor = xPowerSupply
        Next
        For i = 0 To SK.Count - 1
            SK(i).NMotor = xPowerSupply
        Next
    End Sub

    ''' <summary>
    ''' Returns the position of the first working point whose OP label equals s, or -1 when none
    ''' matches; callers index the list with the result directly, so a missing label raises an
    ''' out-of-range exception there.
    ''' </summary>
    Public Function id(ByRef W As List(Of WorkingPoint), s As String) As Integer
        Return W.FindIndex(Function(ByVal p As WorkingPoint) p.OP = s)
    End Function

    ''' <summary>
    ''' Packs the configuration flags into an integer code.
    ''' </summary>
    Public Function ConfigInt() As Integer
        Dim i As Integer

        ConfigInt = 0

        ' Flag 4 off gives -1; otherwise bit i is set for each true flag 0 to 3, so flags 0 and 2
        ' true give 1 + 4 = 5.
        If xConfig(4) = False Then
            ConfigInt = -1
        Else
            For i = 0 To 3 Step 1
                If xConfig(i) = True Then
                    ConfigInt = ConfigInt + 2 ^ i
                End If
            Next i
        End If

        ' Adds 2 arithmetically rather than as a bit: with flag 4 off the result becomes 1, and
        ' with bit 1 already set, 2 + 2 gives 4.
        If Me(5) = True Then
            ConfigInt = ConfigInt + 2
        End If

    End Function

    ''' <summary>
    ''' Recomputes a single-model economizer group for suction state pAsp. It counts how many
    ''' fixed-speed units of model Eco(0) fit the suction mass, then finds the lowest whole
    ''' frequency at which one variable-speed unit covers what is left. The result replaces slot 0
    ''' of Eco, and slot 1 and C2 are cleared, so any second model is dropped.
    ''' </summary>
    Private Sub CalcEcoFrequency(ByRef pSat As WorkingPoint, ByRef pAsp As WorkingPoint, ByRef pHD As WorkingPoint, ByRef Comp As List(Of Compressor))

        Dim mTarget, mAvanzataESB As Double
        Dim MassESB As Double
        Dim Isentropic As WorkingPoint
        Dim vMassFREE As Integer

        Dim fMin, fMax, f As Double

        ' Reference point labelled E0 at the saturation temperature of pSat; only its density is
        ' used, as the denominator of the flow correction below.
        Isentropic = New WorkingPoint("E0", xRef, "T", pSat.T, 10)
        ' Scales the catalog mass flow by the ratio of actual suction density to saturation-point
        ' density, giving the flow one unit really moves.
        mTarget = Comp(Eco(0)).MassFlow(pAsp.p, pHD.p) * pAsp.D / Isentropic.D
        ' Both values are rounded before the integer division, e.g. 104.6 and 20.2 become 105 \ 20
        ' = 5 fixed units; a target under 0.5 rounds to 0 and the division throws.
        vMassFREE = CInt(Math.Round(pAsp.m) \ Math.Round(mTarget))
        ' Residual mass left for the variable-speed unit; with the numbers above and MotorFactor 1
        ' it is 104.6 - 5 × 20.2 = 3.6.
        mAvanzataESB = pAsp.m - vMassFREE * mTarget * Comp(Eco(0)).MotorFactor

        fMax = Eco.F(0)
        fMin = 0
        ' Scans whole frequencies from 0 up to the frequency already stored in Eco.F(0); if none
        ' lets one unit carry the residual, MassESB stays 0 and the stored frequency becomes 0.
        For f = fMin To fMax Step 1
            If mAvanzataESB <= mTarget * Comp(Eco(0)).FrequencyFactorQ(pAsp.p, pHD.p, f) Then
                MassESB = f
                ' Pushing the counter past the upper bound ends the scan at the first, and so
                ' lowest, sufficient frequency.
                f = Eco.F(0) + 1 'end for
            End If
        Next

        ' Must come after the scan, because the scan's upper bound is read from this same field.
        Eco.F(0) = MassESB
        Eco.FS(0) = vMassFREE
        Eco.VS(0) = 1

        ' Slot 1 is zeroed and C2 cleared so later code sees a single-model group.
        Eco.F(1) = 0
        Eco.FS(1) = 0
        Eco.VS(1) = 0
        Eco.C2 = False


    End Sub

    ''' <summary>
    ''' Acts only when point E1 carries no mass. It compares the capacity of the stored Eco group
    ''' with MaxESB and, when the group is too big, searches for a smaller arrangement to suggest.
    ''' Returns the search outcome (1, 2 or 3), or 0 when no search ran; in every E1-zero case xE is
    ''' deactivated.
    ''' </summary>
    Private Function EvaluateEcoFrequency(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor)) As Integer
        Dim mTarget, mEsb(), m As Double
        ReDim mEsb(1)
        Dim nFS(1), nVS(1) As Integer
        Dim ErrCode, NElab, NESB_30, n_30, NESB, j As Integer
        Dim MaxESB As Double
        Dim CompELab(1) As Compressor

        If p(id(p, "E1")).m = 0 Then

            mTarget = p(id(p, "MT1.1")).m
            ' Limit from the flow at MT1.1 and the quality Q at point 4: mTarget × Q / (1 − Q), so
            ' 100 with Q = 0.2 gives 100 / 0.8 × 0.2 = 25.
            MaxESB = mTarget / (1 - p(id(p, "4")).Q) * p(id(p, "4")).Q
            For j = 0 To 1 Step 1
                CompELab(j) = Comp(Eco(j))
                ' Both model slots are evaluated even without a second model, so Eco(1) must still
                ' index a valid compressor in Comp.
                mEsb(j) = CompELab(j).MassFlow(p(id(p, "E0")).p, p(id(p, "3")).p) * p(id(p, "E1")).D / p(id(p, "E0")).D
            Next

            ' NElab is the highest slot summed: 0 for one model, 1 when C2 marks a second model.
            If Eco.C2 = True Then
                NElab = 1
            Else
                NElab = 0
            End If

            m = 0
            ' Current capacity is fixed units at full motor factor plus, per slot, either
            ' partial-load steps for CapaFlex or variable-speed units at their stored frequency.
            For j = 0 To NElab Step 1
                If Eco.isCapaFlex Then
                    m = m + mEsb(j) * Eco.FS(j) * CompELab(j).MotorFactor + mEsb(j) * Eco.Capa(j) * CompELab(j).MotorFactor * CompELab(j).StepFactorQ(Eco.StepParz(j))
                Else
                    m = m + mEsb(j) * Eco.FS(j) * CompELab(j).MotorFactor + mEsb(j) * Eco.VS(j) * CompELab(j).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, Eco.F(j))
                End If

            Next


            ' Group too big: warn, with wording chosen by opt_Calc_1, then search downward for a
            ' group that fits unless it is CapaFlex.
            If m > MaxESB Then
                If frm_Main.opt_Calc_1.Checked = True Then
                    If frm_Main.isSeasonalCalc = False Then
                        MsgBox("Warning: Eco Compressors are too big for the system. The selection will be provided turning off ECO compressors", MsgBoxStyle.Information, "Welrevio Selection Software - CO2")
                    End If
                Else
                    If frm_Main.isSeasonalCalc = False Then
                        MsgBox("Warning: System Configuration Not feasible. Increase MT compressor capacity Or reduce parallel compressors capacity.", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    End If
                End If

                ' For CapaFlex groups only a message is shown and no search runs, so the function
                ' returns 0.
                If Eco.isCapaFlex Then

                    If frm_Main.isSeasonalCalc = False Then
                        MsgBox("Quando si ha voglia andrà proposta una possibile configurazione d'impianto.", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    End If
                Else


                    ' Working copies of the counts; the search never changes Eco itself, and only
                    ' the suggestion message reports the reduced numbers.
                    NESB = 0
                    nFS(0) = Eco.FS(0)
                    nVS(0) = Eco.VS(0)

                    ' Slot 0 searches at 30; n_30 for slot 1 is set only when a second model
                    ' exists, and otherwise stays 0 for the ErrCode test below.
                    NESB_30 = 30

                    If NElab = 1 Then
                        nFS(1) = Eco.FS(1)
                        nVS(1) = Eco.VS(1)

                        n_30 = 30
                    Else
                        nFS(1) = 0
                        nVS(1) = 0
                    End If

                    ' ErrCode 1 when one variable-speed unit of the larger model at 30 already
                    ' moves more than one fixed unit of the other model, so units of the larger
                    ' model are removed first; otherwise ErrCode 2 removes fixed-speed units
                    ' before variable-speed ones.
                    If mEsb(0) > mEsb(1) AndAlso mEsb(0) * CompELab(0).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, NESB_30) > mEsb(1) * CompELab(1).MotorFactor Then
                        ErrCode = 1
                    ElseIf mEsb(1) > mEsb(0) AndAlso mEsb(1) * CompELab(1).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, n_30) > mEsb(0) * CompELab(0).MotorFactor Then
                        ErrCode = 1
                    Else
                        ErrCode = 2
                    End If

                    ' States of NESB: 0 means first try with variable-speed units dropped to 30,
                    ' and -1 means remove one more unit and recheck. 1 means it fits at 30, 2 that
                    ' it fits after removing units, and 3 that no unit is left; the loop ends at
                    ' the first positive code.
                    Do Until NESB > 0
                        If NESB = 0 Then

                            ' With no variable-speed unit, lowering frequency cannot help, so it
                            ' goes straight to removing units.
                            If nVS(0) > 0 OrElse nVS(1) > 0 Then
                                NESB_30 = 30
                                n_30 = 30
                                m = mEsb(0) * nFS(0) * CompELab(0).MotorFactor + mEsb(0) * nVS(0) * CompELab(0).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, NESB_30)

                                If NElab = 1 Then m = m + mEsb(1) * nFS(1) * CompELab(1).MotorFactor + mEsb(1) * nVS(1) * CompELab(1).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, n_30)

                                ' E.g. with MaxESB 25, fixed units totalling 20 plus one
                                ' variable-speed unit giving 4 at 30 sum to 24, so code 1 results
                                ' without removing anything.
                                If m <= MaxESB Then
                                    NESB = 1
                                Else
                                    NESB = -1
                                End If
                            Else
                                NESB = -1
                            End If

                        ElseIf NESB = -1 Then

                            ' ErrCode 1 order: the larger model (model 1 on a tie) loses fixed
                            ' units, then variable-speed units, then the other model does the
                            ' same; each pass removes exactly one unit while any remain.
                            If ErrCode = 1 Then
                                If mEsb(0) > mEsb(1) Then
                                    If nFS(0) > 0 Then
                                        nFS(0) -= 1
                                    ElseIf nVS(0) > 0 Then
                                        nVS(0) -= 1
                                    ElseIf nFS(1) > 0 Then
                                        nFS(1) -= 1
                                    ElseIf nVS(1) > 0 Then
                                        nVS(1) -= 1
                                    End If

                                    m = mEsb(0) * nFS(0) * CompELab(0).MotorFactor + mEsb(0) * nVS(0) * CompELab(0).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, NESB_30)
                                    If NElab = 1 Then m = m + mEsb(1) * nFS(1) * CompELab(1).MotorFactor + mEsb(1) * nVS(1) * CompELab(1).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, n_30)

                                    If m <= MaxESB AndAlso nFS(0) + nFS(1) + nVS(0) + nVS(1) > 0 Then
                                        NESB = 2
                                    Else
                                        NESB = -1
                                    End If
                                Else
                                    If nFS(1) > 0 Then
                                        nFS(1) -= 1
                                    ElseIf nVS(1) > 0 Then
                                        nVS(1) -= 1
                                    ElseIf nFS(0) > 0 Then
                                        nFS(0) -= 1
                                    ElseIf nVS(0) > 0 Then
                                        nVS(0) -= 1
                                    End If

                                    m = mEsb(0) * nFS(0) * CompELab(0).MotorFactor + mEsb(0) * nVS(0) * CompELab(0).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, NESB_30)
                                    If NElab = 1 Then m = m + mEsb(1) * nFS(1) * CompELab(1).MotorFactor + mEsb(1) * nVS(1) * CompELab(1).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, n_30)

                                    If m <= MaxESB AndAlso nFS(0) + nFS(1) + nVS(0) + nVS(1) > 0 Then
                                        NESB = 2
                                    Else
                                        NESB = -1
                                    End If
                                End If

                                ' Once every count is zero the search stops with code 3, even if
                                ' the empty group would fit.
                                If nFS(0) + nFS(1) + nVS(0) + nVS(1) = 0 Then
                                    NESB = 3
                                End If

                            ElseIf ErrCode = 2 Then

                                ' ErrCode 2: fixed units go first, taken from the model with the
                                ' larger per-unit flow (model 1 on a tie) while it still has one,
                                ' else from the other model.
                                If nFS(0) > 0 OrElse nFS(1) > 0 Then

                                    If nFS(0) > 0 AndAlso mEsb(0) > mEsb(1) Then
                                        nFS(0) -= 1
                                    ElseIf nFS(1) > 0 AndAlso mEsb(1) >= mEsb(0) Then
                                        nFS(1) -= 1
                                    ElseIf nFS(0) = 0 Then
                                        nFS(1) -= 1
                                    ElseIf nFS(1) = 0 Then
                                        nFS(0) -= 1
                                    End If

                                    m = mEsb(0) * nFS(0) * CompELab(0).MotorFactor + mEsb(0) * nVS(0) * CompELab(0).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, NESB_30)
                                    If NElab = 1 Then m = m + mEsb(1) * nFS(1) * CompELab(1).MotorFactor + mEsb(1) * nVS(1) * CompELab(1).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, n_30)

                                    If m <= MaxESB AndAlso nFS(0) + nFS(1) + nVS(0) + nVS(1) > 0 Then
                                        NESB = 2
                                    Else
                                        NESB = -1
                                    End If

                                ElseIf nVS(0) > 0 OrElse nVS(1) > 0 Then

                                    ' Then variable-speed units go, taken from the model whose
                                    ' unit moves more at 30, again preferring model 1 on a tie.
                                    If nVS(0) > 0 AndAlso mEsb(0) * CompELab(0).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, NESB_30) > mEsb(1) * CompELab(1).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, n_30) Then
                                        nVS(0) -= 1
                                    ElseIf nVS(1) > 0 AndAlso mEsb(1) * CompELab(1).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, n_30) >= mEsb(0) * CompELab(0).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, NESB_30) Then
                                        nVS(1) -= 1
                                    ElseIf nVS(0) = 0 Then
                                        nVS(1) -= 1
                                    ElseIf nVS(1) = 0 Then
                                        nVS(0) -= 1
                                    End If

                                    m = mEsb(0) * nFS(0) * CompELab(0).MotorFactor + mEsb(0) * nVS(0) * CompELab(0).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, NESB_30)
                                    If NElab = 1 Then m = m + mEsb(1) * nFS(1) * CompELab(1).MotorFactor + mEsb(1) * nVS(1) * CompELab(1).FrequencyFactorQ(p(id(p, "E0")).p, p(id(p, "3")).p, n_30)

                                    If m <= MaxESB AndAlso nFS(0) + nFS(1) + nVS(0) + nVS(1) > 0 Then
                                        NESB = 2
                                    Else
                                        NESB = -1
                                    End If
                                Else
                                    ' Nothing left to remove.
                                    NESB = 3
                                End If
                            End If
                        End If
                    Loop


                    ' Reports the outcome; code 2 lists the reduced counts with variable-speed
                    ' units at 30 Hz.
                    If frm_Main.isSeasonalCalc = False Then
                        If NESB = 1 Then
                            MsgBox("Suggestion: Decrease frequency rate of VS compressors to their minimum value (30 Hz)", MsgBoxStyle.Information, "Welrevio Selection Software - CO2")
                        ElseIf NESB = 2 Then
                            MsgBox("Suggestion: Decrease Number of compressors " & Chr(13) & "n° of fixed speed compressors (type 1): " & nFS(0) & Chr(13) & "n° of variable speed compressors (type 1) " & nVS(0) & " (@ 30 Hz)" & Chr(13) & "n° of fixed speed compressors (type 2) " & nFS(1) & Chr(13) & "n° of variable speed compressors (type 2) " & nVS(1) & " (@ 30 Hz)", MsgBoxStyle.Information, "Welrevio Selection Software - CO2")
                        ElseIf NESB = 3 Then
                            MsgBox("Suggestion: Change Type of compressors. With this selection you must turn off all ECO compressors", MsgBoxStyle.Information, "Welrevio Selection Software - CO2")
                        End If
                    End If
                End If


            Else
                ' Here the configured group fits within MaxESB although E1 has no mass, and the
                ' messages depend on opt_Calc_1.
                If frm_Main.isSeasonalCalc = False Then
                    If frm_Main.opt_Calc_1.Checked = True Then
                        MsgBox("Warning: Eco Compressors are too big for the system. The selection will be provided turning off ECO compressors", MsgBoxStyle.Information, "Welrevio Selection Software - CO2")
                        MsgBox("Suggestion: Increase parallel compressors' overheating", MsgBoxStyle.Information, "Welrevio Selection Software - CO2")
                    Else
                        MsgBox("Warning: System configuration not feasible. Increase MT compressor capacity or reduce parallel compressors capacity.", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    End If
                End If

            End If

            ' Reached for every E1-zero case, after any messages.
            xE.isActive = False
        End If
        ' NESB stays 0 when E1 had mass, when the CapaFlex branch ran or when the group already
        ' fit.
        Return NESB
    End Function

    ''' <summary>
    ''' Tries every ordered pair of models and sizes the first model alone to carry mTarget, using
    ''' fixed-speed units at full flow plus variable-speed units whose common frequency must not
    ''' fall below 30. Each pair that reaches a valid frequency is recorded as a Sequenza, and the
    ''' one with the fewest first-slot units is written into Eco. Returns -1 when a selection was
    ''' stored, and 0 after a message when none was found.
    ''' </summary>
    Private Function NewCalcEcoFrequencyForSelection(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor), ByRef Barra As ProgressBar, Optional mTarget As Double = 0) As Integer
        Dim xFmin As Double = 0
        Dim xFm() As Double = {xMaxFreq, xMaxFreq}
        Dim n30 As Double = 30
        Dim NNoteComp(1) As Compressor
        Dim i, j, index As Integer
        Dim mComp(1), Q As Double
        Dim nCompMin(1) As Integer
        Dim mESBFreePel(1), mESBVS(1), mESBvsSINGLE(1), freqc(1) As Double
        Dim m_True(1) As Integer
        Dim MassESB(1) As Integer
        Dim errCode(1) As Integer
        Dim Solutions As New List(Of Sequenza)
        Dim mAP, mRef, mEv As Double

        ' A nonzero mTarget comes from a multi-condition run; otherwise the mass at E1 is the
        ' target.
        If mTarget = 0 Then
            'CHECK SULLA COPERTURA]
            mTarget = p.Item(id(p, "E1")).m
        Else
            'SONO IN CALCOLO MULTI CONDIZIONI [SELEZIONE DI STAGIONALE O ESB PER CYCLE TIME]
        End If

        ' Pressures at E0 and 3 feed the catalog flow, and the E1 over E0 density ratio corrects
        ' it to actual flow.
        mAP = p.Item(id(p, "E0")).p
        mRef = p.Item(id(p, "3")).p
        mEv = p.Item(id(p, "E1")).D
        Q = p.Item(id(p, "E0")).D
        Dim max As Integer
        Dim max2 As Integer
        If MT(0).C2 Then
            max = (Comp.Count - 1)
        Else
            max = 0
        End If
        If Eco.C2 Then
            max2 = (Comp.Count - 1)
        Else
            max2 = 0
        End If
        Dim TotalCalc As Integer = Comp.Count * Comp.Count * (max + 1) * (max2 + 1)
        Barra.Maximum = TotalCalc
        Barra.Value = 0

        For m1 = 0 To Comp.Count - 1
            For m2 = 0 To Comp.Count - 1
                Barra.Value += 1
                ' Fresh error codes per pair, since the sizing loop stops once a slot reaches -1.
                ReDim errCode(1)
                NNoteComp(0) = Comp.Item(m1)
                ' Actual flow of one unit of each candidate model at full speed.
                mComp(0) = NNoteComp(0).MassFlow(mAP, mRef) * mEv / Q
                NNoteComp(1) = Comp.Item(m2)
                mComp(1) = NNoteComp(1).MassFlow(mAP, mRef) * mEv / Q

                If Eco.C2 Then
                    max = 1
                Else
                    max = 0
                End If
                ' Whatever C2 says, the sizing loop below runs for slot 0 only, and slot 1 keeps
                ' the zeroed errCode from the ReDim.
                max = 0

                For i = 0 To max
                    xFm(i) = NNoteComp(i).CalcMaxFreq(mAP, mRef)
                    ' A model is sized only with a positive maximum frequency at these pressures
                    ' and a passing LimitCk; otherwise its slot keeps errCode 0 and the pair
                    ' yields no candidate.
                    If xFm(i) > 0 And NNoteComp(i).LimitCk(mAP, mRef, True) Then
                        m_True(i) = 1
                        'CALCOLO IL NUMERO DI SPEED O FIXED A LIBERO
                        nCompMin(i) = mTarget \ (mComp(i) * NNoteComp(i).MotorFactor)
                        ' m_True counts variable-speed units and nCompMin fixed ones. The start is
                        ' the most fixed units that fit, from mTarget \ unit flow, where the \
                        ' operator rounds both operands to whole numbers. The loop ends when a
                        ' frequency of at least 30 is found or the fixed count goes negative.
                        Do While nCompMin(i) >= 0 AndAlso Not errCode(i) = -1
                            ' Each pass first gives up one fixed unit so the variable-speed units
                            ' carry a share; target 105 and unit flow 20 start at 5 fixed, try 4,
                            ' and leave 25 for one variable-speed unit.
                            If nCompMin(i) > 0 Then nCompMin(i) -= 1
                            mESBFreePel(i) = nCompMin(i) * mComp(i) * NNoteComp(i).MotorFactor
                            mESBvsSINGLE(i) = (mTarget - mESBFreePel(i)) / m_True(i)
                            ' Lowest whole frequency at which one variable-speed unit covers its
                            ' share; a hit moves the counter past the bound to stop the scan.
                            For index = xFmin To xFm(i) Step 1
                                If mESBvsSINGLE(i) <= mComp(i) * NNoteComp(i).FrequencyFactorQ(mAP, mRef, index) Then
                                    MassESB(i) = index
                                    index = xFm(i) + 1
                                End If
                            Next
                            ' For a whole-number maximum, no sufficient frequency leaves the
                            ' counter exactly one past the bound (a hit leaves it two past), so
                            ' the units are capped at maximum frequency.
                            If index = xFm(i) + 1 Then
                                MassESB(i) = xFm(i)
                            End If
                            ' If even that frequency leaves the target uncovered, one fixed unit
                            ' is put back and the frequency is searched again for the smaller
                            ' share.
                            If mTarget > mComp(i) * nCompMin(i) * NNoteComp(i).MotorFactor + mComp(i) * NNoteComp(i).FrequencyFactorQ(mAP, mRef, MassESB(i)) * m_True(i) Then
                                nCompMin(i) += 1
                                mESBvsSINGLE(i) = (mTarget - nCompMin(i) * mComp(i) * NNoteComp(i).MotorFactor) / m_True(i)
                                For index = xFmin To xFm(i) Step 1
                                    If mESBvsSINGLE(i) <= mComp(i) * NNoteComp(i).FrequencyFactorQ(mAP, mRef, index) Then
                                        MassESB(i) = index
                                        index = xFm(i) + 1
                                    End If
                                Next
                            End If
                            ' Under 30 adds a variable-speed unit and drops a fixed unit, here and
                            ' again at the loop top when any remain; in the example, 4 fixed
                            ' become 2, with two variable-speed units each carrying 32.5.
                            If MassESB(i) < n30 Then
                                errCode(i) = 2
                                nCompMin(i) -= 1
                                m_True(i) += 1
                            Else
                                errCode(i) = -1
                            End If
                        Loop

                    End If

                Next

                ' A slot counts as sized only with errCode -1 and a final frequency of at least
                ' 30.
                If errCode(0) = -1 Then
                    If MassESB(0) < 30 Then
                        errCode(0) = 2
                    End If
                End If
                If errCode(1) = -1 Then
                    If MassESB(1) < 30 Then
                        errCode(1) = 2
                    End If
                End If

                ' A failed slot is emptied and given the stored Eco frequency. With both slots
                ' sized and a second model, the slot needing at least as many units is emptied,
                ' slot 1 on a tie; with slot 1 unsized, the last branch applies.
                If errCode(0) = -1 AndAlso errCode(1) = -1 Then
                    If max = 1 Then
                        If nCompMin(1) + m_True(1) >= nCompMin(0) + m_True(0) Then
                            nCompMin(1) = 0
                            m_True(1) = 0
                            MassESB(1) = Eco.F(1)
                        Else
                            nCompMin(0) = 0
                            m_True(0) = 0
                            MassESB(0) = Eco.F(0)
                        End If
                    Else
                        nCompMin(1) = 0
                        m_True(1) = 0
                        MassESB(1) = Eco.F(1)
                    End If
                ElseIf errCode(0) <> -1 AndAlso errCode(1) = -1 Then
                    nCompMin(0) = 0
                    m_True(0) = 0
                    MassESB(0) = Eco.F(0)
                ElseIf errCode(0) = -1 AndAlso errCode(1) <> -1 Then
                    nCompMin(1) = 0
                    m_True(1) = 0
                    MassESB(1) = Eco.F(1)
                End If


                ' Only pairs whose first slot is sized become candidates.
                If errCode(0) = -1 Then

                    Solutions.Add(New Sequenza(m1, m2, nCompMin(0), nCompMin(1), m_True(0), m_True(1), MassESB(0), MassESB(1)))
                End If

            Next
        Next

        ' -1 marks that no candidate is taken yet; the first candidate overwrites it with a model
        ' index.
        Eco(0) = -1
        Eco(1) = -1

        'SCELTA LA SEQUENZA PREFERIBILE.
        If Solutions.Count > 0 Then

            ' Keeps the first candidate and replaces it only with one using strictly fewer
            ' first-slot units, so ties go to the earlier pair in model order.
            For J = 0 To Solutions.Count - 1
                If Eco(0) = -1 Then
                    For i = 0 To 1
                        Eco.FS(i) = Solutions(J).FS(i)
                        Eco.VS(i) = Solutions(J).VS(i)

                        ' Without EcoConfig the stored frequency is the maximum; otherwise a
                        ' frequency above 30 is lowered by one, e.g. 45 becomes 44, while 30
                        ' stays.
                        If Not EcoConfig Then
                            Eco.F(i) = xMaxFreq
                        Else
                            If Solutions(J).Freq(i) > n30 Then
                                Eco.F(i) = Solutions(J).Freq(i) - 1
                            Else
                                Eco.F(i) = Solutions(J).Freq(i)
                            End If
                        End If
                        Eco(i) = Solutions(J)(i)
                    Next
                    'SELECTED ECO COMP 
                Else
                    'CONSIDERO LA SEQUENZA MIGLIORE
                    If Solutions(J).FS(0) + Solutions(J).VS(0) < Eco.FS(0) + Eco.VS(0) Then
                        For i = 0 To 1
                            Eco.FS(i) = Solutions(J).FS(i)
                            Eco.VS(i) = Solutions(J).VS(i)
                            If Not EcoConfig Then
                                Eco.F(i) = xMaxFreq
                            Else
                                If Solutions(J).Freq(i) > n30 Then
                                    Eco.F(i) = Solutions(J).Freq(i) - 1
                                Else
                                    Eco.F(i) = Solutions(J).Freq(i)
                                End If
                            End If
                            Eco(i) = Solutions(J)(i)
                        Next
                    End If
                End If
            Next

            ' -1 signals that Eco now holds a selection.
            NewCalcEcoFrequencyForSelection = -1

        Else
            MsgBox("No selection available", MsgBoxStyle.Critical)
            NewCalcEcoFrequencyForSelection = 0
        End If


    End Function

    ''' <summary>
    ''' Sizes the medium-temperature group one model at a time, using the same
    ''' fixed-plus-variable-speed search as the economizer selection. The target is the mass at
    ''' point 1, and flow comes from pressures at 0 and 3, corrected by the 1 over 0 density ratio.
    ''' The candidate with the fewest units is written into MT(0); returns -1 on success and 0 after
    ''' a message otherwise.
    ''' </summary>
    Private Function CalcMTFrequencyForSelection(ByRef p As List(Of WorkingPoint), ByRef Comp As List(Of Compressor), ByRef Barra As ProgressBar, Optional mTarget As Double = 0) As Integer
        Dim xFmin As Double = 0
        Dim xFm() As Double = {xMaxFreq, xMaxFreq}
        Dim n30 As Double = 30
        Dim NNoteComp(1) As Compressor
        Dim i, j, index, max, m2 As Integer
        Dim mComp(1), Q As Double
        Dim nCompMin(1) As Integer
        Dim mESBFreePel(1), mESBVS(1), mESBvsSINGLE(1), freqc(1) As Double
        Dim m_True(1) As Integer
        Dim MassESB(1) As Integer
        Dim errCode(1) As Integer
        Dim Solutions As New List(Of Sequenza)
        Dim mAP, mRef, mEv As Double

        ' A nonzero mTarget from a multi-condition run overrides the mass at point 1.
        If mTarget = 0 Then
            'CHECK SULLA COPERTURA]
            mTarget = p.Item(id(p, "1")).m
        Else
            'SONO IN CALCOLO MULTI CONDIZIONI [SELEZIONE DI STAGIONALE O ESB PER CYCLE TIME]
        End If

        mAP = p.Item(id(p, "0")).p
        mRef = p.Item(id(p, "3")).p
        mEv = p.Item(id(p, "1")).D
        Q = p.Item(id(p, "0")).D


        ' One progress step per model.
        Dim TotalCalc As Integer = (Comp.Count - 1) + 1
        Barra.Maximum = TotalCalc
        Barra.Value = 0

        For m1 = 0 To Comp.Count - 1
            Barra.Value += 1
            ReDim errCode(1)
            NNoteComp(0) = Comp.Item(m1)
            mComp(0) = NNoteComp(0).MassFlow(mAP, mRef) * mEv / Q

            ' max and m2 are never assigned and stay 0, so only slot 0 is sized and every
            ' candidate records second index 0.
            For i = 0 To max
                xFm(i) = NNoteComp(i).CalcMaxFreq(mAP, mRef)
                If xFm(i) > 0 And NNoteComp(i).LimitCk(mAP, mRef, True) Then
                    m_True(i) = 1

                    'CALCOLO IL NUMERO DI SPEED O FIXED A LIBERO
                    nCompMin(i) = mTarget \ (mComp(i) * NNoteComp(i).MotorFactor)
                    ' Trades fixed units for variable-speed units until one frequency of at least
                    ' 30 covers each unit's share, or the fixed count goes negative.
                    Do While nCompMin(i) >= 0 AndAlso Not errCode(i) = -1
                        If nCompMin(i) > 0 Then nCompMin(i) -= 1
                        mESBFreePel(i) = nCompMin(i) * mComp(i) * NNoteComp(i).MotorFactor
                        mESBvsSINGLE(i) = (mTarget - mESBFreePel(i)) / m_True(i)
                        For index = xFmin To xFm(i) Step 1
                            If mESBvsSINGLE(i) <= mComp(i) * NNoteComp(i).FrequencyFactorQ(mAP, mRef, index) Then
                                MassESB(i) = index
                                index = xFm(i) + 1
                            End If
                        Next
                        ' No sufficient frequency leaves the counter one past the bound, so the
                        ' maximum frequency is used.
                        If index = xFm(i) + 1 Then
                            MassESB(i) = xFm(i)
                        End If
                        ' Uncovered target: one fixed unit is put back and the frequency is
                        ' searched again.
                        If mTarget > mComp(i) * nCompMin(i) * NNoteComp(i).MotorFactor + mComp(i) * NNoteComp(i).FrequencyFactorQ(mAP, mRef, MassESB(i)) * m_True(i) Then
                            nCompMin(i) += 1
                            mESBvsSINGLE(i) = (mTarget - nCompMin(i) * mComp(i) * NNoteComp(i).MotorFactor) / m_True(i)
                            For index = xFmin To xFm(i) Step 1
                                If mESBvsSINGLE(i) <= mComp(i) * NNoteComp(i).FrequencyFactorQ(mAP, mRef, index) Then
                                    MassESB(i) = index
                                    index = xFm(i) + 1
                                End If
                            Next
                        End If
                        ' Under 30 triggers one more variable-speed unit and fewer fixed ones on
                        ' the next pass.
                        If MassESB(i) < n30 Then
                            errCode(i) = 2
                            nCompMin(i) -= 1
                            m_True(i) += 1
                        Else
                            errCode(i) = -1
                        End If
                    Loop

                End If

            Next

            If errCode(0) = -1 Then
                If MassESB(0) < 30 Then
                    errCode(0) = 2
                End If
            End If
            If errCode(1) = -1 Then
                If MassESB(1) < 30 Then
                    errCode(1) = 2
                End If
            End If

            ' Mirrors the economizer selection, including the fallback frequency read from Eco.F
            ' for an emptied slot.
            If errCode(0) = -1 AndAlso errCode(1) = -1 Then
                If max = 1 Then
                    If nCompMin(1) + m_True(1) >= nCompMin(0) + m_True(0) Then
                        nCompMin(1) = 0
                        m_True(1) = 0
                        MassESB(1) = Eco.F(1)
                    Else
                        nCompMin(0) = 0
                        m_True(0) = 0
                        MassESB(0) = Eco.F(0)
                    End If
                Else
                    nCompMin(1) = 0
                    m_True(1) = 0
                    MassESB(1) = Eco.F(1)
                End If

            ElseIf errCode(0) <> -1 AndAlso errCode(1) = -1 Then
                nCompMin(0) = 0
                m_True(0) = 0
                MassESB(0) = Eco.F(0)
            ElseIf errCode(0) = -1 AndAlso errCode(1) <> -1 Then
                nCompMin(1) = 0
                m_True(1) = 0
                MassESB(1) = Eco.F(1)
            End If


            ' A candidate only when slot 0 reached errCode -1.
            If errCode(0) = -1 Then

                Solutions.Add(New Sequenza(m1, m2, nCompMin(0), nCompMin(1), m_True(0), m_True(1), MassESB(0), MassESB(1)))
            End If

        Next

        ' Marks "no candidate yet"; the first candidate's model index replaces it.
        MT(0)(0) = -1

        'SCELTA LA SEQUENZA PREFERIBILE.
        If Solutions.Count > 0 Then

            ' Takes the first candidate, and later ones replace it only with strictly fewer slot-0
            ' units, so ties keep the lower model index.
            For J = 0 To Solutions.Count - 1
                If MT(0)(0) = -1 Then
                    For i = 0 To 1
                        MT(0).FS(i) = Solutions(J).FS(i)
                        MT(0).VS(i) = Solutions(J).VS(i)
                        ' Frequencies above 30 are lowered by one step, e.g. 50 to 49; 30 or below
                        ' are stored unchanged.
                        If Solutions(J).Freq(i) > n30 Then
                            MT(0).F(i) = Solutions(J).Freq(i) - 1
                        Else
                            MT(0).F(i) = Solutions(J).Freq(i)
                        End If
                        MT(0)(i) = Solutions(J)(i)
                    Next

                Else
                    'CONSIDERO LA SEQUENZA MIGLIORE
                    If Solutions(J).FS(0) + Solutions(J).VS(0) < MT(0).FS(0) + MT(0).VS(0) Then
                        For i = 0 To 1
                            MT(0).FS(i) = Solutions(J).FS(i)
                            MT(0).VS(i) = Solutions(J).VS(i)
                            If Solutions(J).Freq(i) > n30 Then
                                MT(0).F(i) = Solutions(J).Freq(i) - 1
                            Else
                                MT(0).F(i) = Solutions(J).Freq(i)
                            End If
                            MT(0)(i) = Solutions(J)(i)
                        Next
                    End If
                End If
            Next

            ' -1 marks a stored selection in MT(0).
            CalcMTFrequencyForSelection = -1

        Else
            MsgBox("No selection available", MsgBoxStyle.Critical)
            CalcMTFrequencyForSelection = 0
        End If


    End Function


End Class
