Imports System.IO

Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form

#Region "Lingua"
    ''' <summary>
    ''' Translates the 30 row headers of the performance tables. Each row takes the caption (lnID)
    ''' the rest of the program uses for the same quantity; row 1 is row 0 referred to the EN12900
    ''' conditions and row 25 is an empty spacer.
    ''' </summary>
    Private Sub Aggiorna_Lingua_gbIntestazioniR()
        Dim lnID() As Integer = {72, 72, 74, 75, 76, 77, 78, 79, 138, 83, 2113, 84, 90, 95, 96, 98, 99, 103, 2160, 2161, 2162, 87, 2163, 2164, 2165, -1, 2002, 2166, 2167, 2168}
        For k As Integer = 0 To gbIntestazioniR.Count - 1
            If lnID(k) > 0 Then gbIntestazioniR(k) = gbDizionario.Desc2(lnID(k))
        Next
        gbIntestazioniR(1) &= " [ref]"
    End Sub

    ''' <summary>
    ''' Captions every control of the main screen from gbDizionario (after Load and after a
    ''' language change). gbStart is held True so that the combo boxes whose item texts change do
    ''' not recalculate; box_SkTk and box_SC are detached because their handlers also reset values.
    ''' </summary>
    Private Sub AggiornaInterfaccia_Lingua()
        Dim oldStart As Boolean = gbStart
        gbStart = True
        Aggiorna_Lingua_gbIntestazioniR()
        With gbDizionario
            mFile.Text = .Desc2(2170)
            mOpen.Text = .Desc2(2171)
            mSave.Text = .Desc2(2172)
            mExport.Text = .Desc2(39)
            mPrint.Text = .Desc2(38)
            mExit.Text = .Desc2(2173)
            mOption.Text = .Desc2(2174)
            mUnits.Text = .Desc2(2175)
            mLang.Text = .Desc2(2176)
            mInternet.Text = .Desc2(2177)
            mInt_1.Text = .Desc2(2178)
            mHelp.Text = .Desc2(2179)
            mInfo.Text = .Desc2(2180)
            m_CheckUpdate.Text = .Desc2(2181)
            mUpdate.Text = .Desc2(2182)

            cmd_Exit.Text = .Desc2(2173)
            cmd_Calc.Text = .Desc2(2183)
            cmd_Print.Text = .Desc2(38)
            cmd_Export.Text = .Desc2(39)
            cmd_ColdRoom.Text = .Desc2(2184)
            cmd_info.Text = .Desc2(2185)
            cmd_OilCooler.Text = .Desc2(2186)
            cmd_OilSep.Text = .Desc2(2186)
            cmd_SC_Eco.Text = .Desc2(2187)
            cmd_PrintAllEcoDesignDec.Text = .Desc2(2188)

            lbl_Refrigerant.Text = .Desc2(44) & ":"
            lbl_ReferenceT.Text = .Desc2(45) & ":"
            lbl_Mode.Text = .Desc2(2113) & ":"
            lbl_SkTk.Text = .Desc2(84) & ":"
            lbl_powerSup.Text = .Desc2(83) & ":"
            lbl_QTarget.Text = If(box_Mode.SelectedIndex = 0, .Desc2(74), .Desc2(2103))
            Dim RefT As String = " (" & If(box_ReferenceT.SelectedIndex = 1, .Desc2(69), .Desc2(68)) & "):"
            lbl_Te.Text = .Desc2(143) & RefT
            lbl_Tc.Text = If(box_SkTk.SelectedIndex = 1, .Desc2(2091) & ":", .Desc2(144) & RefT)
            lbl_pc.Text = .Desc2(2092) & ":"
            lbl_Ta.Text = .Desc2(199) & ":"
            lbl_SC_Eco.Text = .Desc2(2189) & ":"
            lbl_conn.Text = .Desc2(3008)
            lbl_Ratio.Text = "% " & .Desc2(2164)
            lbl_Eco.Text = .Desc2(2190)
            lbl_Step.Text = .Desc2(2191)
            lbl_FS.Text = .Desc2(2094)
            lbl_VS.Text = .Desc2(2095)
            lbl_CName.Text = .Desc2(70)
            lbl_F.Text = .Desc2(138)
            lbl_fanSpeed.Text = .Desc2(2192)
            lbl_OilSep.Text = .Desc2(2193) & ":"
            lbl_maxDisch.Text = .Desc2(98) & ", " & .Desc2(264) & ":"
            lbl_AdditionalOilCooling.Text = .Desc2(2194) & ":"
            lbl_cert_title.Text = .Desc2(2168) & ":"
            lbl_Title_ref.Text = .Desc2(2195)
            lbl_Unit.Text = .Desc2(2196) & ":"
            lbl_FamilyUnits.Text = .Desc2(2197) & ":"
            ck_automaticConn.Text = .Desc2(2198)
            ck_SuggestGCP.Text = .Desc2(2199)
            ck_FormerTypes.Text = .Desc2(2215)
            opt_Calc_1.Text = .Desc2(2216)
            opt_Calc_2.Text = .Desc2(2217)
            For Each ck As CheckBox In {ck_Inv_1, ck_Inv_2, ck_Inv_3, ck_Inv_4, ck_Inv_5, ck_Inv_6}
                ck.Text = .Desc2(2214)
            Next
            tabEnvelope.Text = .Desc2(112)
            tabPI.Text = .Desc2(504)

            box_ReferenceT.Items(0) = .Desc2(68)
            box_ReferenceT.Items(1) = .Desc2(69)
            box_Mode.Items(0) = .Desc2(2218)
            box_Mode.Items(1) = .Desc2(2219)
            box_OH.Items(0) = .Desc2(95)
            box_OH.Items(1) = .Desc2(96)
            box_EvOH.Items(0) = .Desc2(93)
            box_EvOH.Items(1) = .Desc2(105)
            box_AdditionalOilCooler.Items(0) = .Desc2(53)
            box_AdditionalOilCooler.Items(1) = .Desc2(2187)
            RemoveHandler box_SC.SelectedIndexChanged, AddressOf box_SC_SelectedIndexChanged
            box_SC.Items(0) = .Desc2(124)
            box_SC.Items(1) = .Desc2(125)
            AddHandler box_SC.SelectedIndexChanged, AddressOf box_SC_SelectedIndexChanged
            RemoveHandler box_SkTk.SelectedIndexChanged, AddressOf box_SkTk_SelectedIndexChanged
            box_SkTk.Items(0) = .Desc2(2099)
            box_SkTk.Items(1) = .Desc2(2100)
            AddHandler box_SkTk.SelectedIndexChanged, AddressOf box_SkTk_SelectedIndexChanged
        End With
        gbStart = oldStart
    End Sub
