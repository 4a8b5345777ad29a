' Prepares the technical-data window when it opens, using the current selection on the main
' screen. It copies the superheat, subcooling and type choices into two parallel sets of editors,
' one plain and one with the _poly suffix. It then fills a Performance object through
' AcquisizioneDatiSelezione and looks up the matching compressor. That compressor sets the
' frequency range, the tab pages shown and the evaporating and condensing sweep limits. It then
' calls the helpers that fill the tabs. AggiornaInterfaccia_Lingua writes every caption from the
' dictionary and must run after is2stageECO is set, because the drawing-option texts depend on it.
' The gbConsenso flag stays False for the whole load, so tab-change handling waits until every
' control is filled.
Partial Public Class TecData
    Inherits System.Windows.Forms.Form

    Private Sub TecData_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Local holder for the selected compressor's data; it is filled by
        ' AcquisizioneDatiSelezione and passed on to the envelope, polynomial and coupling
        ' helpers.
        Dim gbPerformance As New Performance
        '*********************************************************************************
        gbConsenso = False     'prevents event handling of change tabpage
        'alcuni pulsanti vengono resi invisibili poichè  utilizzati solo nel caso peggiore
        If frmMainScreen.Show_catalogButton = True Then
            Me.cmd_catalog_excel.Visible = True
        Else
            Me.cmd_catalog_excel.Visible = False
        End If
        If frmMainScreen.Show_polyCatalogButton = True Then
            Me.cmd_calcAllPoly.Visible = True
        Else
            Me.cmd_calcAllPoly.Visible = False
        End If
