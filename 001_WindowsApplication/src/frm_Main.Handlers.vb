Imports System.IO

''' <summary>
''' Handlers of frm_Main that had no method: menus File/Options/Internet, the seasonal export,
''' the info icons, the load profiles, the level and mode checks, the envelope picture, the
''' grouped header of the heat-exchanger grid and the point highlight on the p-h chart.
''' </summary>
Partial Public Class frm_Main

#Region "Menu"

    Private Sub mSave_Click(sender As Object, e As EventArgs) Handles mSave.Click
        Dim saveFileDialog1 As New SaveFileDialog With {
            .Filter = "pribevio files (*.ftcs)|*.ftcs|All files (*.*)|*.*",
            .FilterIndex = 1,
            .RestoreDirectory = True
        }
        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                SalvaProgetto(saveFileDialog1.FileName)
            Catch ex As Exception
                MsgBox("File cannot be saved", MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the design one value per line, in exactly the order ApriProgetto reads it: numbers in
    ''' base units with "£" for the decimal separator, booleans as True/False, combo boxes as indices.
    ''' The IHE values (lines 61, 77, 83, 148) are effectiveness in seasonal mode and K otherwise.
    ''' </summary>
    Friend Sub SalvaProgetto(Percorso As String)
        Dim seas As Boolean = opt_Calc_4.Checked
        Dim v As New List(Of Object)
        Dim ihe = Function(ud As NumericUpDown) If(seas, CDbl(ud.Value), gbUM(6).ReverseCustomUM(ud.Value))

        v.Add("Welrevio Selection Software - Carbon Dioxide v" + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString)
        v.AddRange({opt_TK.Checked, opt_SK.Checked, ck_suggestP.Checked})
        If opt_TK.Checked Then
            v.AddRange({gbUM(7).ReverseCustomUM(ud_pHD.Value), gbUM(5).ReverseCustomUM(ud_THD.Value)})
        Else
            v.AddRange({gbUM(5).ReverseCustomUM(ud_pHD.Value), gbUM(6).ReverseCustomUM(ud_THD.Value)})
        End If
        v.AddRange({ck_FGas.Checked, box_FGas.SelectedIndex, gbUM(7).ReverseCustomUM(ud_pMD.Value)})
        v.AddRange({box_1MT_CN1.SelectedIndex, ud_1MT_FS1.Value, ud_1MT_VS1.Value, gbUM(9).ReverseCustomUM(ud_1MT_F1.Value), ck_1MT_C2.Checked,
                    box_1MT_CN2.SelectedIndex, ud_1MT_FS2.Value, ud_1MT_VS2.Value, gbUM(9).ReverseCustomUM(ud_1MT_F2.Value),
                    gbUM(5).ReverseCustomUM(ud_1MT_t0.Value), gbUM(6).ReverseCustomUM(ud_1MT_POH.Value), gbUM(6).ReverseCustomUM(ud_1MT_EvOH.Value)})
        v.AddRange({ck_2MT.Checked, box_2MT_CN1.SelectedIndex, ud_2MT_FS1.Value, ud_2MT_VS1.Value, gbUM(9).ReverseCustomUM(ud_2MT_F1.Value), ck_2MT_C2.Checked,
                    box_2MT_CN2.SelectedIndex, ud_2MT_FS2.Value, ud_2MT_VS2.Value, gbUM(9).ReverseCustomUM(ud_2MT_F2.Value),
                    gbUM(5).ReverseCustomUM(ud_2MT_t0.Value), gbUM(6).ReverseCustomUM(ud_2MT_POH.Value), gbUM(6).ReverseCustomUM(ud_2MT_EvOH.Value)})
        v.AddRange({ck_3MT.Checked, box_3MT_CN1.SelectedIndex, ud_3MT_FS1.Value, ud_3MT_VS1.Value, gbUM(9).ReverseCustomUM(ud_3MT_F1.Value), ck_3MT_C2.Checked,
                    box_3MT_CN2.SelectedIndex, ud_3MT_FS2.Value, ud_3MT_VS2.Value, gbUM(9).ReverseCustomUM(ud_3MT_F2.Value),
                    gbUM(5).ReverseCustomUM(ud_3MT_t0.Value), gbUM(6).ReverseCustomUM(ud_3MT_POH.Value), gbUM(6).ReverseCustomUM(ud_3MT_EvOH.Value)})
        v.AddRange({ck_B.Checked, box_B_CN1.SelectedIndex, ud_B_FS1.Value, ud_B_VS1.Value, gbUM(9).ReverseCustomUM(ud_B_F1.Value), ck_B_C2.Checked,
                    box_B_CN2.SelectedIndex, ud_B_FS2.Value, ud_B_VS2.Value, gbUM(9).ReverseCustomUM(ud_B_F2.Value),
                    gbUM(5).ReverseCustomUM(ud_B_t0.Value), gbUM(6).ReverseCustomUM(ud_B_POH.Value), gbUM(6).ReverseCustomUM(ud_B_EvOH.Value)})
        v.AddRange({ihe(ud_B_IHEOH), ck_B_DOT.Checked, gbUM(5).ReverseCustomUM(ud_B_DOT.Value)})
        v.AddRange({box_E_CN1.SelectedIndex, ud_E_FS1.Value, ud_E_VS1.Value, gbUM(9).ReverseCustomUM(ud_E_F1.Value), gbUM(6).ReverseCustomUM(ud_E_POH.Value),
                    ck_E_C2.Checked, box_E_CN2.SelectedIndex, ud_E_FS2.Value, ud_E_VS2.Value, gbUM(9).ReverseCustomUM(ud_E_F2.Value)})
        v.AddRange({ck_AC.Checked, gbUM(0).ReverseCustomUM(ud_E_QAC.Value), ck_FGBIHE.Checked, ihe(ud_FgbOH), ck_extLiqSC.Checked, gbUM(6).ReverseCustomUM(ud_extLiqSC.Value),
                    box_PS.SelectedIndex, box_FGBIHE.SelectedIndex, ck_E_IHEOH.Checked, ihe(ud_E_IHEOH), seas})
        v.AddRange({gbUM(6).ReverseCustomUM(ud_TambStep.Value), gbUM(0).ReverseCustomUM(ud_RefMT.Value), gbUM(0).ReverseCustomUM(ud_refLT.Value), gbUM(0).ReverseCustomUM(ud_RefAC.Value),
                    gbUM(5).ReverseCustomUM(ud_NomLoadAmbTempMT.Value), gbUM(5).ReverseCustomUM(ud_minLoadAmbTempMT.Value), Ud_minLoadFractionMT.Value,
                    box_MTExcessControl.SelectedIndex, ck_1HR.Checked, ck_2HR.Checked, gbUM(5).ReverseCustomUM(ud_ToutHR1.Value), gbUM(5).ReverseCustomUM(ud_ToutHR2.Value),
                    gbUM(0).ReverseCustomUM(ud_Q1HR.Value), gbUM(0).ReverseCustomUM(ud_Q2HR.Value)})
        v.AddRange({box_LoadProfileMT.SelectedIndex, box_LoadProfileLT.SelectedIndex,
                    gbUM(5).ReverseCustomUM(ud_NomLoadAmbTempLT.Value), gbUM(5).ReverseCustomUM(ud_minLoadAmbTempLT.Value), Ud_minLoadFractionLT.Value,
                    box_LoadProfileAC.SelectedIndex, ck_ACSeas.Checked, gbUM(5).ReverseCustomUM(ud_tEvaAC.Value),
                    gbUM(5).ReverseCustomUM(ud_NomLoadAmbTempAC.Value), gbUM(5).ReverseCustomUM(ud_minLoadAmbTempAC.Value), ud_minLoadFractionAC.Value, gbUM(5).ReverseCustomUM(ud_minAmbTempONAC.Value)})
        v.AddRange({gbUM(5).ReverseCustomUM(ud_TinHR1.Value), box_LoadProfileHR1.SelectedIndex, gbUM(5).ReverseCustomUM(ud_NomLoadAmbTempHR1.Value),
                    gbUM(5).ReverseCustomUM(ud_minLoadAmbTempHR1.Value), ud_minLoadFractionHR1.Value, gbUM(5).ReverseCustomUM(ud_maxAmbTempONHR1.Value)})
        v.AddRange({gbUM(5).ReverseCustomUM(ud_TinHR2.Value), box_LoadProfileHR2.SelectedIndex, gbUM(5).ReverseCustomUM(ud_NomLoadAmbTempHR2.Value),
                    gbUM(5).ReverseCustomUM(ud_minLoadAmbTempHR2.Value), ud_minLoadFractionHR2.Value, gbUM(5).ReverseCustomUM(ud_maxAmbTempONHR2.Value)})
        v.AddRange({gbUM(5).ReverseCustomUM(ud_T1.Value), gbUM(5).ReverseCustomUM(ud_T2.Value), gbUM(5).ReverseCustomUM(ud_T3.Value),
                    gbUM(6).ReverseCustomUM(ud_apCond.Value), gbUM(6).ReverseCustomUM(ud_scCond.Value), gbUM(6).ReverseCustomUM(ud_apGC.Value),
                    If(box_refCity.SelectedItem, "").ToString, ud_1MT_Capa1.Value, ud_1MT_Capa2.Value, ud_E_Capa1.Value, ud_E_Capa2.Value,
                    ck_E_CapaFlex.Checked, ck_Ejector.Checked, ud_entrRatio.Value})
        v.AddRange({gbOptionSelect(0), gbOptionSelect(1), minDPint, maxDPint, isOptFGTp, MTpipSHseas, LTpipSHseas, apHR, pHRmax,
                    ck_IHEOHB.Checked, ck_IHEOHM.Checked, ihe(ud_M_IHEOH), pHRmin, gbUM(7).ReverseCustomUM(ud_pMax.Value), gbUM(5).ReverseCustomUM(ud_E_tambEcoON.Value)})
        ' Block read from version .9 on.
        v.AddRange({gbUM(0).ReverseCustomUM(ud_RefMT2.Value), box_LoadProfileMT2.SelectedIndex,
                    gbUM(5).ReverseCustomUM(ud_NomLoadAmbTempMT2.Value), gbUM(5).ReverseCustomUM(ud_minLoadAmbTempMT2.Value), Ud_minLoadFractionMT2.Value,
                    gbUM(0).ReverseCustomUM(ud_1MT_Q.Value), gbUM(0).ReverseCustomUM(ud_B_Q.Value), gbUM(0).ReverseCustomUM(ud_2MT_Q.Value), gbUM(0).ReverseCustomUM(ud_3MT_Q.Value),
                    MT2pipSHseas, gbUM(5).ReverseCustomUM(ud_minAmbTempONMT2.Value), ck_ControlStrategy.Checked})

        Dim DecimalSeparator As String = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        Using myWriter As New StreamWriter(Percorso, False)
            For Each valore As Object In v
                ' Numbers keep the current culture's text, with "£" in place of its decimal separator
                ' (ModDecSeparator puts it back on reading).
                If TypeOf valore Is String OrElse TypeOf valore Is Boolean Then myWriter.WriteLine(valore.ToString) Else myWriter.WriteLine(CStr(valore).Replace(DecimalSeparator, "£"))
            Next
        End Using
    End Sub

    Private Sub mExit_Click(sender As Object, e As EventArgs) Handles mExit.Click
        ' FormClosed shows the layout chooser again.
        Me.Close()
    End Sub

    Private Sub m_CheckUpdate_Click(sender As Object, e As EventArgs) Handles m_CheckUpdate.Click
        ' Same check as the chooser's Check Update button: only "up to date" needs a message here.
        If GestioneDownload.CheckUpdate() = 1 Then
            MsgBox("Sorry: No update available at the moment", vbInformation, "Welrevio Selection Software - CO2")
        End If
    End Sub

    ''' <summary>
    ''' Brings the application envelope of the selected compressors (input page) to view, redrawn
    ''' with the current selection and working points.
    ''' </summary>
    Private Sub mAppEnvelope_Click(sender As Object, e As EventArgs) Handles mAppEnvelope.Click
        tabC.SelectedTab = tabInput
        CalcolaEstremiGrafico()
        GestisciAppEnvelope(pBox_AppEnvelope)
        GestisciPuntoSelezione()
        pBox_AppEnvelope.Refresh()
    End Sub

