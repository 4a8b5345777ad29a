' Checks a computed refrigeration cycle against superheat, discharge temperature, oil temperature,
' capacity and pressure limits, and turns each breach into text for the user. In seasonal mode,
' messages are joined with carriage returns into the ByRef infoErrore string, and the more serious
' ones set esito to 0. In full-load mode, blocking conditions show a MsgBox and set esito to 0,
' while milder ones are appended to frm_Main.Note as "$ -  " entries. The configuration code from
' ConfigInt and the xConfig flags decide which working-point labels are read from Wps. The limits
' SHsuc_lim, SHsuc_min, Tmax_lim and TOil_lim and the xlimitsError codes are read here as shared
' Cycle state and are not computed here.
Partial Public Class Cycle


    ''' <summary>
    ''' esito is only ever set to 0 here and never to any other value, so the caller's starting
    ''' value (0 when the argument is omitted) stands whenever no check fails. infoErrore is only
    ''' appended to and never cleared, so the caller decides whether it starts empty. Wps is only
    ''' indexed. Compressors and SK_Compressors are indexed for their CName and passed on to the
    ''' MaxMassFlow and Frequencyck helpers.
    ''' </summary>
    Public Sub gestioneNoteErrori(
                                  ByVal Wps As List(Of WorkingPoint),
                                  ByRef Compressors As List(Of Compressor),
                                  ByRef SK_Compressors As List(Of Compressor),
                                  Optional ByRef esito As Integer = 0,
                                  Optional ByRef infoErrore As String = "")

        ' *************************************************************
        ' the procedure integrate or creates messages to the user

        Dim cfg As Integer = ConfigInt()

        'add here any note
        frm_Main.Note = ""

        ' frm_Main.Note was just reset, so in seasonal mode it stays empty as far as this method
        ' goes and only infoErrore carries the results. In full load it gathers every note built
        ' below.
        If frm_Main.isSeasonalCalc Then

            ' The two counters do two jobs. They decide whether a vbCr separator goes before the
            ' next message, and any n_err above 0 also skips the frequency and pressure-limit
            ' warnings that follow the Select.
            Dim n_err As Integer = 0 'counter used to indicates error
            Dim n_war As Integer = 0 'counter used to indicates warning

            ' Configuration codes not listed in either Case add no configuration-specific checks,
            ' but they still reach the common frequency and limit checks below, because n_err
            ' stays 0 for them.
            Select Case cfg
                Case -1, 0, 1, 4, 5
                    Dim wpSuc As WorkingPoint
                    Dim wp1 As WorkingPoint


                    ' The xConfig(0) flag picks which pair of labels serves as MT suction and
                    ' discharge: "1"/"2" when it is False, "MT1.1"/"MT1.2" when it is True. Every
                    ' MT1 check in this Case then uses wpSuc and wp1.
                    If xConfig(0) = False Then
                        wpSuc = Wps(id(Wps, "1"))
                        wp1 = Wps(id(Wps, "2"))
                    Else
                        wpSuc = Wps(id(Wps, "MT1.1"))
                        wp1 = Wps(id(Wps, "MT1.2"))
                    End If

                    'errori
                    If ((wpSuc.T + 273.15) - T_B(xRef, wpSuc.p * 100000) < SHsuc_lim) OrElse (xConfig(2) AndAlso Wps(id(Wps, "5")).m < Wps(id(Wps, "LT1")).m) Then
                        'Di seguito implemento una BreakDown dell'analisi per apprezzare maggiormente gli errori in quanto la somma delle due condizioni porta ad un errore generico
                        esito = 0
                        ' The combined condition above only routes into this error branch and sets
                        ' esito to 0. Each part is then tested again so that each one emits its
                        ' own line. Both messages count in n_err, including the one worded
                        ' "Warning", so either of them suppresses all the common checks after the
                        ' Select.
                        If ((wpSuc.T + 273.15) - T_B(xRef, wpSuc.p * 100000) < SHsuc_lim) Then
                            ' Superheat is the suction temperature in kelvin minus T_B of the
                            ' pressure scaled by 100000. With T = -5, the first term is 268.15; if
                            ' T_B gives 263.15, the margin is 5, which is below an SHsuc_lim of 10
                            ' and triggers this line.
                            infoErrore &= "Warning: MT compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità
                            n_err += 1
                        End If

                        ' This check only applies when xConfig(2) is set, since the "LT1" point is
                        ' read only then. It fires when the mass flow at "5" is lower than the
                        ' flow at "LT1".
                        If xConfig(2) AndAlso Wps(id(Wps, "5")).m < Wps(id(Wps, "LT1")).m Then
                            ' A separator goes in only when an earlier line of this call already
                            ' wrote a message. A single message therefore carries no leading vbCr.
                            If n_err > 0 Then infoErrore &= vbCr
                            infoErrore &= "Error: MT compressors are too small for the system"
                            n_err += 1
                        End If

                    Else

                        ' The no-error branch collects warnings only, counted in n_war. LT
                        ' superheat is taken as a plain difference with no kelvin shift and no T_B
                        ' call. For example, LT1.T = -25 and xB.t0 = -30 give 5, which is compared
                        ' with SHsuc_lim.
                        If xConfig(2) AndAlso Wps(id(Wps, "LT1")).T - xB.t0 < SHsuc_lim Then
                            infoErrore &= "Warning: LT compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità
                            n_war += 1
                        End If

                        ' This is an exact equality test against the value returned by
                        ' MaxMassFlow_MT for group "1". The warning fires only when the suction
                        ' mass flow equals that maximum exactly, not when it comes close to it.
                        If wpSuc.m = MaxMassFlow_MT(Wps, Compressors, "1") Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: maximum MT compressors capacity reached"
                            n_war += 1
                        End If
                        ' The MT2 capacity check needs xConfig(0), the same flag that switched the
                        ' MT1 labels to the "MT1.x" form above.
                        If xConfig(0) AndAlso Wps(id(Wps, "MT2.1")).m = MaxMassFlow_MT(Wps, Compressors, "2") Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: maximum MT2 compressors capacity reached"
                            n_war += 1
                        End If
                        If xConfig(2) AndAlso Wps(id(Wps, "LT1")).m = MaxMassFlow_LT(Wps, SK_Compressors) Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: maximum LT compressors capacity reached"
                            n_war += 1
                        End If

                        ' wp1 is the discharge point chosen at the top of this Case. Its
                        ' temperature is compared directly with Tmax_lim.
                        If wp1.T > Tmax_lim Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: MT compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                            n_war += 1
                        End If
                        ' Oil temperature is estimated as the mean of discharge and suction
                        ' temperatures. For example, 110 and 10 give 60, which is compared with
                        ' TOil_lim.
                        If (wp1.T + wpSuc.T) / 2 > TOil_lim Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: MT compressors oil temperature too high (> " & frm_Main.gbUM(5).CustomUM(TOil_lim) & " " & frm_Main.gbUM(5).Unità & ")!"
                            n_war += 1
                        End If

                        If xConfig(2) AndAlso Wps(id(Wps, "LT2")).T > Tmax_lim Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: LT compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                            n_war += 1
                        End If

                        ' Both MT2 checks are nested under xConfig(0), so the "MT2.1" and "MT2.2"
                        ' points are only read when that flag is set.
                        If xConfig(0) Then
                            If Wps(id(Wps, "MT2.2")).T > Tmax_lim Then
                                If n_war > 0 Then infoErrore &= vbCr
                                infoErrore &= "Warning: MT2 compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                                n_war += 1
                            End If
                            If (Wps(id(Wps, "MT2.2")).T + Wps(id(Wps, "MT2.1")).T) / 2 > TOil_lim Then
                                If n_war > 0 Then infoErrore &= vbCr
                                infoErrore &= "Warning: MT2 compressors oil temperature too high (> " & frm_Main.gbUM(5).CustomUM(TOil_lim) & " " & frm_Main.gbUM(5).Unità & ")!"
                                n_war += 1
                            End If

                        End If

                    End If

                ' This group repeats the MT superheat and LT-flow errors on fixed "MT1.x" labels.
                ' It adds two errors gated by xE.isAC: a Q above 1 at point "4", and a negative
                ' xQEco.
                Case 8, 9, 12, 13


                    'errori

                    If ((Wps(id(Wps, "MT1.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT1.1")).p * 100000) < SHsuc_lim) OrElse
                        (xConfig(2) AndAlso Wps(id(Wps, "5")).m < Wps(id(Wps, "LT1")).m) OrElse
                        (xE.isAC AndAlso Wps(id(Wps, "4")).Q > 1) OrElse (xE.isAC AndAlso xQEco < 0) Then

                        ' The breakdown below writes the ECO message before the A/C-capacity
                        ' message, even though the combined condition lists them the other way
                        ' round. The separator logic keeps the joined text correct in either
                        ' order.
                        esito = 0

                        If ((Wps(id(Wps, "MT1.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT1.1")).p * 100000) < SHsuc_lim) Then
                            infoErrore &= "Warning: MT compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità
                            n_err += 1
                        End If

                        If xConfig(2) AndAlso (Wps(id(Wps, "5")).m < Wps(id(Wps, "LT1")).m) Then
                            If n_err > 0 Then infoErrore &= vbCr
                            infoErrore &= "Error: MT compressors are too small for the system"
                            n_err += 1
                        End If

                        If xE.isAC AndAlso xQEco < 0 Then
                            If n_err > 0 Then infoErrore &= vbCr
                            infoErrore &= "Error: ECO compressors are too small for the system"
                            n_err += 1
                        End If
                        If xE.isAC AndAlso Wps(id(Wps, "4")).Q > 1 Then
                            If n_err > 0 Then infoErrore &= vbCr
                            infoErrore &= "Error: maximum A/C evaporator capacity exceeded"
                            n_err += 1
                        End If
                    Else

                        ' As in the first group, the warning branch opens with the LT superheat
                        ' test, so it decides whether the next message needs a separator.
                        If xConfig(2) AndAlso Wps(id(Wps, "LT1")).T - xB.t0 < SHsuc_lim Then
                            infoErrore &= "Warning: LT compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità
                            n_war += 1
                        End If

                        ' ECO superheat is only checked when point "E1" carries flow. Its margin
                        ' is E1.T minus the temperature at "8s", with no kelvin conversion.
                        If Wps(id(Wps, "E1")).m > 0 Then
                            If Wps(id(Wps, "E1")).T - Wps(id(Wps, "8s")).T < SHsuc_lim Then
                                If n_war > 0 Then infoErrore &= vbCr
                                infoErrore &= "Warning: ECO compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità
                                n_war += 1
                            End If
                        End If

                        If Wps(id(Wps, "MT1.1")).m = MaxMassFlow_MT(Wps, Compressors, "1") Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: maximum MT compressors capacity reached"
                            n_war += 1
                        End If
                        If xConfig(0) AndAlso Wps(id(Wps, "MT2.1")).m = MaxMassFlow_MT(Wps, Compressors, "2") Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: maximum MT2 compressors capacity reached"
                            n_war += 1
                        End If
                        If xConfig(2) AndAlso Wps(id(Wps, "LT1")).m = MaxMassFlow_LT(Wps, SK_Compressors) Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: maximum LT compressors capacity reached"
                            n_war += 1
                        End If

                        ' Unlike the ECO superheat test, this capacity check is not gated on E1
                        ' flow. It compares E1 mass flow for exact equality with MaxMassFlow_ECO.
                        If Wps(id(Wps, "E1")).m = MaxMassFlow_ECO(Wps, Compressors) Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: maximum ECO compressors capacity reached"
                            n_war += 1
                        End If
                        If Wps(id(Wps, "MT1.2")).T > Tmax_lim Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: MT compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                            n_war += 1
                        End If

                        If xConfig(0) AndAlso Wps(id(Wps, "MT2.2")).T > Tmax_lim Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: MT2 compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                            n_war += 1
                        End If
                        ' This ECO discharge check at "E2" is also unconditional within this Case.
                        If Wps(id(Wps, "E2")).T > Tmax_lim Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: ECO compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                            n_war += 1
                        End If
                        If xConfig(2) AndAlso Wps(id(Wps, "LT2")).T > Tmax_lim Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: LT compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                            n_war += 1
                        End If

                    End If

            End Select

            ' These common seasonal checks run for every configuration code, but only when none of
            ' the errors above was recorded. They continue the n_war count, so their first message
            ' is separated from any earlier warnings.
            If n_err = 0 Then

                ' Frequencyck is asked about each compressor group by key: "1" for MT, "2" for MT2
                ' (needs xConfig(0)), "B" on SK_Compressors for LT (needs xConfig(2)) and "E" for
                ' ECO (needs xConfig(3)). A True result adds one warning.
                If Frequencyck(Wps, Compressors, "1") Then
                    If n_war > 0 Then infoErrore &= vbCr
                    infoErrore &= "Warning: MT compressors frequency reduced to not exceed MRA"
                    n_war += 1
                End If
                If xConfig(0) Then
                    If Frequencyck(Wps, Compressors, "2") Then
                        If n_war > 0 Then infoErrore &= vbCr
                        infoErrore &= "Warning: MT2 compressors frequency reduced to not exceed MRA"
                        n_war += 1
                    End If
                End If
                If xConfig(2) Then
                    If Frequencyck(Wps, SK_Compressors, "B") Then
                        If n_war > 0 Then infoErrore &= vbCr
                        infoErrore &= "Warning: LT compressors frequency reduced to not exceed MRA"
                        n_war += 1
                    End If
                End If
                If xConfig(3) Then
                    If Frequencyck(Wps, Compressors, "E") Then
                        If n_war > 0 Then infoErrore &= vbCr
                        infoErrore &= "Warning: ECO compressors frequency reduced to not exceed MRA"
                        n_war += 1
                    End If
                End If


                ' In xlimitsError(0), code 1 reports the gas cooler pressure and code 3 reports
                ' the heat recovery pressure. Any other positive code, such as 2, passes without a
                ' message.
                If xlimitsError(0) > 0 Then
                    If xlimitsError(0) = 1 Then
                        If n_war > 0 Then infoErrore &= vbCr
                        infoErrore &= "Warning: gas cooler pressure reduced to comply with compressors limits"
                        n_war += 1
                    ElseIf xlimitsError(0) = 3 Then
                        If n_war > 0 Then infoErrore &= vbCr
                        infoErrore &= "Warning: maximum Heat Recovery pressure reduced to comply with compressors limits"
                        n_war += 1
                    End If
                End If

                ' In xlimitsError(1), code 1 reports intermediate pressure, with wording that
                ' depends on isOptFGTp. Code 2 reports a reduction and code 3 an increase, both
                ' for expansion valves. Code 4 reports a reduction against liquid at the tank
                ' inlet, and codes above 4 add nothing.
                If xlimitsError(1) > 0 Then
                    If xlimitsError(1) = 1 Then
                        ' With isOptFGTp set, code 1 is worded as a pressure reduction. Otherwise
                        ' the same code is reported as the ECO compressors being turned off.
                        If frm_Main.isOptFGTp Then
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: intermediate pressure reduced to comply with compressors limits"
                            n_war += 1
                        Else
                            If n_war > 0 Then infoErrore &= vbCr
                            infoErrore &= "Warning: ECO compressors turned off (intermediate pressure exceeded compressors limits)"
                            n_war += 1
                        End If
                    ElseIf xlimitsError(1) = 2 Then
                        If n_war > 0 Then infoErrore &= vbCr
                        infoErrore &= "Warning: intermediate pressure reduced to prevent malfunction of expansion valves"
                        n_war += 1
                    ElseIf xlimitsError(1) = 3 Then
                        If n_war > 0 Then infoErrore &= vbCr
                        infoErrore &= "Warning: intermediate pressure increased to prevent malfunction of expansion valves"
                        n_war += 1
                    ElseIf xlimitsError(1) = 4 Then
                        If n_war > 0 Then infoErrore &= vbCr
                        infoErrore &= "Warning: intermediate pressure reduced to avoid liquid at Flash Gas Tank inlet"
                        n_war += 1
                    End If
                End If

            End If


        Else 'in Full Load

            ' Full load runs in a fixed order: first blocking checks per configuration, then the
            ' desuperheater check, then the discharge notes, oil notes, ECO notes, LT notes and
            ' out-of-production notes. A blocking MsgBox does not stop the notes that follow.
            Select Case cfg


                ' Each superheat test is an If/ElseIf pair. Below SHsuc_lim it shows a MsgBox and
                ' sets esito to 0; between the two limits it only adds a note. For example, with
                ' SHsuc_lim 5 and SHsuc_min 10, a margin of 7 gives a note, and a margin of 3
                ' gives a MsgBox.
                Case -1, 0, 4, 6

                    'errori

                    If ((Wps(id(Wps, "1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "1")).p * 100000) < SHsuc_lim) Then
                        MsgBox("Warning: MT compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità, vbCritical, "Welrevio Selection Software - CO2")
                        esito = 0
                    ElseIf ((Wps(id(Wps, "1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "1")).p * 100000) < SHsuc_min) Then
                        frm_Main.Note &= "$ -  It's suggested a resultant suction gas superheating at 1 > " & frm_Main.gbUM(6).CustomUM(SHsuc_min) & " " & frm_Main.gbUM(6).Unità
                    End If

                ' The order of the tests matters. A/C capacity comes first, then zero ECO flow,
                ' and only when ECO flow is nonzero are the superheat tests reached.
                Case 8, 12

                    'errori

                    If Wps(id(Wps, "4")).Q > 1 OrElse (Eco.isAC AndAlso Q_MT(0) = 0) Then
                        MsgBox("Warning: maximum A/C evaporator capacity exceeded. It's suggested to increase ECO compressors capacity", vbCritical, "Welrevio Selection Software - CO2")
                        esito = 0

                    ElseIf Wps(id(Wps, "E1")).m = 0 Then
                        'è scritto E1 adesso ma nella seconda possibilità va E2!

                        If xE.isAC Then
                            ' The message is shown only when opt_Calc_1 is checked, but esito is
                            ' set to 0 below either way.
                            If frm_Main.opt_Calc_1.Checked Then
                                MsgBox("Warning: ECO compressors are too big for the system. It's suggested to decrease ECO compressors capacity to use A/C evaporator", vbCritical, "Welrevio Selection Software - CO2")
                            Else
                            End If

                            esito = 0

                        ElseIf cfg = 12 AndAlso EcoConfig Then
                            If frm_Main.opt_Calc_1.Checked Then
                                MsgBox("Warning: ECO compressors are too big for the system. The selection will be provided turning off ECO compressors", vbInformation, "Welrevio Selection Software - CO2")
                            Else
                            End If

                        End If

                    Else

                        ' With A/C active and a negative xQEco, esito is set to 0 without any
                        ' message, and the superheat checks in this chain are skipped.
                        If xE.isAC AndAlso xQEco < 0 Then
                            esito = 0
                        ElseIf ((Wps(id(Wps, "MT1.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT1.1")).p * 100000) < SHsuc_lim) Then
                            MsgBox("Warning: MT compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità, vbCritical, "Welrevio Selection Software - CO2")
                            esito = 0
                        ElseIf ((Wps(id(Wps, "MT1.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT1.1")).p * 100000) < SHsuc_min) Then
                            frm_Main.Note &= "$ -  It's suggested a resultant suction gas superheating at MT1.1 > " & frm_Main.gbUM(6).CustomUM(SHsuc_min) & " " & frm_Main.gbUM(6).Unità
                        End If

                    End If

                ' The MT1 and MT2 pairs are independent If blocks, not one chain. Both can fail in
                ' one run, which shows two MsgBoxes and sets esito to 0 twice.
                Case 1, 5, 9, 13

                    'errori

                    If ((Wps(id(Wps, "MT1.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT1.1")).p * 100000) < SHsuc_lim) Then
                        MsgBox("Warning: MT1 compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità, vbCritical, "Welrevio Selection Software - CO2")
                        esito = 0
                    ElseIf ((Wps(id(Wps, "MT1.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT1.1")).p * 100000) < SHsuc_min) Then
                        frm_Main.Note &= "$ -  It's suggested a resultant suction gas superheating at MT1.1 > " & frm_Main.gbUM(6).CustomUM(SHsuc_min) & " " & frm_Main.gbUM(6).Unità
                    End If

                    If ((Wps(id(Wps, "MT2.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT2.1")).p * 100000) < SHsuc_lim) Then
                        MsgBox("Warning: MT2 compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità, vbCritical, "Welrevio Selection Software - CO2")
                        esito = 0
                    ElseIf ((Wps(id(Wps, "MT2.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT2.1")).p * 100000) < SHsuc_min) Then
                        frm_Main.Note &= "$ -  It's suggested a resultant suction gas superheating at MT2.1 > " & frm_Main.gbUM(6).CustomUM(SHsuc_min) & " " & frm_Main.gbUM(6).Unità
                    End If

                ' The same independent checks cover three groups here: MT1.1, MT2.1 and MT3.1. A
                ' failure at each one shows its own MsgBox.
                Case 3, 7, 11, 15

                    'errori

                    If ((Wps(id(Wps, "MT1.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT1.1")).p * 100000) < SHsuc_lim) Then
                        MsgBox("Warning: MT1 compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità, vbCritical, "Welrevio Selection Software - CO2")
                        esito = 0
                    ElseIf ((Wps(id(Wps, "MT1.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT1.1")).p * 100000) < SHsuc_min) Then
                        frm_Main.Note &= "$ -  It's suggested a resultant suction gas superheating at MT1.1 > " & frm_Main.gbUM(6).CustomUM(SHsuc_min) & " " & frm_Main.gbUM(6).Unità
                    End If

                    If ((Wps(id(Wps, "MT2.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT2.1")).p * 100000) < SHsuc_lim) Then
                        MsgBox("Warning: MT2 compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità, vbCritical, "Welrevio Selection Software - CO2")
                        esito = 0
                    ElseIf ((Wps(id(Wps, "MT2.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT2.1")).p * 100000) < SHsuc_min) Then
                        frm_Main.Note &= "$ -  It's suggested a resultant suction gas superheating at MT2.1 > " & frm_Main.gbUM(6).CustomUM(SHsuc_min) & " " & frm_Main.gbUM(6).Unità
                    End If

                    If ((Wps(id(Wps, "MT3.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT3.1")).p * 100000) < SHsuc_lim) Then
                        MsgBox("Warning: MT3 compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità, vbCritical, "Welrevio Selection Software - CO2")
                        esito = 0
                    ElseIf ((Wps(id(Wps, "MT3.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT3.1")).p * 100000) < SHsuc_min) Then
                        frm_Main.Note &= "$ -  It's suggested a resultant suction gas superheating at MT3.1 > " & frm_Main.gbUM(6).CustomUM(SHsuc_min) & " " & frm_Main.gbUM(6).Unità
                    End If

                ' Every other configuration code falls here and checks only the MT1.1 suction
                ' point.
                Case Else

                    'errori

                    If ((Wps(id(Wps, "MT1.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT1.1")).p * 100000) < SHsuc_lim) Then
                        MsgBox("Warning: MT compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità, vbCritical, "Welrevio Selection Software - CO2")
                        esito = 0
                    ElseIf ((Wps(id(Wps, "MT1.1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "MT1.1")).p * 100000) < SHsuc_min) Then
                        frm_Main.Note &= "$ -  It's suggested a resultant suction gas superheating at MT1.1 > " & frm_Main.gbUM(6).CustomUM(SHsuc_min) & " " & frm_Main.gbUM(6).Unità
                    End If

            End Select

            ' This check runs for every configuration. When Boost.isDOT is set and xQDOT is
            ' negative, the MsgBox reports the LT2 temperature as the highest desuperheater outlet
            ' temperature that can be reached.
            If Boost.isDOT AndAlso xQDOT < 0 Then
                MsgBox("Warning: Booster compressors discharge temperature < Desuperheater outlet temperature desired." &
                       vbCrLf & "Maximum Desuperheater outlet temperature = " & frm_Main.gbUM(5).CustomUM(Wps(id(Wps, "LT2")).T) & " " & frm_Main.gbUM(5).Unità, vbCritical, "Welrevio Selection Software - CO2")
                esito = 0
            End If

            'notes
            Select Case cfg

                ' The discharge-temperature notes mirror the case lists of the blocking checks.
                ' Configurations that fall into Case Else above get no discharge note here.
                Case -1, 0, 4, 6

                    If Wps(id(Wps, "2")).T > Tmax_lim Then
                        frm_Main.Note &= "$ -  MT compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                    End If

                Case 8, 12

                    If Wps(id(Wps, "MT1.2")).T > Tmax_lim Then
                        frm_Main.Note &= "$ -  MT compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                    End If

                Case 1, 5, 9, 13

                    If Wps(id(Wps, "MT1.2")).T > Tmax_lim Then
                        frm_Main.Note &= "$ -  MT1 compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                    End If

                    If Wps(id(Wps, "MT2.2")).T > Tmax_lim Then
                        frm_Main.Note &= "$ -  MT2 compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                    End If

                Case 3, 7, 11, 15

                    If Wps(id(Wps, "MT1.2")).T > Tmax_lim Then
                        frm_Main.Note &= "$ -  MT1 compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                    End If

                    If Wps(id(Wps, "MT2.2")).T > Tmax_lim Then
                        frm_Main.Note &= "$ -  MT2 compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                    End If

                    If Wps(id(Wps, "MT3.2")).T > Tmax_lim Then
                        frm_Main.Note &= "$ -  MT3 compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                    End If

            End Select

            ' The oil notes use the same mean of discharge and suction temperatures as the
            ' seasonal branch, one note per compressor group. For example, 100 and 20 give 60,
            ' which is compared with TOil_lim.
            Select Case cfg

                Case -1, 0, 4, 6

                    If ((Wps(id(Wps, "2")).T + Wps(id(Wps, "1")).T) / 2) > TOil_lim Then
                        frm_Main.Note &= "$ -  MT compressors oil temperature too high (> " & frm_Main.gbUM(5).CustomUM(TOil_lim) & " " & frm_Main.gbUM(5).Unità & ")! Decrease superheating"
                    End If

                Case 8, 12

                    If ((Wps(id(Wps, "MT1.2")).T + Wps(id(Wps, "MT1.1")).T) / 2) > TOil_lim Then
                        frm_Main.Note &= "$ -  MT compressors oil temperature too high (> " & frm_Main.gbUM(5).CustomUM(TOil_lim) & " " & frm_Main.gbUM(5).Unità & ")! Decrease superheating"
                    End If

                Case 1, 5, 9, 13

                    If ((Wps(id(Wps, "MT1.2")).T + Wps(id(Wps, "MT1.1")).T) / 2) > TOil_lim Then
                        frm_Main.Note &= "$ -  MT1 compressors oil temperature too high (> " & frm_Main.gbUM(5).CustomUM(TOil_lim) & " " & frm_Main.gbUM(5).Unità & ")! Decrease superheating"
                    End If

                    If ((Wps(id(Wps, "MT2.2")).T + Wps(id(Wps, "MT2.1")).T) / 2) > TOil_lim Then
                        frm_Main.Note &= "$ -  MT2 compressors oil temperature too high (> " & frm_Main.gbUM(5).CustomUM(TOil_lim) & " " & frm_Main.gbUM(5).Unità & ")! Decrease superheating"
                    End If

                Case 3, 7, 11, 15

                    If ((Wps(id(Wps, "MT1.2")).T + Wps(id(Wps, "MT1.1")).T) / 2) > TOil_lim Then
                        frm_Main.Note &= "$ -  MT1 compressors oil temperature too high (> " & frm_Main.gbUM(5).CustomUM(TOil_lim) & " " & frm_Main.gbUM(5).Unità & ")! Decrease superheating"
                    End If

                    If ((Wps(id(Wps, "MT2.2")).T + Wps(id(Wps, "MT2.1")).T) / 2) > TOil_lim Then
                        frm_Main.Note &= "$ -  MT2 compressors oil temperature too high (> " & frm_Main.gbUM(5).CustomUM(TOil_lim) & " " & frm_Main.gbUM(5).Unità & ")! Decrease superheating"
                    End If

                    If ((Wps(id(Wps, "MT3.2")).T + Wps(id(Wps, "MT3.1")).T) / 2) > TOil_lim Then
                        frm_Main.Note &= "$ -  MT3 compressors oil temperature too high (> " & frm_Main.gbUM(5).CustomUM(TOil_lim) & " " & frm_Main.gbUM(5).Unità & ")! Decrease superheating"
                    End If

            End Select

            ' ECO notes need both xConfig(3) and flow at "E1". With no ECO flow, the E1 and E2
            ' points are not read at all.
            If xConfig(3) Then 'eco calcs
                If Wps(id(Wps, "E1")).m > 0 Then
                    If Wps(id(Wps, "E2")).T > Tmax_lim Then
                        frm_Main.Note &= "$ -  ECO compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                    End If
                    If ((Wps(id(Wps, "E2")).T + Wps(id(Wps, "E1")).T) / 2) > TOil_lim Then
                        frm_Main.Note &= "$ -  ECO compressors oil temperature too high (> " & frm_Main.gbUM(5).CustomUM(TOil_lim) & " " & frm_Main.gbUM(5).Unità & ")! Decrease superheating"
                    End If

                    ' Here ECO superheat uses the same kelvin and T_B form as MT suction. In
                    ' seasonal mode it used a plain difference to "8s" instead.
                    If ((Wps(id(Wps, "E1")).T + 273.15) - T_B(xRef, Wps(id(Wps, "E1")).p * 100000) < SHsuc_lim) Then
                        frm_Main.Note &= "$ -  ECO compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità
                    End If
                End If
            End If

            ' LT notes are gated by xConfig(2), as in the seasonal branch. LT superheat again uses
            ' the plain difference LT1.T minus xB.t0.
            If xConfig(2) Then
                If Wps(id(Wps, "LT2")).T > Tmax_lim Then
                    frm_Main.Note &= "$ -  Booster compressors discharge temperature > " & frm_Main.gbUM(5).CustomUM(Tmax_lim) & " " & frm_Main.gbUM(5).Unità
                End If

                If Wps(id(Wps, "LT1")).T - xB.t0 < SHsuc_lim Then
                    frm_Main.Note &= "$ -  Booster compressors suction gas superheating < " & frm_Main.gbUM(6).CustomUM(SHsuc_lim) & " " & frm_Main.gbUM(6).Unità
                End If
            End If

            ' A name whose first character is "(" is reported as out of production. String.First
            ' from LINQ throws on an empty string, so every compressor name read here must be
            ' non-empty. The first LT compressor name is read with no flag guarding it.
            If SK_Compressors(Boost(0)).CName.First = "(" Then
                frm_Main.Note &= "$ -  Booster compressor " & SK_Compressors(Boost(0)).CName & " out of production"
            End If
            ' The second compressor of each group is only read when that group's C2 is set.
            If Boost.C2 AndAlso SK_Compressors(Boost(1)).CName.First = "(" Then
                frm_Main.Note &= "$ -  Booster compressor " & SK_Compressors(Boost(1)).CName & " out of production"
            End If

            ' The first MT compressor of group MT(0) is always checked. The second depends on
            ' MT(0).C2.
            If Compressors(MT(0)(0)).CName.First = "(" Then
                frm_Main.Note &= "$ -  MT compressor " & Compressors(MT(0)(0)).CName & " out of production"
            End If
            If MT(0).C2 AndAlso Compressors(MT(0)(1)).CName.First = "(" Then
                frm_Main.Note &= "$ -  MT compressor " & Compressors(MT(0)(1)).CName & " out of production"
            End If
            ' The MT(1), MT(2) and Eco compressor names are only read when Me(0), Me(1) and Me(3)
            ' are True, respectively.
            If Me(0) Then
                If Compressors(MT(1)(0)).CName.First = "(" Then
                    frm_Main.Note &= "$ -  MT compressor " & Compressors(MT(1)(0)).CName & " out of production"
                End If
                If MT(1).C2 AndAlso Compressors(MT(1)(1)).CName.First = "(" Then
                    frm_Main.Note &= "$ -  MT compressor " & Compressors(MT(1)(1)).CName & " out of production"
                End If
            End If
            ' Notes for this group are labelled "MT3", unlike the MT(1) group above, whose notes
            ' use the plain "MT" label.
            If Me(1) Then
                If Compressors(MT(2)(0)).CName.First = "(" Then
                    frm_Main.Note &= "$ -  MT3 compressor " & Compressors(MT(2)(0)).CName & " out of production"
                End If
                If MT(2).C2 AndAlso Compressors(MT(2)(1)).CName.First = "(" Then
                    frm_Main.Note &= "$ -  MT3 compressor " & Compressors(MT(2)(1)).CName & " out of production"
                End If
            End If
            If Me(3) Then
                If Compressors(Eco(0)).CName.First = "(" Then
                    frm_Main.Note &= "$ -  Eco compressor " & Compressors(Eco(0)).CName & " out of production"
                End If
                If Eco.C2 AndAlso Compressors(Eco(1)).CName.First = "(" Then
                    frm_Main.Note &= "$ -  Eco compressor " & Compressors(Eco(1)).CName & " out of production"
                End If
            End If

        End If


    End Sub


End Class
