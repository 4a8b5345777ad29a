' Reads the form's numeric inputs and, when present, its yearly seasonal results into three shared
' collections, all through the single method UMExport. For each NumericUpDown it takes Value,
' Minimum and Maximum. It passes each one through ReverseCustomUM of the gbUM entry picked for
' that quantity, then appends the three results to gbTempUM, gbTempMinUM and gbTempMaxUM in the
' same order, so one index refers to the same input in all three lists. Some controls are used
' directly as fields, while others are found by building their names from group, tab and system
' strings. The results part appends only to gbTempUM, reading cells in sequence with a running
' index whose steps depend on which result tables and columns are present.
Imports MathNet.Numerics
Imports System.Windows.Forms.DataVisualization.Charting
Imports EngineClasses
Imports System.Management
Imports Engine
Imports UnitsOfMeasurements

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "Class Private Methods"

    ''' <summary>
    ''' Each call rebuilds the three collections from scratch, so a second call replaces the earlier
    ''' output instead of adding to it. The position of every entry comes only from the order of the
    ''' Add calls below, so inserting, removing or reordering a block shifts the index of everything
    ''' after it in every list.
    ''' </summary>
    Private Sub UMExport(gbUM As UMList)

        ' All three lists must be cleared together; otherwise entries would pile up across calls
        ' and the shared indices would stop lining up.
        gbTempUM.Clear()
        gbTempMinUM.Clear()
        gbTempMaxUM.Clear()

        'Quadro input OH COND PRIMARIO, SCAMBIATORE, GC
        If opt_TK.Checked = True Then
            ' With opt_TK checked, pHD and pMax go through gbUM(7) and THD through gbUM(5); the
            ' other branch uses 5, 6 and 7 instead. Both branches add exactly three entries per
            ' list in the same order, so this option does not change the layout of any later
            ' entry.
            gbTempUM.Add(gbUM(7).ReverseCustomUM(ud_pHD.Value))
            gbTempMinUM.Add(gbUM(7).ReverseCustomUM(ud_pHD.Minimum))
            gbTempMaxUM.Add(gbUM(7).ReverseCustomUM(ud_pHD.Maximum))
            gbTempUM.Add(gbUM(5).ReverseCustomUM(ud_THD.Value))
            gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud_THD.Minimum))
            gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud_THD.Maximum))
            gbTempUM.Add(gbUM(7).ReverseCustomUM(ud_pMax.Value))
            gbTempMinUM.Add(gbUM(7).ReverseCustomUM(ud_pMax.Minimum))
            gbTempMaxUM.Add(gbUM(7).ReverseCustomUM(ud_pMax.Maximum))
        Else
            gbTempUM.Add(gbUM(5).ReverseCustomUM(ud_pHD.Value))
            gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud_pHD.Minimum))
            gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud_pHD.Maximum))
            gbTempUM.Add(gbUM(6).ReverseCustomUM(ud_THD.Value))
            gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud_THD.Minimum))
            gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud_THD.Maximum))
            gbTempUM.Add(gbUM(7).ReverseCustomUM(ud_pMax.Value))
            gbTempMinUM.Add(gbUM(7).ReverseCustomUM(ud_pMax.Minimum))
            gbTempMaxUM.Add(gbUM(7).ReverseCustomUM(ud_pMax.Maximum))
        End If
        ' From here on, no entry depends on opt_TK.
        gbTempUM.Add(gbUM(7).ReverseCustomUM(ud_pMD.Value))
        gbTempMinUM.Add(gbUM(7).ReverseCustomUM(ud_pMD.Minimum))
        gbTempMaxUM.Add(gbUM(7).ReverseCustomUM(ud_pMD.Maximum))
        gbTempUM.Add(gbUM(6).ReverseCustomUM(ud_extLiqSC.Value))
        gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud_extLiqSC.Minimum))
        gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud_extLiqSC.Maximum))
        gbTempUM.Add(gbUM(6).ReverseCustomUM(ud_FgbOH.Value))
        gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud_FgbOH.Minimum))
        gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud_FgbOH.Maximum))
        Dim i As Integer
        Dim ud As NumericUpDown
        Dim gBox As GroupBox
        ' Three passes over gBox_1MT, gBox_2MT and gBox_3MT, each adding four entries per list
        ' (t0, EvOH, POH, Q), for twelve in all. i starts at zero, while the control names use i +
        ' 1.
        For i = 0 To 2
            ' A string lookup searches only the direct children of that container. If no control
            ' has the name, the indexer returns Nothing and the following member access throws. If
            ' the control is of another type, the implicit conversion to GroupBox or NumericUpDown
            ' fails. Either way, renaming a designer control breaks this method at run time, not
            ' at compile time.
            gBox = tabInput.Controls("gBox_" & i + 1 & "MT")
            ud = gBox.Controls("ud_" & i + 1 & "MT_t0")
            gbTempUM.Add(gbUM(5).ReverseCustomUM(ud.Value))
            gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud.Minimum))
            gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud.Maximum))
            ud = gBox.Controls("ud_" & i + 1 & "MT_EvOH")
            gbTempUM.Add(gbUM(6).ReverseCustomUM(ud.Value))
            gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud.Minimum))
            gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud.Maximum))
            ud = gBox.Controls("ud_" & i + 1 & "MT_POH")
            gbTempUM.Add(gbUM(6).ReverseCustomUM(ud.Value))
            gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud.Minimum))
            gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud.Maximum))
            ud = gBox.Controls("ud_" & i + 1 & "MT_Q")
            gbTempUM.Add(gbUM(0).ReverseCustomUM(ud.Value))
            gbTempMinUM.Add(gbUM(0).ReverseCustomUM(ud.Minimum))
            gbTempMaxUM.Add(gbUM(0).ReverseCustomUM(ud.Maximum))
        Next
        gbTempUM.Add(gbUM(6).ReverseCustomUM(ud_M_IHEOH.Value))
        gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud_M_IHEOH.Minimum))
        gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud_M_IHEOH.Maximum))
        gbTempUM.Add(gbUM(5).ReverseCustomUM(ud_B_t0.Value))
        gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud_B_t0.Minimum))
        gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud_B_t0.Maximum))
        gbTempUM.Add(gbUM(6).ReverseCustomUM(ud_B_EvOH.Value))
        gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud_B_EvOH.Minimum))
        gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud_B_EvOH.Maximum))
        gbTempUM.Add(gbUM(6).ReverseCustomUM(ud_B_POH.Value))
        gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud_B_POH.Minimum))
        gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud_B_POH.Maximum))
        gbTempUM.Add(gbUM(6).ReverseCustomUM(ud_B_IHEOH.Value))
        gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud_B_IHEOH.Minimum))
        gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud_B_IHEOH.Maximum))
        gbTempUM.Add(gbUM(0).ReverseCustomUM(ud_B_Q.Value))
        gbTempMinUM.Add(gbUM(0).ReverseCustomUM(ud_B_Q.Minimum))
        gbTempMaxUM.Add(gbUM(0).ReverseCustomUM(ud_B_Q.Maximum))
        gbTempUM.Add(gbUM(5).ReverseCustomUM(ud_B_DOT.Value))
        gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud_B_DOT.Minimum))
        gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud_B_DOT.Maximum))
        gbTempUM.Add(gbUM(6).ReverseCustomUM(ud_E_POH.Value))
        gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud_E_POH.Minimum))
        gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud_E_POH.Maximum))
        gbTempUM.Add(gbUM(6).ReverseCustomUM(ud_E_IHEOH.Value))
        gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud_E_IHEOH.Minimum))
        gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud_E_IHEOH.Maximum))
        gbTempUM.Add(gbUM(0).ReverseCustomUM(ud_E_QAC.Value))
        gbTempMinUM.Add(gbUM(0).ReverseCustomUM(ud_E_QAC.Minimum))
        gbTempMaxUM.Add(gbUM(0).ReverseCustomUM(ud_E_QAC.Maximum))
        gbTempUM.Add(gbUM(5).ReverseCustomUM(ud_E_tambEcoON.Value))
        gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud_E_tambEcoON.Minimum))
        gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud_E_tambEcoON.Maximum))
        gbTempUM.Add(gbUM(6).ReverseCustomUM(ud_TambStep.Value))
        gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud_TambStep.Minimum))
        gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud_TambStep.Maximum))
        'Tabs Seasonal temperatures
        Dim sysName() As String = {"MT", "LT", "AC", "MT2"}

        ' Four passes, one per name in sysName, each adding three entries per list: Ref through
        ' gbUM(0), then NomLoadAmbTemp and minLoadAmbTemp through gbUM(5). That gives twelve in
        ' all.
        For i = 0 To sysName.Length - 1
            Dim indSysName As Integer
            ' The tab pages are not in sysName order. MT, LT and AC are on pages 0 to 2, but the
            ' last name is shifted by two, so for i = 3 (MT2) the page is 3 + 2 = 5. Only the last
            ' index gets the shift, so adding a name to sysName changes which system is moved.
            If i < sysName.Length - 1 Then
                indSysName = i
            Else
                indSysName = i + 2
            End If
            ' The control name is the prefix plus the system name; for example, i = 1 reads
            ' ud_RefLT from page 1.
            ud = Me.Tab_seasInput.TabPages(indSysName).Controls("ud_Ref" & sysName(i))
            gbTempUM.Add(gbUM(0).ReverseCustomUM(ud.Value))
            gbTempMinUM.Add(gbUM(0).ReverseCustomUM(ud.Minimum))
            gbTempMaxUM.Add(gbUM(0).ReverseCustomUM(ud.Maximum))

            ud = Me.Tab_seasInput.TabPages(indSysName).Controls("ud_NomLoadAmbTemp" & sysName(i))
            gbTempUM.Add(gbUM(5).ReverseCustomUM(ud.Value))
            gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud.Minimum))
            gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud.Maximum))
            ud = Me.Tab_seasInput.TabPages(indSysName).Controls("ud_minLoadAmbTemp" & sysName(i))
            gbTempUM.Add(gbUM(5).ReverseCustomUM(ud.Value))
            gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud.Minimum))
            gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud.Maximum))
        Next

        gbTempUM.Add(gbUM(5).ReverseCustomUM(ud_tEvaAC.Value))
        gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud_tEvaAC.Minimum))
        gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud_tEvaAC.Maximum))
        gbTempUM.Add(gbUM(5).ReverseCustomUM(ud_minAmbTempONAC.Value))
        gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud_minAmbTempONAC.Minimum))
        gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud_minAmbTempONAC.Maximum))

        gbTempUM.Add(gbUM(5).ReverseCustomUM(ud_minAmbTempONMT2.Value))
        gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud_minAmbTempONMT2.Minimum))
        gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud_minAmbTempONMT2.Maximum))

        'Tabs air humidity and temperature
        For i = 1 To 2
            ' Passes i = 1 and 2 read pages 3 and 4, each adding six entries per list. The airflow
            ' control puts the number between ud_Q and HR, while the others put it at the end; for
            ' i = 2 the names are ud_Q2HR and ud_ToutHR2.
            ud = Me.Tab_seasInput.TabPages(i + 2).Controls("ud_Q" & i & "HR") 'Airflow,
            gbTempUM.Add(gbUM(0).ReverseCustomUM(ud.Value))
            gbTempMinUM.Add(gbUM(0).ReverseCustomUM(ud.Minimum))
            gbTempMaxUM.Add(gbUM(0).ReverseCustomUM(ud.Maximum))
            ud = Me.Tab_seasInput.TabPages(i + 2).Controls("ud_ToutHR" & i) 'Outdoor temperature,
            gbTempUM.Add(gbUM(5).ReverseCustomUM(ud.Value))
            gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud.Minimum))
            gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud.Maximum))
            ud = Me.Tab_seasInput.TabPages(i + 2).Controls("ud_TinHR" & i) 'Indoor temperature,
            gbTempUM.Add(gbUM(5).ReverseCustomUM(ud.Value))
            gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud.Minimum))
            gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud.Maximum))
            ud = Me.Tab_seasInput.TabPages(i + 2).Controls("ud_NomLoadAmbTempHR" & i) 'Temp. Amb. Nel caso di ON/OFF il compressore parte a pieno carico,
            gbTempUM.Add(gbUM(5).ReverseCustomUM(ud.Value))
            gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud.Minimum))
            gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud.Maximum))
            ud = Me.Tab_seasInput.TabPages(i + 2).Controls("ud_minLoadAmbTempHR" & i) 'Temperatura da raggiungere per portare il compressore a pieno carico
            gbTempUM.Add(gbUM(5).ReverseCustomUM(ud.Value))
            gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud.Minimum))
            gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud.Maximum))
            ud = Me.Tab_seasInput.TabPages(i + 2).Controls("ud_maxAmbTempONHR" & i) 'Tamb temperatura oltre la quale il compressore si spegne
            gbTempUM.Add(gbUM(5).ReverseCustomUM(ud.Value))
            gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud.Minimum))
            gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud.Maximum))
        Next

        ' The remaining inputs are plain fields, each adding one entry to every list. After
        ' ud_apGC, all three lists have the same length.
        gbTempUM.Add(gbUM(5).ReverseCustomUM(ud_T1.Value))
        gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud_T1.Minimum))
        gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud_T1.Maximum))

        gbTempUM.Add(gbUM(5).ReverseCustomUM(ud_T2.Value))
        gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud_T2.Minimum))
        gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud_T2.Maximum))

        gbTempUM.Add(gbUM(5).ReverseCustomUM(ud_T3.Value))
        gbTempMinUM.Add(gbUM(5).ReverseCustomUM(ud_T3.Minimum))
        gbTempMaxUM.Add(gbUM(5).ReverseCustomUM(ud_T3.Maximum))

        gbTempUM.Add(gbUM(7).ReverseCustomUM(ud_P3.Value))
        gbTempMinUM.Add(gbUM(7).ReverseCustomUM(ud_P3.Minimum))
        gbTempMaxUM.Add(gbUM(7).ReverseCustomUM(ud_P3.Maximum))

        gbTempUM.Add(gbUM(6).ReverseCustomUM(ud_apCond.Value))
        gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud_apCond.Minimum))
        gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud_apCond.Maximum))

        gbTempUM.Add(gbUM(6).ReverseCustomUM(ud_scCond.Value))
        gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud_scCond.Minimum))
        gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud_scCond.Maximum))

        gbTempUM.Add(gbUM(6).ReverseCustomUM(ud_apGC.Value))
        gbTempMinUM.Add(gbUM(6).ReverseCustomUM(ud_apGC.Minimum))
        gbTempMaxUM.Add(gbUM(6).ReverseCustomUM(ud_apGC.Maximum))

        ' Results are added only when the results grid has rows, and only to gbTempUM. From here
        ' on gbTempUM grows while gbTempMinUM and gbTempMaxUM do not, so indices past the input
        ' entries exist only in gbTempUM.
        If tbl_seasYearResults.RowCount > 0 Then
            ' j is the running cell index passed to tbl_seasYearResults(0, j). Each optional
            ' result that is present uses one cell, so each check below must match how the results
            ' were laid out, or every later value comes from the wrong cell.
            Dim j As Integer = 0

            'COP
            gbTempUM.Add(gbUM(19).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
            ' Each read strips spaces before CDbl, so a cell showing "1 234.5" parses as 1234.5.
            ' CDbl follows the current culture and throws on text that is not a number, and a cell
            ' whose Value is Nothing throws at ToString.
            j += 1

            ' The optional results here come in a fixed order: MT2, then the gbEvaAux case, then
            ' LT, then QAC. Example: with no MT2 rows, gbEvaAux False, LT rows present and QAC
            ' hidden, COP comes from cell 0, COP.LT from cell 1, and QHP from cell 2.
            If tbl_Seasonal_MT2.RowCount > 0 Then
                'COP.MT2
                gbTempUM.Add(gbUM(19).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
                j += 1
            End If

            If gbEvaAux = True Then
                'COP.AC
                gbTempUM.Add(gbUM(19).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
                j += 1
            End If

            If tbl_Seasonal_LT.RowCount > 0 Then
                'COP.LT
                gbTempUM.Add(gbUM(19).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
                j += 1
            End If

            If tbl_Seasonal.Columns("QAC").Visible = True Then
                'QAC
                gbTempUM.Add(gbUM(19).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
                j += 1
            End If
            'QHP
            gbTempUM.Add(gbUM(19).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
            j += 1
            'Tamb
            gbTempUM.Add(gbUM(15).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
            ' Tamb, like the heating on/off value below, goes through gbUM(15). COP, QAC, QHP and
            ' the QHR values use gbUM(19).
            j += 1
            'PowOnHours
            j += 1
            ' The heating on/off pair is present when QHR1 or QAC is visible. Only the first of
            ' its two cells is exported; the second is skipped the same way as PowOnHours.
            If tbl_Seasonal.Columns("QHR1").Visible = True Or tbl_Seasonal.Columns("QAC").Visible = True Then
                'QHP_heating on_off
                gbTempUM.Add(gbUM(15).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
                j += 1
                'QEvap_heating on_off
                j += 1
            End If
            If tbl_Seasonal.Columns("QHR1").Visible = True Then
                'QHR1
                gbTempUM.Add(gbUM(19).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
                j += 1
                ' QHR2 is checked only inside the QHR1 branch, so a visible QHR2 with QHR1 hidden
                ' adds nothing and uses no cell.
                If tbl_Seasonal.Columns("QHR2").Visible = True Then
                    'QHR2
                    gbTempUM.Add(gbUM(19).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
                    j += 1
                End If
            End If
            'CapEstimated 
            gbTempUM.Add(gbUM(0).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
            ' CapEstimated is read whenever the grid has rows. In the running example, with QHR1
            ' and QAC hidden, it comes from cell 5.
            j += 1

            ' Each HE_ value needs rows in tbl_Seasonal_HE and its own visible column. Each
            ' visible one adds one entry through gbUM(0) in the fixed order FGBSH, ESH, IHEMT,
            ' IHELT, DeSH, and hidden ones use no cell.
            If tbl_Seasonal_HE.RowCount > 0 Then
                If tbl_Seasonal_HE.Columns("HE_FGBSH").Visible = True Then
                    'HE_FGBSH
                    gbTempUM.Add(gbUM(0).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
                    j += 1
                End If
                If tbl_Seasonal_HE.Columns("HE_ESH").Visible = True Then
                    'HE_ESH 
                    gbTempUM.Add(gbUM(0).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
                    j += 1
                End If
                If tbl_Seasonal_HE.Columns("HE_IHEMT").Visible = True Then
                    'HE_IHEMT
                    gbTempUM.Add(gbUM(0).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
                    j += 1
                End If
                If tbl_Seasonal_HE.Columns("HE_IHELT").Visible = True Then
                    'HE_IHELT 
                    gbTempUM.Add(gbUM(0).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
                    j += 1
                End If
                If tbl_Seasonal_HE.Columns("HE_DeSH").Visible = True Then
                    'HE_DeSH 
                    gbTempUM.Add(gbUM(0).ReverseCustomUM(CDbl(tbl_seasYearResults(0, j).Value.ToString.Replace(" ", ""))))
                    j += 1
                End If
            End If

        End If

    End Sub

#End Region

End Class