#Region "Editing Interface"
        'Memorizza lo stato di refrigerante ed Evoh prima dell'apertura del frmDati in apposite combobox non visibili
        Me.box_OH.SelectedIndex = frmMainScreen.box_OH.SelectedIndex
        Me.box_EvOH.SelectedIndex = frmMainScreen.box_EvOH.SelectedIndex
        Me.box_SkTk.SelectedIndex = frmMainScreen.box_SkTk.SelectedIndex


        Me.box_OH_poly.SelectedIndex = frmMainScreen.box_OH.SelectedIndex
        Me.box_EvOH_poly.SelectedIndex = frmMainScreen.box_EvOH.SelectedIndex

        ' There are three setups: non-air units with type index 0 get editable subcooling, other
        ' non-air types treat the value as a gas-cooler outlet temperature, and air units show
        ' everything read-only.
        If Not frmMainScreen.gbIsAirCondUnit Then
            If box_SkTk.SelectedIndex = 0 Then
                Me.panel_modifica_poly.Visible = True
                Me.lbl_title_condizioni_poly.Visible = True

                Me.box_SC.SelectedIndex = frmMainScreen.box_SC.SelectedIndex
                Me.box_SC.Visible = True
                Me.box_SC.Enabled = True
                Me.lbl_gasCoolOT.Visible = False
                Me.ud_SC.Value = frmMainScreen.ud_SC.Value
                Me.ud_SC_poly.Enabled = True

                Me.box_SC_poly.SelectedIndex = frmMainScreen.box_SC.SelectedIndex
                Me.box_SC_poly.Visible = True
                Me.box_SC_poly.Enabled = True
                Me.lbl_gasCoolOT_poly.Visible = False
                Me.ud_SC_poly.Value = frmMainScreen.ud_SC.Value
                Me.ud_SC_poly.Enabled = True

                Me.lbl_Tc.Text = frmMainScreen.gbDizionario.Desc2(144) & " [" & frmMainScreen.gbUM(5).Unità & "]"
                ' Index 0 of the subcooling combo uses the unit at gbUM(6); any other index uses
                ' gbUM(5). The same rule is applied again in box_SC_poly.
                If Me.box_SC.SelectedIndex = 0 Then
                    Me.lbl_SC_UM.Text = frmMainScreen.gbUM(6).Unità
                Else
                    Me.lbl_SC_UM.Text = frmMainScreen.gbUM(5).Unità
                End If

                If Me.box_SC_poly.SelectedIndex = 0 Then
                    Me.lbl_SC_UM_poly.Text = frmMainScreen.gbUM(6).Unità
                Else
                    Me.lbl_SC_UM_poly.Text = frmMainScreen.gbUM(5).Unità
                End If


                'Se le versioni di poliserver sono preinstallate allora abilito la possibilità di scegliere
                'le versioni software. Altrimenti le disabilito.
                ' Modificare Panel3.Visible per limitare gli utenti alle vecchie versioni
                If frmMainScreen.Panel3.Visible = True Then
                    Me.ck_v10.Enabled = True
                    Me.ck_v9.Enabled = True
                Else
                    Me.ck_v10.Enabled = False
                    Me.ck_v9.Enabled = False
                End If
            Else
                ' In the gas-cooler case the subcooling up-down is reused to hold the main
                ' screen's ud_Tc value, and its unit label switches to gbUM(5).
                Me.box_SC.Visible = False
                Me.lbl_gasCoolOT.Visible = True
                Me.ud_SC.Value = frmMainScreen.ud_Tc.Value
                Me.ud_SC.Enabled = True
                Me.box_SC_poly.Visible = False
                Me.lbl_gasCoolOT_poly.Visible = True
                Me.ud_SC_poly.Value = frmMainScreen.ud_Tc.Value
                Me.ud_SC_poly.Enabled = True
                Me.lbl_Tc.Text = frmMainScreen.gbDizionario.Desc2(2092) & " [" & frmMainScreen.gbUM(7).Unità & "]"
                Me.lbl_SC_UM.Text = frmMainScreen.gbUM(5).Unità
                Me.lbl_SC_UM_poly.Text = frmMainScreen.gbUM(5).Unità
            End If
        Else
            ' Air units take the main-screen values but disable both editors, so here the
            ' conditions can be viewed and not changed.
            Me.panel_modifica_poly.Visible = False
            Me.lbl_title_condizioni_poly.Visible = False
            Me.box_SC.SelectedIndex = frmMainScreen.box_SC.SelectedIndex
            Me.box_SC.Visible = True
            Me.box_SC.Enabled = False
            Me.lbl_gasCoolOT.Visible = False
            Me.ud_SC.Value = frmMainScreen.ud_SC.Value
            Me.ud_SC.Enabled = False

            Me.box_SC_poly.SelectedIndex = frmMainScreen.box_SC.SelectedIndex
            Me.box_SC_poly.Visible = True
            Me.box_SC_poly.Enabled = False
            Me.lbl_gasCoolOT_poly.Visible = False
            Me.ud_SC_poly.Value = frmMainScreen.ud_SC.Value
            Me.ud_SC_poly.Enabled = False


            Me.lbl_Tc.Text = frmMainScreen.gbDizionario.Desc2(199) & " [" & frmMainScreen.gbUM(5).Unità & "]"

            Me.panel_modifica_poly.Visible = False
        End If


        ' The superheat unit label follows the same rule as subcooling: index 0 uses gbUM(6),
        ' otherwise gbUM(5).
        If Me.box_OH.SelectedIndex = 0 Then
            Me.lbl_OH_UM.Text = frmMainScreen.gbUM(6).Unità

        Else
            Me.lbl_OH_UM.Text = frmMainScreen.gbUM(5).Unità
        End If

        If Me.box_OH_poly.SelectedIndex = 0 Then
            Me.lbl_OH_UM_poly.Text = frmMainScreen.gbUM(6).Unità

        Else
            Me.lbl_OH_UM_poly.Text = frmMainScreen.gbUM(5).Unità
        End If


        ' For evaporator superheat, index 1 is shown as a percentage rather than a unit from gbUM.
        If Me.box_EvOH.SelectedIndex = 0 Then
            Me.lbl_EvOH_UM.Text = frmMainScreen.gbUM(6).Unità
        Else
            Me.lbl_EvOH_UM.Text = "%"
        End If

        If Me.box_EvOH_poly.SelectedIndex = 0 Then
            Me.lbl_EvOH_UM_poly.Text = frmMainScreen.gbUM(6).Unità
        Else
            Me.lbl_EvOH_UM_poly.Text = "%"
        End If

        ' The evaporating label always uses gbUM(5), whatever the unit type.
        Me.lbl_Te.Text = frmMainScreen.gbDizionario.Desc2(143) & " [" & frmMainScreen.gbUM(5).Unità & "]"

        'Carico i valori nei textbox: temperature e surriscaldamento
        Me.ud_OH.Value = frmMainScreen.ud_OH.Value
        Me.ud_EvOH.Value = frmMainScreen.ud_EvOH.Value


        Me.ud_OH_poly.Value = frmMainScreen.ud_OH.Value
        Me.ud_EvOH_poly.Value = frmMainScreen.ud_EvOH.Value