#End Region

#Region "Tabella prestazioni"
    ''' <summary>
    ''' Fills, for every header index of gbIntestazioniR, the text shown in the performance tables:
    ''' Result_value with the fixed-speed results (the total column of PTotalComp too) and
    ''' Result_unit with the variable-speed results, each in the unit of gbUM that AddUnitsColumn
    ''' prints beside it (gbUnità). AddNewColumn shows Result_unit in the "(VS xn)" column.
    ''' </summary>
    Private Sub CreaMatrice(ByRef Result_value() As String, ByRef Result_unit() As String, ByRef Result As Performance)
        Dim lista As ListWelrevioCompressors = If(gbIsAirCondUnit, gbUnitàCondensantiAria.Compressori, Compressori)
        For v As Integer = 0 To 1
            Dim r() As String = If(v = 0, Result_value, Result_unit)
            Dim FS As Boolean = (v = 0)
            With Result
                Dim Q As Double = If(FS, .CoolingCapacity_FS, .CoolingCapacity_VS)
                Dim mAsp As Double = If(FS, .MassFlow_Asp_FS, .MassFlow_Asp_VS)
                Dim mMand As Double = If(FS, .MassFlow_Mand_FS, .MassFlow_Mand_VS)
                Dim Tdis As Double = If(FS, .Tdis_FS, .Tdis_VS)
                Dim Oil As Double = If(FS, .OilCoolingCapacity_FS, .OilCoolingCapacity_VS)
                ' Superheat is counted from the dew point of the evaporating pressure.
                Dim Tdew As Double = LibreriaRefrigerante.T_D(.Refrigerant, .pEvap * 100000) - 273.15
                Dim Tsuc As Double = If(.Flag_OH = 0, Tdew + .OH, .Tasp)
                Dim Tliq As Double
                If .TransMode = 1 Then
                    Tliq = .TgcOut
                ElseIf .Flag_SC = 1 Then
                    Tliq = .Tliq
                Else
                    Tliq = LibreriaRefrigerante.T_B(.Refrigerant, .pCond * 100000) - 273.15 - .SC
                End If

                r(0) = gbUM(0).CustomUM(Q / 1000)
                ' [ref]: the same compressor at the EN12900 rating (suction gas 20 °C, no liquid
                ' subcooling), Q · (v/v_ref) · (Δh_ref/Δh): density and enthalpy difference change,
                ' the swept volume does not.
                If Q <= 0 OrElse (Tsuc = 20 AndAlso (.TransMode = 1 OrElse (.Flag_SC = 0 AndAlso .SC = 0))) Then
                    r(1) = r(0)
                Else
                    Dim pe As Double = .pEvap * 100000, pc As Double = .pCond * 100000
                    Dim hLiqRef As Double = If(.TransMode = 1, h_Tp(.Refrigerant, .TgcOut + 273.15, pc), h_B(.Refrigerant, T_B(.Refrigerant, pc)))
                    Dim Dh As Double = h_Tp(.Refrigerant, Tsuc + 273.15, pe) - h_Tp(.Refrigerant, Tliq + 273.15, -pc)
                    Dim DhRef As Double = h_Tp(.Refrigerant, 293.15, pe) - hLiqRef
                    r(1) = gbUM(0).CustomUM(Q * v_Tp(.Refrigerant, Tsuc + 273.15, pe) / v_Tp(.Refrigerant, 293.15, pe) * DhRef / Dh / 1000)
                End If
                r(2) = gbUM(0).CustomUM(If(FS, .EvaporatorCapacity_FS, .EvaporatorCapacity_VS) / 1000)
                r(3) = gbUM(1).CustomUM(If(FS, .PowerInput_FS, .PowerInput_VS) / 1000)
                ' With no oil cooler the oil heat leaves through the condenser.
                r(4) = gbUM(0).CustomUM((If(FS, .CondenserCapacity_FS, .CondenserCapacity_VS) + If(.Flag_OilCooler = 0, Oil, 0)) / 1000)
                r(5) = If(.WithMotor, gbUM(10).CustomUM(If(FS, .Current_FS, .Current_VS)).ToString, "-")
                r(6) = gbUM(15).CustomUM(If(FS, .COP_FS, .COP_VS))
                r(7) = gbUM(2).CustomUM(mAsp / 3600)
                ' Fixed speed runs at the mains frequency ("50 Hz"/"60 Hz"), variable speed at its own.
                r(8) = If(FS, Val(gbUM(16).Unità), .Frequency)
                r(9) = If(.WithMotor, .MotorDescription, "-")
                r(10) = .ModeDescription
                r(11) = gbDizionario.Desc2(If(.TransMode = 1, 2100, 2099))
                r(12) = gbUM(7).CustomUM(.pEvap)
                r(13) = gbUM(6).CustomUM(Tsuc - Tdew)
                r(14) = gbUM(5).CustomUM(Tsuc)
                r(15) = If(Double.IsNaN(Tdis) OrElse (Tdis > Tmax_lim AndAlso Not Show_dischTemp), "n/a", gbUM(5).CustomUM(Tdis).ToString)
                r(16) = gbUM(7).CustomUM(.pCond)
                r(17) = gbUM(5).CustomUM(Tliq)
                If .isEco > 0 Then
                    ' The injected flow leaves the economiser as saturated vapour at TEco_Sat,
                    ' after throttling the liquid from the condenser.
                    Dim mInj As Double = (mMand - mAsp) / 3600
                    r(18) = gbUM(5).CustomUM(.TEco_Sat)
                    r(19) = gbUM(7).CustomUM(p_D(.Refrigerant, .TEco_Sat + 273.15) / 100000)
                    r(20) = gbUM(2).CustomUM(mInj)
                    r(22) = gbUM(0).CustomUM(mInj * (h_D(.Refrigerant, .TEco_Sat + 273.15) - h_Tp(.Refrigerant, Tliq + 273.15, -.pCond * 100000)) / 1000)
                Else
                    r(18) = "-" : r(19) = "-" : r(20) = "-" : r(22) = "-"
                End If
                r(21) = gbUM(2).CustomUM(mMand / 3600)
                r(23) = .Ratio
                If .Tdis_isHigh_FS OrElse .TOil_isHigh_FS Then
                    r(24) = gbDizionario.Item(2016)
                ElseIf .Tdis_isClose_FS Then
                    r(24) = gbDizionario.Item(2057)
                Else
                    r(24) = "-"
                End If
                r(25) = ""
                r(26) = gbUM(14).CustomUM(.OilMassFlow)
                r(27) = gbUM(0).CustomUM(Oil / 1000)
                r(28) = If(Oil > 0, gbUM(5).CustomUM(.OilCoolerOutletTemp_FS).ToString, "-")
                r(29) = "-"
                If .Compressor >= 0 AndAlso .Compressor < lista.Count Then
                    With lista(.Compressor, "index")
                        If .CertificationDesc(0) <> "" AndAlso .CerLimitCk Then r(29) = .CertificationDesc(0)
                    End With
                End If
            End With
            If Result.VS = 0 Then Exit For
        Next
    End Sub
