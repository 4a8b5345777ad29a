Imports WindowsApplication.LibreriaRefrigerante
Imports WindowsApplication.LibreriaCiclo
Imports WindowsApplication.LibreriaGrafico
Imports System.Numerics
Imports System.Math
Imports System.Drawing.Drawing2D
Partial Public Class frm_Main
    Inherits Form

    ''' <summary>
    ''' Converts every unit-bearing input, result grid, chart axis and yearly summary to the units
    ''' now in gbUM. gbTempUM, gbTempMaxUM and gbTempMinUM hold base-unit values read at the same
    ''' iCount. Each field consumes exactly one slot, in the order visited here, so adding, removing
    ''' or reordering a field shifts every later field onto the wrong value and limits.
    ''' </summary>
    Private Sub InitUMInput(ByVal gbUM As UMList)
        ' Slot counter into gbTempUM, gbTempMaxUM and gbTempMinUM. The input fields below always
        ' use the same number of slots, whatever the options: 3 cycle slots, then pMD, extLiqSC
        ' and FgbOH, then 12 for the MT groups, then 46 more. So iCount is 64 after ud_apGC. The
        ' Max and Min lists therefore need at least 64 entries, and the yearly totals are read
        ' from gbTempUM starting at slot 64.
        Dim iCount As Integer = 0
        ' Each Value assignment below raises ValueChanged when the number differs. Procedi is
        ' cleared for the whole method and set back to True at the end only if it was True on
        ' entry.
        Dim bTemp As Boolean = Procedi
        If bTemp Then Procedi = False
        Cursor = Cursors.WaitCursor

        'Cycle Inputs
        If opt_TK.Checked Then
            ' Maximum and Minimum are set before Value because NumericUpDown rejects a Value
            ' outside its current range. With Value last, the converted value is checked against
            ' the converted limits, not the limits of the old unit.
            ud_pHD.Maximum = gbUM(7).CustomUM(gbTempMaxUM(iCount))
            ' If the new Maximum falls below the old Minimum, NumericUpDown lowers Minimum to
            ' match and clamps Value. Setting Minimum right after puts the intended lower limit
            ' back, and any ValueChanged raised by the clamp comes while Procedi is cleared.
            ud_pHD.Minimum = gbUM(7).CustomUM(gbTempMinUM(iCount))
            ' DecimalPlaces comes from the unit, so the number of digits shown changes with the
            ' unit even for the same quantity.
            ud_pHD.DecimalPlaces = gbUM(7).Precision
            ' CustomUM turns the stored base value into the selected unit. gbUM(7) is the entry
            ' whose unit is written into the Pressure header of tblCycle further down; with opt_TK
            ' checked, ud_pHD and ud_pMax both use it.
            ud_pHD.Value = gbUM(7).CustomUM(gbTempUM(iCount))
            ' Only the text before the first "[" is kept and the new unit is appended, so repeated
            ' conversions replace the unit and do not stack. Label text must not contain "["
            ' anywhere except the unit bracket.
            lbl_pHD.Text = lbl_pHD.Text.Split("[")(0) & "[" & gbUM(7).Unità & "]:"
            ' Slot 0 is done. In both branches ud_THD reads slot 1 and ud_pMax reads slot 2.
            iCount += 1
            ' gbUM(5) is the entry whose unit goes into the Temperature header of tblCycle.
            ud_THD.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
            ud_THD.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
            ud_THD.DecimalPlaces = gbUM(5).Precision
            ud_THD.Value = gbUM(5).CustomUM(gbTempUM(iCount))
            lbl_THD.Text = lbl_THD.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
            iCount += 1
            ud_pMax.Maximum = gbUM(7).CustomUM(gbTempMaxUM(iCount))
            ud_pMax.Minimum = gbUM(7).CustomUM(gbTempMinUM(iCount))
            ud_pMax.DecimalPlaces = gbUM(7).Precision
            ud_pMax.Value = gbUM(7).CustomUM(gbTempUM(iCount))
            lbl_pHD.Text = lbl_pHD.Text.Split("[")(0) & "[" & gbUM(7).Unità & "]:"
            iCount += 1
        Else
            ' With opt_TK unchecked, the same three slots are read, but ud_pHD is converted with
            ' gbUM(5) and ud_THD with gbUM(6), instead of gbUM(7) and gbUM(5). Only ud_pMax keeps
            ' gbUM(7).
            ud_pHD.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
            ud_pHD.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
            ud_pHD.DecimalPlaces = gbUM(5).Precision
            ud_pHD.Value = gbUM(5).CustomUM(gbTempUM(iCount))
            lbl_pHD.Text = lbl_pHD.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
            iCount += 1
            ud_THD.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
            ud_THD.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
            ud_THD.DecimalPlaces = gbUM(6).Precision
            ud_THD.Value = gbUM(6).CustomUM(gbTempUM(iCount))
            lbl_THD.Text = lbl_THD.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"
            iCount += 1
            ud_pMax.Maximum = gbUM(7).CustomUM(gbTempMaxUM(iCount))
            ud_pMax.Minimum = gbUM(7).CustomUM(gbTempMinUM(iCount))
            ud_pMax.DecimalPlaces = gbUM(7).Precision
            ud_pMax.Value = gbUM(7).CustomUM(gbTempUM(iCount))
            ' When opt_Calc_4 is also checked, lbl_pHD ends with the gbUM(7) unit, replacing the
            ' gbUM(5) unit written into it a few lines up. Otherwise it keeps the gbUM(5) unit.
            If opt_Calc_4.Checked Then lbl_pHD.Text = lbl_pHD.Text.Split("[")(0) & "[" & gbUM(7).Unità & "]:"
            iCount += 1
        End If

        ' ud_pMD is converted here, before lbl_ACpt is built near the end from its new Value.
        ud_pMD.Maximum = gbUM(7).CustomUM(gbTempMaxUM(iCount))
        ud_pMD.Minimum = gbUM(7).CustomUM(gbTempMinUM(iCount))
        ud_pMD.DecimalPlaces = gbUM(7).Precision
        ud_pMD.Value = gbUM(7).CustomUM(gbTempUM(iCount))
        lbl_pMD.Text = lbl_pMD.Text.Split("[")(0) & "[" & gbUM(7).Unità & "]:"
        iCount += 1

        ' ud_extLiqSC is converted whether or not ck_extLiqSC is checked. Only the caption depends
        ' on the check box.
        ud_extLiqSC.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
        ud_extLiqSC.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
        ud_extLiqSC.DecimalPlaces = gbUM(6).Precision
        ud_extLiqSC.Value = gbUM(6).CustomUM(gbTempUM(iCount))
        iCount += 1
        ' The check box caption carries the unit only while it is checked. When it is unchecked,
        ' its text is left as it is.
        If ck_extLiqSC.Checked Then ck_extLiqSC.Text = ck_extLiqSC.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"

        ' With opt_Calc_4 checked, ud_FgbOH keeps its old limits, precision and value, and slot 5
        ' is passed over.
        If opt_Calc_4.Checked = False Then
            ud_FgbOH.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
            ud_FgbOH.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
            ud_FgbOH.DecimalPlaces = gbUM(6).Precision
            ud_FgbOH.Value = gbUM(6).CustomUM(gbTempUM(iCount))
            lbl_FgbOH.Text = lbl_FgbOH.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"
            iCount += 1
        Else
            ' Skipped fields still use up their slot so the fields after them stay aligned with
            ' the lists.
            iCount += 1
        End If

        ' Three MT evaporator groups, gBox_1MT to gBox_3MT, each taking four slots: t0, EvOH, POH
        ' and Q.
        For i As Integer = 0 To 2
            ' Names are 1-based: i = 0 gives gBox_1MT, ud_1MT_t0 and lbl_t01. The label names put
            ' the number after the field name, while the up-down names put it before.
            Dim iIndice As Integer = i + 1
            ' Controls(name) searches only direct children and gives Nothing for a missing name.
            ' Each field must sit directly in its group box and be named exactly as built here.
            Dim gBox As GroupBox = tabInput.Controls("gBox_" & iIndice & "MT")

            ' Controls(name) returns a Control, and assigning it to these typed variables converts
            ' it implicitly. A control of another type under the expected name raises
            ' InvalidCastException. A missing one leaves Nothing and fails at the next member
            ' access.
            Dim ExchgUD As NumericUpDown
            Dim ExchgLBL As Label

            'MT
            ExchgUD = gBox.Controls("ud_" & iIndice & "MT_t0")
            ExchgLBL = gBox.Controls("lbl_t0" & iIndice)
            ' The three groups read slots 6 to 9, 10 to 13 and 14 to 17, each in the order t0,
            ' EvOH, POH, Q.
            ExchgUD.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
            ExchgUD.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
            ExchgUD.DecimalPlaces = gbUM(5).Precision
            ExchgUD.Value = gbUM(5).CustomUM(gbTempUM(iCount))
            ExchgLBL.Text = ExchgLBL.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
            iCount += 1

            ExchgUD = gBox.Controls("ud_" & iIndice & "MT_EvOH")
            ExchgLBL = gBox.Controls("lbl_EvOH" & iIndice)
            ' EvOH and POH use gbUM(6), the same entry that converts ud_TambStep and the condenser
            ' approach and subcooling fields.
            ExchgUD.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
            ExchgUD.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
            ExchgUD.DecimalPlaces = gbUM(6).Precision
            ExchgUD.Value = gbUM(6).CustomUM(gbTempUM(iCount))
            ExchgLBL.Text = ExchgLBL.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"
            iCount += 1
            gbTempUM.Add(gbUM(6).ReverseCustomUM(Convert.ToDouble(ExchgUD.Value)))


            ExchgUD = gBox.Controls("ud_" & iIndice & "MT_POH")
            ExchgLBL = gBox.Controls("lbl_POH" & iIndice)
            ExchgUD.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
            ExchgUD.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
            ExchgUD.DecimalPlaces = gbUM(6).Precision
            ExchgUD.Value = gbUM(6).CustomUM(gbTempUM(iCount))
            ExchgLBL.Text = ExchgLBL.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"
            iCount += 1
            gbTempUM.Add(gbUM(6).ReverseCustomUM(Convert.ToDouble(ExchgUD.Value)))

            ExchgUD = gBox.Controls("ud_" & iIndice & "MT_Q")
            ExchgLBL = gBox.Controls("lbl_Q" & iIndice)
            ' gbUM(0) is the entry whose unit goes into the Ref. Capacity header of tblResult.
            ExchgUD.Maximum = gbUM(0).CustomUM(gbTempMaxUM(iCount))
            ExchgUD.Minimum = gbUM(0).CustomUM(gbTempMinUM(iCount))
            ExchgUD.DecimalPlaces = gbUM(0).Precision
            ExchgUD.Value = gbUM(0).CustomUM(gbTempUM(iCount))
            ExchgLBL.Text = ExchgLBL.Text.Split("[")(0) & "[" & gbUM(0).Unità & "]:"
            iCount += 1
        Next

        If opt_Calc_4.Checked = False Then
            ' ud_M_IHEOH takes slot 18, right after the last MT group.
            ud_M_IHEOH.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
            ud_M_IHEOH.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
            ud_M_IHEOH.DecimalPlaces = gbUM(6).Precision
            ud_M_IHEOH.Value = gbUM(6).CustomUM(gbTempUM(iCount))
            iCount += 1
            ' The ck_IHEOHM caption gets the unit only while it is checked. ud_M_IHEOH itself is
            ' converted either way.
            If ck_IHEOHM.Checked Then ck_IHEOHM.Text = ck_IHEOHM.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"
        Else
            ' Slot kept even when the field is skipped, as above.
            iCount += 1
        End If
        ' Slot 19. The B fields run up to ud_B_DOT at slot 24, and ud_B_IHEOH keeps slot 22 even
        ' when opt_Calc_4 passes it over.
        ud_B_t0.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
        ud_B_t0.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
        ud_B_t0.DecimalPlaces = gbUM(5).Precision
        ud_B_t0.Value = gbUM(5).CustomUM(gbTempUM(iCount))
        lbl_t0B.Text = lbl_t0B.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
        iCount += 1

        ud_B_EvOH.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
        ud_B_EvOH.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
        ud_B_EvOH.DecimalPlaces = gbUM(6).Precision
        ud_B_EvOH.Value = gbUM(6).CustomUM(gbTempUM(iCount))
        lbl_EvOHB.Text = lbl_EvOHB.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"
        iCount += 1

        ud_B_POH.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
        ud_B_POH.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
        ud_B_POH.DecimalPlaces = gbUM(6).Precision
        ud_B_POH.Value = gbUM(6).CustomUM(gbTempUM(iCount))
        lbl_POHB.Text = lbl_POHB.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"
        iCount += 1

        If opt_Calc_4.Checked = False Then
            ud_B_IHEOH.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
            ud_B_IHEOH.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
            ud_B_IHEOH.DecimalPlaces = gbUM(6).Precision
            ud_B_IHEOH.Value = gbUM(6).CustomUM(gbTempUM(iCount))
            iCount += 1
            ' Same rule as for ck_IHEOHM: the caption gets the unit only while the box is checked.
            If ck_IHEOHB.Checked Then ck_IHEOHB.Text = ck_IHEOHB.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"
        Else
            ' Slot kept even when the field is skipped, as above.
            iCount += 1
        End If

        ' ud_B_Q takes the capacity unit in slot 23, and ud_B_DOT takes the temperature unit in
        ' slot 24.
        ud_B_Q.Maximum = gbUM(0).CustomUM(gbTempMaxUM(iCount))
        ud_B_Q.Minimum = gbUM(0).CustomUM(gbTempMinUM(iCount))
        ud_B_Q.DecimalPlaces = gbUM(0).Precision
        ud_B_Q.Value = gbUM(0).CustomUM(gbTempUM(iCount))
        lbl_QB.Text = lbl_QB.Text.Split("[")(0) & "[" & gbUM(0).Unità & "]:"
        iCount += 1

        ud_B_DOT.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
        ud_B_DOT.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
        ud_B_DOT.DecimalPlaces = gbUM(5).Precision
        ud_B_DOT.Value = gbUM(5).CustomUM(gbTempUM(iCount))
        lbl_DOTB.Text = lbl_DOTB.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
        iCount += 1

        ' ud_E_POH is slot 25, ud_E_IHEOH slot 26 and ud_E_QAC slot 27.
        ud_E_POH.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
        ud_E_POH.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
        ud_E_POH.DecimalPlaces = gbUM(6).Precision
        ud_E_POH.Value = gbUM(6).CustomUM(gbTempUM(iCount))
        lbl_POHE.Text = lbl_POHE.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"
        iCount += 1

        If opt_Calc_4.Checked = False Then
            ud_E_IHEOH.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
            ud_E_IHEOH.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
            ud_E_IHEOH.DecimalPlaces = gbUM(6).Precision
            ud_E_IHEOH.Value = gbUM(6).CustomUM(gbTempUM(iCount))
            ' Unlike the M and B variants, the E variant has a plain label, which always gets the
            ' unit.
            lbl_IHEOHE.Text = lbl_IHEOHE.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"
            iCount += 1
        Else
            ' Slot kept even when the field is skipped, as above.
            iCount += 1
        End If

        ud_E_QAC.Maximum = gbUM(0).CustomUM(gbTempMaxUM(iCount))
        ud_E_QAC.Minimum = gbUM(0).CustomUM(gbTempMinUM(iCount))
        ud_E_QAC.DecimalPlaces = gbUM(0).Precision
        ud_E_QAC.Value = gbUM(0).CustomUM(gbTempUM(iCount))
        lbl_QAC.Text = lbl_QAC.Text.Split("[")(0) & "[" & gbUM(0).Unità & "]:"
        iCount += 1


        ' ud_E_tambEcoON takes slot 28 in the temperature unit. ud_TambStep follows in slot 29
        ' with gbUM(6).
        ud_E_tambEcoON.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
        ud_E_tambEcoON.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
        ud_E_tambEcoON.DecimalPlaces = gbUM(5).Precision
        ud_E_tambEcoON.Value = gbUM(5).CustomUM(gbTempUM(iCount))
        lbl_TambEcoON.Text = lbl_TambEcoON.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"

        iCount += 1

        ud_TambStep.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
        ud_TambStep.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
        ud_TambStep.DecimalPlaces = gbUM(6).Precision
        ud_TambStep.Value = gbUM(6).CustomUM(gbTempUM(iCount))
        lbl_TambStep.Text = lbl_TambStep.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"

        iCount += 1

        'AmbTemp

        Dim aTempName() As String = {"MT", "LT", "AC", "MT2"}
        ' Index 0 to 2 use tab pages 0 to 2, and MT2 uses page 5. Pages 3 and 4 belong to the
        ' heat-recovery loop further down. Each entry takes three slots.
        For k As Integer = 0 To aTempName.Length - 1
            ' For k = 3, this first lookup on page 3 is replaced below by lookups on page 5, so
            ' Tab_seasInput needs at least six pages.
            Dim tabExchg As TabPage = Tab_seasInput.TabPages(k)
            Dim udExchg As NumericUpDown = tabExchg.Controls("ud_Ref" & aTempName(k))
            Dim lblExchg As Label
            ' Only MT and LT have a lbl_Ref label. A/C puts the unit into a check box caption, and
            ' MT2 reads its controls from another page.
            If k < 2 Then
                lblExchg = tabExchg.Controls("lbl_Ref" & aTempName(k))
                lblExchg.Text = lblExchg.Text.Split("[")(0) & "[" & gbUM(0).Unità & "]:"
            ElseIf k = 2 Then
                'A/C
                Dim ckExchg As CheckBox = tabExchg.Controls("ck_ACSeas")
                ' The ck_ACSeas caption always gets the unit here, whether or not the box is
                ' checked.
                ckExchg.Text = ckExchg.Text.Split("[")(0) & "[" & gbUM(0).Unità & "]:"

            ElseIf k = 3 Then
                'MT2
                tabExchg = Tab_seasInput.TabPages(k + 2)
                ' Both tabExchg and the up-down are switched to page 5, so the two lookups after
                ' this branch also search page 5 for MT2.
                udExchg = tabExchg.Controls("ud_Ref" & aTempName(k))
                lblExchg = tabExchg.Controls("lbl_Ref" & aTempName(k))
                lblExchg.Text = lblExchg.Text.Split("[")(0) & "[" & gbUM(0).Unità & "]:"
            End If
            ' The reference value takes the capacity unit gbUM(0), and the next two fields take
            ' the temperature unit gbUM(5). Slots run 30 to 32 for MT, 33 to 35 for LT, 36 to 38
            ' for AC and 39 to 41 for MT2.
            udExchg.Maximum = gbUM(0).CustomUM(gbTempMaxUM(iCount))
            udExchg.Minimum = gbUM(0).CustomUM(gbTempMinUM(iCount))
            udExchg.DecimalPlaces = gbUM(0).Precision
            udExchg.Value = gbUM(0).CustomUM(gbTempUM(iCount))
            iCount += 1

            ' Names are built by appending the entry name: k = 1 gives ud_NomLoadAmbTempLT and
            ' lbl_TambProgLT.
            udExchg = tabExchg.Controls("ud_NomLoadAmbTemp" & aTempName(k))
            lblExchg = tabExchg.Controls("lbl_TambProg" & aTempName(k))
            udExchg.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
            udExchg.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
            udExchg.DecimalPlaces = gbUM(5).Precision
            udExchg.Value = gbUM(5).CustomUM(gbTempUM(iCount))
            lblExchg.Text = lblExchg.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
            iCount += 1

            udExchg = tabExchg.Controls("ud_minLoadAmbTemp" & aTempName(k))
            lblExchg = tabExchg.Controls("lbl_minLoadT" & aTempName(k))
            udExchg.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
            udExchg.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
            udExchg.DecimalPlaces = gbUM(5).Precision
            udExchg.Value = gbUM(5).CustomUM(gbTempUM(iCount))
            lblExchg.Text = lblExchg.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
            iCount += 1
        Next

        ' Slots 42, 43 and 44 go to ud_tEvaAC, ud_minAmbTempONAC and ud_minAmbTempONMT2.
        ud_tEvaAC.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
        ud_tEvaAC.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
        ud_tEvaAC.DecimalPlaces = gbUM(5).Precision
        ud_tEvaAC.Value = gbUM(5).CustomUM(gbTempUM(iCount))
        lbl_tEvaAC.Text = lbl_tEvaAC.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
        iCount += 1

        ud_minAmbTempONAC.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
        ud_minAmbTempONAC.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
        ud_minAmbTempONAC.DecimalPlaces = gbUM(5).Precision
        ud_minAmbTempONAC.Value = gbUM(5).CustomUM(gbTempUM(iCount))
        lbl_minAmbTempONAC.Text = lbl_minAmbTempONAC.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
        iCount += 1

        ud_minAmbTempONMT2.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
        ud_minAmbTempONMT2.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
        ud_minAmbTempONMT2.DecimalPlaces = gbUM(5).Precision
        ud_minAmbTempONMT2.Value = gbUM(5).CustomUM(gbTempUM(iCount))
        lbl_minAmbTempONMT2.Text = lbl_minAmbTempONMT2.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
        iCount += 1

        'Heat Recovery
        For i As Integer = 1 To 2
            ' i = 1 uses page 3 and i = 2 uses page 4, the two pages the ambient loop does not
            ' visit. Each pass takes six slots: 45 to 50, then 51 to 56.
            Dim tabExchg As TabPage = Tab_seasInput.TabPages(i + 2)
            ' The number sits inside the name for the Q field and check box (ud_Q1HR, ck_1HR), but
            ' at the end for the other fields (ud_ToutHR1, lbl_ToutHR1).
            Dim udExchg As NumericUpDown = tabExchg.Controls("ud_Q" & i & "HR")
            Dim ckExchg As CheckBox = tabExchg.Controls("ck_" & i & "HR")
            Dim lblExchg As Label
            udExchg.Maximum = gbUM(0).CustomUM(gbTempMaxUM(iCount))
            udExchg.Minimum = gbUM(0).CustomUM(gbTempMinUM(iCount))
            udExchg.DecimalPlaces = gbUM(0).Precision
            udExchg.Value = gbUM(0).CustomUM(gbTempUM(iCount))
            ' The ck_1HR or ck_2HR caption always gets the capacity unit, checked or not.
            ckExchg.Text = ckExchg.Text.Split("[")(0) & "[" & gbUM(0).Unità & "]:"

            iCount += 1

            udExchg = tabExchg.Controls("ud_ToutHR" & i)
            lblExchg = tabExchg.Controls("lbl_ToutHR" & i)
            udExchg.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
            udExchg.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
            udExchg.DecimalPlaces = gbUM(5).Precision
            udExchg.Value = gbUM(5).CustomUM(gbTempUM(iCount))
            lblExchg.Text = lblExchg.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
            iCount += 1

            udExchg = tabExchg.Controls("ud_TinHR" & i)
            lblExchg = tabExchg.Controls("lbl_TinHR" & i)
            udExchg.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
            udExchg.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
            udExchg.DecimalPlaces = gbUM(5).Precision
            udExchg.Value = gbUM(5).CustomUM(gbTempUM(iCount))
            lblExchg.Text = lblExchg.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
            iCount += 1

            udExchg = tabExchg.Controls("ud_NomLoadAmbTempHR" & i)
            lblExchg = tabExchg.Controls("lbl_TambProgHR" & i)
            udExchg.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
            udExchg.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
            udExchg.DecimalPlaces = gbUM(5).Precision
            udExchg.Value = gbUM(5).CustomUM(gbTempUM(iCount))
            lblExchg.Text = lblExchg.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
            iCount += 1

            udExchg = tabExchg.Controls("ud_minLoadAmbTempHR" & i)
            lblExchg = tabExchg.Controls("lbl_minLoadTHR" & i)
            udExchg.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
            udExchg.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
            udExchg.DecimalPlaces = gbUM(5).Precision
            udExchg.Value = gbUM(5).CustomUM(gbTempUM(iCount))
            lblExchg.Text = lblExchg.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
            iCount += 1


            udExchg = tabExchg.Controls("ud_maxAmbTempONHR" & i)
            lblExchg = tabExchg.Controls("lbl_maxAmbTempONHR" & i)
            udExchg.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
            udExchg.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
            udExchg.DecimalPlaces = gbUM(5).Precision
            udExchg.Value = gbUM(5).CustomUM(gbTempUM(iCount))
            lblExchg.Text = lblExchg.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
            iCount += 1
        Next

        ' ud_T1 to ud_T3 take slots 57 to 59, and ud_P3 takes slot 60 in the pressure unit.
        ud_T1.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
        ud_T1.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
        ud_T1.DecimalPlaces = gbUM(5).Precision
        ud_T1.Value = gbUM(5).CustomUM(gbTempUM(iCount))
        lbl_T1.Text = lbl_T1.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
        iCount += 1
        ud_T2.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
        ud_T2.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
        ud_T2.DecimalPlaces = gbUM(5).Precision
        ud_T2.Value = gbUM(5).CustomUM(gbTempUM(iCount))
        lbl_T2.Text = lbl_T2.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
        iCount += 1
        ud_T3.Maximum = gbUM(5).CustomUM(gbTempMaxUM(iCount))
        ud_T3.Minimum = gbUM(5).CustomUM(gbTempMinUM(iCount))
        ud_T3.DecimalPlaces = gbUM(5).Precision
        ud_T3.Value = gbUM(5).CustomUM(gbTempUM(iCount))
        lbl_T3.Text = lbl_T3.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
        iCount += 1

        ud_P3.Maximum = gbUM(7).CustomUM(gbTempMaxUM(iCount))
        ud_P3.Minimum = gbUM(7).CustomUM(gbTempMinUM(iCount))
        ud_P3.DecimalPlaces = gbUM(7).Precision
        ud_P3.Value = gbUM(7).CustomUM(gbTempUM(iCount))
        lbl_p3.Text = lbl_p3.Text.Split("[")(0) & "[" & gbUM(7).Unità & "]:"
        iCount += 1

        ' ud_apCond, ud_scCond and ud_apGC take the last input slots, 61, 62 and 63, which leaves
        ' iCount at 64.
        ud_apCond.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
        ud_apCond.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
        ud_apCond.DecimalPlaces = gbUM(6).Precision
        ud_apCond.Value = gbUM(6).CustomUM(gbTempUM(iCount))
        lbl_apCond.Text = lbl_apCond.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"
        iCount += 1

        ud_scCond.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
        ud_scCond.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
        ud_scCond.DecimalPlaces = gbUM(6).Precision
        ud_scCond.Value = gbUM(6).CustomUM(gbTempUM(iCount))
        lbl_scCond.Text = lbl_scCond.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"
        iCount += 1

        ud_apGC.Maximum = gbUM(6).CustomUM(gbTempMaxUM(iCount))
        ud_apGC.Minimum = gbUM(6).CustomUM(gbTempMinUM(iCount))
        ud_apGC.DecimalPlaces = gbUM(6).Precision
        ud_apGC.Value = gbUM(6).CustomUM(gbTempUM(iCount))
        lbl_apGC.Text = lbl_apGC.Text.Split("[")(0) & "[" & gbUM(6).Unità & "]:"
        iCount += 1


        'Seasonal Chart
        Tseas_chart.ChartAreas("ChartArea1").AxisY.Title = "Tamb [" & gbUM(5).Unità & "]"
        ' Axis limits and steps throughout are fixed in base units and converted here, so the
        ' visible range stays the same in any unit.
        Tseas_chart.ChartAreas("ChartArea1").AxisY.Maximum = gbUM(5).CustomUM(40)
        Tseas_chart.ChartAreas("ChartArea1").AxisY.Minimum = gbUM(5).CustomUM(-20)

        ' The seasonal temperature chart is redrawn only when reference cities are loaded.
        If box_refCity.Items.Count > 0 Then
            ' Runs after the Y axis title and limits have been set to the new unit.
            AggiornaGraficoTseasonal()
        End If


        'ACTIVE cycle output table
        tblCycle.Columns(1).HeaderText = "Pressure" & vbNewLine & "[" & gbUM(7).Unità & "]"
        ' Each header is rebuilt in full from a fixed name, so no old unit survives. Column 0 and
        ' column 6 of tblCycle and column 0 of tblResult are not touched.
        tblCycle.Columns(2).HeaderText = "Temperature" & vbNewLine & "[" & gbUM(5).Unità & "]"
        tblCycle.Columns(3).HeaderText = "Enthalpy" & vbNewLine & "[" & gbUM(17).Unità & "]"
        tblCycle.Columns(4).HeaderText = "Entropy" & vbNewLine & "[" & gbUM(18).Unità & "]"
        tblCycle.Columns(5).HeaderText = "Density" & vbNewLine & "[" & gbUM(20).Unità & "]"
        tblCycle.Columns(7).HeaderText = "Massflow" & vbNewLine & "[" & gbUM(2).Unità & "]"
        tblCycle.Columns(8).HeaderText = "Volumeflow" & vbNewLine & "[" & gbUM(3).Unità & "]"
        ' COP in column 3 has its own entry, gbUM(15), which also converts every COP value in the
        ' yearly results below.
        tblResult.Columns(1).HeaderText = "Ref. Capacity" & vbNewLine & "[" & gbUM(0).Unità & "]"
        tblResult.Columns(2).HeaderText = "Power Input" & vbNewLine & "[" & gbUM(1).Unità & "]"
        tblResult.Columns(3).HeaderText = "COP" & vbNewLine & "[" & gbUM(15).Unità & "]"
        tblResult.Columns(4).HeaderText = "Current" & vbNewLine & "[" & gbUM(10).Unità & "]"
        tblHeatRecovery.Columns(1).HeaderText = "Tin (CO2)" & vbNewLine & "[" & gbUM(5).Unità & "]"
        tblHeatRecovery.Columns(2).HeaderText = "Tout (CO2)" & vbNewLine & "[" & gbUM(5).Unità & "]"
        tblHeatRecovery.Columns(3).HeaderText = "Capacity" & vbNewLine & "[" & gbUM(0).Unità & "]"
        ' In heat-recovery mode A lbl_Temp shows a capacity unit, in mode 1 a temperature unit.
        ' Other indices leave it unchanged.
        If box_HR.SelectedIndex = 0 Then
            'Mode A
            lbl_Temp.Text = lbl_Temp.Text.Split("[")(0) & "[" & gbUM(0).Unità & "]:"
        ElseIf box_HR.SelectedIndex = 1 Then
            ' Index 1 gives a temperature unit. Any other index, including -1 when nothing is
            ' selected, leaves the label untouched.
            lbl_Temp.Text = lbl_Temp.Text.Split("[")(0) & "[" & gbUM(5).Unità & "]:"
        End If

        'Ciclo Chart
        ph_Chart.ChartAreas("ChartArea1").AxisX.Title = "Enthalpy [" & gbUM(17).Unità & "]"
        ph_Chart.ChartAreas("ChartArea1").AxisY.Title = "Pressure [" & gbUM(7).Unità & "]"
        ' The isotherm split at 140 is a base temperature, shown in the selected unit.
        ph_Chart.Legends("Legend1").CustomItems(0).Name = "Isotherms (T ≤ " & gbUM(5).CustomUM(140) & " " & gbUM(5).Unità & ")"
        ph_Chart.Legends("Legend1").CustomItems(1).Name = "Isotherms (T > " & gbUM(5).CustomUM(140) & " " & gbUM(5).Unità & ")"

        ' The p-h axes span 50 to 650 in base enthalpy and 0 to 150 in base pressure. The limits
        ' and the 50-unit step go through the same entries as the axis titles.
        ph_Chart.ChartAreas("ChartArea1").AxisX.Maximum = gbUM(17).CustomUM(650)
        ph_Chart.ChartAreas("ChartArea1").AxisX.Minimum = gbUM(17).CustomUM(50)
        ph_Chart.ChartAreas("ChartArea1").AxisY.Maximum = gbUM(7).CustomUM(150)
        ph_Chart.ChartAreas("ChartArea1").AxisY.Minimum = gbUM(7).CustomUM(0)
        ph_Chart.ChartAreas("ChartArea1").AxisX.MajorGrid.Interval = gbUM(17).CustomUM(50)
        ph_Chart.ChartAreas("ChartArea1").AxisX.Interval = gbUM(17).CustomUM(50)

        'Zoomed Chart
        frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisX.Title = "Enthalpy [" & gbUM(17).Unità & "]"
        ' Only titles, step sizes and legend names are set on the zoomed chart. Its axis limits
        ' are left as they are.
        frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisY.Title = "Pressure [" & gbUM(7).Unità & "]"
        ' Grid steps are 5 in base pressure and 10 in base enthalpy, converted like the main
        ' chart.
        frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisY.Interval = gbUM(7).CustomUM(5)
        frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisY.MajorGrid.Interval = gbUM(7).CustomUM(5)
        frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisX.Interval = gbUM(17).CustomUM(10)
        frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisX.MajorGrid.Interval = gbUM(17).CustomUM(10)
        frm_ZoomHP.ph_ChartZoom.Legends("Legend1").CustomItems(0).Name = "Isotherms (T ≤ " & gbUM(5).CustomUM(140) & " " & gbUM(5).Unità & ")"
        frm_ZoomHP.ph_ChartZoom.Legends("Legend1").CustomItems(1).Name = "Isotherms (T > " & gbUM(5).CustomUM(140) & " " & gbUM(5).Unità & ")"

        ' Built only when ck_AC is checked. ud_pMD must already be converted, because the label
        ' shows its current Value directly and ReverseCustomUM expects a value in the new unit.
        If ck_AC.Checked Then lbl_ACpt.Text = ud_pMD.Value & " " & gbUM(7).Unità _
            & " / " & gbUM(5).CustomUM(T_D("R744", gbUM(7).ReverseCustomUM(Convert.ToDouble(ud_pMD.Value)) * 100000) - 273.15) & " " & gbUM(5).Unità


        ' The p-h chart background is rebuilt only once tblIsotherms exists.
        If tblIsotherms IsNot Nothing Then LibreriaGrafico.aggiornaSfondo()

        ' Printed cycle results are rebuilt only when the output tab is shown and at least one
        ' working point exists.
        If tabC.TabPages.Contains(tabOutput) Then
            ' With no working points nothing is recalculated here, and the printed output keeps
            ' whatever it held before.
            If WPs.Count > 0 Then

                'Gestione Errori
                CicloStampato.gestioneNoteErrori(WPs, Compressors, SK_Compressors, 0, Note)

                ' Under VB string comparison, a Note that is Nothing equals "", so it also skips
                ' this block.
                If Note <> "" Then
                    ' A non-empty Note must contain a space: otherwise IndexOf returns -1 and
                    ' Substring throws. A Note starting with "Warning:" gets a leading "$", and
                    ' every carriage return becomes "$".
                    If Note.Substring(0, Note.IndexOf(" ")) = "Warning:" Then
                        ' The test compares the text before the first space, so "Warning: low" &
                        ' vbCr & "x" becomes "$Warning: low$x", while a Note starting "Warning
                        ' low" is left as it is.
                        Note = "$" & Note.Replace(vbCr, "$")
                    End If
                End If

                ' Runs after Note has been adjusted, with the same CicloStampato and WPs that were
                ' passed to gestioneNoteErrori.
                GestioneOutput(CicloStampato, WPs)

                ' Envelope and heat-recovery data are refreshed after the printed output, and only
                ' when working points exist.
                AcquisisciEnvelopePerStampa()

                CalcHeatRecovery(False)

            End If
        End If

        'Seasonal Chart Label

        If tabC.TabPages.Contains(tabSeasResults) Then
            ' These axis titles are set only while tabSeasResults is in tabC. The series
            ' themselves are redrawn further down, and only when yearly results exist.
            ResSeas_chart.ChartAreas("ChartArea1").AxisY.Title = "Power" & " [" & gbUM(0).Unità & "]," & " El. Power [" & gbUM(1).Unità & "]"
            ResSeas_chart.ChartAreas("ChartArea1").AxisY2.Title = "COP [" & gbUM(15).Unità & "]"
            PressSeasChart.ChartAreas("ChartArea1").AxisY.Title = "Pressure [" & gbUM(7).Unità & "]"
        End If

        ' aCicleName, aCicleTab and aCicleUM are parallel. Entry i names a grid, the tab page
        ' holding it and its column units, so all three must keep the same order and length of
        ' eight.
        Dim aCicleName() As String = {"tbl_Seasonal", "tbl_Seasonal_MT", "tbl_Seasonal_MT2", "tbl_Seasonal_LT", "tbl_Seasonal_ECO", "tbl_Seasonal_Ejector", "tbl_Seasonal_HE", "tbl_Seasonal_Wps"}
        Dim aCicleTab() As String = {"tabSystem", "tabMT", "tabMT2", "tabLT", "tabECO", "tabEjector", "tabHE", "tabWps"}
        Dim aCicleUM As New List(Of Integer())
        ' One gbUM index per grid column, in column order; -1 marks a column with no unit. Each
        ' array is indexed by column number, so it needs at least as many entries as its grid has
        ' columns.
        aCicleUM.Add(New Integer() {-1, 5, 5, 5, 7, 7, -1, -1, 0, 0, -1, 0, 0, -1, 0, 0, 0, -1, 0, 0, -1, 1, 15, 15, 0, 0, 0, -1, 0, 0, -1, 2, -1, -1})
        ' 26 entries, one per column of tbl_Seasonal_MT. The first array above has 34 entries, for
        ' tbl_Seasonal.
        aCicleUM.Add(New Integer() {-1, 5, 5, 5, 7, 7, -1, -1, 0, 1, 15, 6, 5, 2, 2, -1, -1, -1, -1, 9, -1, -1, -1, -1, 9, -1})
        ' MT2 and LT share the same 18-column layout.
        aCicleUM.Add(New Integer() {-1, 5, 5, 5, 7, 7, 0, 1, 15, 6, 5, 2, -1, -1, 9, -1, -1, 9})
        aCicleUM.Add(New Integer() {-1, 5, 5, 5, 7, 7, 0, 1, 15, 6, 5, 2, -1, -1, 9, -1, -1, 9})

        ' 24 entries for tbl_Seasonal_ECO.
        aCicleUM.Add(New Integer() {-1, 5, 5, 5, 7, 7, -1, -1, 0, 1, 6, 5, 2, 2, -1, -1, -1, -1, 9, -1, -1, -1, -1, 9})
        ' Ejector has 12 columns and HE has 11. Wps has only 2, and its column 1 uses the
        ' temperature entry gbUM(5).
        aCicleUM.Add(New Integer() {-1, 5, 5, 7, 7, -1, -1, 7, -1, 2, 2, 2})
        aCicleUM.Add(New Integer() {-1, 5, 5, 5, 7, 7, 0, 0, 0, 0, 0})
        aCicleUM.Add(New Integer() {-1, 5})
        For i As Integer = 0 To aCicleName.Count - 1
            ' Controls(name) on tabSeasonalResults finds only a page that is currently a direct
            ' child. A page that has been removed gives Nothing.
            Dim tabExchg As TabPage = tabSeasonalResults.Controls(aCicleTab(i))
            ' Seasonal tabs that are not currently in the tab control are skipped.
            If tabExchg IsNot Nothing Then
                ' The grid must sit directly on its page under exactly this name, or tbl is
                ' Nothing and ColumnCount fails.
                Dim tbl As DataGridView = tabExchg.Controls(aCicleName(i))
                For y As Integer = 0 To tbl.ColumnCount - 1
                    ' A header with no "[" keeps all its text and gets the unit appended with no
                    ' space: "Tamb" becomes "Tamb[" plus the unit plus "]". Columns marked -1 keep
                    ' their header.
                    If aCicleUM(i)(y) >= 0 Then
                        tbl.Columns(y).HeaderText = tbl.Columns(y).HeaderText.Split("[")(0) & "[" & gbUM(aCicleUM(i)(y)).Unità & "]"
                    End If
                    Select Case tbl.Columns(y).Name
                        ' Listed columns get the number returned by CustomUM. All other columns
                        ' get its text form in the Case Else below.
                        Case "Tamb", "TgcCond", "Pgc", "Pmd", "MT_Tamb", "MT_TgcTcond", "MT_Pgc", "MT_Pmd", "MT2_Tamb", "MT2_TgcTcond", "MT2_Pgc", "MT2_Pmd", "LT_Tamb", "LT_TgcTcond", "LT_Pgc", "LT_Pmd", "ECO_Tamb", "ECO_TgcTcond", "ECO_Pgc", "ECO_Pmd", "HE_Tamb", "HE_TGCout", "HE_Pgc", "HE_Pmd"
                            If tbl.RowCount > 0 Then
                                For k As Integer = 0 To tbl.RowCount - 1
                                    ' Grid row k is filled from row k of the tblSeasonal table
                                    ' named like the grid, so that table needs at least as many
                                    ' rows as the grid shows.
                                    If aCicleUM(i)(y) >= 0 AndAlso tblSeasonal.Tables(aCicleName(i)).Rows(k)(y) <> "-" Then
                                        ' Cells are always rebuilt from tblSeasonal, which keeps
                                        ' base-unit values. Converting twice in a row therefore
                                        ' does not compound, and "-" placeholders are copied
                                        ' unchanged.
                                        tbl(y, k).Value = gbUM(aCicleUM(i)(y)).CustomUM(tblSeasonal.Tables(aCicleName(i)).Rows(k).Item(y))
                                    Else
                                        tbl(y, k).Value = tblSeasonal.Tables(aCicleName(i)).Rows(k).Item(y)

                                    End If
                                Next
                            End If
                        Case Else
                            If tbl.RowCount > 0 Then
                                For k As Integer = 0 To tbl.RowCount - 1
                                    If aCicleUM(i)(y) >= 0 AndAlso tblSeasonal.Tables(aCicleName(i)).Rows(k)(y) <> "-" Then
                                        ' Columns not listed in the Case above are stored as text,
                                        ' not numbers.
                                        tbl(y, k).Value = CStr(gbUM(aCicleUM(i)(y)).CustomUM(tblSeasonal.Tables(aCicleName(i)).Rows(k).Item(y)))
                                    Else
                                        tbl(y, k).Value = CStr(tblSeasonal.Tables(aCicleName(i)).Rows(k).Item(y))
                                    End If
                                Next
                            End If

                    End Select

                Next


            End If
        Next

        'Aggiorna year result
        If tbl_seasYearResults.RowCount > 0 Then
            Dim i As Integer = 0
            ' Row 0 is always the MT energy and always reads slot 64 from gbTempUM.
            tbl_seasYearResults.Rows(i).HeaderCell.Value = "Refrigerating Energy MT" & " [" & gbUM(19).Unità & "]"
            ' The yearly totals continue from the same iCount as the inputs, so in gbTempUM they
            ' follow the last input slot. Every optional row below consumes a slot only when its
            ' row exists, and the conditions must match the ones that filled the list.
            tbl_seasYearResults(0, i).Value = gbUM(19).CustomUM(gbTempUM(iCount)).ToString("### ### ##0")
            i += 1
            iCount += 1
            ' Trace with no MT2 rows, no auxiliary evaporator, no LT rows and QAC hidden: Input
            ' Energy becomes row 1 and reads slot 65, Average COP becomes row 2 and reads slot 66,
            ' and Seasonal COP is row 3 with no slot.
            If tbl_Seasonal_MT2.RowCount > 0 Then 'mod 5.14.8a
                tbl_seasYearResults.Rows(i).HeaderCell.Value = "Refrigerating Energy MT2" & " [" & gbUM(19).Unità & "]"
                tbl_seasYearResults(0, i).Value = gbUM(19).CustomUM(gbTempUM(iCount)).ToString("### ### ##0")
                i += 1
                iCount += 1
            End If
            'Mod5.14.8x
            If gbEvaAux = True Then
                tbl_seasYearResults.Rows(i).HeaderCell.Value = "Refrigerating Energy Aux. Evap." & " [" & gbUM(19).Unità & "]"
                tbl_seasYearResults(0, i).Value = gbUM(19).CustomUM(gbTempUM(iCount)).ToString("### ### ##0")
                i += 1
                iCount += 1
            End If
            If tbl_Seasonal_LT.RowCount > 0 Then
                tbl_seasYearResults.Rows(i).HeaderCell.Value = "Refrigerating Energy LT" & " [" & gbUM(19).Unità & "]"
                tbl_seasYearResults(0, i).Value = gbUM(19).CustomUM(gbTempUM(iCount)).ToString("### ### ##0")
                i += 1
                iCount += 1
            End If

            ' The visibility of the QAC column of tbl_Seasonal decides both this A/C energy row
            ' and, together with QHR1, which COP block follows.
            If tbl_Seasonal.Columns("QAC").Visible Then

                tbl_seasYearResults.Rows(i).HeaderCell.Value = "Refrigerating Energy A/C" & " [" & gbUM(19).Unità & "]"
                tbl_seasYearResults(0, i).Value = gbUM(19).CustomUM(gbTempUM(iCount)).ToString("### ### ##0")
                i += 1
                iCount += 1
            End If

            ' Input Energy has no condition, so it always follows whichever optional energy rows
            ' were written.
            tbl_seasYearResults.Rows(i).HeaderCell.Value = "Input Energy" & " [" & gbUM(19).Unità & "]"
            tbl_seasYearResults(0, i).Value = gbUM(19).CustomUM(gbTempUM(iCount)).ToString("### ### ##0")
            i += 1
            iCount += 1


            ' With QHR1 or QAC visible, the rows are labelled "ref" and a system pair follows.
            ' Otherwise the plain Average and Seasonal COP pair is written. Each pair uses two
            ' rows and one slot.
            If tbl_Seasonal.Columns("QHR1").Visible Or tbl_Seasonal.Columns("QAC").Visible Then

                tbl_seasYearResults.Rows(i).HeaderCell.Value = "Average COP ref" & " [" & gbUM(15).Unità & "]"
                ' Average COP is rounded to the precision of its unit.
                tbl_seasYearResults(0, i).Value = Math.Round(gbUM(15).CustomUM(gbTempUM(iCount)), gbUM(15).Precision)
                i += 1
                iCount += 1

                tbl_seasYearResults.Rows(i).HeaderCell.Value = "Seasonal COP ref" & " [" & gbUM(19).Unità & "/" & gbUM(19).Unità & "]"
                ' No value is written and no slot is consumed: an energy-over-energy ratio has the
                ' same value in every energy unit, so only the header changes.
                i += 1

            Else

                'mod 3.2.1x
                tbl_seasYearResults.Rows(i).HeaderCell.Value = "Average COP" & " [" & gbUM(15).Unità & "]"
                ' This branch stores the rounded COP as text, while the ref branch above stores
                ' the number.
                tbl_seasYearResults(0, i).Value = Math.Round(gbUM(15).CustomUM(gbTempUM(iCount)), gbUM(15).Precision).ToString
                i += 1
                iCount += 1


                tbl_seasYearResults.Rows(i).HeaderCell.Value = "Seasonal COP" & " [" & gbUM(19).Unità & "/" & gbUM(19).Unità & "]"
                ' Header only, no slot consumed: the ratio does not change with the energy unit.
                i += 1

            End If
            ' Same condition as the COP block above, so the system pair appears exactly when the
            ' ref pair did.
            If tbl_Seasonal.Columns("QHR1").Visible Or tbl_Seasonal.Columns("QAC").Visible Then
                tbl_seasYearResults.Rows(i).HeaderCell.Value = "Average COP system" & " [" & gbUM(15).Unità & "]"
                tbl_seasYearResults(0, i).Value = Math.Round(gbUM(15).CustomUM(gbTempUM(iCount)), gbUM(15).Precision).ToString
                i += 1
                iCount += 1

                tbl_seasYearResults.Rows(i).HeaderCell.Value = "Seasonal COP system" & " [" & gbUM(19).Unità & "/" & gbUM(19).Unità & "]"
                ' Header only, no slot consumed: the ratio does not change with the energy unit.
                i += 1
            End If

            If tbl_Seasonal.Columns("QHR1").Visible Then
                ' Heat-recovery rows follow tbl_Seasonal column visibility. The second row is
                ' written only when the first is visible too.
                tbl_seasYearResults.Rows(i).HeaderCell.Value = "Heat Recovery Energy (1st)" & " [" & gbUM(19).Unità & "]"
                tbl_seasYearResults(0, i).Value = gbUM(19).CustomUM(gbTempUM(iCount)).ToString("### ### ##0")
                i += 1
                iCount += 1

                If tbl_Seasonal.Columns("QHR2").Visible Then
                    tbl_seasYearResults.Rows(i).HeaderCell.Value = "Heat Recovery Energy (2nd)" & " [" & gbUM(19).Unità & "]"
                    tbl_seasYearResults(0, i).Value = gbUM(19).CustomUM(gbTempUM(iCount)).ToString("### ### ##0")
                    i += 1
                    iCount += 1
                End If
            End If


            ' These rows keep their existing names and only get the capacity unit. Each consumes
            ' one slot.
            tbl_seasYearResults.Rows(i).HeaderCell.Value = tbl_seasYearResults.Rows(i).HeaderCell.Value.ToString.Split("[")(0) & "[" & gbUM(0).Unità & "]"
            ' Uses the row's current header: "Name [a]" becomes "Name [b]", and a header without
            ' "[" gets "[unit]" appended.
            tbl_seasYearResults(0, i).Value = Math.Round(gbUM(0).CustomUM(gbTempUM(iCount)), gbUM(0).Precision).ToString
            i += 1
            iCount += 1


            ' HE rows exist only for HE columns that are visible, in this fixed order, and each
            ' visible one consumes a slot.
            If tbl_Seasonal_HE.RowCount > 0 Then
                ' Like the row above, each HE row is rounded to the precision of the capacity unit
                ' and keeps its existing name.
                If tbl_Seasonal_HE.Columns("HE_FGBSH").Visible Then
                    tbl_seasYearResults.Rows(i).HeaderCell.Value = tbl_seasYearResults.Rows(i).HeaderCell.Value.ToString.Split("[")(0) & "[" & gbUM(0).Unità & "]"
                    tbl_seasYearResults(0, i).Value = Math.Round(gbUM(0).CustomUM(gbTempUM(iCount)), gbUM(0).Precision).ToString
                    i += 1
                    iCount += 1
                End If

                If tbl_Seasonal_HE.Columns("HE_ESH").Visible Then
                    tbl_seasYearResults.Rows(i).HeaderCell.Value = tbl_seasYearResults.Rows(i).HeaderCell.Value.ToString.Split("[")(0) & "[" & gbUM(0).Unità & "]"
                    tbl_seasYearResults(0, i).Value = Math.Round(gbUM(0).CustomUM(gbTempUM(iCount)), gbUM(0).Precision).ToString
                    i += 1
                    iCount += 1
                End If

                If tbl_Seasonal_HE.Columns("HE_IHEMT").Visible Then
                    tbl_seasYearResults.Rows(i).HeaderCell.Value = tbl_seasYearResults.Rows(i).HeaderCell.Value.ToString.Split("[")(0) & "[" & gbUM(0).Unità & "]"
                    tbl_seasYearResults(0, i).Value = Math.Round(gbUM(0).CustomUM(gbTempUM(iCount)), gbUM(0).Precision).ToString
                    i += 1
                    iCount += 1
                End If

                If tbl_Seasonal_HE.Columns("HE_IHELT").Visible Then
                    tbl_seasYearResults.Rows(i).HeaderCell.Value = tbl_seasYearResults.Rows(i).HeaderCell.Value.ToString.Split("[")(0) & "[" & gbUM(0).Unità & "]"
                    tbl_seasYearResults(0, i).Value = Math.Round(gbUM(0).CustomUM(gbTempUM(iCount)), gbUM(0).Precision).ToString
                    i += 1
                    iCount += 1
                End If

                If tbl_Seasonal_HE.Columns("HE_DeSH").Visible Then
                    tbl_seasYearResults.Rows(i).HeaderCell.Value = tbl_seasYearResults.Rows(i).HeaderCell.Value.ToString.Split("[")(0) & "[" & gbUM(0).Unità & "]"
                    tbl_seasYearResults(0, i).Value = Math.Round(gbUM(0).CustomUM(gbTempUM(iCount)), gbUM(0).Precision).ToString
                    i += 1
                    iCount += 1
                End If

            End If


            'res monthly chart
            For Each ser As DataVisualization.Charting.Series In ResSeas_chart.Series
                ' Only series that are not transparent and already hold points are cleared and
                ' refilled by aggiornaGraficoSeasonal. Empty or transparent series are left as
                ' they are.
                If ser.Color <> Color.Transparent AndAlso ser.Points.Count > 0 Then
                    ser.Points.Clear()
                    aggiornaGraficoSeasonal(ser)
                End If
            Next

            'press monthly chart
            For Each ser As DataVisualization.Charting.Series In PressSeasChart.Series
                ' Same rule for the pressure chart, whose series are refilled by
                ' aggiornaGraficoPressSeasonal.
                If ser.Color <> Color.Transparent AndAlso ser.Points.Count > 0 Then
                    ser.Points.Clear()
                    aggiornaGraficoPressSeasonal(ser)
                End If
            Next

        End If

        ' The supply-voltage choice follows the frequency unit: 60 Hz selects 460 V, anything else
        ' selects 400 V / 50 Hz.
        If gbUM(16).Unità = "60 Hz" Then
            box_PS.SelectedItem = "460 V / 60 Hz"
        Else
            box_PS.SelectedItem = "400 V / 50 Hz"
        End If

        ' The wait cursor and Procedi are restored only when the method reaches this point.
        Cursor = Cursors.Default

        If bTemp Then Procedi = True

    End Sub



End Class