#End Region




        'memorizzo i dati in "gbPerformance"
        AcquisizioneDatiSelezione(frmMainScreen.gNumeroCompressore, gbPerformance, False)
        '*********Abilito upDown values*************
        '-----------------------------------------------
        Dim oComp As Compressor
        ' The compressor comes from a different collection for air units, but both use
        ' gbPerformance.Compressor as an index, so AcquisizioneDatiSelezione must already have
        ' run. gbBoxUnitIndex is only updated for air units.
        If Not frmMainScreen.gbIsAirCondUnit Then
            oComp = frmMainScreen.Compressori(gbPerformance.Compressor, "index")
            Me.cmd_calc_poly.Visible = False
            Me.cmd_calc_poly_poly.Visible = True
        Else

            oComp = frmMainScreen.gbUnitàCondensantiAria.Compressori(gbPerformance.Compressor, "index")
            Me.cmd_calc_poly.Visible = False
            Me.cmd_calc_poly_poly.Visible = False
            gbBoxUnitIndex = frmMainScreen.box_Unit.SelectedIndex
        End If


        ' is2stageECO is 0 unless ModelDef is 120 and CName(0) is "2". In that case it is 2 when
        ' isEco is non-zero and 1 when it is zero. The drawing-option combo and its item texts
        ' read this value later.
        If frmMainScreen.Compressori.ModelDef = 120 And oComp.CName(0) = "2" Then
            If gbPerformance.isEco <> 0 Then
                is2stageECO = 2
            Else
                is2stageECO = 1
            End If
        Else
            is2stageECO = 0
        End If

        If Not frmMainScreen.gbIsAirCondUnit Then
            ' With RSH active and a step below 100, the caption adds how many pistons are off, as
            ' Round((1 - step/100) * PistNum). For example, step 50 with 6 pistons gives N.3.
            ' Math.Round rounds halves to even, so step 75 with 6 pistons gives 1.5, which becomes
            ' 2, and step 25 gives 4.5, which becomes 4.
            If frmMainScreen.isRSH And Not gbPerformance.StepValue = 100 Then
                Me.lbl_CName.Text = frmMainScreen.gbDizionario.Item(1) &
                " > " & gbPerformance.CName & " / " & frmMainScreen.gbDizionario.Desc2(83) &
                " > " & gbPerformance.MotorDescription &
                " / " & frmMainScreen.gbDizionario.Desc2(2125) & " > " & gbPerformance.StepValue & " % RSH (N." & Math.Round(((1 - gbPerformance.StepValue / 100) * oComp.PistNum)) & ")"
            Else
                Me.lbl_CName.Text = frmMainScreen.gbDizionario.Item(1) &
                " > " & gbPerformance.CName & " / " & frmMainScreen.gbDizionario.Desc2(83) &
                " > " & gbPerformance.MotorDescription &
                " / " & frmMainScreen.gbDizionario.Desc2(2125) & " > " & gbPerformance.StepValue & " %"
            End If
        Else
            ' The air-unit branch builds the same caption as the non-air branch; only the
            ' compressor lookup above differs.
            If frmMainScreen.isRSH And Not gbPerformance.StepValue = 100 Then
                Me.lbl_CName.Text = frmMainScreen.gbDizionario.Item(1) &
                " > " & gbPerformance.CName & " / " & frmMainScreen.gbDizionario.Desc2(83) &
                " > " & gbPerformance.MotorDescription &
                " / " & frmMainScreen.gbDizionario.Desc2(2125) & " > " & gbPerformance.StepValue & " % RSH (N." & Math.Round(((1 - gbPerformance.StepValue / 100) * oComp.PistNum)) & ")"
            Else
                Me.lbl_CName.Text = frmMainScreen.gbDizionario.Item(1) &
                " > " & gbPerformance.CName & " / " & frmMainScreen.gbDizionario.Desc2(83) &
                " > " & gbPerformance.MotorDescription &
                " / " & frmMainScreen.gbDizionario.Desc2(2125) & " > " & gbPerformance.StepValue & " %"
            End If
        End If
        ' Only an isEco value of exactly 1 adds the ON suffix, while is2stageECO tests for any
        ' non-zero value.
        If gbPerformance.isEco = 1 Then Me.lbl_CName.Text &= " / " & frmMainScreen.gbDizionario.Desc2(66) & " > ON"
        ' Frequency control is offered only when the compressor supports frequency or speed and
        ' GestioneInverter is 0 or 2. Any other value falls to the Else branch with a 0..0 range.
        If (oComp.FreqEnable = True Or oComp.SpeedEnable = True) And (oComp.GestioneInverter = 0 Or oComp.GestioneInverter = 2) Then

            Me.ck_freq.Enabled = True
            Me.ck_freq.Checked = False

            Me.ck_freq_poly.Enabled = True
            Me.ck_freq_poly.Checked = False

            ' Minimum and Maximum are set before Value, because a NumericUpDown throws when Value
            ' lies outside its range. Frequency limits take priority over speed limits when both
            ' are enabled.
            If oComp.FreqEnable Then
                Me.ud_F.Minimum = oComp.MinFrequency
                Me.ud_F.Maximum = oComp.MaxFrequency

                Me.ud_F_poly.Minimum = oComp.MinFrequency
                Me.ud_F_poly.Maximum = oComp.MaxFrequency
            Else
                Me.ud_F.Minimum = oComp.MinSpeed
                Me.ud_F.Maximum = oComp.MaxSpeed

                Me.ud_F_poly.Minimum = oComp.MinSpeed
                Me.ud_F_poly.Maximum = oComp.MaxSpeed
            End If
            Me.ud_F.Value = gbPerformance.Frequency

            Me.ud_F_poly.Value = gbPerformance.Frequency
            ' A GestioneInverter value of 2 forces the frequency box to checked and locks it; a
            ' value of 0 leaves it unchecked for the user to toggle.
            If oComp.GestioneInverter = 2 Then
                Me.ck_freq.Checked = True
                Me.ck_freq.Enabled = False
                Me.ck_freq_poly.Checked = True
                Me.ck_freq_poly.Enabled = False
            Else
                Me.ck_freq.Checked = False
                Me.ck_freq.Enabled = True
                Me.ck_freq_poly.Checked = False
                Me.ck_freq.Enabled = True
            End If
        Else

            ' Setting the range to 0..0 also moves Value to 0, because NumericUpDown clamps Value
            ' when its limits change.
            Me.ck_freq.Enabled = False
            Me.ck_freq.Checked = False
            Me.ud_F.Minimum = 0
            Me.ud_F.Maximum = 0


            Me.ck_freq_poly.Enabled = False
            Me.ck_freq_poly.Checked = False
            Me.ud_F_poly.Minimum = 0
            Me.ud_F_poly.Maximum = 0
        End If

        ' The documentation tab is hidden first and shown again further down only when isCina is
        ' false, so it never stays visible in the other case.
        Call TabPageModule.HideTabPage(Me.tabInfo, "TabDocumentation")

        ' Compressors with motors drop the coupling tab. For the others the Contains check stops
        ' the page from being added a second time when the form reloads.
        If oComp.MotorCount > 0 Then
            'rende invisibile la tab coupling poichè il compressore selezionato non ha combinazioni giunto coprigiunto
            TabPageModule.HideTabPage(Me.tabInfo, "tabCoupling")
            ' The frequency unit label depends on the selected family key: 155, 156 and 157 use
            ' gbUM(8), and all other keys use gbUM(9).
            If Not (frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 157 Or frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 156 Or frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 155) Then

                Me.lbl_F_UM.Text = frmMainScreen.gbUM(9).Unità
                Me.lbl_F_UM_poly.Text = frmMainScreen.gbUM(9).Unità
            Else
                Me.lbl_F_UM.Text = frmMainScreen.gbUM(8).Unità
                Me.lbl_F_UM_poly.Text = frmMainScreen.gbUM(8).Unità
            End If
        Else
            Me.lbl_F_UM.Text = frmMainScreen.gbUM(8).Unità
            Me.lbl_F_UM_poly.Text = frmMainScreen.gbUM(8).Unità

            'mostra la pagina 
            If Not tabInfo.TabPages.Contains(Me.tabCoupling) Then
                TabPageModule.ShowTabPage(Me.tabInfo, "tabCoupling", -1)
            End If
        End If

        '----------------------------------visualizzazione tab Documentazione------------------------------------------------------

        If Not frmMainScreen.isCina Then
            ' The EcoDesign tab is shown for air units when the family is EC, or when the SEPR
            ' label is visible and EcoDesignCert is above 1. GestisciEcodesign below uses the same
            ' test, so the tab never appears without being filled.
            With frmMainScreen
                If .gbIsAirCondUnit Then
                    With frmMainScreen.pBox_Erp
                        If frmMainScreen.gbFamiglieUnità(frmMainScreen.box_FamilyUnits.SelectedIndex).isEC Or (frmMainScreen.lbl_SEPR.Visible And frmMainScreen.EcoDesignCert > 1) Then
                            If Not tabInfo.TabPages.Contains(Me.tabEcoDesign) Then
                                TabPageModule.ShowTabPage(Me.tabInfo, "tabEcoDesign", -1)
                            End If
                        Else
                            TabPageModule.HideTabPage(Me.tabInfo, "tabEcoDesign")
                        End If
                    End With
                Else
                    TabPageModule.HideTabPage(Me.tabInfo, "tabEcoDesign")
                End If
            End With
            'Mostra la tab Documentazione solo se NON è Cina
            TabPageModule.ShowTabPage(Me.tabInfo, "TabDocumentation", -1)
        Else
            TabPageModule.HideTabPage(Me.tabInfo, "tabEcoDesign")
            TabPageModule.HideTabPage(Me.tabInfo, "TabDocumentation")
        End If

        ' Keys from 4100 to 4198 get the coupling note from the dictionary; all other keys get a
        ' single space, which overwrites any earlier text.
        If oComp.Key > 4099 And oComp.Key < 4199 Then
            lbl_coupling.Text = frmMainScreen.gbDizionario.Item(2200)
        Else
            lbl_coupling.Text = " "
        End If
        '***********************Editing Up down with compressor limits********************************
        Dim TeStart As Double
        Dim TeEnd As Double
        Dim TcStart As Double
        Dim TcEnd As Double
        ' The four envelope limits come from the compressor and are then passed through CustomUM
        ' of the matching gbUM entry before filling the sweep start and end boxes.
        oComp.CalcLimEstremi(TeStart, TeEnd, TcStart, TcEnd)
        Me.ud_TeStart.Value = frmMainScreen.gbUM(5).CustomUM(TeStart)
        Me.ud_TeEnd.Value = frmMainScreen.gbUM(5).CustomUM(TeEnd)
        ' For non-SK compressors, type index 1 uses the gbUM(7) unit for both condensing limits.
        ' Index 0 derives the start value from TcStart with the R744 routine and fixes the end
        ' value at 30.
        If Not frmMainScreen.gbIsAirCondUnit Then
            If oComp.Type = "SK" Then
                Me.ud_TcStart.Value = frmMainScreen.gbUM(5).CustomUM(TcStart)
            Else

                If Me.box_SkTk.SelectedIndex = 1 Then
                    Me.ud_TcStart.Value = frmMainScreen.gbUM(7).CustomUM(TcStart)
                Else
                    ' TcStart is scaled by 100000 and passed to T_D for R744, then 273.15 is
                    ' subtracted, so a Kelvin result becomes Celsius. The result is converted with
                    ' gbUM(5), and Math.Ceiling rounds it up, so 24.3 becomes 25.
                    Me.ud_TcStart.Value = Math.Ceiling(frmMainScreen.gbUM(5).CustomUM(LibreriaRefrigerante.T_D("R744", frmMainScreen.gbUM(7).ReverseCustomUM(frmMainScreen.gbUM(7).CustomUM(TcStart)) * 100000) - 273.15))
                    Dim gasCoolTcK As Integer = frmMainScreen.gbUM(7).ReverseCustomUM(TcStart)
                    Dim gasCoolPcK As Integer = LibreriaRefrigerante.T_D("R744", frmMainScreen.gbUM(7).ReverseCustomUM(TcStart) * 100000)
                End If
            End If

            If oComp.Type = "SK" Then
                Me.ud_TcEnd.Value = frmMainScreen.gbUM(5).CustomUM(TcEnd)
            Else

                If Me.box_SkTk.SelectedIndex = 1 Then
                    Me.ud_TcEnd.Value = frmMainScreen.gbUM(7).CustomUM(TcEnd)
                Else
                    Me.ud_TcEnd.Value = frmMainScreen.gbUM(5).CustomUM(30)
                End If
            End If
        Else
            ' Air units ignore the compressor's condensing limits and always sweep 27 to 43,
            ' passed through CustomUM.
            Me.ud_TcStart.Value = frmMainScreen.gbUM(5).CustomUM(27)
            Me.ud_TcEnd.Value = frmMainScreen.gbUM(5).CustomUM(43)
        End If

        ' The default steps are 5 through gbUM(6), except for non-SK type index 1, which uses 10
        ' through gbUM(7).
        Me.ud_TeInc.Value = frmMainScreen.gbUM(6).CustomUM(5)

        If oComp.Type = "SK" Then
            Me.ud_TcInc.Value = frmMainScreen.gbUM(6).CustomUM(5)
        Else
            If Me.box_SkTk.SelectedIndex = 1 Then
                Me.ud_TcInc.Value = frmMainScreen.gbUM(7).CustomUM(10)
            Else
                Me.ud_TcInc.Value = frmMainScreen.gbUM(6).CustomUM(5)
            End If
        End If

        '*****************************************************************************************
        Me.tabInfo.SelectTab(0)
        ' Columns are cleared so the helpers called below rebuild each table from scratch rather
        ' than adding to columns left from an earlier load.
        Me.tblPerformanceDetails.Columns.Clear()
        Me.tblPoly_Custom.Columns.Clear()
        Me.lbl_title1.Visible = False
        Me.panelPoly1.Visible = False
        Me.tblPoly_EN.Columns.Clear()

        ' The same family-key test as for the frequency unit hides the polynomial title, panel,
        ' table and formula for keys 155 to 157.
        If Not (frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 157 Or frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 156 Or frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 155) Then
            Me.lbl_title.Visible = True
            Me.panelPoly.Visible = True
            Me.tblPoly_EN.Visible = True
            Me.lbl_formula_poly.Visible = True
        Else
            Me.lbl_title.Visible = False
            Me.panelPoly.Visible = False
            Me.tblPoly_EN.Visible = False
            Me.lbl_formula_poly.Visible = False
        End If


        'carica il dizionario nella lingua selezionata quale testo per le etichette
        Call AggiornaInterfaccia_Lingua()

        '---------------carica box EnvelopeFe e box EnvelopeTF--------------------------------------------------
        Call RecuperaPolyEN(gbPerformance)
        '---------------------------------------------------------------------------


        'carica il diagramma del campo di lavoro
        Call GestisciAppEnvelope(pBox_AppEnvelope, gbPerformance, Nothing)

        'carica il diagramma del campo di lavoro già  disegnato con i punti in cui è posizionato il compressore
        Call GestioneGraficoImpianto(pBox_PI)

        ' The coupling helper runs after the coupling tab has been shown or hidden above.
        Call GestisciMotoreGiuntoCoprigiunto(gbPerformance)

        Call GestisciDatiTecnici()
        ' The documentation and EcoDesign helpers are skipped when isCina is true, which matches
        ' the tabs hidden earlier in that case.
        If Not frmMainScreen.isCina Then
            Call GestisciDocumentazione()
            'The ErP information is present only for air-cooled units
            With frmMainScreen
                If .gbIsAirCondUnit Then
                    If .gbFamiglieUnità(.box_FamilyUnits.SelectedIndex).isEC Or (frmMainScreen.lbl_SEPR.Visible And frmMainScreen.EcoDesignCert > 1) Then
                        Call GestisciEcodesign()
                    End If
                End If
            End With
        End If

        ' For air units the drawing option starts at index 1 and is enabled only for the listed
        ' KeySeries values. For ModelDef 120 it copies the main screen's box_ECO_ combo for the
        ' current compressor number and is enabled only when is2stageECO is above 0.
        If frmMainScreen.gbIsAirCondUnit Then
            Me.box_DrawingsOption.Visible = True
            Me.box_DrawingsOption.SelectedIndex = 1
            Me.lbl_opzioneDisegno.Visible = True
            Select Case frmMainScreen.gbUnitàCondensantiAria(frmMainScreen.box_Unit.SelectedIndex).KeySeries
                Case 1, 2, 3, 4, 101, 111, 121, 131
                    Me.box_DrawingsOption.Enabled = True
                Case Else
                    Me.box_DrawingsOption.Enabled = False
            End Select
        ElseIf frmMainScreen.Compressori.ModelDef = 120 Then
            Me.box_DrawingsOption.Visible = True
            Me.box_DrawingsOption.Enabled = is2stageECO > 0
            Me.box_DrawingsOption.SelectedIndex = CType(frmMainScreen.Panel2.Controls("box_ECO_" & frmMainScreen.gNumeroCompressore), ComboBox).SelectedIndex
            Me.lbl_opzioneDisegno.Visible = True
        Else
            Me.box_DrawingsOption.Visible = False
            Me.box_DrawingsOption.Enabled = False
            ' Selecting index 1 relies on the combo already holding two items, which
            ' AggiornaInterfaccia_Lingua overwrites by position.
            Me.box_DrawingsOption.SelectedIndex = 1
            Me.lbl_opzioneDisegno.Visible = False
        End If
        gbConsenso = True     'enables event handling of change tabpage
    End Sub
    ''' <summary>
    ''' Writes every caption and combo item text of this form from frmMainScreen.gbDizionario, using
    ''' Desc2 or Item with a fixed index. It also reads is2stageECO and gbIsAirCondUnit, so
    ''' TecData_Load must set those state values first.
    ''' </summary>
    Private Sub AggiornaInterfaccia_Lingua()
        '*********************************************************************************
        'carica il dizionario nella lingua selezionata quale testo per le etichette (propri el oggetti)
        With frmMainScreen.gbDizionario
            Me.lbl_Start.Text = .Desc2(178) 'lingua = ENGLISH (1), ITALIANO (2), ... 
            Me.lbl_End.Text = .Desc2(179) 'lingua = ENGLISH (1), ITALIANO (2), ... 
            Me.lbl_Step.Text = .Desc2(180) 'lingua = ENGLISH (1), ITALIANO (2), ... 
            Me.lbl_Output.Text = .Desc2(228) 'lingua = ENGLISH (1), ITALIANO (2), ... 
            Me.lbl_Option.Text = .Desc2(28) 'lingua = ENGLISH (1), ITALIANO (2), ... 
            Me.lbl_tableType.Text = .Desc2(57) & ":"
            Me.lbl_SkTk.Text = .Desc2(84) & ":"
            Me.lbl_legend.Text = .Desc2(182) & ":"
            Me.lbl_legend1.Text = .Desc2(182) & ":"
            If frmMainScreen.gbIsAirCondUnit Then
                ' The ambient reference shown is 32 for air units and 35 otherwise, converted
                ' through gbUM(5) and followed by its unit.
                Me.lbl_Tamb.Text = .Desc2(199) & "= " & frmMainScreen.gbUM(5).CustomUM(32) & " " & frmMainScreen.gbUM(5).Unità
                Me.lbl_Tamb1.Text = .Desc2(199) & "= " & frmMainScreen.gbUM(5).CustomUM(32) & " " & frmMainScreen.gbUM(5).Unità
            Else
                Me.lbl_Tamb.Text = .Desc2(199) & "= " & frmMainScreen.gbUM(5).CustomUM(35) & " " & frmMainScreen.gbUM(5).Unità
                Me.lbl_Tamb1.Text = .Desc2(199) & "= " & frmMainScreen.gbUM(5).CustomUM(35) & " " & frmMainScreen.gbUM(5).Unità
            End If
            Me.lbl_title.Text = .Desc2(232)
            Me.lbl_title1.Text = .Desc2(2130)
            ' The frequency caption always says 50 Hz; it does not follow the limits set on ud_F.
            Me.lbl_Freq.Text = .Desc2(138) & " = 50 Hz"
            Me.lbl_title_condizioni_poly.Text = .Desc2(253)
            Me.lbl_Distance.Text = .Desc2(252) & ":"
            If frmMainScreen.gbIsAirCondUnit Then
                Me.lbl_opzioneDisegno.Text = .Desc2(502) & ":"
            Else
                ' Non-air units reuse the main screen's ECO label text instead of a dictionary
                ' entry.
                Me.lbl_opzioneDisegno.Text = frmMainScreen.lbl_Eco.Text & ":"
            End If
            Me.cmd_Export_Perf.Text = .Desc2(39)
            Me.cmd_calc_poly.Text = .Desc2(2128)
            Me.cmd_calc_poly_poly.Text = .Desc2(2128)
            Me.cmd_Calc.Text = .Desc2(2127)
            Me.cmd_print.Text = .Desc2(38)
            Me.cmd_Export_poly.Text = .Desc2(39)
            Me.cmd_Export_polyCustom.Text = .Desc2(39)
            Me.cmd_Export_Tec.Text = .Desc2(39)
            Me.cmd_Export_Coupling.Text = .Desc2(39)
            'ck_v1 Antica versione                        EN ENG_ DE GER_ FR FRA_ ES SPA_ IT  ITA_ RU  RUS_ TR TR_ PT
            Me.ck_v1.Text = .Desc2(72) 'PISTON MODULES    66 PISTON MODULES V1.00                        064 V1.00
            Me.ck_v2.Text = .Desc2(75) 'SCREW MODULES     69 SCREW MODULES V1.00                         067 V1.00
            Me.ck_v3.Text = .Desc2(78) 'RSH ON PISTON     72 RSH ON PISTON MODULES V1.00                 070 V1.00
            Me.ck_v4.Text = .Desc2(77) 'INJ. RSH ON PLS   71 INJ. RSH ON PLS MODULES   V1.00             069 V1.00
            Me.ck_v5.Text = .Desc2(79) 'ECO ON PISTON     73 ECO ON PISTON MODULES   V1.00               071 V1.00
            Me.ck_v6.Text = .Desc2(98) 'INJ. ECO ON PLS   92 INJ. ECO ON PLS MODULES V1.00               090 V1.00
            Me.ck_v7.Text = .Desc2(76) 'BOOST ON PISTON   70 BOOST ON PISTON MODULES   V1.00             068 V1.00
            Me.ck_v8.Text = .Desc2(74) 'HELICORE          68 HELICORE MODULES V1.00                      066 V1.00
            Me.ck_v9.Text = .Desc2(287) 'ECO ON PISTON + ECO ON PISTON V1.00 073+073
            Me.ck_v10.Text = .Desc2(288) 'Version V2.00 072+072

            Me.ck_freq.Text = .Desc2(2129)
            Me.ck_freq_poly.Text = .Desc2(2129)


            Me.opt_1.Text = .Desc2(225)
            Me.opt_2.Text = .Desc2(227)
            ' Each combo's SelectedIndexChanged handler is detached while its item texts are
            ' rewritten and attached again afterwards, so relabeling does not run the handlers.
            ' Assigning Items(0) and Items(1) replaces existing entries and needs both to be
            ' present.
            RemoveHandler box_OH.SelectedIndexChanged, AddressOf box_OH_SelectedIndexChanged
            Me.box_OH.Items(0) = .Desc2(95)
            Me.box_OH.Items(1) = .Desc2(96)
            AddHandler box_OH.SelectedIndexChanged, AddressOf box_OH_SelectedIndexChanged
            RemoveHandler box_OH_poly.SelectedIndexChanged, AddressOf box_OH_poly_SelectedIndexChanged
            Me.box_OH_poly.Items(0) = .Desc2(95)
            Me.box_OH_poly.Items(1) = .Desc2(96)
            AddHandler box_OH_poly.SelectedIndexChanged, AddressOf box_OH_poly_SelectedIndexChanged
            RemoveHandler box_EvOH.SelectedIndexChanged, AddressOf box_EvOH_SelectedIndexChanged
            Me.box_EvOH.Items(0) = .Desc2(93)
            Me.box_EvOH.Items(1) = .Desc2(105)
            AddHandler box_EvOH.SelectedIndexChanged, AddressOf box_EvOH_SelectedIndexChanged
            RemoveHandler box_EvOH_poly.SelectedIndexChanged, AddressOf box_EvOH_poly_SelectedIndexChanged
            Me.box_EvOH_poly.Items(0) = .Desc2(93)
            Me.box_EvOH_poly.Items(1) = .Desc2(105)
            AddHandler box_EvOH_poly.SelectedIndexChanged, AddressOf box_EvOH_poly_SelectedIndexChanged
            RemoveHandler box_SC.SelectedIndexChanged, AddressOf box_SC_SelectedIndexChanged
            Me.box_SC.Items(0) = .Desc2(124)
            Me.box_SC.Items(1) = .Desc2(125)
            AddHandler box_SC.SelectedIndexChanged, AddressOf box_SC_SelectedIndexChanged
            RemoveHandler box_SC_poly.SelectedIndexChanged, AddressOf box_SC_poly_SelectedIndexChanged
            Me.box_SC_poly.Items(0) = .Desc2(124)
            Me.box_SC_poly.Items(1) = .Desc2(125)
            AddHandler box_SC_poly.SelectedIndexChanged, AddressOf box_SC_poly_SelectedIndexChanged
            RemoveHandler box_SkTk.SelectedIndexChanged, AddressOf box_SkTk_SelectedIndexChanged
            Me.box_SkTk.Items(0) = .Desc2(2099)
            Me.box_SkTk.Items(1) = .Desc2(2100)
            AddHandler box_SkTk.SelectedIndexChanged, AddressOf box_SkTk_SelectedIndexChanged

            ' The drawing-option handler is removed for the same reason before its two texts are
            ' set.
            RemoveHandler box_DrawingsOption.SelectedIndexChanged, AddressOf box_DrawingsUnitsOption_SelectedIndexChanged
            If frmMainScreen.gbIsAirCondUnit Then
                Me.box_DrawingsOption.Items(0) = .Desc2(500)
                Me.box_DrawingsOption.Items(1) = .Desc2(501)
            Else
                ' When the compressor is not two-stage, both entries get the text of box_Eco_1
                ' item 0, so either index shows the same label.
                If is2stageECO > 0 Then
                    Me.box_DrawingsOption.Items(0) = frmMainScreen.box_Eco_1.Items(0)
                    Me.box_DrawingsOption.Items(1) = frmMainScreen.box_Eco_1.Items(1)
                Else
                    Me.box_DrawingsOption.Items(0) = frmMainScreen.box_Eco_1.Items(0)
                    Me.box_DrawingsOption.Items(1) = frmMainScreen.box_Eco_1.Items(0)
                End If
            End If

            AddHandler box_DrawingsOption.SelectedIndexChanged, AddressOf box_DrawingsUnitsOption_SelectedIndexChanged

            ' These tab pages are looked up by name and are expected to be present at this point;
            ' only the two that follow are wrapped in Try.
            Me.tabInfo.TabPages("tabPerformance").Text = .Desc2(111)
            Me.tabInfo.TabPages("tabAppEnvelope").Text = .Desc2(112)
            Me.tabInfo.TabPages("tabPoly").Text = .Desc2(115)
            Me.tabInfo.TabPages("tabTecData").Text = .Desc2(110)
            Me.tabInfo.TabPages("tabSound").Text = .Desc2(2131)
            Me.tabInfo.TabPages("tabDrawing").Text = .Desc2(113)

            Try
                Me.tabInfo.TabPages("Tab_PIdiagram").Text = .Desc2(504)
            Catch
            End Try

            '-----------------coupling-----------------------
            Try
                ' The coupling tab may have been removed by TecData_Load before this runs, so the
                ' same empty Catch covers the missing page.
                Me.tabInfo.TabPages("tabCoupling").Text = .Item(1083) 'Elastic coupling selection  
            Catch
            End Try

            Me.tabInfo.ItemSize = New Size(120, 18)
            If Me.tabInfo.TabPages("Tab_PIdiagram").Text = "P&I Diagram" Then Me.tabInfo.TabPages("Tab_PIdiagram").Text = "P&I Diagram          "
        End With

    End Sub
#Region "P&I Diagram"
    ''' <summary>
    ''' Refresh invalidates the picture box and repaints it at once. Because the parameter is typed
    ''' Object, the call is late-bound and compiles only with Option Strict Off.
    ''' </summary>
    Private Sub GestioneGraficoImpianto(pBox_PI As Object)
        pBox_PI.Refresh()

    End Sub
#End Region

End Class