#End Region

#Region "Unità condensanti ad aria"
    ''' <summary>
    ''' First opening of the air-condensing-unit mode: loads the unit families of frCond.mdb into
    ''' box_FamilyUnits and selects the first, which loads its refrigerants, units and compressors.
    ''' Later openings keep the families and the chosen one, and only reload it.
    ''' </summary>
    Private Sub CreateAirUnitFamily()
        ' The units are subcritical: no cycle selector (a TK family, or none at start-up, leaves it otherwise).
        lbl_SkTk.Visible = False : box_SkTk.Visible = False
        ' The fan speed (filled by popolaFanSpeed) and the declarations of all refrigerants belong to this mode.
        box_fanSpeed.Visible = True : lbl_fanSpeed.Visible = True : cmd_PrintAllEcoDesignDec.Visible = True
        box_SkTk.SelectedIndex = 0
        If box_FamilyUnits.Items.Count > 0 Then
            box_FamilyUnits_SelectedIndexChanged(box_FamilyUnits, EventArgs.Empty)
            Exit Sub
        End If
        gbFamiglieUnità.Percorso = Application.StartupPath & "\DB\"
        gbFamiglieUnità.CreateList()
        For r = 0 To gbFamiglieUnità.Count - 1
            box_FamilyUnits.Items.Add(gbFamiglieUnità(r).Name & " - " & gbFamiglieUnità(r).Type)
        Next
        AddHandler box_FamilyUnits.SelectedIndexChanged, AddressOf box_FamilyUnits_SelectedIndexChanged
        box_FamilyUnits.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' A unit family was chosen: box_Refrigerant gets the refrigerants the family allows (the
    ''' previous one is kept if allowed). Selecting it runs box_Refrigerant_SelectedIndexChanged,
    ''' which in this mode reloads the units and compressors of the family for that refrigerant.
    ''' </summary>
    Private Sub box_FamilyUnits_SelectedIndexChanged(sender As Object, e As EventArgs)
        If box_FamilyUnits.SelectedIndex < 0 Then Exit Sub
        Dim oldRef As Object = box_Refrigerant.SelectedItem
        box_Refrigerant.Items.Clear()
        With gbFamiglieUnità(box_FamilyUnits.SelectedIndex)
            For r = 0 To .CountRef - 1
                box_Refrigerant.Items.Add(.ValueRef(r))
            Next
        End With
        If oldRef IsNot Nothing AndAlso box_Refrigerant.Items.Contains(oldRef) Then box_Refrigerant.SelectedItem = oldRef Else box_Refrigerant.SelectedIndex = 0
    End Sub
