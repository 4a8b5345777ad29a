Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "Calcolo: caricamento ciclo da input"

    ''' <summary>
    ''' Loads the cycle from the input controls, converted into the base units with ReverseCustomUM
    ''' (the unit slots are those of UMExport). Tamb = -99 loads the inputs as they are; any other
    ''' value is the seasonal ambient temperature [°C] and also sets the fields that depend on it.
    ''' In seasonal mode (opt_Calc_4) the IHE and FGB inputs are effectiveness values, not
    ''' temperature differences.
    ''' </summary>
    Private Sub InitCycle(ByRef ciclo As Cycle, Tamb As Double)
        Dim stagionale As Boolean = opt_Calc_4.Checked

        TambMinAC = gbUM(5).ReverseCustomUM(ud_minAmbTempONAC.Value)
        TambEcoON = gbUM(5).ReverseCustomUM(ud_E_tambEcoON.Value)
        TambMinMT2 = gbUM(5).ReverseCustomUM(ud_minAmbTempONMT2.Value)

        With ciclo
            ' Configurazione: 0 MT2, 1 MT3, 2 booster, 3 ECO, 4 ricevitore a pressione intermedia,
            ' 5 ciclo critico (solo LT).
            .Config(0) = ck_2MT.Checked
            .Config(1) = ck_3MT.Checked
            .Config(2) = ck_B.Checked
            .Config(4) = ck_FGas.Checked
            .Config(3) = ck_FGas.Checked AndAlso (box_FGas.SelectedIndex = 1 OrElse box_FGas.SelectedIndex = 2)
            .Config(5) = box_FGas.SelectedIndex = 3
            .EcoConfig = .Config(3) AndAlso box_FGas.SelectedIndex = 2
            ' In the critical layout the MT frequency is a maximum typed by the user, so it is not
            ' written back (see AggiornaInput).
            .NPRacks = .Config(5)
            .TK_Application = opt_TK.Checked
            .PowerSupply = box_PS.SelectedIndex
            .MaxFrequency = gbMaxFreq
            .Ejector = ck_Ejector.Checked AndAlso .Config(3)
            .EntrRatio = ud_entrRatio.Value

            ' Pressioni: in SK mode ud_pHD is the condensing temperature and ud_THD the subcooling.
            If .TK_Application Then
                .pHD = gbUM(7).ReverseCustomUM(ud_pHD.Value)
                .THD = gbUM(5).ReverseCustomUM(ud_THD.Value)
                .Subcooling = 0
            Else
                .Tc = gbUM(5).ReverseCustomUM(ud_pHD.Value)
                .Subcooling = gbUM(6).ReverseCustomUM(ud_THD.Value)
                .pHD = LibreriaRefrigerante.p_D(.Refrigerant, .Tc + 273.15) / 100000
                .THD = .Tc - .Subcooling
            End If
            .outTHR = .THD
            .pMax = gbUM(7).ReverseCustomUM(ud_pMax.Value)
            .pMDinput = gbUM(7).ReverseCustomUM(ud_pMD.Value)

            ' Livelli MT, booster ed ECO (AggiornaInput is the inverse of this part)
            For p As Integer = 0 To 2
                CaricaCompressori(.MT(p), CStr(p + 1) & "MT")
            Next
            CaricaCompressori(.Boost, "B")
            CaricaCompressori(.Eco, "E")

            .Boost.isDOT = ck_B_DOT.Checked
            .Boost.DesuperheaterOT = gbUM(5).ReverseCustomUM(ud_B_DOT.Value)
            .MT(0).IHEOH = If(ck_IHEOHM.Checked, If(stagionale, ud_M_IHEOH.Value / 100, gbUM(6).ReverseCustomUM(ud_M_IHEOH.Value)), 0)
            .Boost.IHEOH = If(ck_IHEOHB.Checked, If(stagionale, ud_B_IHEOH.Value / 100, gbUM(6).ReverseCustomUM(ud_B_IHEOH.Value)), 0)

            ' Opzioni
            .isExtLiqSC = ck_extLiqSC.Checked
            .extLiqSC = gbUM(6).ReverseCustomUM(ud_extLiqSC.Value)
            .isFGBIHE = ck_FGBIHE.Checked
            .FGBOH = If(stagionale, ud_FgbOH.Value, gbUM(6).ReverseCustomUM(ud_FgbOH.Value))
            ' box_FGBIHE: 0 high pressure line, 1 intermediate pressure line, 2 liquid line.
            .FGBOHConfig = If(.isFGBIHE, box_FGBIHE.SelectedIndex + 1, 0)
            .FGBOHConfigSeas = .FGBOHConfig

            .Eco.isActive = .Config(3)
            .Eco.isCapaFlex = ck_E_CapaFlex.Checked
            .Eco.isAC = ck_AC.Checked AndAlso .Config(3)
            .Eco.QAC = gbUM(0).ReverseCustomUM(ud_E_QAC.Value)
            .Eco.isECOIHE = ck_E_IHEOH.Checked AndAlso .Config(3)
            .Eco.ECOOH = If(.Eco.isECOIHE, If(stagionale, ud_E_IHEOH.Value, gbUM(6).ReverseCustomUM(ud_E_IHEOH.Value)), 0)
            .Eco.FgbOH = .FGBOH

            ' Recupero termico (seasonal inputs)
            .HRmassRatio = 1
            .Q_HR_Target(0) = If(stagionale AndAlso ck_1HR.Checked, gbUM(0).ReverseCustomUM(ud_Q1HR.Value), 0)
            .Q_HR_Target(1) = If(stagionale AndAlso ck_2HR.Checked, gbUM(0).ReverseCustomUM(ud_Q2HR.Value), 0)
            .T_HR1_Target(0) = gbUM(5).ReverseCustomUM(ud_TinHR1.Value)
            .T_HR1_Target(1) = gbUM(5).ReverseCustomUM(ud_ToutHR1.Value)
            .T_HR2_Target(0) = gbUM(5).ReverseCustomUM(ud_TinHR2.Value)
            .T_HR2_Target(1) = gbUM(5).ReverseCustomUM(ud_ToutHR2.Value)

            If Tamb <> -99 Then
                ' Piping superheat grows with the ambient: coefficient * (Tamb - Tev,out) (frmOption).
                .MT(0).POH = Math.Max(0, MTpipSHseas * (Tamb - .MT(0).t0 - .MT(0).EvOH))
                .MT(1).POH = Math.Max(0, MT2pipSHseas * (Tamb - .MT(1).t0 - .MT(1).EvOH))
                .Boost.POH = Math.Max(0, LTpipSHseas * (Tamb - .Boost.t0 - .Boost.EvOH))
                ' With the A/C on, the receiver runs at the A/C evaporating pressure.
                If .Eco.isAC AndAlso Tamb >= TambMinAC Then
                    .pMDinput = LibreriaRefrigerante.p_D(.Refrigerant, gbUM(5).ReverseCustomUM(ud_tEvaAC.Value) + 273.15) / 100000
                End If
            End If
            .pMD = .pMDinput
            .Eco.t0 = LibreriaRefrigerante.T_D(.Refrigerant, .pMD * 100000) - 273.15
        End With
    End Sub

    ''' <summary>
    ''' Reads one level (prefix "1MT", "2MT", "3MT", "B" or "E") from its controls: compressor
    ''' models, fixed/variable speed counts, frequencies (also the maximum), capacity steps and,
    ''' except for ECO, evaporating temperature, superheats and capacity target.
    ''' </summary>
    Private Sub CaricaCompressori(liv As MT, pre As String)
        liv.C2 = CType(CtrlInput("ck_" & pre & "_C2"), CheckBox).Checked
        For c As Integer = 0 To 1
            Dim s As String = CStr(c + 1)
            liv.CN(c) = CType(CtrlInput("box_" & pre & "_CN" & s), ComboBox).SelectedIndex
            liv.FS(c) = CInt(ValInput("ud_" & pre & "_FS" & s))
            liv.VS(c) = CInt(ValInput("ud_" & pre & "_VS" & s))
            liv.FSinput(c) = liv.FS(c)
            liv.VSinput(c) = liv.VS(c)
            liv.Capa(c) = CInt(ValInput("ud_" & pre & "_Capa" & s))
            liv.F(c) = gbUM(9).ReverseCustomUM(ValInput("ud_" & pre & "_F" & s))
            liv.MaxFreq(c) = liv.F(c)
            If CtrlInput("ud_" & pre & "_step" & s) IsNot Nothing Then liv.StepParz(c) = CInt(ValInput("ud_" & pre & "_step" & s))
        Next
        liv.isCapaFlex = liv.Capa(0) > 0 OrElse (liv.C2 AndAlso liv.Capa(1) > 0)
        liv.POH = gbUM(6).ReverseCustomUM(ValInput("ud_" & pre & "_POH"))
        If pre <> "E" Then
            liv.t0 = gbUM(5).ReverseCustomUM(ValInput("ud_" & pre & "_t0"))
            liv.EvOH = gbUM(6).ReverseCustomUM(ValInput("ud_" & pre & "_EvOH"))
            liv.Qtarget = gbUM(0).ReverseCustomUM(ValInput("ud_" & pre & "_Q"))
        End If
    End Sub

    Private Function CtrlInput(nome As String) As Control
        Dim trovati() As Control = Me.Controls.Find(nome, True)
        If trovati.Length = 0 Then Return Nothing
        Return trovati(0)
    End Function

    ''' <summary>Value of the NumericUpDown with that name, 0 when the level has no such input.</summary>
    Private Function ValInput(nome As String) As Double
        Dim ud As NumericUpDown = TryCast(CtrlInput(nome), NumericUpDown)
        If ud Is Nothing Then Return 0
        Return CDbl(ud.Value)
    End Function

    ''' <summary>
    ''' Part-load targets of every circuit at the ambient temperature Tamb [°C], each the reference
    ''' load of its seasonal tab times the load fraction of LoadFraction.
    ''' </summary>
    Private Sub InitLoad(Tamb As Double, ByRef ciclo As Cycle)
        With ciclo
            .MT(0).Qtarget = gbUM(0).ReverseCustomUM(ud_RefMT.Value) * LoadFraction("MT", Tamb)
            .Boost.Qtarget = gbUM(0).ReverseCustomUM(ud_refLT.Value) * LoadFraction("LT", Tamb)
            .MT(1).Qtarget = gbUM(0).ReverseCustomUM(ud_RefMT2.Value) * LoadFraction("MT2", Tamb)
            .Eco.QAC = If(ck_AC.Checked, gbUM(0).ReverseCustomUM(ud_RefAC.Value) * LoadFraction("AC", Tamb), 0)
            .Q_HR_Target(0) = If(ck_1HR.Checked, gbUM(0).ReverseCustomUM(ud_Q1HR.Value) * LoadFraction("HR1", Tamb), 0)
            .Q_HR_Target(1) = If(ck_2HR.Checked, gbUM(0).ReverseCustomUM(ud_Q2HR.Value) * LoadFraction("HR2", Tamb), 0)
        End With
    End Sub

    ''' <summary>
    ''' Load fraction (0..1) of a circuit at Tamb [°C], the profile that pBox_infoLoadMT_MouseUp
    ''' draws: "Constant" is 1; "Linear" is the line through (minimum load temperature, minimum
    ''' fraction) and (nominal temperature, 1), never below the minimum fraction. AC and MT2 are off
    ''' below their minimum ON temperature, HR1 and HR2 above their maximum ON temperature.
    ''' </summary>
    Private Function LoadFraction(cod As String, Tamb As Double) As Double
        Dim frazione As Double = 1
        If CType(CtrlInput("box_LoadProfile" & cod), ComboBox).SelectedIndex > 0 Then
            Dim tMin As Double = gbUM(5).ReverseCustomUM(ValInput("ud_minLoadAmbTemp" & cod))
            Dim tNom As Double = gbUM(5).ReverseCustomUM(ValInput("ud_NomLoadAmbTemp" & cod))
            Dim qMin As Double = ValInput("ud_minLoadFraction" & cod) / 100
            frazione = Math.Max(qMin, qMin + (1 - qMin) * (Tamb - tMin) / (tNom - tMin))
        End If
        If (cod = "AC" OrElse cod = "MT2") AndAlso Tamb < gbUM(5).ReverseCustomUM(ValInput("ud_minAmbTempON" & cod)) Then frazione = 0
        If cod.StartsWith("HR") AndAlso Tamb > gbUM(5).ReverseCustomUM(ValInput("ud_maxAmbTempON" & cod)) Then frazione = 0
        Return frazione
    End Function

#End Region

#Region "Calcolo: ciclo ideale (recupero termico, ECO)"

    ''' <summary>
    ''' Ideal cycle with every compressor fictitious and active (each level rated on its first
    ''' compressor at full load). The liquid leaves the receiver at pMD (or the gas cooler when
    ''' there is none); without ECO the flash gas is bypassed to the MT suction.
    ''' Outputs: m total mass flow through the gas cooler [kg/h], powComp flash gas fraction at
    ''' pMD, rho MT1 evaporator mass flow [kg/h], Vc mass flow of the parallel compressors [kg/h],
    ''' [To] discharge temperature [°C], harmotore parallel compressor suction enthalpy at pMD
    ''' [J/kg], Ho discharge enthalpy at pHD [J/kg].
    ''' </summary>
    Private Sub Calcolocicloideale(ByRef ciclo As Cycle, ByRef WPs As List(Of WorkingPoint), ByRef CompTK As List(Of Compressor), ByRef CompSK As List(Of Compressor), Tamb As Double, ByRef m As Double, ByRef powComp As Double, ByRef rho As Double, ByRef Vc As Double, ByRef [To] As Double, ByRef harmotore As Double, ByRef Ho As Double)
        With ciclo
            Dim R As String = .Refrigerant
            Dim p0 As Double = WPs(.id(WPs, "0")).p
            WPs(.id(WPs, "3'")).Calc("Tp", .THD, .pHD)
            Dim h3 As Double = WPs(.id(WPs, "3'")).H
            Dim hL As Double = h3, hV As Double = 0
            powComp = 0
            harmotore = 0
            If ciclo(4) Then
                Dim tMD As Double = LibreriaRefrigerante.T_B(R, .pMD * 100000)
                hL = LibreriaRefrigerante.h_B(R, tMD)
                hV = LibreriaRefrigerante.h_D(R, tMD)
                powComp = Math.Min(1, Math.Max(0, (h3 - hL) / (hV - hL)))
                WPs(.id(WPs, "E1")).Calc("Tp", tMD - 273.15 + .Eco.POH + .Eco.ECOOH, .pMD)
                harmotore = WPs(.id(WPs, "E1")).H
            End If

            ' Evaporatori [kg/s]
            Dim mMT1, mLT, mMT2, mAC, hMT1, hLT, hMT2 As Double
            WPs(.id(WPs, "MT1.1")).Calc("Tp", .MT(0).t0 + .MT(0).EvOH + .MT(0).POH, p0)
            hMT1 = WPs(.id(WPs, "MT1.1")).H
            If Not ciclo(5) Then mMT1 = .MT(0).Qtarget * 1000 * .HRmassRatio / (hMT1 - hL)
            If ciclo(2) Then
                Dim pLT As Double = WPs(.id(WPs, "LT0")).p
                WPs(.id(WPs, "LT1")).Calc("Tp", .Boost.t0 + .Boost.EvOH + .Boost.POH, pLT)
                mLT = .Boost.Qtarget * 1000 / (WPs(.id(WPs, "LT1")).H - hL)
                hLT = WPs(.id(WPs, "LT1")).H + LavoroSpecifico(CompSK(.Boost.CN(0)), pLT, p0)
                If .Boost.isDOT Then hLT = Math.Min(hLT, LibreriaRefrigerante.h_Tp(R, .Boost.DesuperheaterOT + 273.15, p0 * 100000))
                WPs(.id(WPs, "LT2")).Calc("ph", p0, hLT)
            End If
            If ciclo(0) Then
                Dim pMT2 As Double = WPs(.id(WPs, "MT2.0")).p
                WPs(.id(WPs, "MT2.1")).Calc("Tp", .MT(1).t0 + .MT(1).EvOH + .MT(1).POH, pMT2)
                mMT2 = .MT(1).Qtarget * 1000 / (WPs(.id(WPs, "MT2.1")).H - hL)
                hMT2 = WPs(.id(WPs, "MT2.1")).H + LavoroSpecifico(CompTK(.MT(1).CN(0)), pMT2, .pHD)
            End If
            If ciclo(3) AndAlso .Eco.isAC AndAlso Tamb >= TambMinAC Then mAC = .Eco.QAC * 1000 / (hV - hL)

            Dim mTot As Double = (mMT1 + mLT + mMT2 + mAC) / (1 - powComp)
            Dim mFG As Double = mTot * powComp
            Dim mEco As Double = If(ciclo(3), mFG + mAC, 0)
            ' Aspirazione MT: evaporatori MT1, mandata LT e, senza ECO, il flash gas bypassato.
            Dim mAsp As Double = mMT1 + mLT + If(ciclo(3), 0, mFG)
            Dim h1 As Double = hMT1
            If mAsp > 0 Then h1 = (mMT1 * hMT1 + mLT * hLT + If(ciclo(3), 0, mFG * hV)) / mAsp
            WPs(.id(WPs, "1")).Calc("ph", p0, h1)
            Dim h2 As Double = h1 + LavoroSpecifico(CompTK(.MT(0).CN(0)), p0, .pHD)
            Dim hEco As Double = 0
            If mEco > 0 Then hEco = harmotore + LavoroSpecifico(CompTK(.Eco.CN(0)), .pMD, .pHD)

            Ho = h2
            If mTot > 0 Then Ho = (mAsp * h2 + mMT2 * hMT2 + mEco * hEco) / mTot
            [To] = LibreriaRefrigerante.T_ph(R, .pHD * 100000, Ho) - 273.15
            m = mTot * 3600
            rho = mMT1 * 3600
            Vc = mEco * 3600
        End With
    End Sub

    ''' <summary>Specific compression work [J/kg] of a compressor at full load between p0 and pc [bar].</summary>
    Private Function LavoroSpecifico(C As Compressor, p0 As Double, pc As Double) As Double
        Return C.PowerInput(p0, pc) / (C.MassFlow(p0, pc) / 3600)
    End Function

    ''' <summary>
    ''' Gas cooler outlet enthalpy [J/kg] that lets the recovery flow mHR [kg/s] through the gas
    ''' cooler while the liquid delivered to the evaporators stays Q0 [kg/s]: with a receiver the
    ''' flash gas fraction at pMD becomes 1 - Q0/mHR, without one the evaporator duty is kept. The
    ''' outlet is never colder than the ambient.
    ''' </summary>
    Private Function CalcoloToutGC(ByRef ciclo As Cycle, Tamb As Double, mHR As Double, Q0 As Double) As Double
        With ciclo
            Dim R As String = .Refrigerant
            Dim h3 As Double = LibreriaRefrigerante.h_Tp(R, .THD + 273.15, .pHD * 100000)
            Dim hGC As Double
            If ciclo(4) Then
                Dim tMD As Double = LibreriaRefrigerante.T_B(R, .pMD * 100000)
                Dim hL As Double = LibreriaRefrigerante.h_B(R, tMD)
                Dim x As Double = Math.Min(1, Math.Max(0, 1 - Q0 / mHR))
                hGC = hL + x * (LibreriaRefrigerante.h_D(R, tMD) - hL)
            Else
                Dim hEva As Double = LibreriaRefrigerante.h_Tp(R, .MT(0).t0 + .MT(0).EvOH + .MT(0).POH + 273.15, LibreriaRefrigerante.p_D(R, .MT(0).t0 + 273.15))
                hGC = hEva - Q0 / mHR * (hEva - h3)
            End If
            Return Math.Max(hGC, LibreriaRefrigerante.h_Tp(R, Tamb + 273.15, .pHD * 100000))
        End With
    End Function

#End Region

#Region "Recupero termico"

    ''' <summary>
    ''' Turns Wps_HR (point 2, the split points, then 3 or 3') into the rows of tblHeatRecovery, one
    ''' per pair of consecutive points: name, Tin, Tout and capacity (mass flow of point 2 times the
    ''' enthalpy drop), the last row being the gas cooler or condenser. The recovery stages are
    ''' drawn on ph_Chart, or on the zoom chart when isZoom is True (the table is then left alone).
    ''' </summary>
    Public Sub CalcHeatRecovery(isZoom As Boolean)
        If Wps_HR.Count < 2 Then Exit Sub
        Dim mS As Double = Wps_HR(0).m / 3600
        Dim ultimo As Integer = Wps_HR.Count - 1

        If Not isZoom Then
            Dim gasCooler As Boolean = Wps_HR(0).p >= LibreriaRefrigerante.p_crit(Wps_HR(0).Refrigerant) / 100000
            tblHeatRecovery.Rows.Clear()
            For i As Integer = 0 To ultimo - 1
                Dim nome As String = If(i < ultimo - 1, "Heat Recovery " & (i + 1), If(gasCooler, "Gas Cooler", "Condenser"))
                tblHeatRecovery.Rows.Add(New Object() {nome, gbUM(5).CustomUM(Wps_HR(i).T), gbUM(5).CustomUM(Wps_HR(i + 1).T), gbUM(0).CustomUM(mS * (Wps_HR(i).H - Wps_HR(i + 1).H) / 1000)})
            Next
        End If

        Dim grafico As Chart = If(isZoom, frm_ZoomHP.ph_ChartZoom, ph_Chart)
        ' Series.Add throws when the series already exists: it is then only emptied.
        Try
            grafico.Series.Add("lineeHR")
            grafico.Series("lineeHR").ChartArea = "ChartArea1"
            grafico.Series("lineeHR").ChartType = SeriesChartType.Line
            grafico.Series("lineeHR").BorderWidth = If(isZoom, 6, 3)
            grafico.Series("lineeHR").Color = Color.OrangeRed
            grafico.Series("lineeHR").IsVisibleInLegend = False
            grafico.Series("lineeHR").SmartLabelStyle.Enabled = True
        Catch ex As Exception
            grafico.Series("lineeHR").Points.Clear()
        End Try
        If ultimo < 2 Then Exit Sub
        For i As Integer = 0 To ultimo - 1
            Dim W As New DataPoint(gbUM(17).CustomUM(Wps_HR(i).H / 1000), gbUM(7).CustomUM(Wps_HR(i).p))
            If i > 0 Then
                W.MarkerStyle = MarkerStyle.Circle
                W.MarkerColor = Color.OrangeRed
                W.Label = Wps_HR(i).OP
                W.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            End If
            grafico.Series("lineeHR").Points.Add(W)
        Next
    End Sub

    ''' <summary>
    ''' Adds a split point on the high pressure side from txt_Temp: with box_HR on "Heat Recovery
    ''' Capacity" a new stage of that capacity after the last split point, on "Intermediate outlet
    ''' temp." the point at that temperature.
    ''' </summary>
    Private Sub cmd_addTemp_Click(sender As Object, e As EventArgs) Handles cmd_addTemp.Click
        If Wps_HR.Count < 2 Then Exit Sub
        If Not IsNumeric(txt_Temp.Text) Then
            MsgBox("Warning: Wrong Input Data", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
            Exit Sub
        End If
        Dim valore As Double = CDbl(txt_Temp.Text)
        Dim p2 As WorkingPoint = Wps_HR(0)
        Dim h As Double
        If box_HR.SelectedIndex = 1 Then
            h = LibreriaRefrigerante.h_Tp(p2.Refrigerant, gbUM(5).ReverseCustomUM(valore) + 273.15, p2.p * 100000)
        Else
            h = Wps_HR(Wps_HR.Count - 2).H - gbUM(0).ReverseCustomUM(valore) * 1000 / (p2.m / 3600)
        End If
        If h >= p2.H OrElse h <= Wps_HR(Wps_HR.Count - 1).H Then
            MsgBox("Warning: Heat recovery value outside the High Pressure Side range", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
            Exit Sub
        End If
        Dim k As Integer = 1
        While Wps_HR(k).H > h
            k += 1
        End While
        Wps_HR.Insert(k, New WorkingPoint("x", p2.Refrigerant, "ph", p2.p, h))
        RinominaPuntiHR()
        txt_Temp.Clear()
        CalcHeatRecovery(False)
    End Sub

    ''' <summary>
    ''' Removes the split point whose stage is nearest the value in txt_Temp (outlet temperature or
    ''' capacity, as box_HR says), or the last split point when txt_Temp holds no number.
    ''' </summary>
    Private Sub cmd_delTemp_Click(sender As Object, e As EventArgs) Handles cmd_delTemp.Click
        If Wps_HR.Count < 3 Then Exit Sub
        Dim k As Integer = Wps_HR.Count - 2
        If IsNumeric(txt_Temp.Text) Then
            Dim scarto As Double = Double.MaxValue
            For j As Integer = 1 To Wps_HR.Count - 2
                Dim v As Double
                If box_HR.SelectedIndex = 1 Then
                    v = gbUM(5).CustomUM(Wps_HR(j).T)
                Else
                    v = gbUM(0).CustomUM(Wps_HR(0).m / 3600 * (Wps_HR(j - 1).H - Wps_HR(j).H) / 1000)
                End If
                If Math.Abs(v - CDbl(txt_Temp.Text)) < scarto Then
                    scarto = Math.Abs(v - CDbl(txt_Temp.Text))
                    k = j
                End If
            Next
        End If
        Wps_HR.RemoveAt(k)
        RinominaPuntiHR()
        txt_Temp.Clear()
        CalcHeatRecovery(False)
    End Sub

    ''' <summary>Split points are named x1, x2, ... in order along the high pressure side.</summary>
    Private Sub RinominaPuntiHR()
        For j As Integer = 1 To Wps_HR.Count - 2
            Wps_HR(j).OP = "x" & j
        Next
    End Sub

#End Region

#Region "Selezione, impianto, scambiatori"

    ''' <summary>
    ''' Side-by-side comparison of the two selections: label | value | spacer | label | value, with
    ''' the compressors of every level and the totals.
    ''' </summary>
    Private Sub GestioneSelection(tbl As DataGridView, cicli() As Cycle, esito1 As Integer, esito2 As Integer)
        Dim esiti() As Integer = {esito1, esito2}
        Dim titoli() As String = {"Selection 1: Maximum Capacity", "Selection 2: Maximum Efficiency"}
        Dim colonne As New List(Of List(Of String()))
        For k As Integer = 0 To 1
            Dim righe As New List(Of String())
            righe.Add(New String() {titoli(k), ""})
            If esiti(k) = -1 AndAlso cicli(k) IsNot Nothing Then
                Dim c As Cycle = cicli(k)
                RigheLivello(righe, "First Medium Temperature", c.MT(0), Compressors)
                If c(4) AndAlso c(0) Then RigheLivello(righe, "Second Medium Temperature", c.MT(1), Compressors)
                If c(4) AndAlso c(1) Then RigheLivello(righe, "Third Medium Temperature", c.MT(2), Compressors)
                If c(4) AndAlso c(2) Then RigheLivello(righe, "Low Temperature (Booster)", c.Boost, SK_Compressors)
                If c(4) AndAlso c(3) Then RigheLivello(righe, "Parallel Compressors", c.Eco, Compressors)
                righe.Add(New String() {"Refrigerating Capacity [" & gbUM(0).Unità & "]", gbUM(0).CustomUM(c.Q_tot)})
                righe.Add(New String() {"Power Input [" & gbUM(1).Unità & "]", gbUM(1).CustomUM(c.P_tot)})
                righe.Add(New String() {"COP [" & gbUM(15).Unità & "]", gbUM(15).CustomUM(c.COP_tot)})
                righe.Add(New String() {"Current [" & gbUM(10).Unità & "]", gbUM(10).CustomUM(c.I_tot)})
            Else
                righe.Add(New String() {"No selection available", "-"})
            End If
            colonne.Add(righe)
        Next

        tbl.Rows.Clear()
        For r As Integer = 0 To Math.Max(colonne(0).Count, colonne(1).Count) - 1
            Dim sx() As String = If(r < colonne(0).Count, colonne(0)(r), New String() {"", ""})
            Dim dx() As String = If(r < colonne(1).Count, colonne(1)(r), New String() {"", ""})
            tbl.Rows.Add(New Object() {sx(0), sx(1), "", dx(0), dx(1)})
        Next
        tbl.Rows(0).DefaultCellStyle.Font = New Font(tbl.Font, FontStyle.Bold)
    End Sub

    ''' <summary>One row per compressor model of a level: name, FS and VS counts, VS frequency, capacity steps.</summary>
    Private Sub RigheLivello(righe As List(Of String()), livello As String, liv As MT, lista As List(Of Compressor))
        For c As Integer = 0 To If(liv.C2, 1, 0)
            Dim testo As String = lista(liv.CN(c)).CName & ": FS " & liv.FS(c) & ", VS " & liv.VS(c)
            If liv.VS(c) > 0 Then testo &= " @ " & gbUM(9).CustomUM(liv.F(c)) & " " & gbUM(9).Unità
            If liv.Capa(c) > 0 Then testo &= ", Capa " & liv.Capa(c) & " (" & liv.StepParz(c) & "%)"
            righe.Add(New String() {If(c = 0, livello, ""), testo})
        Next
    End Sub

    ''' <summary>
    ''' Chooses the plant schematic of the current layout (the names of the layout buttons of
    ''' frm_Main_Prev: figures\CO2\CO2_&lt;layout&gt;.emf), puts it into ImgSystem and repaints pBox_System.
    ''' </summary>
    Private Sub GestioneGraficoImpianto()
        Dim nome As String
        If Not ck_FGas.Checked Then
            nome = "CO2_NoFGas"
        ElseIf box_FGas.SelectedIndex = 3 Then
            nome = "CO2_1MT_B_onlyLT"
        Else
            Dim livelli As String = If(ck_3MT.Checked, "3MT", If(ck_2MT.Checked, "2MT", "1MT"))
            nome = "CO2_" & livelli
            If ck_B.Checked Then nome &= If(livelli = "1MT", "_B", "_Boost")
            If box_FGas.SelectedIndex = 1 OrElse box_FGas.SelectedIndex = 2 Then nome &= If(livelli = "1MT", "_E", "_Eco")
        End If
        If ImgSystem IsNot Nothing Then ImgSystem.Dispose()
        ImgSystem = New System.Drawing.Imaging.Metafile(Application.StartupPath & "\figures\CO2\" & nome & ".emf")
        pBox_System.Refresh()
    End Sub

    ''' <summary>
    ''' Keeps the heat exchanger inputs feasible: no exchanger may heat or cool past the inlet
    ''' temperature of its other stream (gas cooler outlet, receiver liquid, evaporating
    ''' temperatures). In seasonal mode the FGB input is an effectiveness, at most 1. Values out of
    ''' range are lowered and the user is told. Skipped while controllaScambiatori is False (file
    ''' loading) or Procedi is False (form load, unit change).
    ''' </summary>
    Private Sub ControlloScambiatori()
        If Not controllaScambiatori OrElse Not Procedi Then Exit Sub
        controllaScambiatori = False
        Dim msg As String = ""
        Dim Limita = Sub(ud As NumericUpDown, massimo As Double, nome As String)
                         Dim lim As Decimal = Math.Max(ud.Minimum, Math.Min(ud.Maximum, CDec(massimo)))
                         If ud.Value > lim Then
                             ud.Value = lim
                             msg &= vbCr & nome & " <= " & lim
                         End If
                     End Sub
        Try
            If opt_Calc_4.Checked Then
                If ck_FGBIHE.Checked Then Limita(ud_FgbOH, 1, "FGB IHE Effectiveness")
            Else
                Dim T3 As Double = If(opt_TK.Checked, gbUM(5).ReverseCustomUM(ud_THD.Value), gbUM(5).ReverseCustomUM(ud_pHD.Value) - gbUM(6).ReverseCustomUM(ud_THD.Value))
                Dim tLiq As Double = If(ck_FGas.Checked, LibreriaRefrigerante.T_D("R744", gbUM(7).ReverseCustomUM(ud_pMD.Value) * 100000) - 273.15, T3)
                Dim tMT As Double = gbUM(5).ReverseCustomUM(ud_1MT_t0.Value)
                Dim dT = Function(x As Double) gbUM(6).CustomUM(Math.Max(0, x))
                If ck_IHEOHM.Checked Then Limita(ud_M_IHEOH, dT(T3 - tMT - gbUM(6).ReverseCustomUM(ud_1MT_EvOH.Value)), "MT IHE Superheating")
                If ck_IHEOHB.Checked AndAlso ck_B.Checked Then Limita(ud_B_IHEOH, dT(tLiq - gbUM(5).ReverseCustomUM(ud_B_t0.Value) - gbUM(6).ReverseCustomUM(ud_B_EvOH.Value)), "LT IHE Superheating")
                If ck_E_IHEOH.Checked AndAlso ck_FGas.Checked Then Limita(ud_E_IHEOH, dT(T3 - tLiq), "ECO IHE Superheating")
                If ck_FGBIHE.Checked AndAlso ck_FGas.Checked Then Limita(ud_FgbOH, dT(If(box_FGBIHE.SelectedIndex = 0, T3 - tLiq, tLiq - tMT)), "FGB IHE Superheating")
                If ck_extLiqSC.Checked Then Limita(ud_extLiqSC, dT(tLiq - tMT), "External Liquid Subcooling")
            End If
        Finally
            controllaScambiatori = True
        End Try
        If msg <> "" Then MsgBox("Warning: Heat exchanger input adjusted to the temperatures of the cycle:" & msg, MsgBoxStyle.Information, "Welrevio Selection Software - CO2")
    End Sub

#End Region

End Class
