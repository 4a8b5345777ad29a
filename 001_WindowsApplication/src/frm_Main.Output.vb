' Turns a computed refrigeration cycle into what the main form shows, and adjusts form limits from
' compressor envelope data. GestioneOutput fills the cycle-point grid, the zoomed and full charts,
' and the system, result and info grids, then keeps the cycle in CicloStampato.
' GestioneHeatRecovery builds Wps_HR from the same named working points, which it finds through
' ex_id, and then calls CalcHeatRecovery. GestioneT1Seasonal reads the first MT stage compressors'
' envelopes and raises the T1 and T2 spinner limits. Values are converted between internal and
' displayed units through gbUM entries: CustomUM converts for display and ReverseCustomUM converts
' back.
Imports System.Data.OleDb

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each pass tests the one or two selected first-MT compressors against t0 and the discharge
    ''' pressure. If an envelope segment gives a limit pressure, the pass raises T1, and possibly
    ''' T2, to the condensing temperature at that pressure minus approach and subcooling.
    ''' </summary>
    Private Sub GestioneT1Seasonal()
        'Seasonal condition : Evaporating temperature of EKVs could be reduced to ensure superheating higher than 5 K.
        Const refr As String = "R744"

        Dim pHDcond As Double
        Dim iter As Integer = 0
        Dim isT0Done As Boolean
        ' Passes repeat while some compressor still yields a limit. They stop when none does, when
        ' LimitCk rejects a compressor, or after ten passes.
        Do Until (iter = 10 Or isT0Done = True)
            'Raffronto tra curve pressione/temperature di compressore vs Ejector
            ' C.  la creazione prende in input maxRated pressure (63bar ora)
            Dim pLim_Max As Double = LibreriaRefrigerante.p_D(refr, gbUM(5).ReverseCustomUM(ud_1MT_t0.Value) + 273.15) / 100000

            ' chiamare funzione limite pressione di collaudo 14/05/2014
            If opt_TK.Checked Then
                ' With opt_TK checked, ud_pHD holds a pressure and only needs unit conversion.
                ' Otherwise it holds a temperature, which the Else branch turns into a pressure in
                ' bar.
                pHDcond = gbUM(7).ReverseCustomUM(ud_pHD.Value)
            Else
                ' ReverseCustomUM yields degrees Celsius, and adding 273.15 gives kelvin for p_D.
                ' Dividing p_D's result by 100000 turns pascal into bar, the same unit as
                ' pLim_Max.
                pHDcond = LibreriaRefrigerante.p_D(refr, gbUM(5).ReverseCustomUM(ud_pHD.Value) + 273.15) / 100000
            End If

            Dim pLim_App As Double
            Dim MaxpLimApp As Double = 0
            Dim i As Integer
            ' One compressor by default; ck_1MT_C2 adds a second, read from box_1MT_CN2.
            Dim Nomp As Integer = 1
            If ck_1MT_C2.Checked Then Nomp += 1
            Dim limitFound As Boolean = False
            For i = 1 To Nomp
                ' The combo box is found by name, and its SelectedIndex indexes Compressors
                ' directly. A compressor must therefore be selected in each box looked at.
                Dim box1MTLt1 As ComboBox = gBox_1MT.Controls("box_1MT_CN" & i)
                Dim Comp1LT As Compressor = Compressors.Item(box1MTLt1.SelectedIndex)

                ' A failed LimitCk ends the whole pass. Because limitFound is also forced to False
                ' here, a limit found by an earlier compressor is discarded and the Do loop stops.
                If Comp1LT.LimitCk(pLim_Max, pHDcond, True) = False Then
                    isT0Done = True
                    limitFound = False
                    Exit For
                End If
                'Evaporating temperature of EKVs could be reduced to ensure superheating higher than 5 K.
                'Evaporating temperature of EKVs could be reduced to ensure superheating higher than 5 K.
                Dim num As Integer = 0
                Dim Capa1Tmin As Double = 0
                ' Te_limit and Tc_limit are read as parallel arrays of envelope corner points,
                ' evaporating and condensing values at the same index.
                Dim T_1MT_E As Double() = Comp1LT.Te_limit
                Dim T_1MT_C As Double() = Comp1LT.Tc_limit

                Dim maxTcond As Double = T_1MT_C.Max()
                ' The scan ends at the first index where condensing equals evaporating, or at
                ' index 8. Since And evaluates both sides, index 8 is still read, so both arrays
                ' need at least nine entries.
                While (T_1MT_C(num) <> T_1MT_E(num)) And (num < 8)
                    maxTcond = Math.Min(maxTcond, T_1MT_C(num))
                    num = num + 1
                End While
                ' numMax is the last envelope point before the stop index. For example, a stop at
                ' num = 5 gives numMax = 4.
                Dim numMax As Integer = num - 1
                Dim t0 As Double = gbUM(5).ReverseCustomUM(ud_1MT_t0.Value)
                ' maxTcond ends as the lowest condensing value among the scanned points, not the
                ' array maximum, lowered by 1 K.
                maxTcond -= 1

                ' Starting at -1 makes the first increment test the segment from point 0 to point
                ' 1.
                num = -1
                Capa1Tmin = -1
                ' This is reset for each compressor, so limitFound keeps whether any compressor
                ' found a segment. That decides whether T1 and T2 are adjusted
                ' below.
                isT0Done = True
                ' This looks for the first segment (num, num+1) where TestLim returns a positive
                ' value. With numMax = 4, segments 0-1, 1-2, 2-3 and 3-4 are tried in order, and
                ' the search stops at the first hit.
                While ((Capa1Tmin <= 0) And (num < (numMax - 1)))
                    num += 1
                    Capa1Tmin = Comp1LT.TestLim(t0, maxTcond, T_1MT_E(num), T_1MT_E(num + 1), T_1MT_C(num), T_1MT_C(num + 1))
                    If Capa1Tmin > 0 Then
                        pLim_App = Comp1LT.PLim(t0, T_1MT_E(num), T_1MT_E(num + 1), T_1MT_C(num), T_1MT_C(num + 1))
                        isT0Done = False
                    End If
                End While
                ' If no open segment matched, the closing segment from the last point back to
                ' point 0 is tried. With numMax = 4, num ends at 3, so the closing segment runs
                ' from point 4 to point 0.
                If isT0Done Then
                    Capa1Tmin = Comp1LT.TestLim(t0, maxTcond, T_1MT_E(num + 1), T_1MT_E(0), T_1MT_C(num + 1), T_1MT_C(0))
                    If Capa1Tmin > 0 Then
                        pLim_App = Comp1LT.PLim(t0, T_1MT_E(num + 1), T_1MT_E(0), T_1MT_C(num + 1), T_1MT_C(0))
                        isT0Done = False
                    End If
                End If

                ' Across compressors, the highest limit pressure wins, so T1 is set by the most
                ' restrictive compressor.
                MaxpLimApp = Math.Max(MaxpLimApp, pLim_App)
                If isT0Done = False Then limitFound = True
            Next
            isT0Done = Not limitFound
            If isT0Done = False Then
                ' MaxpLimApp is in bar, so it is multiplied back to pascal for T_D, and the kelvin
                ' result is turned into degrees Celsius.
                Dim T_1MT_Cond As Double = LibreriaRefrigerante.T_D(refr, MaxpLimApp * 100000) - 273.15 ''Temperatura pHD MT 1
                ' Approach and subcooling are temperature differences, so gbUM(6) is used rather
                ' than the temperature entry gbUM(5).
                Dim T_1MT_appCond As Double = T_1MT_Cond - gbUM(6).ReverseCustomUM(ud_apCond.Value) - gbUM(6).ReverseCustomUM(ud_scCond.Value)
                Dim TMTR1_1 As Double
                ' Example: a limit condensing temperature of 30 °C with 2 K approach and 1 K
                ' subcooling gives 27 °C. If T1 is 25 and its maximum 26, T2 becomes 29, T1's
                ' maximum 28, T2's minimum 28, and T1's minimum and value 27.
                If T_1MT_appCond > gbUM(5).ReverseCustomUM(ud_T1.Value) Then
                    ' Maximum is raised before Value is set, because a NumericUpDown throws when
                    ' Value is assigned outside Minimum to Maximum.
                    If T_1MT_appCond > gbUM(5).ReverseCustomUM(ud_T1.Maximum) Then
                        TMTR1_1 = T_1MT_appCond + 2
                        ud_T2.Value = gbUM(5).CustomUM(TMTR1_1)
                        ud_T1.Maximum = gbUM(5).CustomUM(TMTR1_1 - 1)
                    End If
                    ' T2 is kept at least 1 K above the new T1 floor.
                    ud_T2.Minimum = gbUM(5).CustomUM(T_1MT_appCond + 1)
                    ud_T1.Minimum = gbUM(5).CustomUM(T_1MT_appCond)
                    ud_T1.Value = gbUM(5).CustomUM(T_1MT_appCond)
                Else

                    ' T1 already meets the limit, so only its floor is raised, to stop it being
                    ' lowered below the limit later.
                    ud_T1.Minimum = gbUM(5).CustomUM(T_1MT_appCond)
                End If

            End If
            ' The counter caps the loop at ten passes even when every pass still finds a limit.
            iter += 1
        Loop

    End Sub

    ''' <summary>
    ''' This fills tblCycle, both charts, tblSystem, tblResult and tblInfo, and then records the
    ''' cycle in CicloStampato. Every grid is cleared first, so a second call replaces the rows
    ''' rather than adding to them.
    ''' </summary>
    ''' <summary>
    ''' x rounded to digits decimals when it is a number; "-" or any other text comes back unchanged.
    ''' </summary>
    Public Shared Function RoundS(ByVal x As String, ByVal digits As Integer) As String
        ' IsNumeric and CStr follow the current culture's number format. Math.Round uses its
        ' default midpoint-to-even rounding.
        If IsNumeric(x) Then Return CStr(Math.Round(CDbl(x), digits))
        Return x
    End Function

    ''' <summary>
    ''' Rebuilds all output grids from scratch on each call. Only points with isVisible set reach
    ''' tblCycle, while the charts receive the full list.
    ''' </summary>
    Private Sub GestioneOutput(ByRef CicloOutput As Cycle, ByRef p As List(Of WorkingPoint))

        gestisciNomenclaturaUL()

        tblCycle.Rows.Clear()
        Dim j As Integer
        For j = 0 To p.Count - 1
            ' A vapour quality outside 0 to 1 has no meaning, so it is replaced by "-" on the
            ' point itself. Code reading p later sees "-" for those points.
            If p.Item(j).Q <> "-" Then If (p.Item(j).Q > 1 OrElse p.Item(j).Q < 0) Then p.Item(j).Q = "-"
            If p.Item(j).isVisible = True Then
                ' Enthalpy and entropy are divided by 1000 and the hourly mass flow by 3600 before
                ' unit conversion. Quality is only rounded, since it has no unit.
                tblCycle.Rows.Add(New Object() {p.Item(j).OP, _
                                gbUM(7).CustomUM(p.Item(j).p), _
                                gbUM(5).CustomUM(p.Item(j).T), _
                                gbUM(17).CustomUM(p.Item(j).H / 1000), _
                                gbUM(18).CustomUM(p.Item(j).S / 1000), _
                                gbUM(20).CustomUM(p.Item(j).D), _
                                RoundS(p.Item(j).Q, 3), _
                                gbUM(2).CustomUM(p.Item(j).m / 3600), _
                                gbUM(3).CustomUM(p.Item(j).V)})
            End If
        Next

        tblCycle.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)

        Dim StepPL As String
        Dim FreqVS As String

        ' The zoomed chart is drawn first; the full chart gets RecuperaSfondo before its lines and
        ' points.
        LibreriaGraficoZoom.DisegnaLineeZoom(CicloOutput, p)
        LibreriaGraficoZoom.DisegnaPuntiZoom(CicloOutput, p)
        ' Grafico PdD
        LibreriaGrafico.RecuperaSfondo(Cn)
        LibreriaGrafico.DisegnaLinee(CicloOutput, p)
        LibreriaGrafico.DisegnaPunti(CicloOutput, p)

        tblSystem.Rows.Clear()
        tblResult.Rows.Clear()
        ' Controls.Clear removes child controls hosted in tblSystem as well as its rows.
        tblSystem.Controls.Clear()
        tblInfo.Rows.Clear()

        ' The column titles are added as an ordinary first data row and styled to look like a
        ' header, so tblSystem row 0 is never a compressor.
        tblSystem.Rows.Add(New Object() {"Stage", "Comp. Name", "FS", "VC", "VS", "VC %Cap.", "VS Freq."})
        tblSystem.Rows(0).DefaultCellStyle.BackColor = Color.SteelBlue
        tblSystem.Rows(0).DefaultCellStyle.ForeColor = Color.White
        tblSystem.Rows(0).DefaultCellStyle.SelectionBackColor = Color.SteelBlue
        tblSystem.Rows(0).DefaultCellStyle.SelectionForeColor = Color.White
        tblSystem.Rows(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)

        ' The frequency is shown only when the compressor has a variable-speed share (VS > 0);
        ' otherwise the cell shows "-".
        If CicloOutput.MT(0).VS(0) > 0 Then
            FreqVS = gbUM(9).CustomUM(CicloOutput.MT(0).F(0))
        Else
            FreqVS = "-"
        End If

        ' StepParz is shown only when Capa is positive, and it lands in the VC %Cap. column.
        If CicloOutput.MT(0).Capa(0) > 0 Then
            StepPL = CicloOutput.MT(0).StepParz(0)
        Else
            StepPL = "-"
        End If

        ' MT(0)(0) is an index into Compressors through the stage's default property, and it
        ' selects the name shown.
        tblSystem.Rows.Add(New Object() {"First Medium Temperature", _
                                         Compressors(CicloOutput.MT(0)(0)).CName, _
                                          CicloOutput.MT(0).FS(0), _
                                          CicloOutput.MT(0).Capa(0), _
                                          CicloOutput.MT(0).VS(0), _
                                          StepPL, _
                                          FreqVS})
        tblResult.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        ' When flag 5 of the cycle is set, the first MT row shows "-" for capacity and COP and
        ' keeps power and the last figure.
        If CicloOutput(5) Then
            tblResult.Rows.Add(New Object() {"First Medium Temperature", _
                                             "-", _
                                             gbUM(1).CustomUM(CicloOutput.P_MT(0)), _
                                             "-", _
                                 gbUM(10).CustomUM(CicloOutput.I_MT(0))})
        Else
            tblResult.Rows.Add(New Object() {"First Medium Temperature", _
                                             gbUM(0).CustomUM(CicloOutput.Q_MT(0)), _
                                             gbUM(1).CustomUM(CicloOutput.P_MT(0)), _
                                             gbUM(15).CustomUM(CicloOutput.COP_MT(0)), _
                                      gbUM(10).CustomUM(CicloOutput.I_MT(0))})
        End If
        ' A second compressor gets its own row with an empty stage cell, directly under its stage
        ' row.
        If CicloOutput.MT(0).C2 Then
            If CicloOutput.MT(0).VS(1) > 0 Then
                FreqVS = gbUM(9).CustomUM(CicloOutput.MT(0).F(1))
            Else
                FreqVS = "-"
            End If
            If CicloOutput.MT(0).Capa(1) > 0 Then
                StepPL = CicloOutput.MT(0).StepParz(1)
            Else
                StepPL = "-"
            End If
            tblSystem.Rows.Add(New Object() {"", _
                                             Compressors(CicloOutput.MT(0)(1)).CName, _
                                              CicloOutput.MT(0).FS(1), _
                                              CicloOutput.MT(0).Capa(1), _
                                              CicloOutput.MT(0).VS(1), _
                                              StepPL, _
                                              FreqVS})
        End If
        ' Second Medium Temperature
        If CicloOutput(4) Then
            ' The stage blocks below all sit inside flag 4. Flags 0, 1, 2 and 3 select the second
            ' MT, third MT, booster and parallel stages in that order.
            If CicloOutput(0) Then
                If CicloOutput.MT(1).VS(0) > 0 Then
                    FreqVS = gbUM(9).CustomUM(CicloOutput.MT(1).F(0))
                Else
                    FreqVS = "-"
                End If

                ' The second and third MT rows always show "-" in the VC %Cap. column, unlike the
                ' first MT stage.
                tblSystem.Rows.Add(New Object() {"Second Medium Temperature", _
                                    Compressors(CicloOutput.MT(1)(0)).CName, _
                                     CicloOutput.MT(1).FS(0), _
                                     CicloOutput.MT(1).Capa(0), _
                                     CicloOutput.MT(1).VS(0), _
                                     "-", _
                                     FreqVS})

                tblResult.Rows.Add(New Object() {"Second Medium Temperature", _
                              gbUM(0).CustomUM(CicloOutput.Q_MT(1)), _
                              gbUM(1).CustomUM(CicloOutput.P_MT(1)), _
                              gbUM(15).CustomUM(CicloOutput.COP_MT(1)), _
                               gbUM(10).CustomUM(CicloOutput.I_MT(1))})
                If CicloOutput.MT(1).C2 Then
                    If CicloOutput.MT(1).VS(1) > 0 Then
                        FreqVS = gbUM(9).CustomUM(CicloOutput.MT(1).F(1))
                    Else
                        FreqVS = "-"
                    End If

                    tblSystem.Rows.Add(New Object() {"", _
                                        Compressors(CicloOutput.MT(1)(1)).CName, _
                                         CicloOutput.MT(1).FS(1), _
                                         CicloOutput.MT(1).Capa(1), _
                                         CicloOutput.MT(1).VS(1), _
                                         "-", _
                                         FreqVS})
                End If
            End If

            'Third Medium Temperature
            If CicloOutput(1) Then
                If CicloOutput.MT(2).VS(0) > 0 Then
                    FreqVS = gbUM(9).CustomUM(CicloOutput.MT(2).F(0))
                Else
                    FreqVS = "-"
                End If

                tblSystem.Rows.Add(New Object() {"Third Medium Temperature", _
                                    Compressors(CicloOutput.MT(2)(0)).CName, _
                                    CicloOutput.MT(2).FS(0), _
                                    CicloOutput.MT(2).Capa(0), _
                                     CicloOutput.MT(2).VS(0), _
                                     "-", _
                                     FreqVS})

                tblResult.Rows.Add(New Object() {"Third Medium Temperature", _
                             gbUM(0).CustomUM(CicloOutput.Q_MT(2)), _
                             gbUM(1).CustomUM(CicloOutput.P_MT(2)), _
                             gbUM(15).CustomUM(CicloOutput.COP_MT(2)), _
                             gbUM(10).CustomUM(CicloOutput.I_MT(2))})
                If CicloOutput.MT(2).C2 Then
                    If CicloOutput.MT(2).VS(1) > 0 Then
                        FreqVS = gbUM(9).CustomUM(CicloOutput.MT(2).F(1))
                    Else
                        FreqVS = "-"
                    End If

                    tblSystem.Rows.Add(New Object() {"", _
                                        Compressors(CicloOutput.MT(2)(1)).CName, _
                                        CicloOutput.MT(2).FS(1), _
                                        CicloOutput.MT(2).Capa(1), _
                                        CicloOutput.MT(2).VS(1), _
                                        "-", _
                                        FreqVS})
                End If
            End If
            'Low Temperature
            If CicloOutput(2) Then
                If CicloOutput.Boost.VS(0) > 0 Then
                    FreqVS = gbUM(9).CustomUM(CicloOutput.Boost.F(0))
                Else
                    FreqVS = "-"
                End If
                ' Booster compressor names come from SK_Compressors, not Compressors. The VC
                ' column is "-" because no Capa value is used for the booster.
                tblSystem.Rows.Add(New Object() {"Low Temperature (Booster)", _
                                    SK_Compressors(CicloOutput.Boost(0)).CName, _
                                    CicloOutput.Boost.FS(0), _
                                   "-", _
                                     CicloOutput.Boost.VS(0), _
                                     "-", _
                                     FreqVS})
                tblResult.Rows.Add(New Object() {"Low Temperature (Booster)", _
                                     gbUM(0).CustomUM(CicloOutput.Q_LT), _
                                     gbUM(1).CustomUM(CicloOutput.P_LT), _
                                     gbUM(15).CustomUM(CicloOutput.COP_LT), _
                                      gbUM(10).CustomUM(CicloOutput.I_LT)})

                If CicloOutput.Boost.C2 Then
                    If CicloOutput.Boost.VS(1) > 0 Then
                        FreqVS = gbUM(9).CustomUM(CicloOutput.Boost.F(1))
                    Else
                        FreqVS = "-"
                    End If

                    tblSystem.Rows.Add(New Object() {"", _
                                        SK_Compressors(CicloOutput.Boost(1)).CName, _
                                        CicloOutput.Boost.FS(1), _
                                      "-", _
                                         CicloOutput.Boost.VS(1), _
                                         "-", _
                                         FreqVS})
                End If
            End If
            'Economizer or Auxiliary Compressor
            If CicloOutput(3) Then
                If CicloOutput.Eco.VS(0) > 0 Then
                    FreqVS = gbUM(9).CustomUM(CicloOutput.Eco.F(0))
                Else
                    FreqVS = "-"
                End If
                If CicloOutput.Eco.Capa(0) > 0 Then
                    StepPL = CicloOutput.Eco.StepParz(0)
                Else
                    StepPL = "-"
                End If

                ' The parallel stage fills VC %Cap. the same way as the first MT stage.
                tblSystem.Rows.Add(New Object() {"Parallel Compressors", _
                                    Compressors(CicloOutput.Eco(0)).CName, _
                                    CicloOutput.Eco.FS(0), _
                                    CicloOutput.Eco.Capa(0), _
                                    CicloOutput.Eco.VS(0), _
                                    StepPL, _
                                    FreqVS})
                ' The parallel stage is labelled as parallel plus A/C when it draws power,
                ' otherwise only as A/C. Either way it reports Q_Eco, with "-" for COP.
                If CicloOutput.Eco.isAC Then
                    If CicloOutput.P_Eco > 0 Then
                        tblResult.Rows.Add(New Object() {"Parallel Compressors A/C", _
                                                     gbUM(0).CustomUM(CicloOutput.Q_Eco), _
                                                     gbUM(1).CustomUM(CicloOutput.P_Eco), _
                                                     "-", _
                                                     gbUM(10).CustomUM(CicloOutput.I_Eco)})
                    Else
                        tblResult.Rows.Add(New Object() {"A/C", _
                                                     gbUM(0).CustomUM(CicloOutput.Q_Eco), _
                                                     gbUM(1).CustomUM(CicloOutput.P_Eco), _
                                                     "-", _
                                                     gbUM(10).CustomUM(CicloOutput.I_Eco)})
                    End If

                Else
                    ' Without A/C the parallel row has no cooling capacity of its own, so only
                    ' power and the last figure appear.
                    tblResult.Rows.Add(New Object() {"Parallel Compressors", _
                                                     "-", _
                                                     gbUM(1).CustomUM(CicloOutput.P_Eco), _
                                                     "-", _
                                      gbUM(10).CustomUM(CicloOutput.I_Eco)})
                End If


                If CicloOutput.Eco.C2 Then
                    If CicloOutput.Eco.VS(1) > 0 Then
                        FreqVS = gbUM(9).CustomUM(CicloOutput.Eco.F(1))
                    Else
                        FreqVS = "-"
                    End If
                    If CicloOutput.Eco.Capa(1) > 0 Then
                        StepPL = CicloOutput.Eco.StepParz(1)
                    Else
                        StepPL = "-"
                    End If

                    tblSystem.Rows.Add(New Object() {"", _
                                        Compressors(CicloOutput.Eco(1)).CName, _
                                        CicloOutput.Eco.FS(1), _
                                         CicloOutput.Eco.Capa(1), _
                                         CicloOutput.Eco.VS(1), _
                                         StepPL, _
                                         FreqVS})

                End If
                If CicloOutput.EcoConfig Then
                    tblSystem.Rows.Add()
                    ' The flash gas share is m(E1) / (m(2) × Q(4)), shown as a percentage with two
                    ' decimals. For example, 300 / (1000 × 0.4) = 0.75 becomes 7500, then 75 and
                    ' "75%". Point 4's quality must still be numeric here, not the "-" set above.
                    tblSystem.Rows.Add(New Object() {"Flash Gas delivered by Parallel Comp.: ", Math.Round(p(ex_id(p, "E1")).m / (p(ex_id(p, "2")).m * p(ex_id(p, "4")).Q) * 10000) / 100 & "%"})
                End If
            End If
            ' The blank row added first separates each extra block from the rows above it.
            If CicloOutput(3) AndAlso ck_Ejector.Checked Then
                tblSystem.Rows.Add()
                tblSystem.Rows.Add(New Object() {"Ejector"})
                tblSystem.Rows.Add(New Object() {"Entraiment ratio", Math.Round(CicloOutput.EntrRatio, 2)})
            End If
            If CicloOutput.Boost.isDOT AndAlso CicloOutput(2) Then
                tblSystem.Rows.Add()
                tblSystem.Rows.Add(New Object() {"Desuperheater"})
                tblSystem.Rows.Add(New Object() {"Cooling Required", gbUM(0).CustomUM(CicloOutput.Q_DOT) & " " & gbUM(0).Unità})
            End If
            If CicloOutput.isExtLiqSC Then
                tblSystem.Rows.Add()
                tblSystem.Rows.Add(New Object() {"External Liquid Subcooler"})
                tblSystem.Rows.Add(New Object() {"Cooling Required", gbUM(0).CustomUM(CicloOutput.Q_ESC) & " " & gbUM(0).Unità})
            End If
            ' Switching to the output tab here does not stop the rows below from being added.
            tabC.SelectedTab = tabOutput

            If CicloOutput.Boost.IHEOH > 0 AndAlso CicloOutput(2) Then
                tblSystem.Rows.Add()
                tblSystem.Rows.Add(New Object() {"Booster Internal Heat Exchanger (BIHE)"})
                tblSystem.Rows.Add(New Object() {"Capacity Required", gbUM(0).CustomUM(CicloOutput.Q_IHELT) & " " & gbUM(0).Unità})
            End If
            'GESTIONE NOMENCLATURA FGSH Q_FGB ---> Q_FGSH
            If CicloOutput.FGBOHConfig > 1 OrElse (CicloOutput.FGBOHConfig = 1 AndAlso (Not (CicloOutput.Eco.isECOIHE AndAlso CicloOutput.Eco.isActive) OrElse Not CicloOutput(3))) Then
                ' This branch is taken when FGBOHConfig is above 1, or when it is 1 while the
                ' economizer IHE is not both enabled and active or flag 3 is off. Both labels here
                ' report Q_FGB.
                tblSystem.Rows.Add()
                tblSystem.Rows.Add(New Object() {"FGB Internal Heat Exchanger (FGBSH)"})
                tblSystem.Rows.Add(New Object() {"Capacity Required", gbUM(0).CustomUM(CicloOutput.Q_FGB) & " " & gbUM(0).Unità})
            ElseIf CicloOutput.FGBOHConfig = 1 AndAlso CicloOutput.Eco.isECOIHE AndAlso CicloOutput.Eco.isActive Then
                tblSystem.Rows.Add()
                tblSystem.Rows.Add(New Object() {"FG Internal Heat Exchanger (FGSH)"})
                tblSystem.Rows.Add(New Object() {"Capacity Required", gbUM(0).CustomUM(CicloOutput.Q_FGB) & " " & gbUM(0).Unità})
            End If
            ' This row can appear alongside the FGBSH row when FGBOHConfig is above 1. With config
            ' 1 it never appears, since that case is covered above.
            If CicloOutput.Eco.isECOIHE AndAlso CicloOutput.Eco.isActive AndAlso CicloOutput.FGBOHConfig <> 1 Then
                tblSystem.Rows.Add()
                tblSystem.Rows.Add(New Object() {"FG Internal Heat Exchanger (ESH)"})
                tblSystem.Rows.Add(New Object() {"Capacity Required", gbUM(0).CustomUM(CicloOutput.Q_ESH) & " " & gbUM(0).Unità})
            End If
        Else
            'Ciclo Subcritico
            If CicloOutput.MT(0).IHEOH > 0 AndAlso CicloOutput.Q_IHEMT > 0 Then
                ' The MT internal heat exchanger row needs both the setting and a positive
                ' computed capacity.
                tblSystem.Rows.Add()
                tblSystem.Rows.Add(New Object() {"MT Internal Heat Exchanger (MIHE)"})
                tblSystem.Rows.Add(New Object() {"Capacity Required", gbUM(0).CustomUM(CicloOutput.Q_IHEMT) & " " & gbUM(0).Unità})
            End If
        End If

        ' Columns 3 and 5 hold Capa and StepPL, so those values are filled but hidden.
        tblSystem.Columns(3).Visible = False
        tblSystem.Columns(5).Visible = False

        ' The total row is added last, so it is always the final row of tblResult, which the bold
        ' loop relies on.
        tblResult.Rows.Add(New Object() {"TOT", _
                                         gbUM(0).CustomUM(CicloOutput.Q_tot), _
                                         gbUM(1).CustomUM(CicloOutput.P_tot), _
                                         gbUM(15).CustomUM(CicloOutput.COP_tot), _
                                     gbUM(10).CustomUM(CicloOutput.I_tot)})

        For h = 0 To tblResult.ColumnCount - 1
            tblResult.Rows(tblResult.Rows.Count - 1).Cells(h).Style.Font = New Font(tblResult.Font, FontStyle.Bold)
        Next h

        ' lbl_note is emptied first, so the later lbl_note.Text & piece adds nothing to each note.
        lbl_note.Text = ""
        If Note <> "" Then

            lbl_titleNote.Visible = True
            tblInfo.Visible = True
            Dim isInfo As Boolean = False

            ' Note must contain a space: otherwise IndexOf returns -1 and Substring throws. Only
            ' the first message decides the title for all rows.
            If Note.Substring(0, Note.IndexOf(" ")) = "$Warning:" OrElse Note.Substring(0, Note.IndexOf(" ")) = "$Error:" Then
                lbl_titleNote.Text = "Info"
                isInfo = True
            Else
                lbl_titleNote.Text = "Warning"
            End If
            Dim vettore() As String
            ' Splitting on "$" yields the empty text before the first "$" at index 0, which the
            ' loop skips. For example, "$Warning: a $Warning: b" gives the rows " -  a " and " -
            ' b".
            vettore = Split(Note, "$")
            For cont As Integer = 1 To vettore.Length - 1
                If isInfo Then
                    tblInfo.Rows.Add(New Object() {vettore(cont).ToString.Replace("Warning:", " - ")})
                Else
                    tblInfo.Rows.Add(New Object() {lbl_note.Text & vettore(cont).ToString})
                End If
            Next

        Else
            lbl_titleNote.Visible = False
            tblInfo.Visible = False
        End If
        ' The cycle is stored only after every grid has been filled; an exception earlier leaves
        ' the previous value.
        CicloStampato = CicloOutput
    End Sub

    ''' <summary>
    ''' Builds the heat-recovery points from the discharge point, optional seasonal recovery points
    ''' and a cooler outlet point, then runs CalcHeatRecovery. indexcicli is only read in seasonal
    ''' mode.
    ''' </summary>
    Private Sub GestioneHeatRecovery(ByRef Ref As String, ByRef p As List(Of WorkingPoint), Optional ByVal indexcicli As Integer = 0)
        Wps_HR.Clear()
        ' The list is rebuilt from scratch, starting from discharge point "2" copied by pressure
        ' and enthalpy.
        Wps_HR.Add(New WorkingPoint("2", Ref, "ph", p(ex_id(p, "2")).p, p(ex_id(p, "2")).H))

        If isSeasonalCalc Then
            Dim infotemp As New InfoSeasonal
            infotemp = infoCicli.Item(indexcicli)

            If infotemp.QHR1 > 0 Then
                ' Each recovered load lowers enthalpy at constant pressure by Q×1000/(m/3600). For
                ' example, QHR1 = 10 with m = 3600 gives a drop of 10000.
                Wps_HR.Add(New WorkingPoint("x1", Ref, "ph", p(ex_id(p, "2")).p, p(ex_id(p, "2")).H - infotemp.QHR1 * 1000 / (p(ex_id(p, "2")).m / 3600)))
                If infotemp.QHR2 > 0 Then
                    ' x2 starts from x1's enthalpy, so the second load is taken after the first.
                    ' It is only added when QHR1 is positive.
                    Wps_HR.Add(New WorkingPoint("x2", Ref, "ph", p(ex_id(p, "2")).p, Wps_HR(ex_id(Wps_HR, "x1")).H - infotemp.QHR2 * 1000 / (p(ex_id(p, "2")).m / 3600)))
                End If
            End If
        End If

        ' In seasonal mode the cycle matching indexcicli is used; otherwise the current Ciclo is.
        Dim cicloseasonaltemp As New Cycle
        If Not isSeasonalCalc Then
            cicloseasonaltemp = Ciclo
        Else
            cicloseasonaltemp = listaCicli(indexcicli)
        End If
        ' The outlet is "3'" when an internal heat exchanger or economizer condition applies,
        ' otherwise "3". Because And and Or evaluate every part, MT(0) is always read.
        If (cicloseasonaltemp.FGBOHConfig = 0 And cicloseasonaltemp(3) = True) Or cicloseasonaltemp.FGBOHConfig = 1 Or cicloseasonaltemp.MT(0).IHEOH > 0 Then
            Wps_HR.Add(New WorkingPoint("3'", Ref, "ph", p(ex_id(p, "3'")).p, p(ex_id(p, "3'")).H))
        Else
            Wps_HR.Add(New WorkingPoint("3", Ref, "ph", p(ex_id(p, "3")).p, p(ex_id(p, "3")).H))
        End If
        ' Only point "2" receives the mass flow; the x1, x2 and outlet points are added without
        ' it.
        Wps_HR(ex_id(Wps_HR, "2")).m = p(ex_id(p, "2")).m
        ' All points are in place before CalcHeatRecovery is called, and the heat-recovery
        ' controls are shown afterwards.
        CalcHeatRecovery(False)

        box_HR.Visible = True
        lbl_Temp.Visible = True
        txt_Temp.Visible = True
        cmd_addTemp.Visible = True
        cmd_delTemp.Visible = True
    End Sub
End Class