#End Region

#Region "Scheda di impianto"
    ''' <summary>
    ''' Loads into ImgSystem the P&amp;I diagram of the configuration on screen:
    ''' figures\PI\PI[_AU]_SK|TK[_ECO][_OC].emf (air condensing unit, sub/transcritical,
    ''' economiser, additional oil cooler).
    ''' </summary>
    Private Sub GestioneGraficoImpianto()
        Dim nome As String = "PI" & If(gbIsAirCondUnit, "_AU", "") & If(box_SkTk.SelectedIndex = 1, "_TK", "_SK")
        If ud_SC_Eco.Visible Then nome &= "_ECO"
        If box_AdditionalOilCooler.SelectedIndex = 1 Then nome &= "_OC"
        ImgSystem = New System.Drawing.Imaging.Metafile(Application.StartupPath & "\figures\PI\" & nome & ".emf")
    End Sub
#End Region

#Region "Opzioni nascoste"
    ''' <summary>
    ''' Hidden options: each line of Init_CALSAZA.txt that names a flag sets it (Ctrl+T writes
    ''' "Show_compTeko"). A missing file leaves every flag off. The compressor lists, built before,
    ''' are rebuilt when the TEKO compressors must be listed.
    ''' </summary>
    Private Sub attiva_opzioni_nascoste()
        Dim file As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\Init_CALSAZA.txt"
        If Not System.IO.File.Exists(file) Then Exit Sub
        For Each riga As String In System.IO.File.ReadAllLines(file)
            Select Case riga.Trim
                Case "isCina" : isCina = True
                Case "Show_compTeko" : Show_compTeko = True
                Case "Show_catalogButton" : Show_catalogButton = True
                Case "Show_polyCatalogButton" : Show_polyCatalogButton = True
                Case "Show_dischTemp" : Show_dischTemp = True
                Case "CTRLTentDataPrint" : CTRLTentDataPrint = True
                Case "SbloccaEcoDesignDoc" : SbloccaEcoDesignDoc = True
                Case "SbloccaRSH_AX" : SbloccaRSH_AX = True
            End Select
        Next
        If Show_compTeko And Not gbIsAirCondUnit And box_Family.SelectedIndex >= 0 Then ck_FormerTypes_CheckedChanged(ck_FormerTypes, EventArgs.Empty)
    End Sub
