''' <summary>
''' Form for the general option setting of the selection.
''' </summary>
''' <remarks></remarks>
Public Class frmOption

    ''' <summary>
    ''' Save selections
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmd_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Ok.Click

        With frm_Main
            ' choice of the selection mode

            ' check if no choice for the selection has been made
            If (ck_OptionSelection_2.CheckState = CheckState.Unchecked And ck_OptionSelection_1.CheckState = CheckState.Unchecked) Then
                MsgBox("Warning: No option selected, please check at least one of the box to perform the selection correctly.", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                Exit Sub
            Else
                .gbOptionSelect(0) = ck_OptionSelection_1.Checked
                .gbOptionSelect(1) = ck_OptionSelection_2.Checked
                ' Close runs only when a mode is checked. With neither box checked the form stays
                ' open and no value below is written back to the main window.
                Me.Close()
            End If

            '*** minimum and maximum pressure difference for expansion valves ***
            .minDPint = .gbUM(7).ReverseCustomUM(ud_minDPint.Value)
            .maxDPint = .gbUM(7).ReverseCustomUM(ud_maxDPint.Value)
            ' This runs after both limits are stored, so it sees the new values. It is skipped
            ' when ck_FGas is unchecked.
            If .ck_FGas.Checked Then .controlloDPTankEva()

            '*** superheat due to piping ***
            .MTpipSHseas = ud_MTpipSHseas.Value
            .LTpipSHseas = ud_LTpipSHseas.Value
            .MT2pipSHseas = ud_MT2pipSHseas.Value

            '*** heat transfer in plate heat exchangers ***
            .apHR = .gbUM(6).ReverseCustomUM(ud_apHR.Value)
            .pHRmax = .gbUM(7).ReverseCustomUM(ud_pHRmax.Value)
            .pHRmin = .gbUM(7).ReverseCustomUM(ud_pHRmin.Value)

            '*** minimum capacity step for partialization ***
            .minCapStep = ud_minCapStep.Value

            '*** flash gas tank pressure optimization ***
            .isOptFGTp = ck_FGTpOpt.Checked
            ' 140 is converted with gbUM(5), and the approach is subtracted as shown in the
            ' dialog. For example, if gbUM(5) leaves 140 unchanged and the approach is 5, the
            ' maximum is 135.
            If .opt_Calc_4.Checked Then .ud_ToutHR1.Maximum = .gbUM(5).CustomUM(140) - ud_apHR.Value

        End With
    End Sub

    ''' <summary>
    ''' Load saved selections
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The designer limits are converted in place, so Maximum and Minimum are in the displayed
        ' unit before each Value is set.
        With frm_Main
            ' choice of the selection mode
            ck_OptionSelection_1.Checked = .gbOptionSelect(0)
            ck_OptionSelection_2.Checked = .gbOptionSelect(1)

            '*** minimum and maximum pressure difference for expansion valves ***
            ud_minDPint.Maximum = .gbUM(7).CustomUM(ud_minDPint.Maximum)
            ud_minDPint.Minimum = .gbUM(7).CustomUM(ud_minDPint.Minimum)
            ' NumericUpDown rejects a Value outside Minimum to Maximum, so the stored value is
            ' clamped first. With limits 0 to 100, a converted 120 shows as 100.
            ud_minDPint.Value = Math.Max(Math.Min(.gbUM(7).CustomUM(.minDPint), ud_minDPint.Maximum), ud_minDPint.Minimum)
            ' Only the text before the first "[" is kept, so the unit is replaced rather than
            ' appended.
            lbl_minDPint.Text = lbl_minDPint.Text.Split("[")(0) + "[" + .gbUM(7).Unità + "]:"
            ud_maxDPint.Maximum = .gbUM(7).CustomUM(ud_maxDPint.Maximum)
            ud_maxDPint.Minimum = .gbUM(7).CustomUM(ud_maxDPint.Minimum)
            ud_maxDPint.Value = Math.Max(Math.Min(.gbUM(7).CustomUM(.maxDPint), ud_maxDPint.Maximum), ud_maxDPint.Minimum)
            lbl_maxDPint.Text = lbl_maxDPint.Text.Split("[")(0) + "[" + .gbUM(7).Unità + "]:"

            '*** superheat due to piping ***
            ud_MTpipSHseas.Value = .MTpipSHseas
            ' The factors have no unit and are set without clamping, so stored values must lie
            ' within 0 to 1. Only the unit in the label changes.
            lbl__MTpipSHseas.Text = lbl__MTpipSHseas.Text.Split("[")(0) + "[" + .gbUM(6).Unità + "]"
            ud_LTpipSHseas.Value = .LTpipSHseas
            lbl__LTpipSHseas.Text = lbl__LTpipSHseas.Text.Split("[")(0) + "[" + .gbUM(6).Unità + "]"
            ud_MT2pipSHseas.Value = .MT2pipSHseas
            lbl__MT2pipSHseas.Text = lbl__MT2pipSHseas.Text.Split("[")(0) + "[" + .gbUM(6).Unità + "]"

            '*** heat transfer in plate heat exchangers ***
            ud_apHR.Maximum = .gbUM(6).CustomUM(ud_apHR.Maximum)
            ud_apHR.Minimum = .gbUM(6).CustomUM(ud_apHR.Minimum)
            ud_apHR.Value = Math.Max(Math.Min(.gbUM(6).CustomUM(.apHR), ud_apHR.Maximum), ud_apHR.Minimum)
            lbl_apHR.Text = lbl_apHR.Text.Split("[")(0) + "[" + .gbUM(6).Unità + "]:"
            ud_pHRmax.Maximum = .gbUM(7).CustomUM(ud_pHRmax.Maximum)
            ud_pHRmax.Minimum = .gbUM(7).CustomUM(ud_pHRmax.Minimum)
            ud_pHRmax.Value = Math.Max(Math.Min(.gbUM(7).CustomUM(.pHRmax), ud_pHRmax.Maximum), ud_pHRmax.Minimum)
            lbl_pHRmax.Text = lbl_pHRmax.Text.Split("[")(0) + "[" + .gbUM(7).Unità + "]:"
            ud_pHRmin.Maximum = .gbUM(7).CustomUM(ud_pHRmin.Maximum)
            ud_pHRmin.Minimum = .gbUM(7).CustomUM(ud_pHRmin.Minimum)
            ud_pHRmin.Value = Math.Max(Math.Min(.gbUM(7).CustomUM(.pHRmin), ud_pHRmin.Maximum), ud_pHRmin.Minimum)
            lbl_pHRmin.Text = lbl_pHRmin.Text.Split("[")(0) + "[" + .gbUM(7).Unità + "]:"

            '*** minimum capacity step for partialization ***
            ud_minCapStep.Value = .minCapStep

            '*** flash gas tank pressure optimization ***
            ck_FGTpOpt.Checked = .isOptFGTp

        End With
    End Sub

End Class