#End Region

#Region "Seasonal results"

    ''' <summary>
    ''' Writes the yearly results and the hourly tables of the last seasonal run (tblSeasonal, base
    ''' units) into one tab-separated text file.
    ''' </summary>
    Private Sub cmd_exportSeasResults_Click(sender As Object, e As EventArgs) Handles cmd_exportSeasResults.Click
        If tblSeasonal Is Nothing Then
            MsgBox("Warning: no seasonal results to export.", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
            Exit Sub
        End If
        Dim saveFileDialog1 As New SaveFileDialog With {
            .Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*",
            .FilterIndex = 1,
            .RestoreDirectory = True
        }
        If saveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Try
            Using myWriter As New StreamWriter(saveFileDialog1.FileName, False)
                myWriter.WriteLine("Seasonal Results" & vbTab & box_refCity.Text)
                For Each r As DataGridViewRow In tbl_seasYearResults.Rows
                    myWriter.WriteLine(r.HeaderCell.Value & vbTab & String.Join(vbTab, r.Cells.Cast(Of DataGridViewCell).Select(Function(c) If(c.FormattedValue, "").ToString)))
                Next
                For Each t As DataTable In tblSeasonal.Tables
                    If t.Rows.Count = 0 Then Continue For
                    myWriter.WriteLine()
                    myWriter.WriteLine(t.TableName)
                    myWriter.WriteLine(String.Join(vbTab, t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
                    For Each r As DataRow In t.Rows
                        myWriter.WriteLine(String.Join(vbTab, r.ItemArray.Select(Function(x) x.ToString.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " "))))
                    Next
                Next
            End Using
        Catch ex As Exception
            MsgBox("File cannot be saved", MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Grouped header over the heat-exchanger capacity columns: a band across the top of their
    ''' headers, whose texts the cell padding moves below it.
    ''' </summary>
    Private Sub tbl_Seasonal_HE_Paint(sender As Object, e As PaintEventArgs) Handles tbl_Seasonal_HE.Paint
        If tbl_Seasonal_HE.RowCount = 0 Then Exit Sub
        Dim banda As Integer = tbl_Seasonal_HE.Rows(0).Height
        With tbl_Seasonal_HE.ColumnHeadersDefaultCellStyle
            ' The header grows by the band (AutoSize) and the grid paints again.
            If .Padding.Top < banda Then
                .Padding = New Padding(0, banda, 0, 0)
                Exit Sub
            End If
        End With
        ' The exchangers not in the plant have their columns hidden: the band spans the visible ones.
        Dim gruppo = tbl_Seasonal_HE.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible AndAlso c.Index >= tbl_Seasonal_HE.Columns("HE_FGBSH").Index AndAlso c.Index <= tbl_Seasonal_HE.Columns("HE_DeSH").Index).Select(Function(c) c.Index).ToList
        If gruppo.Count = 0 Then Exit Sub
        ' HorizontalMerge_rectangle places the band at the grid's Location in its container.
        Dim r As Rectangle = HorizontalMerge_rectangle(tbl_Seasonal_HE, gruppo.First, gruppo.Last, 0)
        r.Offset(-tbl_Seasonal_HE.Left, -tbl_Seasonal_HE.Top)
        If r.Width <= 0 Then Exit Sub
        Dim formato As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
        Using sfondo As New SolidBrush(tbl_Seasonal_HE.ColumnHeadersDefaultCellStyle.BackColor), testo As New SolidBrush(tbl_Seasonal_HE.ColumnHeadersDefaultCellStyle.ForeColor)
            e.Graphics.FillRectangle(sfondo, r)
            e.Graphics.DrawString("Heat Exchangers Capacity", tbl_Seasonal_HE.ColumnHeadersDefaultCellStyle.Font, testo, r, formato)
            e.Graphics.DrawLine(Pens.White, r.Left, r.Bottom, r.Right, r.Bottom)
        End Using
    End Sub

#End Region

#Region "Info icons"

    ''' <summary>
    ''' Piping superheat in seasonal mode: the info form in its text view.
    ''' </summary>
    Private Sub pBox_info_1MT_POH_MouseUp(sender As Object, e As MouseEventArgs) Handles pBox_info_1MT_POH.MouseUp, pBox_info_2MT_POH.MouseUp, pBox_info_B_POH.MouseUp
        Dim livello As String, fattore As Double
        Select Case CType(sender, PictureBox).Name
            Case "pBox_info_2MT_POH"
                livello = "second MT" : fattore = MT2pipSHseas
            Case "pBox_info_B_POH"
                livello = "LT" : fattore = LTpipSHseas
            Case Else
                livello = "MT" : fattore = MTpipSHseas
        End Select
        With frm_infoLoad
            .Text = "Piping Superheat"
            .text_infoLoad.Text = "Seasonal calculation: the piping superheat of the " & livello & " suction line is not a fixed input." & vbCrLf & vbCrLf &
                "At every ambient temperature it is POH = f * (Tamb - Tev,out) [" & gbUM(6).Unità & "], where Tev,out is the evaporator outlet temperature " &
                "(evaporating temperature plus evaporator superheat) and f = " & fattore & " is the " & livello & " piping superheating factor (Options > Settings)." & vbCrLf & vbCrLf &
                "The warmer the ambient around the suction line, the more heat it picks up before the compressors."
            .load_chart.Visible = False
            .text_infoLoad.Visible = True
            .Show()
        End With
    End Sub

    Private Sub pBox_InfoEvaMT_MouseUp(sender As Object, e As MouseEventArgs) Handles pBox_InfoEvaMT.MouseUp
        With frm_infoLoad
            .Text = "Management of Capacity Excess (HR)"
            .text_infoLoad.Text = "When the heat recovery asks for more heat than the refrigerating load rejects:" & vbCrLf & vbCrLf &
                "None: the recovered heat is limited to what the cycle rejects." & vbCrLf &
                "Auxiliary Evaporator (MT level): an auxiliary evaporator at MT level adds the load needed, shown as EVA_aux in the results." & vbCrLf &
                "GC outlet temperature regulation: the gas cooler outlet temperature is raised so that the heat recovery flow gets the heat required."
            .load_chart.Visible = False
            .text_infoLoad.Visible = True
            .Show()
        End With
    End Sub

    Private Sub pBox_infoSeasonal_MouseUp(sender As Object, e As MouseEventArgs) Handles pBox_infoSeasonal.MouseUp
        ' The p-h background is read once; the control-strategy lines follow ud_T1..T3 and P3.
        If frm_infoSeasonal.ph_ChartSeasonal.Series.Count = 0 Then LibreriaGraficoSeasonal.RecuperaSfondoSeasonal(Cn)
        LibreriaGraficoSeasonal.DisegnaLineeSeasonal()
        frm_infoSeasonal.Show()
    End Sub

    Private Sub pBox_Seasonaldescription_MouseUp(sender As Object, e As MouseEventArgs) Handles pBox_Seasonaldescription.MouseUp
        frm_Seasonaldescription.Show()
    End Sub

    Private Sub pBox_Seasonaldescription2_MouseUp(sender As Object, e As MouseEventArgs) Handles pBox_Seasonaldescription2.MouseUp
        frm_infoSeasonal2.Show()
    End Sub

#End Region

#Region "Input layout"

    ''' <summary>
    ''' "Linear" (1) enables the reference points of the circuit's load profile, "Constant" (0)
    ''' disables them. The circuit code is the name after box_LoadProfile (MT, LT, AC, HR1, HR2, MT2),
    ''' and the inputs are named prefix and code on the same tab page.
    ''' </summary>
    Private Sub box_LoadProfile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_LoadProfileMT.SelectedIndexChanged, box_LoadProfileLT.SelectedIndexChanged,
        box_LoadProfileAC.SelectedIndexChanged, box_LoadProfileHR1.SelectedIndexChanged, box_LoadProfileHR2.SelectedIndexChanged, box_LoadProfileMT2.SelectedIndexChanged
        Dim box As ComboBox = CType(sender, ComboBox)
        Dim cod As String = box.Name.Replace("box_LoadProfile", "")
        ' A profile box disabled by its circuit (A/C, HR, MT2, LT off) keeps its inputs disabled.
        Dim lineare As Boolean = box.SelectedIndex = 1 AndAlso box.Enabled
        For Each nome As String In {"ud_NomLoadAmbTemp", "ud_minLoadAmbTemp", "ud_minLoadFraction"}
            box.Parent.Controls(nome & cod).Enabled = lineare
        Next
    End Sub

    ''' <summary>
    ''' The level checks show their input groups and enable the seasonal load inputs of the level.
    ''' </summary>
    Private Sub ck_2MT_CheckedChanged(sender As Object, e As EventArgs) Handles ck_2MT.CheckedChanged, ck_3MT.CheckedChanged, ck_B.CheckedChanged
        gBox_2MT.Visible = ck_2MT.Checked
        gBox_3MT.Visible = ck_3MT.Checked
        gBox_B.Visible = ck_B.Checked

        ud_RefMT2.Enabled = ck_2MT.Checked
        box_LoadProfileMT2.Enabled = ck_2MT.Checked
        ud_minAmbTempONMT2.Enabled = ck_2MT.Checked
        ud_refLT.Enabled = ck_B.Checked
        box_LoadProfileLT.Enabled = ck_B.Checked
        box_LoadProfile_SelectedIndexChanged(box_LoadProfileMT2, e)
        box_LoadProfile_SelectedIndexChanged(box_LoadProfileLT, e)

        ' During Load (Procedi False) the lists are not filled yet, and box_FGas_SelectedIndexChanged
        ' draws the plant once InitConfig has set every level.
        If Procedi = True Then
            GestioneGraficoImpianto()
            CalcolaEstremiGrafico()
            GestisciAppEnvelope(pBox_AppEnvelope)
            pBox_AppEnvelope.Refresh()
            PopolaMotori()
        End If
    End Sub

    ''' <summary>
    ''' The second compressor model of a level (1MT, 2MT, 3MT, B, E): its model, fixed- and
    ''' variable-speed counts and frequency are shown only while the level uses it.
    ''' </summary>
    Private Sub ck_1MT_C2_CheckedChanged(sender As Object, e As EventArgs) Handles ck_1MT_C2.CheckedChanged, ck_2MT_C2.CheckedChanged, ck_3MT_C2.CheckedChanged,
        ck_B_C2.CheckedChanged, ck_E_C2.CheckedChanged
        Dim ck As CheckBox = CType(sender, CheckBox)
        Dim liv As String = ck.Name.Replace("ck_", "").Replace("_C2", "")
        For Each nome As String In {"box_" & liv & "_CN2", "ud_" & liv & "_FS2", "ud_" & liv & "_VS2", "ud_" & liv & "_F2"}
            ck.Parent.Controls(nome).Visible = ck.Checked
        Next
        ' The supply list and the envelope take the second model into account.
        If Procedi = True Then
            CalcolaEstremiGrafico()
            GestisciAppEnvelope(pBox_AppEnvelope)
            pBox_AppEnvelope.Refresh()
            PopolaMotori()
        End If
    End Sub

    Private Sub ck_B_DOT_CheckedChanged(sender As Object, e As EventArgs) Handles ck_B_DOT.CheckedChanged
        ' Desuperheater of the LT discharge: its outlet temperature is an input only when it is fitted.
        lbl_DOTB.Visible = ck_B_DOT.Checked
        ud_B_DOT.Visible = ck_B_DOT.Checked
    End Sub

    ''' <summary>
    ''' Calculation mode. Selection takes the MT1 capacity target as input (not in the critical layout).
    ''' Seasonal takes the maximum gas cooler pressure in place of the pressure and outlet temperature,
    ''' which follow the ambient, and offers the management of the heat-recovery capacity excess in
    ''' their place. The layout of box_FGas, which depends on the mode, is applied again.
    ''' </summary>
    Private Sub opt_Calc_CheckedChanged(sender As Object, e As EventArgs) Handles opt_Calc_1.CheckedChanged, opt_Calc_2.CheckedChanged, opt_Calc_4.CheckedChanged
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        ud_1MT_Q.Visible = opt_Calc_2.Checked AndAlso box_FGas.SelectedIndex < 3
        lbl_Q1.Visible = ud_1MT_Q.Visible

        Dim seas As Boolean = opt_Calc_4.Checked
        ud_pHD.Visible = Not seas
        ud_pMax.Visible = seas
        ck_suggestP.Visible = Not seas
        lbl_THD.Visible = Not seas
        ud_THD.Visible = Not seas
        lbl_MTExcessControl.Visible = seas
        box_MTExcessControl.Visible = seas
        pBox_InfoEvaMT.Visible = seas

        ' While the form is built box_FGas has no layout yet and the units are not read.
        If box_FGas.SelectedIndex < 0 Then Exit Sub
        opt_TK_CheckedChanged(If(opt_SK.Checked, opt_SK, opt_TK), e)
        box_FGas_SelectedIndexChanged(box_FGas, e)
    End Sub

    Private Sub box_FGas_EcoON(sender As Object, e As EventArgs) Handles box_FGas.SelectedIndexChanged
        ' The ambient temperature above which the parallel (Eco) compressors run exists only in the Eco layouts.
        ud_E_tambEcoON.Enabled = box_FGas.SelectedIndex = 1 OrElse box_FGas.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' Heat recovery 1 enables its inputs, the second recovery and the capacity-excess choice;
    ''' heat recovery 2 enables its own inputs.
    ''' </summary>
    Private Sub ck_1HR_CheckedChanged(sender As Object, e As EventArgs) Handles ck_1HR.CheckedChanged, ck_2HR.CheckedChanged
        If Not ck_1HR.Checked Then ck_2HR.Checked = False
        ck_2HR.Enabled = ck_1HR.Checked
        box_MTExcessControl.Enabled = ck_1HR.Checked

        For Each ctl As Control In {ud_Q1HR, ud_TinHR1, ud_ToutHR1, ud_maxAmbTempONHR1, box_LoadProfileHR1}
            ctl.Enabled = ck_1HR.Checked
        Next
        For Each ctl As Control In {ud_Q2HR, ud_TinHR2, ud_ToutHR2, ud_maxAmbTempONHR2, box_LoadProfileHR2}
            ctl.Enabled = ck_2HR.Checked
        Next
        box_LoadProfile_SelectedIndexChanged(box_LoadProfileHR1, e)
        box_LoadProfile_SelectedIndexChanged(box_LoadProfileHR2, e)
    End Sub

    ''' <summary>
    ''' Transcritical: ud_pHD is the gas cooler pressure and ud_THD its outlet temperature.
    ''' Subcritical (isSK): ud_pHD is the condensing temperature and ud_THD the subcooling.
    ''' </summary>
    Private Sub opt_TK_CheckedChanged(sender As Object, e As EventArgs) Handles opt_TK.CheckedChanged, opt_SK.CheckedChanged
        isSK = opt_SK.Checked
        ' Fires for both buttons and while the form is built: only the checked one, once loaded.
        If Not Procedi OrElse Not CType(sender, RadioButton).Checked Then Exit Sub

        ' On a change of mode the two inputs change quantity, so they start from a value of the new
        ' one (a gas cooler pressure read as a condensing temperature is above the critical point).
        Dim cambio As Boolean = (gBox_GCooler.Text = "Condenser") <> isSK
        If isSK Then
            gBox_GCooler.Text = "Condenser"
            lbl_pHD.Text = "Condensing Temperature [" & gbUM(5).Unità & "]:"
            lbl_THD.Text = "Subcooling [" & gbUM(6).Unità & "]:"
            If cambio Then ud_pHD.Value = gbUM(5).CustomUM(25) : ud_THD.Value = ud_scCond.Value
        Else
            gBox_GCooler.Text = "Gas Cooler"
            lbl_pHD.Text = "Pressure [" & gbUM(7).Unità & "]:"
            lbl_THD.Text = "Outlet Temperature [" & gbUM(5).Unità & "]:"
            If cambio Then ud_pHD.Value = gbUM(7).CustomUM(89) : ud_THD.Value = gbUM(5).CustomUM(33)
        End If
        ' In seasonal mode the first row holds the maximum pressure (opt_Calc_CheckedChanged).
        If opt_Calc_4.Checked Then lbl_pHD.Text = "Max Pressure [" & gbUM(7).Unità & "]:"
        GestioneGraficoImpianto()
        GestisciPuntoSelezione()
        pBox_AppEnvelope.Refresh()
        pBox_System.Refresh()
        ' The suggested gas cooler pressure holds only in transcritical mode.
        ck_suggestP_CheckedChanged(sender, e)
    End Sub

    ''' <summary>
    ''' "Suggest Gas Cooler Pressure": while it is ticked (transcritical mode) ud_pHD holds the
    ''' optimum pressure after Liao for the MT evaporating temperature and the gas cooler outlet
    ''' temperature, follows them and is not edited by hand; unticked, it is the user's input again.
    ''' </summary>
    Private Sub ck_suggestP_CheckedChanged(sender As Object, e As EventArgs) Handles ck_suggestP.CheckedChanged, ud_THD.ValueChanged, ud_1MT_t0.ValueChanged
        ' While the form is built the units are not read yet.
        If Not Procedi Then Exit Sub
        ud_pHD.Enabled = Not ck_suggestP.Checked OrElse isSK
        If ud_pHD.Enabled Then Exit Sub
        Dim pOpt As Double = gbUM(7).CustomUM(pOptLiao(gbUM(5).ReverseCustomUM(ud_1MT_t0.Value), gbUM(5).ReverseCustomUM(ud_THD.Value)))
        ud_pHD.Value = Math.Min(Math.Max(pOpt, ud_pHD.Minimum), ud_pHD.Maximum)
    End Sub

    ''' <summary>
    ''' Without the flash gas tank the form takes the layout of the chooser's "Standard Transcritical
    ''' Cycle": no intermediate pressure, no FGB/Eco choice (box_FGas at FGB) and no level fed by the
    ''' receiver (MT2, MT3, booster). Ticked again, the tank's inputs come back. The level and
    ''' box_FGas handlers lay out the rest and redraw the plant, the envelope and the supply list.
    ''' </summary>
    Private Sub ck_FGas_CheckedChanged(sender As Object, e As EventArgs) Handles ck_FGas.CheckedChanged
        If Not ck_FGas.Checked Then
            ck_2MT.Checked = False
            ck_3MT.Checked = False
            ck_B.Checked = False
        End If
        For Each ctl As Control In {lbl_pMD, ud_pMD, box_FGas, ck_2MT, ck_3MT, ck_B}
            ctl.Enabled = ck_FGas.Checked
        Next
        ' During Load InitConfig sets box_FGas next. Otherwise the layout of box_FGas (FGB without the
        ' tank) runs, through the index change or here when the index stays.
        If Not Procedi Then Exit Sub
        If ck_FGas.Checked OrElse box_FGas.SelectedIndex = 0 Then box_FGas_SelectedIndexChanged(box_FGas, e) Else box_FGas.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' A new compressor model in a level: the envelope and the power supplies follow it, as in the
    ''' layout handlers.
    ''' </summary>
    Private Sub box_CN_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_1MT_CN1.SelectedIndexChanged, box_1MT_CN2.SelectedIndexChanged,
        box_2MT_CN1.SelectedIndexChanged, box_2MT_CN2.SelectedIndexChanged, box_3MT_CN1.SelectedIndexChanged, box_3MT_CN2.SelectedIndexChanged,
        box_B_CN1.SelectedIndexChanged, box_B_CN2.SelectedIndexChanged, box_E_CN1.SelectedIndexChanged, box_E_CN2.SelectedIndexChanged
        ' During Load the lists are filled before the supply list.
        If Not Procedi Then Exit Sub
        CalcolaEstremiGrafico()
        GestisciAppEnvelope(pBox_AppEnvelope)
        pBox_AppEnvelope.Refresh()
        PopolaMotori()
    End Sub

#End Region

#Region "Charts"

    ''' <summary>
    ''' Draws the envelope paths built by GestisciAppEnvelope and GestisciPuntoSelezione, as the
    ''' print code draws their _print copies, in the picture box's own pixels.
    ''' </summary>
    Private Sub pBox_AppEnvelope_Paint(sender As Object, e As PaintEventArgs) Handles pBox_AppEnvelope.Paint
        Dim selColorBrushes() As Brush = {Brushes.LightBlue, Brushes.OliveDrab, Brushes.Purple, Brushes.Gold, Brushes.SteelBlue}
        Dim selColor() As Color = {Color.LightBlue, Color.OliveDrab, Color.Purple, Color.Gold, Color.SteelBlue}
        Dim myPen As New Pen(Color.LightGray, 1)
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        If Not IsNothing(gbGriglia) Then
            myPen.DashStyle = Drawing2D.DashStyle.Dash
            For Each g In gbGriglia
                e.Graphics.DrawPath(myPen, g)
            Next
        End If
        If Not IsNothing(gbCampo) Then
            myPen.Width = 3
            myPen.DashStyle = Drawing2D.DashStyle.Solid
            For i = 0 To gbCampo.Count - 1
                myPen.Color = selColor(contaColori(i))
                e.Graphics.DrawPath(myPen, gbCampo(i))
            Next
        End If
        If Not IsNothing(gbStringhe) AndAlso gbStringhe.Count > 1 Then
            For i = 0 To gbStringhe.Count - 3
                e.Graphics.FillPath(Brushes.Black, gbStringhe(i))
            Next
            ' The two axis titles of the pressure side are written upwards.
            For i = gbStringhe.Count - 2 To gbStringhe.Count - 1
                e.Graphics.RotateTransform(270)
                e.Graphics.TranslateTransform((0 - pBox_AppEnvelope.Bounds.Height) / 2 + 15, 39 - 30 * (i - 3))
                e.Graphics.FillPath(Brushes.Black, gbStringhe(i))
                e.Graphics.ResetTransform()
            Next
        End If
        If Not IsNothing(gbPuntiSelezionati) Then
            Dim ContaPunto As Integer = 0
            myPen.Width = 1
            For i = 0 To gbPuntiSelezionati.Count - 1
                If ContaPunto <> 0 Then
                    If contaColori(ContaPunto) = contaColori(ContaPunto - 1) Then ContaPunto += 1
                End If
                myPen.Color = selColor(contaColori(ContaPunto))
                e.Graphics.DrawPath(myPen, gbPuntiSelezionati(i))
                e.Graphics.FillPath(selColorBrushes(contaColori(ContaPunto)), gbPuntiSelezionati(i))
                e.Graphics.FillPath(Brushes.Black, gbLabelPunti(i))
                ContaPunto += 1
            Next
        End If
        myPen.Dispose()
        e.Graphics.DrawRectangle(Pens.LightGray, 0, 0, pBox_AppEnvelope.Width - 1, pBox_AppEnvelope.Height - 1)
    End Sub

    ''' <summary>
    ''' On a click on a row of tblCycle (tblCycle_MouseDown sets EvidenziaPunto), the row's point
    ''' (h in column 3, p in column 1, display units like the chart) is marked on the p-h chart in
    ''' the series "puntoSelezionato" that Esc, Calculate and printing clear.
    ''' </summary>
    Private Sub tblCycle_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles tblCycle.CellClick
        If Not EvidenziaPunto OrElse e.RowIndex < 0 Then Exit Sub
        Try
            ph_Chart.Series.Add("puntoSelezionato")
            ph_Chart.Series("puntoSelezionato").IsVisibleInLegend = False
            ph_Chart.Series("puntoSelezionato").ChartArea = "ChartArea1"
            ph_Chart.Series("puntoSelezionato").ChartType = DataVisualization.Charting.SeriesChartType.Point
            ph_Chart.Series("puntoSelezionato").MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
            ph_Chart.Series("puntoSelezionato").MarkerSize = 14
            ph_Chart.Series("puntoSelezionato").MarkerColor = Color.Red
        Catch ex As Exception
            ph_Chart.Series("puntoSelezionato").Points.Clear()
        End Try
        With tblCycle.Rows(e.RowIndex)
            If IsNumeric(.Cells(3).Value) AndAlso IsNumeric(.Cells(1).Value) Then
                ph_Chart.Series("puntoSelezionato").Points.AddXY(CDbl(.Cells(3).Value), CDbl(.Cells(1).Value))
            End If
        End With
        ph_Chart.Refresh()
    End Sub

#End Region

End Class