#End Region

#Region "Pressione ottimale gas cooler"
    ''' <summary>
    ''' Optimum (maximum COP) gas-cooler pressure, Liao's correlation (2000), for the gas-cooler
    ''' outlet temperature in ud_Tc and the evaporating temperature in ud_Te:
    ''' p = (2.778 - 0.0157 te) tgc + 0.381 te - 9.34 [bar, °C]. In the display unit, within ud_SC.
    ''' </summary>
    Private Function optimizeGasCoolerPressure() As Double
        Dim te As Double = gbUM(5).ReverseCustomUM(ud_Te.Value)
        Dim p As Double = (2.778 - 0.0157 * te) * gbUM(5).ReverseCustomUM(ud_Tc.Value) + 0.381 * te - 9.34
        Return Math.Min(Math.Max(gbUM(7).CustomUM(p), ud_SC.Minimum), ud_SC.Maximum)
    End Function

    ''' <summary>
    ''' Inverse of optimizeGasCoolerPressure: the gas-cooler outlet temperature for which the
    ''' pressure in ud_SC is optimal. In the display unit, within ud_Tc.
    ''' </summary>
    Private Function optimizeGasCoolerTemperature() As Double
        Dim te As Double = gbUM(5).ReverseCustomUM(ud_Te.Value)
        Dim t As Double = (gbUM(7).ReverseCustomUM(ud_SC.Value) - 0.381 * te + 9.34) / (2.778 - 0.0157 * te)
        Return Math.Min(Math.Max(gbUM(5).CustomUM(t), ud_Tc.Minimum), ud_Tc.Maximum)
    End Function
#End Region

End Class
