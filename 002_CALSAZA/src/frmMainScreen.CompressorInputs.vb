' Drives the compressor-input area of the main form: navigation buttons, the compressor combos
' that rebuild each compressor's step and economizer lists and its frequency/speed limits, the two
' calculation-mode options, the power supply combos, and clicks on the application envelope
' picture. Controls for up to six compressors are looked up by name in Panel2 using a numeric
' suffix, so "box_Step_3" and "ud_F_3" belong to compressor 3. Shared flags steer the flow.
' gbInternal is raised around programmatic control changes, and gbConsenso gates envelope redraws.
' gbStart holds back CalcolaPerformance, gbSelectionMode (set from opt_Calc_2) routes navigation
' through tblSelection rows and locks manual inputs, and gbIsAirCondUnit takes compressors from
' gbUnitàCondensantiAria.Compressori instead of Compressori.
Partial Public Class frmMainScreen
    Inherits Form

    ''' <summary>
    ''' Copies each compressor's model index and economizer choice from Ciclo into combos
    ''' 1..CountSingleComp; Ciclo is indexed from 1, and every named combo must exist in Panel2 up
    ''' to that count.
    ''' </summary>
    Private Sub AggiornaInput(ByRef Ciclo As PerformanceTOT)
        Dim combo As ComboBox
        Dim upDown As NumericUpDown

        For i As Integer = 1 To Ciclo.CountSingleComp
            combo = Panel2.Controls("box_Comp_" & i)
            combo.SelectedIndex = Ciclo(i).Compressor

            ' Set after box_Comp_i because changing the compressor index fires
            ' box_Comp_x_SelectedIndexChanged, which clears and refills this economizer list.
            combo = Panel2.Controls("box_Eco_" & i)
            combo.SelectedIndex = Ciclo(i).isEco

            upDown = Panel2.Controls("ud_Ratio_" & i)

        Next
    End Sub

    ''' <summary>
    ''' Steps forward one entry and stops at the last one without wrapping: compressor 1's list for
    ''' plain compressors, the unit list for air units, or the next tblSelection row in selection
    ''' mode.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles cmd_avanti.Click
        If Not gbIsAirCondUnit Then
            If Not box_Comp_1.SelectedIndex = box_Comp_1.Items.Count - 1 Then
                box_Comp_1.SelectedIndex += 1
            End If
        Else
            If Not gbSelectionMode Then
                If Not box_Unit.SelectedIndex = box_Unit.Items.Count - 1 Then
                    box_Unit.SelectedIndex += 1
                End If
            Else
                If tblSelection.RowCount > 0 Then
                    ' CurrentRow is only read after RowCount > 0 has been checked.
                    Dim currPos As Integer = tblSelection.CurrentRow.Index
                    If currPos < tblSelection.Rows.Count - 1 Then
                        tblSelection.ClearSelection()
                        tblSelection.CurrentCell = tblSelection(0, currPos + 1)
                        tblSelection.CurrentRow.Selected = True
                        ' gbSelectionMode_temp is False only while box_Unit is changed to the
                        ' row's header text, and it is raised again right after.
                        gbSelectionMode_temp = False
                        box_Unit.SelectedItem = tblSelection.Rows(currPos + 1).HeaderCell.Value
                        gbSelectionMode_temp = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirror of the forward button: steps back one entry and stops at index 0.
    ''' </summary>
    Private Sub cmd_meno_Click(sender As Object, e As EventArgs) Handles cmd_meno.Click
        If Not gbIsAirCondUnit Then
            If Not box_Comp_1.SelectedIndex = 0 Then
                box_Comp_1.SelectedIndex -= 1
            End If
        Else
            If Not gbSelectionMode Then
                If Not box_Unit.SelectedIndex = 0 Then
                    box_Unit.SelectedIndex -= 1
                End If
            Else
                If tblSelection.RowCount > 0 Then
                    Dim currPos As Integer = tblSelection.CurrentRow.Index
                    If currPos > 0 Then
                        tblSelection.ClearSelection()
                        tblSelection.CurrentCell = tblSelection(0, currPos - 1)
                        tblSelection.CurrentRow.Selected = True
                        gbSelectionMode_temp = False
                        box_Unit.SelectedItem = tblSelection.Rows(currPos - 1).HeaderCell.Value
                        gbSelectionMode_temp = True
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub lbl_Title_MouseDown(sender As Object, e As MouseEventArgs) Handles lbl_Title.MouseDown

    End Sub

    Private Sub lbl_Title_MouseMove(sender As Object, e As MouseEventArgs) Handles lbl_Title.MouseMove

    End Sub

    ''' <summary>
    ''' Shared by box_Comp_1..6. The last character of the sender's name picks the row of controls.
    ''' The handler rebuilds that row's step and economizer lists, sets the frequency/speed range
    ''' and enable states, then redraws the envelope and recalculates.
    ''' </summary>
    Private Sub box_Comp_x_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_Comp_1.SelectedIndexChanged, box_Comp_2.SelectedIndexChanged, box_Comp_6.SelectedIndexChanged, box_Comp_5.SelectedIndexChanged, box_Comp_4.SelectedIndexChanged, box_Comp_3.SelectedIndexChanged
        Dim control As ComboBox
        Dim txt As String
        Dim ID As Integer
        Dim tmp As NumericUpDown
        Dim tmp2 As New NumericUpDown
        Dim tmp3 As New NumericUpDown
        Dim tmp4 As New ComboBox
        Dim tmp5 As New ComboBox


        control = CType(sender, ComboBox)
        ID = control.SelectedIndex
        ' Taking only the last character works because the suffixes are single digits 1..6, e.g.
        ' box_Comp_4 gives "4".
        txt = control.Name.ToString.Last

        Dim currComp As New Compressor
        If Not gbIsAirCondUnit Then
            ' The combo's SelectedIndex is used as the "index" lookup into the compressor list of
            ' the current mode.
            currComp = Compressori(ID, "index")
        Else
            currComp = gbUnitàCondensantiAria.Compressori(ID, "index")
        End If

        With currComp
            control = CType(Panel2.Controls("box_Step_" & txt), ComboBox)
            control.Items.Clear()

            Dim iSelItem As Integer = 0

            ' Only positive StepValue entries are listed. The first six positions show the plain
            ' value, later ones show a piston count: StepValue 50 with PistNum 4 gives Round((1 -
            ' 0.5) * 4) = 2, shown as "50 RSH (N. 2)". iSelItem ends equal to the number of items
            ' added.
            For i As Integer = 0 To .StepCount - 1
                If .StepValue(i) > 0 Then
                    If i <= 5 Then
                        control.Items.Add(.StepValue(i))
                        iSelItem += 1
                    Else
                        control.Items.Add(.StepValue(i) & " RSH (N. " & Math.Round((1 - .StepValue(i) / 100) * .PistNum) & ")")
                        iSelItem += 1
                    End If
                End If
            Next
            'Modificato in data 20 nov 2023
            'Sblocco sistematico solo sulla versione di calcolo senza convalida dei compressori hotgas
            If currComp.CName.Contains("AX") And control.Items(control.Items.Count - 1).ToString.Contains("RSH") And Not SbloccaRSH_AX Then
                ' When the name contains "AX", the last step is an RSH entry and SbloccaRSH_AX is
                ' off, the whole list collapses to a single "100"; these checks read the last
                ' item, so at least one positive step must have been added.
                control.Items.Clear()
                control.Items.Add("100")
            ElseIf (currComp.Refrigerant = "R407A" OrElse currComp.Refrigerant = "R407F" OrElse currComp.Refrigerant = "R407C") And control.Items(control.Items.Count - 1).ToString.Contains("RSH") And Not SbloccaRSH_AX Then
                ' Same collapse to "100" for R407A, R407F and R407C compressors whose list ends
                ' with an RSH step.
                control.Items.Clear()
                control.Items.Add("100")
            ElseIf (currComp.Refrigerant = "R449A" OrElse currComp.Refrigerant = "R448A") And control.Items(control.Items.Count - 1).ToString.Contains("RSH") And Not SbloccaRSH_AX Then
                ' For R449A/R448A the list is trimmed instead: names starting with "Z" lose the
                ' last entry, names starting with "W" lose the last two. With 8 items, Z removes
                ' index 7, and W removes index 7 then index 6.
                If currComp.CName.First = "Z" Then
                    control.Items.RemoveAt(iSelItem - 1)
                ElseIf currComp.CName.First = "W" Then
                    control.Items.RemoveAt(iSelItem - 1)
                    control.Items.RemoveAt(iSelItem - 2)
                End If
            End If
            ' The step reset to the first entry is wrapped in gbInternal, then popolaMotoriDisp
            ' refreshes the motor options for the new compressor.
            gbInternal = True
            control.SelectedIndex = 0
            gbInternal = False
            popolaMotoriDisp()

            control = CType(Panel2.Controls("box_Eco_" & txt), ComboBox)
            control.Items.Clear()
            ' The economizer list always holds the "not present" entry, and the "present" entry is
            ' added only when EcoEnable is set.
            control.Items.Add(gbDizionario.Desc2(53)) '“Non presente”
            If .EcoEnable Then control.Items.Add(gbDizionario.Desc2(66)) '“Presente”

            gbInternal = True
            If control.Items.Count = 2 Then
                ' gbEcoMemory is zero-based per compressor, so compressor 3 restores
                ' gbEcoMemory(2); txt is converted to a number implicitly.
                control.SelectedIndex = gbEcoMemory(txt - 1)
            Else
                control.SelectedIndex = 0
            End If
            gbInternal = False

            ' tmp is ud_F (frequency or speed), tmp2 ud_FS, tmp3 ud_VS, tmp4 the step combo and
            ' tmp5 the economizer combo of the same row.
            tmp = CType(Panel2.Controls("ud_F_" & txt), NumericUpDown)
            tmp2 = CType(Panel2.Controls("ud_FS_" & txt), NumericUpDown)
            tmp3 = CType(Panel2.Controls("ud_VS_" & txt), NumericUpDown)
            tmp4 = CType(Panel2.Controls("box_Step_" & txt), ComboBox)
            tmp5 = CType(Panel2.Controls("box_ECO_" & txt), ComboBox)

            gbInternal = True

            ' And binds tighter than Or, so this reads ((FreqEnable Or SpeedEnable) And
            ' GestioneInverter = 0) Or GestioneInverter = 2.
            If (.FreqEnable Or .SpeedEnable) And .GestioneInverter = 0 Or .GestioneInverter = 2 Then
                If Not gbSelectionMode Then
                    tmp3.Enabled = True
                    tmp.Enabled = True
                End If
                ' The ud_F range comes from the frequency limits when FreqEnable is set, otherwise
                ' from the speed limits.
                If .FreqEnable Then
                    tmp.Minimum = .MinFrequency
                    tmp.Maximum = .MaxFrequency
                Else
                    tmp.Minimum = .MinSpeed
                    tmp.Maximum = .MaxSpeed
                End If

                If .GestioneInverter = 2 Then
                    ' Compressore compatibile con la variazione della frequenza 100% ma non può far lavorare la ventola di cella sempre. 
                    tmp3.Value += tmp2.Value 'non si può usare l'input a(txt) causa aggiornamento del grafico
                    ' With GestioneInverter 2, the FS share is folded into VS before FS is zeroed:
                    ' FS 1 and VS 0 become VS 1 and FS 0. The step is then locked to its first
                    ' entry.
                    tmp2.Value = 0

                    If Not gbSelectionMode Then
                        tmp2.Enabled = False
                    End If
                    tmp4.SelectedIndex = 0

                    If Not gbSelectionMode Then tmp4.Enabled = False
                Else
                    If Not gbSelectionMode Then tmp2.Enabled = True
                    If Not gbSelectionMode Then tmp4.Enabled = True
                End If


                ' Air units have only compressor 1, and its step combo and label are shown only
                ' while the inverter box is unchecked.
                If gbIsAirCondUnit Then
                    ck_Inv_1.Visible = True
                    box_Step_1.Visible = Not ck_Inv_1.Checked
                    lbl_Step.Visible = box_Step_1.Visible
                End If
            Else
                ' The fixed-speed branch hides and clears the inverter box, moves VS into FS
                ' outside selection mode, and pins ud_F to 50 within 50..60 with the field
                ' disabled.
                ck_Inv_1.Visible = False
                ck_Inv_1.Checked = False
                If Not gbSelectionMode Then
                    tmp3.Enabled = False
                    tmp2.Value += tmp3.Value
                    tmp3.Value = 0
                End If
                tmp.Enabled = False
                tmp.Minimum = 50
                tmp.Maximum = 60
                tmp.Value = 50
                If Not gbSelectionMode Then tmp2.Enabled = True
                If Not gbSelectionMode Then tmp4.Enabled = True
            End If


            ' gbInternal drops before redrawing. The envelope is redrawn only while gbConsenso is
            ' True, and pBox_AppEnvelope_MouseUp clears it while it writes new values.
            gbInternal = False
            If gbConsenso Then
                Call CalcolaEstremiGrafico()
                Call GestisciAppEnvelope(pBox_AppEnvelope)
                GestisciPuntoSelezione(0) 'Aggiunto qui e non in controllainput
                Call GestisciLimitiInput()
                pBox_AppEnvelope.Refresh()
            End If


            ' After startup the performance is recalculated, and ud_F stays enabled only while
            ' some share is on variable speed (VS > 0).
            If gbStart = False And gbConsenso Then
                If gbOKCalcUnit Then
                    Call CalcolaPerformance()
                    If tmp3.Value = 0 Then
                        tmp.Enabled = False
                    Else
                        tmp.Enabled = True
                    End If
                End If

            Else
                'Attivazione Velocità fissa nella selezione di unità in modalità selezione
                If gbStart Then
                    ' At startup outside selection mode, a default split is set: all variable
                    ' speed for inverter-managed GestioneInverter 2 compressors, otherwise all
                    ' fixed speed with ud_F disabled.
                    If Not gbSelectionMode Then
                        If (.FreqEnable Or .SpeedEnable) And .GestioneInverter = 2 Then
                            tmp2.Value = 0
                            tmp3.Value = 1
                        Else
                            tmp2.Value = 1
                            tmp3.Value = 0
                            tmp.Enabled = False
                        End If
                    End If

                End If
            End If
            'abilitato spegnimento
            If tmp5.SelectedIndex = 1 Then
                ' With the economizer present the step is reset to its first entry, and it stays
                ' locked for ModelDef 158..200, 300 and 301.
                tmp4.SelectedIndex = 0
                If (Compressori.ModelDef >= 158 And Compressori.ModelDef <= 200) Or Compressori.ModelDef = 300 Or Compressori.ModelDef = 301 Then 'Solo Ulisse e XHE sono dotati di OFF
                    tmp4.Enabled = False
                Else
                    tmp4.Enabled = True
                End If
            Else
                ' Without the economizer the step combo is enabled again, except for ModelDef 155,
                ' 156 and 157.
                If Not Compressori.ModelDef = 157 And Not Compressori.ModelDef = 156 And Not Compressori.ModelDef = 155 Then tmp4.Enabled = True
            End If

        End With 'currcomp


    End Sub

    ''' <summary>
    ''' Index 0 shows the box_SC choice and hides lbl_pc. Index 1 reads ud_SC as a pressure (default
    ''' 90 in the user's pressure unit), takes ud_Tc from optimizeGasCoolerTemperature, and shows
    ''' and ticks the suggestion box.
    ''' </summary>
    Private Sub box_SkTk_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_SkTk.SelectedIndexChanged
        Select Case box_SkTk.SelectedIndex
            Case 0 '“Skiller”
                lbl_Tc.Text = gbDizionario.Desc2(144) & "(" & gbDizionario.Desc2(68) & "):"
                box_SC.Visible = True
                lbl_pc.Visible = False

                'Cambio default SC se ipertec
                If Famiglie(box_Family.SelectedIndex, "index").key > 210 And Famiglie(box_Family.SelectedIndex, "index").key < 220 Then
                    ' For family keys 211..219, Tc defaults to 30 in the user's temperature unit.
                    ' ud_SC defaults to 0 for index 0 (K) or 30 for index 1 (°C), and any other
                    ' index is forced back to 0.
                    ud_Tc.Value = gbUM(id_pu.U_Temperature).CustomUM(30) 'G.C.T. a 30°C
                    If box_SC.SelectedIndex = 0 Then ' K
                        lbl_SC_UM.Text = gbUM(id_pu.U_Temperatura_K).Unità
                        ud_SC.Value = gbUM(id_pu.U_Temperatura_K).CustomUM(0)
                    ElseIf box_SC.SelectedIndex = 1 Then 'C
                        lbl_SC_UM.Text = gbUM(id_pu.U_Temperature).Unità
                        ud_SC.Value = gbUM(id_pu.U_Temperature).CustomUM(30)
                    Else
                        box_SC.SelectedIndex = 0
                        lbl_SC_UM.Text = gbUM(id_pu.U_Temperatura_K).Unità
                        ud_SC.Value = gbUM(id_pu.U_Temperatura_K).CustomUM(0)
                    End If

                End If
                ' The gas-cooler suggestion box applies only to index 1, so it is hidden and
                ' unticked here.
                ck_SuggestGCP.Visible = False
                ck_SuggestGCP.Checked = False

            Case 1 '“T condens. transc.”
                lbl_Tc.Text = gbDizionario.Desc2(2091) & ":" '“Pressione di condensazione transcritica”
                box_SC.Visible = False
                lbl_pc.Visible = True
                lbl_SC_UM.Text = gbUM(id_pu.U_Pressure).Unità
                ud_SC.Value = gbUM(id_pu.U_Pressure).CustomUM(90)
                ud_Tc.Value = optimizeGasCoolerTemperature()
                ck_SuggestGCP.Visible = True
                ck_SuggestGCP.Checked = True
        End Select
        ' Both cases then refresh input limits, the selection point and the envelope, and
        ' recalculate unless still starting.
        Call GestisciLimitiInput()
        GestisciPuntoSelezione(0)
        pBox_AppEnvelope.Refresh()
        If Not gbStart Then Call CalcolaPerformance()
    End Sub

    Private Sub cmd_info_Click(sender As Object, e As EventArgs) Handles cmd_info.Click
        cmd_Calc.Focus()
        ' Opens the info form modally after moving focus to cmd_Calc.
        frm_info.ShowDialog()
    End Sub

    ''' <summary>
    ''' Mode 1: hides the ratio fields and the selection table, and lets the connection combos be
    ''' edited only when automaticConn is off; IsNothing skips rows that lack these controls.
    ''' </summary>
    Private Sub opt_Calc_1_CheckedChanged(sender As Object, e As EventArgs) Handles opt_Calc_1.CheckedChanged
        Dim tmp As NumericUpDown
        Dim tmp1 As ComboBox
        If opt_Calc_1.Checked Then

            For Z = 1 To 6
                tmp = Panel2.Controls("ud_Ratio_" & Z)
                If Not IsNothing(tmp) Then tmp.Visible = False

                tmp1 = Panel2.Controls("box_conn_" & Z)
                If Not IsNothing(tmp1) Then tmp1.Enabled = Not automaticConn
            Next

            lbl_Ratio.Visible = False

            tblSelection.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Fires on both check and uncheck. When checked, ratio fields follow their compressor combo's
    ''' visibility and selection-mode flags are raised. When unchecked, connection combos follow
    ''' automaticConn and the flags are cleared. Then the per-row enable states and default
    ''' frequencies are reapplied.
    ''' </summary>
    Private Sub opt_Calc_2_CheckedChanged(sender As Object, e As EventArgs) Handles opt_Calc_2.CheckedChanged
        Dim i As Integer
        Dim tmp As NumericUpDown
        Dim tmp1 As ComboBox
        Dim tmp2 As CheckBox
        Dim curr_Comp As Integer
        Dim tmp3, tmp4 As NumericUpDown
        Dim CompressoriUnità As New ListWelrevioCompressors

        If Not gbIsAirCondUnit Then
            CompressoriUnità = Compressori
        Else
            CompressoriUnità = gbUnitàCondensantiAria.Compressori
        End If


        If opt_Calc_2.Checked Then
            For Z = 1 To 6
                tmp1 = Panel2.Controls("box_Comp_" & Z)
                tmp = Panel2.Controls("ud_Ratio_" & Z)
                tmp2 = Panel2.Controls("ck_C" & Z)


                tmp.Visible = tmp1.Visible
                ' Each ratio field is aligned 2 pixels above the matching ck_C checkbox row.
                tmp.Location = New Point(tmp.Location.X, tmp2.Location.Y - 2)

                tmp1 = Panel2.Controls("box_conn_" & Z)
                If Not IsNothing(tmp1) Then tmp1.Enabled = False

            Next


            lbl_Ratio.Visible = True


            gbSelectionMode = True
            gbSelectionMode_temp = True


        Else
            For Z = 1 To 6

                tmp1 = Panel2.Controls("box_conn_" & Z)
                If Not IsNothing(tmp1) Then tmp1.Enabled = Not automaticConn

            Next


            gbSelectionMode = False
            gbSelectionMode_temp = False


        End If

        ud_QTarget.Visible = opt_Calc_2.Checked
        lbl_QTarget.Visible = opt_Calc_2.Checked
        lbl_QTarget_UM.Visible = opt_Calc_2.Checked
        cmd_ColdRoom.Visible = opt_Calc_2.Checked

        Dim maxComp As Integer
        If Not gbIsAirCondUnit Then
            ' Air units show one compressor row, the others six.
            maxComp = 6
        Else
            maxComp = 1
        End If

        box_Unit.Enabled = Not opt_Calc_2.Checked

        For i = 1 To maxComp
            tmp1 = Panel2.Controls("box_Comp_" & i)

            tmp1.Enabled = Not opt_Calc_2.Checked
            ' SelectedIndex is -1 with nothing chosen, and the inverter lookups below are skipped
            ' in that case.
            curr_Comp = tmp1.SelectedIndex

            tmp1 = Panel2.Controls("box_Step_" & i)
            ' Every mode change resets the step to its first entry.
            tmp1.SelectedIndex = 0
            ' gbSelectionMode was just set from opt_Calc_2, so in selection mode the step combo is
            ' disabled. Otherwise it is enabled unless the compressor has GestioneInverter 2.
            If gbSelectionMode Then
                tmp1.Enabled = Not opt_Calc_2.Checked
            Else
                If curr_Comp > -1 Then
                    Dim flagInverter As Boolean = CompressoriUnità(curr_Comp, "index").GestioneInverter = 2
                    If Not flagInverter Then tmp1.Enabled = Not opt_Calc_2.Checked
                End If
            End If


            tmp = Panel2.Controls("ud_F_" & i)
            tmp3 = Panel2.Controls("ud_VS_" & i)
            tmp4 = Panel2.Controls("ud_FS_" & i)

            If gbSelectionMode Then
                tmp.Enabled = False
                If gbIsAirCondUnit Then tblSelection.Visible = True
            Else
                If curr_Comp > -1 Then
                    ' Variable-capable compressors enable ud_F and ud_VS, and ud_FS is disabled
                    ' only for GestioneInverter 2; ON-OFF compressors disable ud_F and ud_VS.
                    If (CompressoriUnità(curr_Comp, "index").FreqEnable Or CompressoriUnità(curr_Comp, "index").SpeedEnable) And (CompressoriUnità(curr_Comp, "index").GestioneInverter = 0 Or CompressoriUnità(curr_Comp, "index").GestioneInverter = 2) Then 'Se False compressore solo ON-OFF
                        tmp.Enabled = True
                        tmp3.Enabled = True
                        If CompressoriUnità(curr_Comp, "index").GestioneInverter = 2 Then
                            tmp4.Enabled = False
                        Else
                            tmp4.Enabled = True
                        End If
                    Else
                        tmp.Enabled = False
                        tmp3.Enabled = False
                        If Not gbSelectionMode Then tmp1.Enabled = True
                        tmp4.Enabled = True
                    End If
                End If
            End If

            ' Default frequency: a power-supply index above 0 reads the family's
            ' ValueFrequency(index - 1), so index 2 reads ValueFrequency(1). Air units look up the
            ' family keyed by ModelDef.
            Dim idFamiglia As Integer = box_Family.SelectedIndex
            Dim idAlimentazione As Integer = box_powerSup.SelectedIndex

            If idAlimentazione > 0 Then
                gbInternal = True
                If Not gbIsAirCondUnit Then
                    tmp.Value = Famiglie(idFamiglia, "index").ValueFrequency(idAlimentazione - 1)
                Else
                    tmp.Value = Famiglie(gbUnitàCondensantiAria.Compressori.ModelDef, "key").ValueFrequency(idAlimentazione - 1)
                End If
                gbInternal = False
            Else
                gbInternal = True
                ' Index 0 uses the first motor's NomF for motor families other than keys 155..157.
                ' Otherwise it uses NomSpeed when the frequency unit label is "50 Hz", else
                ' Speed60Hz.
                If Famiglie(idFamiglia, "index").WithMotor AndAlso (Not Famiglie(gbFamigliaSelezionata, "index").key = 157 And Not Famiglie(gbFamigliaSelezionata, "index").key = 156 And Not Famiglie(gbFamigliaSelezionata, "index").key = 155) Then
                    tmp.Value = CompressoriUnità(0, "index").Motors(0).NomF
                ElseIf gbUM(id_pu.U_Frequency).Unità = "50 Hz" Then
                    tmp.Value = CompressoriUnità(0, "index").NomSpeed
                Else
                    tmp.Value = CompressoriUnità(0, "index").Speed60Hz
                End If
                gbInternal = False
            End If
        Next

        If gbIsAirCondUnit Then
            box_Comp_1.Enabled = False
            ' For air units the compressor cannot be changed, and the frequency field and its
            ' label follow the inverter checkbox.
            ud_F_1.Visible = ck_Inv_1.Checked
            lbl_F.Visible = ck_Inv_1.Checked

            'Gestione velocità della ventola ed abilitazione opzione automatica calcolo velocità
            If gbFamiglieUnità(box_FamilyUnits.SelectedIndex).isEC Then

                ' For EC fan families the fan speed combo is editable only in mode 1.
                box_fanSpeed.Enabled = opt_Calc_1.Checked

            End If
        End If

        If Not gbStart And gbOKCalcUnit Then Call CalcolaPerformance()

    End Sub

    ''' <summary>
    ''' In mode 2 every ud_F takes the frequency from the selected power supply, or the
    ''' family/compressor default for index 0, then the performance is refreshed.
    ''' </summary>
    Private Sub box_powerSup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_powerSup.SelectedIndexChanged
        Dim j, id_ As Integer
        Dim CompressoriUnità As ListWelrevioCompressors
        Dim tmp As NumericUpDown

        If Not gbIsAirCondUnit Then
            CompressoriUnità = Compressori
        Else
            CompressoriUnità = gbUnitàCondensantiAria.Compressori
        End If

        If opt_Calc_2.Checked Then
            id_ = box_powerSup.SelectedIndex
            j = box_Family.SelectedIndex
            For i As Integer = 1 To 6
                tmp = Panel2.Controls("ud_F_" & i)
                If id_ > 0 Then
                    Try
                        ' Reads the third "/"-separated field of the item text. A missing field,
                        ' non-numeric text or a value outside the field's range throws, and ud_F
                        ' keeps its value.
                        tmp.Value = box_powerSup.SelectedItem.ToString.Split("/"c)(2)

                    Catch
                    End Try
                Else
                    If Famiglie(j, "index").WithMotor AndAlso (Not Famiglie(gbFamigliaSelezionata, "index").key = 157 And Not Famiglie(gbFamigliaSelezionata, "index").key = 156 And Not Famiglie(gbFamigliaSelezionata, "index").key = 155) Then
                        tmp.Value = CompressoriUnità(0, "index").Motors(0).NomF

                    ElseIf gbUM(id_pu.U_Frequency).Unità = "50 Hz" Then
                        tmp.Value = CompressoriUnità(0, "index").NomSpeed
                    Else
                        tmp.Value = CompressoriUnità(0, "index").Speed60Hz
                    End If
                End If
            Next
        End If
        If Not gbStart Then
            If Not gbIsAirCondUnit Then
                Call CalcolaPerformance()
            Else
                ' Air units re-read the unit inputs and recompute Tc from Ta, converting Ta to
                ' internal units with ReverseCustomUM and the result back with CustomUM.
                Dim currUnit As PerformanceTOT = gbUnitàCondensantiAria.Prestazioni
                Dim x As Double
                AcquisizioneSingleInputAirUnit(currUnit, box_Unit.SelectedIndex)
                x = ud_Tc.Value
                ud_Tc.Value = gbUM(id_pu.U_Temperature).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(id_pu.U_Temperature).ReverseCustomUM(ud_Ta.Value), -1))
                ' CalcolaPerformance is called here only when the recomputed Tc equals the
                ' previous value and gbOKCalcUnit is set.
                If x = ud_Tc.Value And gbOKCalcUnit Then Call CalcolaPerformance()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects the first box_powerSup item whose text matches, which fires its handler, then
    ''' rebuilds the connections; with no match box_powerSup is left as it was.
    ''' </summary>
    Private Sub box_pSupDisp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_pSupDisp.SelectedIndexChanged
        For i As Integer = 0 To box_powerSup.Items.Count - 1
            If box_pSupDisp.SelectedItem.ToString = box_powerSup.Items(i).ToString Then
                box_powerSup.SelectedIndex = i
                Exit For
            End If
        Next
        popolaConnessioni()
    End Sub

    Private Sub cmd_info_1_Click(sender As Object, e As EventArgs) Handles cmd_info_2.Click, cmd_info_1.Click, cmd_info_6.Click, cmd_info_5.Click, cmd_info_4.Click, cmd_info_3.Click
        Dim btnInfo As Button = sender
        ' "cmd_info_" is 9 characters, so Substring(9) leaves the compressor number, e.g. "3" from
        ' cmd_info_3.
        gNumeroCompressore = btnInfo.Name.ToString.Substring(9)
        isTecData = True
        TecData.ShowDialog()
    End Sub

    ''' <summary>
    ''' Maps the click to Te through Calcte(X) and to a condensing value through CalcTc(Y), writes
    ''' them into the inputs with gbConsenso cleared, then redraws.
    ''' </summary>
    Private Sub pBox_AppEnvelope_MouseUp(sender As Object, e As MouseEventArgs) Handles pBox_AppEnvelope.MouseUp
        Dim nuova_Te, nuova_Tck As Double
        Dim newTa As Double
        nuova_Te = Calcte(e.X)
        nuova_Tck = CalcTc(e.Y)
        gbConsenso = False
        If Not gbIsAirCondUnit Then
            ' Assigning a NumericUpDown value outside its Minimum..Maximum throws, so the first
            ' out-of-range field ends the Try and the rest keep their old values.
            Try
                ud_Te.Value = nuova_Te
                If box_SkTk.SelectedIndex = 0 Then
                    ' For TK compressors the Y value is read as a pressure. At or above the R744
                    ' critical pressure (Pa / 100000), Tc becomes 30.97 °C. Below it, Tc is T_D at
                    ' that pressure in Pa minus 273.15.
                    If Compressori(0, "index").Type = "TK" Then
                        If gbUM(id_pu.U_Pressure).ReverseCustomUM(nuova_Tck) >= p_crit("R744") / 100000 Then
                            ud_Tc.Value = gbUM(id_pu.U_Temperature).CustomUM(30.97)
                        Else
                            'pressione minima condensazione = 50 bar, temperatura corrispondente circa -32°C
                            ud_Tc.Value = gbUM(id_pu.U_Temperature).CustomUM(T_D("R744", gbUM(id_pu.U_Pressure).ReverseCustomUM(nuova_Tck) * 100000) - 273.15)
                        End If
                    Else
                        ud_Tc.Value = nuova_Tck
                    End If

                Else
                    ' In the SkTk index 1 case Y goes to ud_SC, and Tc is re-optimized only if the
                    ' suggestion box is both visible and ticked.
                    ud_SC.Value = nuova_Tck
                    If ck_SuggestGCP.Checked AndAlso ck_SuggestGCP.Visible Then
                        ud_Tc.Value = optimizeGasCoolerTemperature()
                    End If
                End If

            Catch
            End Try

            ' Mode 2 recomputes the chart extremes, envelope and limits before placing the point;
            ' mode 1 only moves the selection point.
            If opt_Calc_2.Checked Then
                Call CalcolaEstremiGrafico()
                Call GestisciAppEnvelope(pBox_AppEnvelope)
                GestisciPuntoSelezione(0)
                GestisciLimitiInput()
            Else
                GestisciPuntoSelezione(0)
            End If
        Else 'Gestione unità esterne
            Try
                ud_Te.Value = nuova_Te
                ' Air units turn the Y value into an ambient temperature for the selected unit
                ' through CalcTa, then convert it to the user's unit.
                newTa = gbUM(id_pu.U_Temperature).CustomUM(gbUnitàCondensantiAria.CalcTa(box_Unit.SelectedIndex, nuova_Tck, -1))
                ud_Ta.Value = newTa
            Catch

            End Try
            If opt_Calc_2.Checked Then
                Call CalcolaEstremiGrafico()
                Call GestisciAppEnvelope(pBox_AppEnvelope)
                GestisciPuntoSelezione(0)
                GestisciLimitiInput()
            Else
                GestisciPuntoSelezione(0)
            End If

        End If
        gbConsenso = True
        ' An extra envelope pass runs for single-compressor charts that have an extended field,
        ' outside air-unit mode.
        If Not IsNothing(LibreriaGrafica.gbCampoExtd) And LibreriaGrafica.gbIsSingleComp And Not gbIsAirCondUnit Then
            Call GestisciAppEnvelope(pBox_AppEnvelope)
        End If
        pBox_AppEnvelope.Refresh()

    End Sub


End Class
