Partial Public Class Cycle

    ' ------------------------------------------------------
    ' Entry points of the cycle: Calc (check, seasonal and after a selection) and Selection.
    ' They build the state points and hand them to the routines of the other Cycle partial files,
    ' chosen by the configuration flags (ConfigInt, EcoConfig, FGBOHConfig, Ejector, C(5)).
    ' Pressures in bar, temperatures in °C, enthalpies in J/kg, mass flows in kg/h, results in W.
    ' ------------------------------------------------------

    ''' <summary>
    ''' Computes the cycle with the compressors set in MT(), Boost and Eco: state points into p,
    ''' flows, capacities, powers and currents per level and in total, the balance BilancioPP.
    ''' Warnings go to Note (seasonal) or frm_Main.Note. True when the cycle could be computed.
    ''' </summary>
    Public Function Calc(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor), ByRef Note As String) As Boolean
        Dim esito As Integer = -1
        Dim avviso As String = ""

        ' the A/C evaporator load is the target of the parallel compressors' level
        If xE.isAC Then xE.Qtarget = xE.QAC

        Try
            CostruisciPunti(p)

            If xConfig(4) Then
                ' booster first: its discharge enters the MT suction mix
                If xConfig(2) Then CalcoloLT(p, CompSK)
                For lv = 1 To 2
                    If xConfig(lv - 1) Then
                        Dim s As String = "MT" & (lv + 1).ToString & "."
                        If frm_Main.isSeasonalCalc Then SeasonalMTFrequency(p, CompTK, CDbl(MassFlowTarget(p(id(p, s & "3")).H, p(id(p, s & "4")).H, (lv + 1).ToString)), lv, False)
                        p(id(p, s & "1")).m = MassFlow(p(id(p, s & "1")), p(id(p, "3")), p(id(p, s & "0")), CompTK, (lv + 1).ToString)
                    End If
                Next
                If xConfig(3) AndAlso xEjector Then calcEjector(p, CompTK, CompSK)

                CalcoloAspirazione(p, CompTK, CompSK)
                If xConfig(3) AndAlso xE.isAC AndAlso Not xEcoConfig AndAlso Not xEjector Then CaricoAC(p, CompTK)
                CalcMassFlow(p, CompTK, CompSK)
                CompletaPortate(p)
                ' MT1 takes the flash gas and the booster discharge first: none left for its evaporators
                If Not xConfig(5) AndAlso p(id(p, "6")).m < 0 Then Throw New Exception("MT compressors are too small for the system")

                If Not frm_Main.isSeasonalCalc Then
                    ' levels whose flow is imposed by the cycle: the compressors follow it, and the
                    ' cycle cannot run when they are too big for it (the routines tell the user)
                    If xConfig(5) AndAlso Not xConfig(3) AndAlso Not xConfig(0) Then
                        If NewCalcMTFrequency(p, CompTK) <> -1 Then Return False
                    End If
                    If xConfig(3) AndAlso Not xEcoConfig AndAlso p(id(p, "E1")).m > 0 Then
                        If If(xE.isCapaFlex, CalcEcoStep(p, CompTK), NewCalcEcoFrequency(p, CompTK)) <> -1 Then Return False
                    End If
                    ' parallel compressors switched off because too big for the flash gas
                    If xConfig(3) AndAlso xEcoConfig AndAlso p(id(p, "E1")).m = 0 Then EvaluateEcoFrequency(p, CompTK)
                End If
                If xConfig(3) AndAlso p(id(p, "E1")).m > 0 AndAlso EcoLimitCkCycle(CompTK) <> -1 Then
                    avviso = "Warning: ECO compressors work outside the application envelope"
                End If
            Else
                CalcMassFlow(p, CompTK, CompSK)
                CompletaPortate(p)
            End If

            CalcoloPotenze(p, CompTK, CompSK)
            calcBilancio(p)
        Catch ex As Exception
            If frm_Main.isSeasonalCalc Then
                Note &= If(Note = "", "", vbCr) & "Error: cycle not calculable (" & ex.Message & ")"
            Else
                MsgBox("Error: cycle not calculable with these inputs" & vbCr & ex.Message, MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
            End If
            Return False
        End Try

        gestioneNoteErrori(p, CompTK, CompSK, esito, Note)
        If avviso <> "" Then
            If frm_Main.isSeasonalCalc Then Note &= If(Note = "", "", vbCr) & avviso Else frm_Main.Note &= "$ -  " & avviso.Replace("Warning: ", "")
        End If
        Return esito = -1
    End Function

    ''' <summary>
    ''' Chooses the compressor model, counts and frequencies of each level so that MT(i).Qtarget,
    ''' Boost.Qtarget and (A/C) Eco.QAC are covered at FreqTarget (-1 maximum capacity, 0 maximum
    ''' efficiency), advancing Barra. -1 on success, else 1-3 (MT level), 4 (LT) or 5 (Eco).
    ''' At maximum capacity ReDefineCycle fits the chosen model's counts and frequency to the target
    ''' (up to its maximum frequency); at maximum efficiency the counts stay and the selection loops
    ''' keep the variable speed units at the nominal frequency.
    ''' </summary>
    Public Function Selection(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor), ByRef Barra As ProgressBar) As Integer
        Try
            Return SelezioneLivelli(p, CompTK, CompSK, Barra)
        Catch ex As Exception
            ' 0 is no level code: the caller shows its generic message
            Return 0
        End Try
    End Function

    Private Function SelezioneLivelli(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor), ByRef Barra As ProgressBar) As Integer
        Dim esito As Integer = -1
        Dim x4, mEv, mB, m2, m3, m1, H1 As Double
        Dim suc As String = If(xConfig(3) OrElse xConfig(0), "MT1.1", "1")

        CostruisciPunti(p)
        If Not xConfig(4) Then
            ' single stage: the whole flow crosses the evaporator
            esito = ReDefineCycleForSelection(p, CompTK, CDbl(MassFlowTarget(p(id(p, "4")).H, p(id(p, "7")).H, "1")), "1", Barra)
            If esito = -1 AndAlso xFreqTarget <> 0 Then ReDefineCycle(p, CompTK, CDbl(MassFlowTarget(p(id(p, "4")).H, p(id(p, "7")).H, "1")), "1")
            Return esito
        End If

        x4 = p(id(p, "4")).Q
        mEv = CDbl(MassFlowTarget(p(id(p, "6")).H, p(id(p, "7")).H, "1"))
        If xConfig(5) Then mEv = 0

        ' LT level
        If xConfig(2) Then
            mB = CDbl(MassFlowTarget(p(id(p, "LT3")).H, p(id(p, "LT4")).H, "B"))
            esito = ReDefineCycleForSelection(p, CompSK, mB, "B", Barra)
            If esito <> -1 Then Return esito
            If xFreqTarget <> 0 Then ReDefineCycle(p, CompSK, mB, "B")
            CalcoloLT(p, CompSK)
            mB = p(id(p, "LT1")).m
        End If
        ' MT2 and MT3 levels
        If xConfig(0) Then
            m2 = CDbl(MassFlowTarget(p(id(p, "MT2.3")).H, p(id(p, "MT2.4")).H, "2"))
            esito = ReDefineCycleForSelection(p, CompTK, m2, "2", Barra)
            If esito <> -1 Then Return esito
            If xFreqTarget <> 0 Then ReDefineCycle(p, CompTK, m2, "2")
        End If
        If xConfig(1) Then
            m3 = CDbl(MassFlowTarget(p(id(p, "MT3.3")).H, p(id(p, "MT3.4")).H, "3"))
            esito = ReDefineCycleForSelection(p, CompTK, m3, "3", Barra)
            If esito <> -1 Then Return esito
            If xFreqTarget <> 0 Then ReDefineCycle(p, CompTK, m3, "3")
        End If

        ' MT1 level: suction flow and suction state from the targets
        If xConfig(3) AndAlso xEcoConfig AndAlso Not xConfig(0) AndAlso Not xConfig(2) Then
            ' parallel compressors with flash gas bypass: MT and Eco pairs searched together
            Return RedefineCycleForECO(p, CompTK, CompSK, mEv, Barra)
        End If
        If xConfig(3) Then
            ' the parallel compressors take the flash gas, MT1 only the evaporators' gas
            m1 = mEv + mB
            H1 = If(xConfig(2), CalcEnthalpyH1_E_B_MT1_Target(p, m1, mB), p(id(p, "7'")).H)
        Else
            m1 = (mEv + mB + m2 + m3) / (1 - x4) - m2 - m3
            If xConfig(5) Then
                p(id(p, "1")).m = m1
                H1 = CalcEnthalpyH1(p)
            ElseIf xConfig(2) AndAlso xConfig(1) Then
                H1 = CalcEnthalpyH1_B_MT123_Target(p, m1, m2, m3, mB)
            ElseIf xConfig(2) AndAlso xConfig(0) Then
                H1 = CalcEnthalpyH1_B_MT12_Target(p, m1, m2, mB)
            ElseIf xConfig(2) Then
                H1 = CalcEnthalpyH1_B_MT1_Target(p, m1, mB)
            Else
                H1 = CalcEnthalpyH1_MT1_Target(p, m1, m2, m3)
            End If
        End If
        ImpostaStato(p, suc, "ph", p(id(p, "0")).p, H1)
        p(id(p, suc)).m = m1

        If xConfig(5) AndAlso Not xConfig(3) AndAlso Not xConfig(0) Then
            If CalcMTFrequencyForSelection(p, CompTK, Barra, m1) <> -1 Then Return 1
        ElseIf xE.isAC AndAlso xConfig(3) Then
            ' A/C evaporator on the receiver: the candidates are kept in a list (Sequenza)
            esito = ReDefineCycleForSelectionAC(p, CompTK, m1, "1", New List(Of Sequenza), Barra)
            If esito <> -1 Then Return esito
            If xFreqTarget <> 0 Then ReDefineCycle(p, CompTK, m1, "1")
        Else
            esito = ReDefineCycleForSelection(p, CompTK, m1, "1", Barra)
            If esito <> -1 Then Return esito
            If xFreqTarget <> 0 Then ReDefineCycle(p, CompTK, m1, "1")
        End If

        ' parallel compressors: the flash gas of the whole flow (+ the A/C evaporator)
        If xConfig(3) Then
            p(id(p, "E1")).m = (m1 + m2 + m3) * x4 / (1 - x4)
            If xE.isAC Then
                p(id(p, "E1")).m += xE.QAC * 1000 * 3600 / (p(id(p, "8s")).H - p(id(p, "5s")).H)
                esito = NewCalcEcoFrequencyForSelectionAC(p, CompTK, Barra, p(id(p, "E1")).m)
            ElseIf xE.isCapaFlex Then
                esito = CalcEcoStepForSelection(p, CompTK, Barra, p(id(p, "E1")).m)
            Else
                esito = NewCalcEcoFrequencyForSelection(p, CompTK, Barra, p(id(p, "E1")).m)
            End If
            If esito <> -1 Then Return 5
        End If
        Return -1
    End Function

    ' ------------------------------------------------------
    ' State points that do not depend on the flows
    ' ------------------------------------------------------
    Private Sub CostruisciPunti(ByRef p As List(Of WorkingPoint))
        Dim t0 As Double = xMT(0).t0
        Dim p0 As Double = p_D(xRef, t0 + 273.15) / 100000
        Dim useMT11 As Boolean = xConfig(3) OrElse xConfig(0)
        Dim h1, h3, x4 As Double

        p.Clear()
        If Not xTK AndAlso xTHD >= T_B(xRef, xpHD * 100000) - 273.15 - 0.001 Then
            AggiungiPunto(p, New WorkingPoint("3'", xRef, -xpHD))
        Else
            AggiungiPunto(p, New WorkingPoint("3'", xRef, "Tp", xTHD, xpHD))
        End If
        AggiungiPunto(p, New WorkingPoint("3", xRef, "ph", xpHD, p(id(p, "3'")).H))
        AggiungiPunto(p, Vapore("0", t0, 10), False)
        AggiungiPunto(p, Vapore("7", t0, xMT(0).EvOH))
        AggiungiPunto(p, Vapore("7'", t0, xMT(0).EvOH + xMT(0).POH))

        If Not xConfig(4) Then
            ' single stage with the optional MT internal heat exchanger
            h1 = p(id(p, "7'")).H
            If xMT(0).IHEOH > 0 Then h1 = Riscaldo(h1, p(id(p, "7'")).T, p0, xMT(0).IHEOH, p(id(p, "3'")).T)
            AggiungiPunto(p, New WorkingPoint("1", xRef, "ph", p0, h1))
            ImpostaStato(p, "3", "ph", xpHD, p(id(p, "3'")).H - (h1 - p(id(p, "7'")).H))
            AggiungiPunto(p, New WorkingPoint("4", xRef, "ph", p0, p(id(p, "3")).H))
            AggiungiPunto(p, New WorkingPoint("2", xRef, "ph", xpHD, h1))
            Exit Sub
        End If

        ' receiver at the intermediate pressure
        AggiungiPunto(p, New WorkingPoint("5s", xRef, -xpMD), xisExtLiqSC OrElse FGBOHConfig = 3)
        AggiungiPunto(p, New WorkingPoint("8s", xRef, xpMD))
        AggiungiPunto(p, New WorkingPoint("4", xRef, "ph", xpMD, p(id(p, "3")).H))
        AggiungiPunto(p, New WorkingPoint("4'", xRef, "ph", xpMD, p(id(p, "3")).H), FGBOHConfig = 2 OrElse (xE.isAC AndAlso xConfig(3)))
        AggiungiPunto(p, New WorkingPoint("5", xRef, -xpMD))
        ' flash gas heated in the FGB (HP line) or ECO internal heat exchanger
        Dim sh8 As Double = If(FGBOHConfig = 1, xFGBOH, If(xE.isECOIHE AndAlso xConfig(3), xE.ECOOH, 0))
        If sh8 > 0 Then
            AggiungiPunto(p, New WorkingPoint("8'", xRef, "ph", xpMD, Riscaldo(p(id(p, "8s")).H, p(id(p, "8s")).T, xpMD, sh8, p(id(p, "3'")).T)))
        Else
            AggiungiPunto(p, New WorkingPoint("8'", xRef, xpMD), False)
        End If
        AggiungiPunto(p, New WorkingPoint("8", xRef, "ph", xpMD, If(FGBOHConfig = 1, p(id(p, "8'")).H, p(id(p, "8s")).H)))
        AggiungiPunto(p, New WorkingPoint("9", xRef, "ph", p0, p(id(p, "8")).H))
        If FGBOHConfig > 1 Then
            AggiungiPunto(p, New WorkingPoint("10", xRef, "ph", p0, Riscaldo(p(id(p, "9")).H, p(id(p, "9")).T, p0, xFGBOH, p(id(p, "4")).T)))
        ElseIf xE.isAC AndAlso xConfig(3) Then
            ' bypassed flash gas with the A/C evaporator: no heat exchanger, 10 = 9
            AggiungiPunto(p, New WorkingPoint("10", xRef, "ph", p0, p(id(p, "9")).H), False)
        End If

        ' flash quality for the layouts whose heat exchangers do not depend on the flows
        Dim hL As Double = p(id(p, "5s")).H
        Dim hV As Double = p(id(p, "8s")).H
        If FGBOHConfig = 1 OrElse (xConfig(3) AndAlso Not xEcoConfig AndAlso xE.isECOIHE AndAlso FGBOHConfig = 0) Then
            x4 = (p(id(p, "3'")).H - hL) / (hV - hL + p(id(p, "8'")).H - p(id(p, "8s")).H)
            h3 = hL + x4 * (hV - hL)
            ImpostaStato(p, "3", "ph", xpHD, h3)
            ImpostaStato(p, "4", "ph", xpMD, h3)
            ImpostaStato(p, "4'", "ph", xpMD, h3)
        ElseIf FGBOHConfig = 2 AndAlso Not xConfig(3) Then
            x4 = (p(id(p, "4'")).H - hL) / (hV - hL + p(id(p, "10")).H - p(id(p, "9")).H)
            ImpostaStato(p, "4", "pQ", xpMD, x4)
        End If
        If FGBOHConfig = 3 Then
            ' liquid line: the flash gas cools the liquid leaving the receiver
            x4 = p(id(p, "4")).Q
            AggiungiPunto(p, New WorkingPoint("5''", xRef, "ph", xpMD, hL - x4 / (1 - x4) * (p(id(p, "10")).H - p(id(p, "9")).H)))
            ImpostaStato(p, "5", "ph", xpMD, p(id(p, "5''")).H)
        End If
        If xisExtLiqSC AndAlso xextLiqSC > 0 Then
            ImpostaStato(p, "5", "Tp", p(id(p, "5")).T - xextLiqSC, xpMD)
        End If
        AggiungiPunto(p, New WorkingPoint("6", xRef, "ph", p0, p(id(p, "5")).H))

        ' MT1 suction and discharge
        If useMT11 Then
            AggiungiPunto(p, New WorkingPoint("MT1.1", xRef, "ph", p0, p(id(p, "7'")).H))
            AggiungiPunto(p, New WorkingPoint("MT1.1_prec", xRef, "ph", p0, p(id(p, "7'")).H), False)
            AggiungiPunto(p, New WorkingPoint("MT1.2", xRef, "ph", xpHD, p(id(p, "7'")).H))
        Else
            AggiungiPunto(p, New WorkingPoint("1", xRef, "ph", p0, p(id(p, "7'")).H))
        End If
        AggiungiPunto(p, New WorkingPoint("2", xRef, "ph", xpHD, p(id(p, "7'")).H))

        ' further MT levels, fed with liquid from the receiver
        For lv = 1 To 2
            If xConfig(lv - 1) Then
                Dim s As String = "MT" & (lv + 1).ToString & "."
                Dim t As Double = xMT(lv).t0
                AggiungiPunto(p, Vapore(s & "0", t, 10), False)
                AggiungiPunto(p, New WorkingPoint(s & "3", xRef, "ph", p_D(xRef, t + 273.15) / 100000, p(id(p, "5")).H))
                AggiungiPunto(p, Vapore(s & "4", t, xMT(lv).EvOH))
                AggiungiPunto(p, Vapore(s & "1", t, xMT(lv).EvOH + xMT(lv).POH))
                AggiungiPunto(p, New WorkingPoint(s & "2", xRef, "ph", xpHD, p(id(p, s & "1")).H))
            End If
        Next

        ' booster
        If xConfig(2) Then
            Dim tB As Double = xB.t0
            Dim pLT As Double = p_D(xRef, tB + 273.15) / 100000
            Dim h5 As Double = p(id(p, "5")).H
            AggiungiPunto(p, Vapore("LT0", tB, 10), False)
            AggiungiPunto(p, Vapore("LT4", tB, xB.EvOH))
            AggiungiPunto(p, Vapore("LT1'", tB, xB.EvOH + xB.POH), xB.IHEOH > 0)
            AggiungiPunto(p, New WorkingPoint("LT1", xRef, "ph", pLT, p(id(p, "LT1'")).H))
            If xB.IHEOH > 0 Then
                ImpostaStato(p, "LT1", "ph", pLT, Riscaldo(p(id(p, "LT1'")).H, p(id(p, "LT1'")).T, pLT, xB.IHEOH, p(id(p, "5")).T))
                h5 = h5 - (p(id(p, "LT1")).H - p(id(p, "LT1'")).H)
                AggiungiPunto(p, New WorkingPoint("5'", xRef, "ph", xpMD, h5))
            End If
            AggiungiPunto(p, New WorkingPoint("LT3", xRef, "ph", pLT, h5))
            AggiungiPunto(p, New WorkingPoint("LT2", xRef, "ph", p0, p(id(p, "LT1")).H))
            AggiungiPunto(p, New WorkingPoint("LT2'", xRef, "ph", p0, p(id(p, "LT1")).H), xB.isDOT)
        End If

        ' parallel (Eco) compressors, A/C evaporator and ejector
        If xConfig(3) Then
            AggiungiPunto(p, Vapore("E0", p(id(p, "8s")).T, 10), False)
            AggiungiPunto(p, New WorkingPoint("E1", xRef, "ph", xpMD, p(id(p, "8'")).H))
            If xE.POH > 0 Then ImpostaStato(p, "E1", "Tp", p(id(p, "8'")).T + xE.POH, xpMD)
            AggiungiPunto(p, New WorkingPoint("E2", xRef, "ph", xpHD, p(id(p, "E1")).H))
            If xE.isAC Then AggiungiPunto(p, New WorkingPoint("AC", xRef, "ph", xpMD, p(id(p, "4")).H))
            If xEjector Then
                AggiungiPunto(p, New WorkingPoint("EJm", xRef, "Tp", xTHD, xpHD))
                AggiungiPunto(p, New WorkingPoint("EJs", xRef, "ph", p0, p(id(p, "7'")).H))
                AggiungiPunto(p, New WorkingPoint("EJd", xRef, "ph", xpMD, p(id(p, "3")).H))
            End If
        End If
    End Sub

    ' ------------------------------------------------------
    ' Booster: flow at its settings, power, discharge and desuperheater
    ' ------------------------------------------------------
    Private Sub CalcoloLT(ByRef p As List(Of WorkingPoint), ByRef CompSK As List(Of Compressor))
        Dim p0 As Double = p(id(p, "0")).p
        Dim pLT As Double = p(id(p, "LT1")).p

        If frm_Main.isSeasonalCalc Then SeasonalLTFrequency(p, CompSK, CDbl(MassFlowTarget(p(id(p, "LT3")).H, p(id(p, "LT4")).H, "B")), False)
        p(id(p, "LT1")).m = MassFlow(p(id(p, "LT1")), p(id(p, "0")), p(id(p, "LT0")), CompSK, "B")
        xPLT = CalcPowerInput(pLT, p0, CompSK, "B")
        ImpostaStato(p, "LT2", "ph", p0, CalcEnthalpyH2(p(id(p, "LT1")), xPLT))
        If xB.isDOT Then
            ' negative when the discharge is colder than the desired outlet (see gestioneNoteErrori)
            ImpostaStato(p, "LT2'", "Tp", xB.DesuperheaterOT, p0)
            xQDOT = p(id(p, "LT1")).m * (p(id(p, "LT2")).H - p(id(p, "LT2'")).H) / 3600
        Else
            ImpostaStato(p, "LT2'", "ph", p0, p(id(p, "LT2")).H)
            xQDOT = 0
        End If
    End Sub

    ' ------------------------------------------------------
    ' MT1 suction enthalpy by configuration, then the MT1 suction point
    ' ------------------------------------------------------
    Private Sub CalcoloAspirazione(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor))
        Dim suc As String = If(xConfig(3) OrElse xConfig(0), "MT1.1", "1")
        Dim p0 As Double = p(id(p, "0")).p
        Dim lv As String = If(xConfig(1), "3", If(xConfig(0), "2", "1"))
        Dim H1 As Double

        If frm_Main.isSeasonalCalc AndAlso (xConfig(3) OrElse xConfig(0)) Then
            Dim x4 As Double = p(id(p, "4")).Q
            ' total flow through the receiver: its liquid feeds the MT1 evaporators, the booster and MT2/MT3
            Dim mLiq As Double = CDbl(MassFlowTarget(p(id(p, "6")).H, p(id(p, "7")).H, "1"))
            If xConfig(2) Then mLiq += p(id(p, "LT1")).m
            If xConfig(0) Then mLiq += p(id(p, "MT2.1")).m
            If xConfig(1) Then mLiq += p(id(p, "MT3.1")).m
            CalcEnthalpyH1_Seasonal(p, CompTK, CompSK, x4, mLiq / (1 - x4))
            Exit Sub
        End If

        If xConfig(3) Then
            If xConfig(2) Then
                If xEcoConfig OrElse xConfig(0) Then
                    H1 = NewCalcEnthalpyH1_E_B_MT1(p, CompTK, CompSK, lv)
                Else
                    H1 = CalcEnthalpyH1_E_B_MT1(p, CompTK, CompSK)
                End If
            ElseIf xConfig(0) Then
                H1 = If(xEcoConfig, CalcEnthalpyH1ECO_MT2(p, CompTK, CompSK, lv), p(id(p, "7'")).H)
            Else
                H1 = CalcEnthalpyH1ECO(p, CompTK, CompSK)
            End If
        ElseIf xConfig(0) Then
            If xConfig(2) Then
                H1 = If(xConfig(1), CalcEnthalpyH1_B_MT123(p, CompTK, CompSK), CalcEnthalpyH1_B_MT12(p, CompTK, CompSK))
            Else
                H1 = CalcEnthalpyH1_MT1(p, CompTK, CompSK)
            End If
        ElseIf xConfig(2) AndAlso Not xConfig(5) Then
            If frm_Main.isSeasonalCalc Then
                ' the MT compressors follow the evaporators' load plus the booster flow and the flash gas
                Dim x4 As Double = p(id(p, "4")).Q
                H1 = CalcEnthalpyH1_B_MT1_Seasonal(p, CompTK, CompSK, x4, (CDbl(MassFlowTarget(p(id(p, "6")).H, p(id(p, "7")).H, "1")) + p(id(p, "LT1")).m) / (1 - x4))
            Else
                H1 = CalcEnthalpyH1_B_MT1(p, CompTK, CompSK)
            End If
        Else
            H1 = CalcEnthalpyH1(p)
            If frm_Main.isSeasonalCalc AndAlso Not xConfig(5) Then
                ImpostaStato(p, suc, "ph", p0, H1)
                SeasonalMTFrequency(p, CompTK, CDbl(MassFlowTarget(p(id(p, "6")).H, p(id(p, "7")).H, "1")) / (1 - p(id(p, "4")).Q), 0, False)
            End If
        End If
        ImpostaStato(p, suc, "ph", p0, H1)
    End Sub

    ''' <summary>
    ''' Parallel compression without bypass, A/C evaporator on the receiver: the A/C load QAC [kW]
    ''' evaporates receiver liquid, so the flash quality at 4 (and AC) grows until the liquid left is
    ''' what the MT levels draw.
    ''' </summary>
    Private Sub CaricoAC(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor))
        Dim hL As Double = p(id(p, "5s")).H
        Dim hV As Double = p(id(p, "8s")).H
        Dim mMT As Double = MassFlow(p(id(p, "MT1.1")), p(id(p, "3")), p(id(p, "0")), CompTK, "1")
        If xConfig(0) Then mMT += p(id(p, "MT2.1")).m
        If xConfig(1) Then mMT += p(id(p, "MT3.1")).m
        Dim mRC As Double = (mMT + xE.QAC * 1000 * 3600 / (hV - hL)) / (1 - CDbl(p(id(p, "4'")).Q))
        Dim x4 As Double = Math.Min(1 - mMT / mRC, 1)
        ImpostaStato(p, "4", "pQ", xpMD, x4)
        ImpostaStato(p, "AC", "pQ", xpMD, x4)
    End Sub

    ''' <summary>
    ''' Flows of the points that CalcMassFlow leaves empty for some layouts: each takes the flow of
    ''' the point it comes from.
    ''' </summary>
    Private Sub CompletaPortate(ByRef p As List(Of WorkingPoint))
        Dim coppie(,) As String = {{"2", "3"}, {"3'", "3"}, {"3", "2"}, {"4", "3"}, {"4'", "4"}, {"MT1.2", "MT1.1"}, {"E2", "E1"},
                                    {"7", "6"}, {"7'", "6"}, {"LT1'", "LT1"}, {"LT2", "LT1"}, {"LT2'", "LT1"}, {"LT3", "LT1"}, {"LT4", "LT1"},
                                    {"5''", "5"}, {"10", "9"}, {"AC", "4"}, {"0", "MT1.1"}, {"0", "1"},
                                    {"MT2.2", "MT2.1"}, {"MT2.3", "MT2.1"}, {"MT2.4", "MT2.1"}, {"MT3.2", "MT3.1"}, {"MT3.3", "MT3.1"}, {"MT3.4", "MT3.1"}}
        For k = 0 To coppie.GetUpperBound(0)
            Dim d As Integer = id(p, coppie(k, 0))
            Dim s As Integer = id(p, coppie(k, 1))
            If d >= 0 AndAlso s >= 0 AndAlso p(d).m = 0 Then p(d).m = p(s).m
        Next
    End Sub

    ' ------------------------------------------------------
    ' Discharges, capacities, powers and currents per level and in total
    ' ------------------------------------------------------
    Private Sub CalcoloPotenze(ByRef p As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor))
        Dim useMT11 As Boolean = xConfig(3) OrElse xConfig(0)
        Dim suc As String = If(useMT11, "MT1.1", "1")
        Dim p0 As Double = p(id(p, "0")).p
        Dim m As Double

        For i = 0 To 2
            xPMT(i) = 0 : xQMT(i) = 0 : xIMT(i) = 0
        Next
        xQLT = 0 : xQEco = 0 : xPEco = 0 : xIEco = 0 : xILT = 0
        xQIHEMT = 0 : xQIHELT = 0 : xQFGB = 0 : xQESH = 0 : xQESC = 0
        If Not xConfig(2) Then xPLT = 0 : xQDOT = 0

        ' MT1
        xPMT(0) = CalcPowerInput(p0, xpHD, CompTK, "1")
        xIMT(0) = Current(p(id(p, "0")), p(id(p, "3")), CompTK, "1")
        ImpostaStato(p, If(useMT11, "MT1.2", "2"), "ph", xpHD, CalcEnthalpyH2(p(id(p, suc)), xPMT(0)))
        If Not xConfig(4) Then
            xQMT(0) = p(id(p, "7")).m * (p(id(p, "7")).H - p(id(p, "4")).H) / 3600
            xQIHEMT = p(id(p, "1")).m * (p(id(p, "1")).H - p(id(p, "7'")).H) / 3600
        ElseIf Not xConfig(5) Then
            xQMT(0) = p(id(p, "6")).m * (p(id(p, "7")).H - p(id(p, "6")).H) / 3600
        End If

        ' MT2, MT3
        For lv = 1 To 2
            If xConfig(4) AndAlso xConfig(lv - 1) Then
                Dim s As String = "MT" & (lv + 1).ToString & "."
                xPMT(lv) = CalcPowerInput(p(id(p, s & "0")).p, xpHD, CompTK, (lv + 1).ToString)
                xIMT(lv) = Current(p(id(p, s & "0")), p(id(p, "3")), CompTK, (lv + 1).ToString)
                ImpostaStato(p, s & "2", "ph", xpHD, CalcEnthalpyH2(p(id(p, s & "1")), xPMT(lv)))
                xQMT(lv) = p(id(p, s & "1")).m * (p(id(p, s & "4")).H - p(id(p, s & "3")).H) / 3600
            End If
        Next

        If xConfig(4) Then
            ' LT
            If xConfig(2) Then
                m = p(id(p, "LT1")).m
                xQLT = m * (p(id(p, "LT4")).H - p(id(p, "LT3")).H) / 3600
                xQIHELT = m * (p(id(p, "LT1")).H - p(id(p, "LT1'")).H) / 3600
                xILT = Current(p(id(p, "LT0")), p(id(p, "0")), CompSK, "B")
            End If
            ' parallel compressors and A/C evaporator
            If xConfig(3) Then
                m = p(id(p, "E1")).m
                If m > 0 Then
                    xPEco = CalcPowerInput(xpMD, xpHD, CompTK, "E")
                    xIEco = Current(p(id(p, "E0")), p(id(p, "3")), CompTK, "E")
                    ImpostaStato(p, "E2", "ph", xpHD, CalcEnthalpyH2(p(id(p, "E1")), xPEco))
                End If
                If xE.isAC Then xQEco = p(id(p, "AC")).m * (p(id(p, "AC")).H - p(id(p, "4'")).H) / 3600
                If FGBOHConfig <> 1 Then xQESH = m * (p(id(p, "8'")).H - p(id(p, "8s")).H) / 3600
            End If
            ' discharge manifold
            If xConfig(3) Then
                ImpostaStato(p, "2", "ph", xpHD, If(xConfig(1), CalcEnthalpyH2_E_MT3(p), If(xConfig(0), CalcEnthalpyH2_E_MT2(p), CalcEnthalpyH2_E_MT1_New(p))))
            ElseIf xConfig(0) Then
                ImpostaStato(p, "2", "ph", xpHD, If(xConfig(1), CalcEnthalpyH2_MT123(p), CalcEnthalpyH2_MT12(p)))
            End If
            ' flash gas heat exchangers and external liquid subcooler
            If FGBOHConfig = 1 Then
                xQFGB = p(id(p, "8s")).m * (p(id(p, "8'")).H - p(id(p, "8s")).H) / 3600
            ElseIf FGBOHConfig > 1 AndAlso id(p, "10") >= 0 Then
                xQFGB = p(id(p, "10")).m * (p(id(p, "10")).H - p(id(p, "9")).H) / 3600
            End If
            If xisExtLiqSC Then
                xQESC = p(id(p, "5")).m * (p(id(p, If(FGBOHConfig = 3, "5''", "5s"))).H - p(id(p, "5")).H) / 3600
            End If
        End If

        xPtot = xPMT(0) + xPMT(1) + xPMT(2) + xPLT + xPEco
        xQtot = xQMT(0) + xQMT(1) + xQMT(2) + xQLT + xQEco
    End Sub

    ' ------------------------------------------------------
    ' Small helpers
    ' ------------------------------------------------------
    Private Sub AggiungiPunto(ByRef p As List(Of WorkingPoint), ByVal w As WorkingPoint, Optional ByVal visibile As Boolean = True)
        w.IsVisible = visibile
        p.Add(w)
    End Sub

    ''' <summary>State of a point changed in place, its flow kept (WorkingPoint.Calc clears it).</summary>
    Private Sub ImpostaStato(ByRef p As List(Of WorkingPoint), ByVal nome As String, ByVal modo As String, ByVal x1 As Double, ByVal x2 As Double)
        Dim w As WorkingPoint = p(id(p, nome))
        Dim m As Double = w.m
        w.Calc(modo, x1, x2)
        w.m = m
    End Sub

    ''' <summary>Vapour at the saturation temperature t [°C] plus sh [K]; saturated when sh is 0.</summary>
    Private Function Vapore(ByVal nome As String, ByVal t As Double, ByVal sh As Double) As WorkingPoint
        If sh > 0 Then Return New WorkingPoint(nome, xRef, "T", t, sh)
        Return New WorkingPoint(nome, xRef, p_D(xRef, t + 273.15) / 100000)
    End Function

    ''' <summary>
    ''' Enthalpy after an internal heat exchanger at pressure pb [bar]: oh is a superheat [K] in
    ''' the single point calculation and an effectiveness toward the hot side temperature tCaldo
    ''' in the seasonal one.
    ''' </summary>
    Private Function Riscaldo(ByVal h As Double, ByVal t As Double, ByVal pb As Double, ByVal oh As Double, ByVal tCaldo As Double) As Double
        If frm_Main.isSeasonalCalc Then
            If tCaldo <= t Then Return h
            Return h + oh * (h_Tp(xRef, tCaldo + 273.15, pb * 100000) - h)
        End If
        Return h_Tp(xRef, t + oh + 273.15, pb * 100000)
    End Function

End Class
