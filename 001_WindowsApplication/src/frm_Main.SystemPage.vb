' Drives the System page of the main form. When the gas layout, the internal heat exchanger
' options or the air-conditioning option change, the handlers show, hide, enable and preset the
' related inputs and keep linked overheat values in step. They then call GestioneGraficoImpianto
' and ControlloScambiatori. Many handlers set control properties that raise other handlers here,
' so one user change can run a chain such as ck_AC to ck_ACSeas and back, or box_FGBIHE to
' ud_FgbOH. The shared Procedi flag gates the steps that compute from R744 data or redraw the
' envelope, while pBox_System_Paint and tblSystem_CellPainting draw the schematic legend and the
' table's section rows.
Imports System.Drawing.Drawing2D

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces every "£" placeholder with the decimal separator of the current culture, so "12£5"
    ''' becomes "12,5" under an Italian culture and "12.5" under en-US; text without "£" comes back
    ''' unchanged.
    ''' </summary>
    Public Function ModDecSeparator(Stringa As String) As String

        Dim DecimalSeparator As String = System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        Stringa = Stringa.Replace("£", DecimalSeparator)

        Return Stringa
    End Function

    ''' <summary>
    ''' Sets each _print path list of LibreriaGraficaEnvelope from its live counterpart (selected
    ''' points, point labels, field, grid and strings) and copies the colour counts element by
    ''' element, so printing draws from the _print fields.
    ''' </summary>
    Public Sub AcquisisciEnvelopePerStampa()
        'salva l'envelope diagram in una altra lista print

        LibreriaGraficaEnvelope.gbPuntiSelezionati_print = New List(Of GraphicsPath)
        LibreriaGraficaEnvelope.gbLabelPunti_print = New List(Of GraphicsPath)
        LibreriaGraficaEnvelope.gbPuntiSelezionati_print = LibreriaGraficaEnvelope.gbPuntiSelezionati
        LibreriaGraficaEnvelope.gbLabelPunti_print = LibreriaGraficaEnvelope.gbLabelPunti

        LibreriaGraficaEnvelope.gbGriglia_print = New List(Of GraphicsPath)
        LibreriaGraficaEnvelope.gbCampo_print = New List(Of GraphicsPath)
        LibreriaGraficaEnvelope.gbStringhe_print = New List(Of GraphicsPath)

        LibreriaGraficaEnvelope.gbCampo_print = LibreriaGraficaEnvelope.gbCampo
        LibreriaGraficaEnvelope.gbGriglia_print = LibreriaGraficaEnvelope.gbGriglia
        LibreriaGraficaEnvelope.gbStringhe_print = LibreriaGraficaEnvelope.gbStringhe

        ' contaColori_print is written by index, not reassigned, so it must already hold at least
        ' contaColori.Count items; any items beyond that count keep their old values.
        For i As Integer = 0 To LibreriaGraficaEnvelope.contaColori.Count - 1
            LibreriaGraficaEnvelope.contaColori_print(i) = LibreriaGraficaEnvelope.contaColori(i)
        Next

    End Sub

#Region "Pagina System"

    ''' <summary>
    ''' Each of the four layouts (0 FGB, 1 ECO, 2 ECO+FGB, 3 critical) sets the visibility and
    ''' enabling of the economiser group gBox_E, the MT1 inputs and the AC, IHE and ejector options.
    ''' Any other index, such as -1 after the list is cleared, changes no control and only reaches
    ''' the redraw at the end. The lbl_FE and lbl_F1 captions switch between "Max Freq." and
    ''' "Frequency" following the calculation option, opt_Calc_1 being the max-frequency one.
    ''' </summary>
    Private Sub box_FGas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_FGas.SelectedIndexChanged

        Select Case box_FGas.SelectedIndex

            Case 0 'CO2+FGB
                gBox_E.Visible = False
                ck_E_C2.Checked = False
                ck_E_C2.Visible = False
                Label50.Visible = False
                ' Captions behind Procedi are left unchanged while Procedi is False; the unit text
                ' comes from gbUM(9), the frequency unit used by every lbl_FE and lbl_F1 caption
                ' here.
                If Procedi = True Then lbl_FE.Text = "Max Freq. [" & gbUM(9).Unità & "]"
                ud_E_FS1.Enabled = False
                ud_E_FS2.Enabled = False
                ud_E_VS1.Enabled = False
                ud_E_VS2.Enabled = False
                ck_E_CapaFlex.Checked = False

                ck_AC.Enabled = False
                ck_AC.Checked = False
                ck_ACSeas.Enabled = False

                ' ck_FGBIHE is re-enabled only while the second MT circuit (ck_2MT) is off; with
                ' ck_2MT checked its enabled state is left as it was.
                If ck_2MT.Checked = False Then
                    ck_FGBIHE.Enabled = True
                End If

                ck_E_IHEOH.Checked = False
                ck_E_IHEOH.Enabled = False
                ck_Ejector.Enabled = False

                ' In this code ud_1MT_t0 is disabled only by the critical layout, which also
                ' zeroes ud_1MT_EvOH, so a disabled t0 means the previous layout was critical and
                ' the overheat is restored to 3 before t0 is re-enabled.
                If ud_1MT_t0.Enabled = False Then ud_1MT_EvOH.Value = 3 'reset
                ud_1MT_t0.Enabled = True
                ud_1MT_EvOH.Visible = True
                lbl_EvOH1.Visible = True
                ck_2MT.Visible = True

                ck_FGBIHE.Visible = True

                ud_1MT_FS1.Enabled = True
                ud_1MT_FS2.Enabled = True
                ud_1MT_VS1.Enabled = True
                ud_1MT_VS2.Enabled = True
                ck_1MT_C2.Visible = True
                ' ud_1MT_Q is shown only when opt_Calc_2 is selected; otherwise its visibility is
                ' left unchanged here.
                If opt_Calc_2.Checked = True Then
                    ud_1MT_Q.Visible = True
                    lbl_Q1.Visible = True
                End If
                ud_1MT_F1.Enabled = True
                If Procedi = True Then lbl_F1.Text = "Frequency [" & gbUM(9).Unità & "]"

            Case 1 'CO2+ECO
                ' Seasonal calculation (opt_Calc_4) needs ECO + FGB. Setting SelectedIndex to 2
                ' raises this handler again for case 2 before the message box appears. After that
                ' nested call returns, the statements after this If block still run in the outer
                ' call, so the MT1 setup and the final redraw happen twice.
                If opt_Calc_4.Checked = True Then
                    box_FGas.SelectedIndex = 2
                    MsgBox("Warning: Seasonal Calculation requires ""ECO + FGB"" configuration.", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                Else
                    Label50.Visible = False
                    ck_E_C2.Visible = False
                    ck_E_C2.Checked = False

                    ' In max-frequency mode the ECO frequency stays editable unless CapaFlex is
                    ' checked; in any other mode it is locked and the caption reads Frequency.
                    If opt_Calc_1.Checked = True Then 'max freq
                        ud_E_F1.Enabled = Not ck_E_CapaFlex.Checked
                        If Procedi = True Then lbl_FE.Text = "Max Freq. [" & gbUM(9).Unità & "]"
                    Else
                        ud_E_F1.Enabled = False
                        lbl_FE.Text = "Frequency [" & gbUM(9).Unità & "]"
                    End If

                    ' Without FGB the ECO steps are fixed at 100, and the speed and capacity
                    ' fields are locked.
                    ud_E_step1.Enabled = False
                    ud_E_step1.Value = 100
                    ud_E_step2.Enabled = False
                    ud_E_step2.Value = 100
                    ud_E_FS1.Enabled = False
                    ud_E_FS2.Enabled = False
                    ud_E_VS1.Enabled = False
                    ud_E_VS2.Enabled = False
                    ud_E_Capa1.Enabled = False
                    ud_E_Capa2.Enabled = False

                    ck_AC.Checked = False
                    ck_AC.Enabled = False
                    ck_ACSeas.Checked = False
                    ck_ACSeas.Enabled = False

                    gBox_E.Visible = True

                    ck_FGBIHE.Enabled = False
                    ck_FGBIHE.Checked = False

                    ck_Ejector.Enabled = True

                    ' ECO IHE overheat is offered only while the second MT circuit is off;
                    ' ck_FGBIHE was disabled and unchecked just above for this layout.
                    If ck_2MT.Checked = False Then
                        ck_E_IHEOH.Enabled = True
                        ud_E_IHEOH.Enabled = True
                    End If

                End If

                If ud_1MT_t0.Enabled = False Then ud_1MT_EvOH.Value = 3

                ud_1MT_t0.Enabled = True
                ud_1MT_EvOH.Visible = True
                lbl_EvOH1.Visible = True
                ck_2MT.Visible = True

                ck_FGBIHE.Visible = True

                ud_1MT_FS1.Enabled = True
                ud_1MT_FS2.Enabled = True
                ud_1MT_VS1.Enabled = True
                ud_1MT_VS2.Enabled = True
                ck_1MT_C2.Visible = True
                If opt_Calc_2.Checked = True Then
                    ud_1MT_Q.Visible = True
                    lbl_Q1.Visible = True
                End If
                ud_1MT_F1.Enabled = True
                If Procedi = True Then lbl_F1.Text = "Frequency [" & gbUM(9).Unità & "]"

            Case 2 'CO2+ECO+FGB

                ' In max-frequency mode the ECO speed fields are all editable, while capacity and
                ' step fields follow ck_E_CapaFlex. In any other mode they are editable only for
                ' the seasonal calculation, with steps fixed at 100.
                If opt_Calc_1.Checked = True Then 'max freq
                    ud_E_FS1.Enabled = True
                    ud_E_FS2.Enabled = True
                    ud_E_VS1.Enabled = True
                    ud_E_VS2.Enabled = True
                    ud_E_Capa1.Enabled = ck_E_CapaFlex.Checked
                    ud_E_Capa2.Enabled = ck_E_CapaFlex.Checked
                    ud_E_F1.Enabled = True
                    lbl_FE.Text = "Frequency [" & gbUM(9).Unità & "]"
                    ud_E_step1.Enabled = ck_E_CapaFlex.Checked
                    ud_E_step2.Enabled = ck_E_CapaFlex.Checked
                Else
                    ud_E_FS1.Enabled = opt_Calc_4.Checked
                    ud_E_FS2.Enabled = opt_Calc_4.Checked
                    ud_E_VS1.Enabled = opt_Calc_4.Checked
                    ud_E_VS2.Enabled = opt_Calc_4.Checked
                    ud_E_Capa1.Enabled = opt_Calc_4.Checked
                    ud_E_Capa2.Enabled = opt_Calc_4.Checked
                    ud_E_F1.Enabled = opt_Calc_4.Checked
                    If opt_Calc_4.Checked = True Then lbl_FE.Text = "Max Freq. [" & gbUM(9).Unità & "]" Else lbl_FE.Text = "Frequency [" & gbUM(9).Unità & "]"
                    ud_E_step1.Enabled = False
                    ud_E_step1.Value = 100
                    ud_E_step2.Enabled = False
                    ud_E_step2.Value = 100
                End If
                ck_Ejector.Enabled = True

                ' ck_E_C2 and Label50 appear only for max-frequency or seasonal calculation; in
                ' other modes their visibility is left as it was.
                If opt_Calc_1.Checked = True OrElse opt_Calc_4.Checked = True Then
                    ck_E_C2.Visible = True
                    Label50.Visible = True
                End If

                If ck_2MT.Checked = False Then
                    ck_AC.Enabled = True
                    ck_ACSeas.Enabled = True
                    ck_FGBIHE.Enabled = True
                    ck_E_IHEOH.Enabled = True

                    ' With box_FGBIHE index 0 (MP backup) and both IHE options checked, the ECO
                    ' IHE overheat is locked to ud_FgbOH. ck_FGBIHE_CheckedChanged,
                    ' ud_FgbOH_ValueChanged, ck_E_IHEOH_CheckedChanged and
                    ' box_FGBIHE_SelectedIndexChanged apply the same link, so a change to this
                    ' rule belongs in all five places.
                    If box_FGBIHE.SelectedIndex = 0 Then 'MP backup
                        If ck_E_IHEOH.Checked = True Then
                            If ck_FGBIHE.Checked = True Then
                                ud_E_IHEOH.Enabled = False
                                ud_E_IHEOH.Value = ud_FgbOH.Value

                            End If
                        End If
                    End If
                End If

                ' Each time this layout is chosen, both ECO frequency fields are reset to 70
                ' passed through gbUM(9).CustomUM, the unit of the frequency captions, overwriting
                ' what the user entered.
                ud_E_F1.Value = gbUM(9).CustomUM(70)
                ud_E_F2.Value = gbUM(9).CustomUM(70)

                gBox_E.Visible = True

                If ud_1MT_t0.Enabled = False Then ud_1MT_EvOH.Value = 3
                ud_1MT_t0.Enabled = True
                ud_1MT_EvOH.Visible = True
                lbl_EvOH1.Visible = True
                ck_2MT.Visible = True

                ck_FGBIHE.Visible = True

                ud_1MT_FS1.Enabled = True
                ud_1MT_FS2.Enabled = True
                ud_1MT_VS1.Enabled = True
                ud_1MT_VS2.Enabled = True
                ck_1MT_C2.Visible = True
                ud_1MT_F1.Enabled = True
                If Procedi = True Then lbl_F1.Text = "Frequency [" & gbUM(9).Unità & "]"

                If opt_Calc_2.Checked = True Then
                    ud_1MT_Q.Visible = True
                    lbl_Q1.Visible = True
                End If

            ' The critical layout hides the ECO group, clears the AC, IHE and ejector options,
            ' hides the second MT circuit and FGB IHE options, and ties the MT evaporating
            ' temperature to the intermediate pressure.
            Case 3 'CO2 critical
                gBox_E.Visible = False
                ck_E_C2.Checked = False
                ck_E_C2.Visible = False
                Label50.Visible = False
                If Procedi = True Then lbl_FE.Text = "Max Freq. [" & gbUM(9).Unità & "]"
                ud_E_FS1.Enabled = False
                ud_E_FS2.Enabled = False
                ud_E_VS1.Enabled = False
                ud_E_VS2.Enabled = False
                ck_E_CapaFlex.Checked = False

                ck_AC.Enabled = False
                ck_AC.Checked = False
                ck_ACSeas.Enabled = False

                If ck_2MT.Checked = False Then
                    ck_FGBIHE.Enabled = True
                End If

                ck_E_IHEOH.Checked = False
                ck_E_IHEOH.Enabled = False
                ck_Ejector.Enabled = False

                ud_1MT_t0.Enabled = False
                ' ud_pMD is turned back from its display unit by gbUM(7).ReverseCustomUM and
                ' scaled by 100000 for T_D. Subtracting 273.15 takes the R744 saturation
                ' temperature from kelvin to Celsius, and gbUM(5).CustomUM converts it for
                ' display. pBox_System_Paint runs the inverse path with p_D.
                If Procedi = True Then ud_1MT_t0.Value = gbUM(5).CustomUM(LibreriaRefrigerante.T_D("R744", gbUM(7).ReverseCustomUM(ud_pMD.Value) * 100000) - 273.15)

                ud_1MT_EvOH.Visible = False
                ' Overheat is zeroed here; choosing any other layout afterwards restores it to 3
                ' through the check on ud_1MT_t0.Enabled.
                ud_1MT_EvOH.Value = 0
                lbl_EvOH1.Visible = False

                ' In max-frequency mode ud_1MT_F1 keeps its enabled state and only the caption
                ' changes; otherwise the field is locked.
                If opt_Calc_1.Checked = True Then
                    If Procedi = True Then lbl_F1.Text = "Max Freq. [" & gbUM(9).Unità & "]"
                Else
                    ud_1MT_F1.Enabled = False
                    lbl_F1.Text = "Frequency [" & gbUM(9).Unità & "]"
                End If
                ck_2MT.Visible = False

                ck_FGBIHE.Visible = False

                ud_1MT_FS1.Enabled = False
                ud_1MT_FS2.Enabled = False
                ud_1MT_VS1.Enabled = False
                ud_1MT_VS2.Enabled = False
                ck_1MT_C2.Visible = False
                ck_1MT_C2.Checked = False
                ud_1MT_Q.Visible = False
                lbl_Q1.Visible = False

        End Select

        ' GestioneGraficoImpianto runs for every index. The envelope bounds, the envelope drawing,
        ' the picture box refresh and PopolaMotori run only when Procedi is True, with the refresh
        ' after GestisciAppEnvelope.
        GestioneGraficoImpianto()
        If Procedi = True Then
            CalcolaEstremiGrafico()
            GestisciAppEnvelope(pBox_AppEnvelope)
            pBox_AppEnvelope.Refresh()

            PopolaMotori()
        End If
    End Sub

    ''' <summary>
    ''' ValueChanged of ud_pHD and ud_pMD. In the critical layout (box_FGas 3) the intermediate pressure is
    ''' brought within the pressure drops allowed (controlloDPTankEva) and the MT evaporating temperature
    ''' follows it, as box_FGas_SelectedIndexChanged sets it.
    ''' </summary>
    Private Sub ud_pHD_ValueChanged(sender As Object, e As EventArgs) Handles ud_pHD.ValueChanged, ud_pMD.ValueChanged
        If Not Procedi OrElse box_FGas.SelectedIndex <> 3 Then Exit Sub
        controlloDPTankEva()
        ' Same saturation formula as case 3 of box_FGas_SelectedIndexChanged; it runs after
        ' controlloDPTankEva, so it reads ud_pMD as left by that call.
        ud_1MT_t0.Value = gbUM(5).CustomUM(LibreriaRefrigerante.T_D("R744", gbUM(7).ReverseCustomUM(ud_pMD.Value) * 100000) - 273.15)
    End Sub

    ''' <summary>
    ''' Space on the first tab runs the calculation, and Escape on any other tab clears the
    ''' highlighted cycle point; other keys and tabs do nothing here.
    ''' </summary>
    Private Sub frm_Main_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Space Then ' quando premuto space 
            If tabC.SelectedIndex = 0 Then
                ' Focus moves to cmd_Calc before PerformClick, so the input being edited loses
                ' focus before the calculation starts.
                cmd_Calc.Focus() 'focus al bottone con il vero comando
                cmd_Calc.PerformClick()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            If tabC.SelectedIndex <> 0 Then
                EvidenziaPunto = False
                ' Any exception while clearing the series or the grid selection is swallowed;
                ' EvidenziaPunto is already reset by then.
                Try
                    ph_Chart.Series("puntoSelezionato").Points.Clear()
                    ph_Chart.Refresh()

                    tblCycle.ClearSelection()
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts the release point to ChartArea1 axis values, rounding x to the precision of
    ''' gbUM(17) and y to that of gbUM(7). For example, with a y precision of 1, a pixel mapping to
    ''' 45.37 gives 45.4. The zoom chart is prepared with these values and gbSel, then frm_ZoomHP
    ''' opens modally, so this handler waits until it closes.
    ''' </summary>
    Private Sub ph_Chart_MouseUp(sender As Object, e As MouseEventArgs) Handles ph_Chart.MouseUp

        Dim xMouse As Double = Math.Round(ph_Chart.ChartAreas("ChartArea1").AxisX.PixelPositionToValue(e.X), gbUM(17).Precision)
        Dim yMouse As Double = Math.Round(ph_Chart.ChartAreas("ChartArea1").AxisY.PixelPositionToValue(e.Y), gbUM(7).Precision)

        AggiornaChartZoom(xMouse, yMouse, gbSel)
        frm_ZoomHP.ShowDialog()

    End Sub

    ''' <summary>
    ''' ck_ACSeas and ck_AC mirror each other. A CheckBox raises CheckedChanged only when Checked
    ''' actually changes, and the reverse assignment in ck_AC_CheckedChanged writes an equal value,
    ''' so the pair settles after one round trip.
    ''' </summary>
    Private Sub ck_ACSeas_CheckedChanged(sender As Object, e As EventArgs) Handles ck_ACSeas.CheckedChanged
        If ck_ACSeas.Checked <> ck_AC.Checked Then ck_AC.Checked = ck_ACSeas.Checked
    End Sub

    Private Sub ck_AC_CheckedChanged(sender As Object, e As EventArgs) Handles ck_AC.CheckedChanged

        ' With AC on, lbl_ACpt shows the intermediate pressure next to its R744 saturation
        ' temperature, computed as in the critical layout. The load-profile fields are enabled
        ' only for profile index 1; with another profile they keep their previous state.
        If ck_AC.Checked = True Then
            lbl_QAC.Visible = True
            ud_E_QAC.Visible = True
            lbl_ACpt.Visible = True
            lbl_ACpt.Text = ud_pMD.Value & " " & gbUM(7).Unità & " / " & gbUM(5).CustomUM(LibreriaRefrigerante.T_D("R744", gbUM(7).ReverseCustomUM(ud_pMD.Value) * 100000) - 273.15) & " " & gbUM(5).Unità
            If box_LoadProfileAC.SelectedIndex = 1 Then
                ud_minLoadAmbTempAC.Enabled = True
                ud_minLoadFractionAC.Enabled = True
                ud_NomLoadAmbTempAC.Enabled = True
            End If
        Else
            lbl_QAC.Visible = False
            ud_E_QAC.Visible = False
            lbl_ACpt.Visible = False
            ud_minLoadAmbTempAC.Enabled = False
            ud_minLoadFractionAC.Enabled = False
            ud_NomLoadAmbTempAC.Enabled = False
        End If
        ' These follow ud_E_QAC.Visible rather than ck_AC.Checked; in WinForms, Visible reads
        ' False while any parent container is hidden, so they stay disabled in that case.
        ud_RefAC.Enabled = ud_E_QAC.Visible
        box_LoadProfileAC.Enabled = ud_E_QAC.Visible
        ud_minAmbTempONAC.Enabled = ud_E_QAC.Visible

        ud_tEvaAC.Enabled = ud_E_QAC.Visible
        ck_ACSeas.Checked = ck_AC.Checked
        GestioneGraficoImpianto()


    End Sub

    ''' <summary>
    ''' Checking shows the FGB IHE controls, selects mode index 1 when nothing is selected and the
    ''' list has items, then applies the MP backup link. That selection raises
    ''' box_FGBIHE_SelectedIndexChanged, so ControlloScambiatori and GestioneGraficoImpianto run
    ''' twice on that path. Unchecking releases ud_E_IHEOH.
    ''' </summary>
    Private Sub ck_FGBIHE_CheckedChanged(sender As Object, e As EventArgs) Handles ck_FGBIHE.CheckedChanged
        If ck_FGBIHE.Checked = True Then
            lbl_FgbOH.Visible = True
            ud_FgbOH.Visible = True
            box_FGBIHE.Visible = True
            If box_FGBIHE.SelectedIndex = -1 AndAlso box_FGBIHE.Items.Count > 0 Then
                box_FGBIHE.SelectedIndex = 1 'mod
            End If
            If box_FGas.SelectedIndex = 2 AndAlso box_FGBIHE.SelectedIndex = 0 Then
                If ck_E_IHEOH.Checked = True Then
                    ud_E_IHEOH.Enabled = False
                    ud_E_IHEOH.Value = ud_FgbOH.Value
                Else
                    ud_E_IHEOH.Enabled = True
                End If

            Else
                ud_E_IHEOH.Enabled = True
            End If
        Else
            lbl_FgbOH.Visible = False
            ud_FgbOH.Visible = False
            box_FGBIHE.Visible = False
            ud_E_IHEOH.Enabled = True
        End If
        ControlloScambiatori()
        GestioneGraficoImpianto()
    End Sub

    ''' <summary>
    ''' Draws ImgSystem scaled to the box width and a legend below it. Each pressure level in use
    ''' gets a caption at x = 90 and, 7 pixels lower, a 3-pixel swatch from x = 30 to 60: red high
    ''' side, gold intermediate, light blue MT, steel blue LT, olive MT2, purple MT3.
    ''' </summary>
    Private Sub pBox_System_Paint(sender As Object, e As PaintEventArgs) Handles pBox_System.Paint

        Dim width, height, currentHeight As Integer
        Dim spaceRow As Integer = 7
        Dim Offset As Integer = 30

        Dim FontTesto As New Font("Microsoft Sans Serif", 9, FontStyle.Regular) 'font testi

        e.Graphics.SmoothingMode = SmoothingMode.HighQuality
        'dimensione des immagine
        width = pBox_System.Width
        ' Keeps the image's aspect ratio. For example, a 400 x 300 image in a 600-pixel-wide box
        ' gives 300 * 600 / 400 = 450. "/" divides in floating point, and the result is rounded
        ' when stored in the Integer.
        height = ImgSystem.Height * pBox_System.Width / ImgSystem.Width
        'disegna immagine e linee
        e.Graphics.DrawImage(ImgSystem, 0, 0, width, height)
        currentHeight = height
        e.Graphics.DrawLine(Pens.LightGray, 0, currentHeight, width, currentHeight)

        'disegna pressioni

        currentHeight = currentHeight + spaceRow
        ' Seasonal calculation shows the maximum gas cooler pressure. Otherwise, transcritical
        ' (opt_TK) shows ud_pHD as a pressure, while subcritical (opt_SK) reads ud_pHD as a
        ' temperature in gbUM(5) units and shows its saturation pressure. With neither option
        ' checked, no caption is drawn, but the red swatch still is.
        If opt_Calc_4.Checked Then
            e.Graphics.DrawString("Maximum Gas Cooler Pressure: " & ud_pMax.Value & " " & gbUM(7).Unità, FontTesto, Brushes.Black, Offset * 3, currentHeight)
        Else
            If opt_TK.Checked Then
                e.Graphics.DrawString("Gas Cooler Pressure: " & ud_pHD.Value & " " & gbUM(7).Unità, FontTesto, Brushes.Black, Offset * 3, currentHeight)
            ElseIf opt_SK.Checked Then
                ' The inverse of the temperature path: the temperature goes to kelvin by adding
                ' 273.15 for p_D, and the result is divided by 100000 before gbUM(7).CustomUM.
                e.Graphics.DrawString("Condenser Pressure: " & gbUM(7).CustomUM(LibreriaRefrigerante.p_D("R744", gbUM(5).ReverseCustomUM(ud_pHD.Value) + 273.15) / 100000) & " " & gbUM(7).Unità, FontTesto, Brushes.Black, Offset * 3, currentHeight)
            End If
        End If

        currentHeight = currentHeight + spaceRow
        Using penLinea As New Pen(Color.Red, 3)
            e.Graphics.DrawLine(penLinea, Offset, currentHeight, Offset * 2, currentHeight)
        End Using

        ' Each optional level adds two spaceRow steps, 14 pixels, so rows stack without
        ' overlapping whatever subset is shown.
        If ck_FGas.Checked = True Then
            currentHeight = currentHeight + spaceRow
            e.Graphics.DrawString("Intermediate Pressure: " & ud_pMD.Value & " " & gbUM(7).Unità, FontTesto, Brushes.Black, Offset * 3, currentHeight)
            currentHeight = currentHeight + spaceRow
            Using penLinea As New Pen(Color.Gold, 3)
                e.Graphics.DrawLine(penLinea, Offset, currentHeight, Offset * 2, currentHeight)
            End Using
        End If

        ' The MT row is omitted in the critical layout (index 3), where ud_1MT_t0 is derived from
        ' the intermediate pressure.
        If box_FGas.SelectedIndex < 3 Then 'non critico
            currentHeight = currentHeight + spaceRow
            e.Graphics.DrawString("MT Pressure: " & gbUM(7).CustomUM(LibreriaRefrigerante.p_D("R744", gbUM(5).ReverseCustomUM(ud_1MT_t0.Value) + 273.15) / 100000) & " " & gbUM(7).Unità, FontTesto, Brushes.Black, Offset * 3, currentHeight)

            currentHeight = currentHeight + spaceRow
            Using penLinea As New Pen(Color.LightBlue, 3)
                e.Graphics.DrawLine(penLinea, Offset, currentHeight, Offset * 2, currentHeight)
            End Using

        End If

        If ck_B.Checked = True Then
            currentHeight = currentHeight + spaceRow
            e.Graphics.DrawString("LT Pressure: " & gbUM(7).CustomUM(LibreriaRefrigerante.p_D("R744", gbUM(5).ReverseCustomUM(ud_B_t0.Value) + 273.15) / 100000) & " " & gbUM(7).Unità, FontTesto, Brushes.Black, Offset * 3, currentHeight)

            currentHeight = currentHeight + spaceRow
            Using penLinea As New Pen(Color.SteelBlue, 3)
                e.Graphics.DrawLine(penLinea, Offset, currentHeight, Offset * 2, currentHeight)
            End Using

        End If

        If ck_2MT.Checked = True Then
            currentHeight = currentHeight + spaceRow
            e.Graphics.DrawString("MT2 Pressure: " & gbUM(7).CustomUM(LibreriaRefrigerante.p_D("R744", gbUM(5).ReverseCustomUM(ud_2MT_t0.Value) + 273.15) / 100000) & " " & gbUM(7).Unità, FontTesto, Brushes.Black, Offset * 3, currentHeight)

            currentHeight = currentHeight + spaceRow
            Using penLinea As New Pen(Color.OliveDrab, 3)
                e.Graphics.DrawLine(penLinea, Offset, currentHeight, Offset * 2, currentHeight)
            End Using

        End If

        If ck_3MT.Checked = True Then
            currentHeight = currentHeight + spaceRow
            e.Graphics.DrawString("MT3 Pressure: " & gbUM(7).CustomUM(LibreriaRefrigerante.p_D("R744", gbUM(5).ReverseCustomUM(ud_3MT_t0.Value) + 273.15) / 100000) & " " & gbUM(7).Unità, FontTesto, Brushes.Black, Offset * 3, currentHeight)

            currentHeight = currentHeight + spaceRow
            Using penLinea As New Pen(Color.Purple, 3)
                e.Graphics.DrawLine(penLinea, Offset, currentHeight, Offset * 2, currentHeight)
            End Using

        End If

        With pBox_System
            ' Width - 1 and Height - 1 keep the right and bottom border edges inside the client
            ' area.
            e.Graphics.DrawRectangle(System.Drawing.Pens.LightGray, .ClientRectangle.X, .ClientRectangle.Y, .Width - 1, .Height - 1)
        End With
        ' The font is created on every paint and disposed here. The Using pens dispose at each End
        ' Using, while the shared Pens and Brushes members are not disposed.
        FontTesto.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' Enter in the temperature box acts as a click on cmd_addTemp.
    ''' </summary>
    Private Sub txt_Temp_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Temp.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmd_addTemp.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Set on every mouse press in the cycle table; the Escape branch of frm_Main_KeyDown resets
    ''' it.
    ''' </summary>
    Private Sub tblCycle_MouseDown(sender As Object, e As MouseEventArgs) Handles tblCycle.MouseDown
        EvidenziaPunto = True
    End Sub

    ''' <summary>
    ''' Overheat edits only rerun ControlloScambiatori; unlike the checkbox handlers, they do not
    ''' call GestioneGraficoImpianto.
    ''' </summary>
    Private Sub ud_B_IHEOH_ValueChanged(sender As Object, e As EventArgs) Handles ud_B_IHEOH.ValueChanged
        ControlloScambiatori()
    End Sub

    Private Sub ud_M_IHEOH_ValueChanged(sender As Object, e As EventArgs) Handles ud_M_IHEOH.ValueChanged
        ControlloScambiatori()
    End Sub

    ''' <summary>
    ''' The checkbox text doubles as the field label. When checked, it names the value with the unit
    ''' of gbUM(6); when unchecked, it reads as the action to add the subcooler.
    ''' </summary>
    Private Sub ck_extLiqSC_CheckedChanged(sender As Object, e As EventArgs) Handles ck_extLiqSC.CheckedChanged
        If ck_extLiqSC.CheckState = CheckState.Checked Then
            ud_extLiqSC.Visible = True
            ck_extLiqSC.Text = "External Liquid Subcooling [" & gbUM(6).Unità & "]:"
        Else
            ud_extLiqSC.Visible = False
            ck_extLiqSC.Text = "Add External Liquid Subcooler"
        End If
        ControlloScambiatori()
        GestioneGraficoImpianto()
    End Sub

    ''' <summary>
    ''' gbMotSel takes the raw index, which is -1 when the selection is cleared.
    ''' </summary>
    Private Sub box_PS_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_PS.SelectedIndexChanged
        gbMotSel = box_PS.SelectedIndex
    End Sub

    ''' <summary>
    ''' Copies the FGB IHE overheat into the ECO IHE overheat under MP backup with ck_E_IHEOH
    ''' checked; unlike ck_E_IHEOH_CheckedChanged, this check ignores ck_FGBIHE.
    ''' </summary>
    Private Sub ud_FgbOH_ValueChanged(sender As Object, e As EventArgs) Handles ud_FgbOH.ValueChanged
        ControlloScambiatori()
        If box_FGas.SelectedIndex = 2 AndAlso box_FGBIHE.SelectedIndex = 0 Then
            If ck_E_IHEOH.Checked = True Then
                ud_E_IHEOH.Value = ud_FgbOH.Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' When checked, shows the ECO IHE overheat field and decides whether it is locked to ud_FgbOH.
    ''' Unchecking only hides it, keeping its enabled state and value.
    ''' </summary>
    Private Sub ck_E_IHEOH_CheckedChanged(sender As Object, e As EventArgs) Handles ck_E_IHEOH.CheckedChanged
        If ck_E_IHEOH.Checked = True Then
            ud_E_IHEOH.Visible = True
            lbl_IHEOHE.Visible = True

            If box_FGas.SelectedIndex = 2 AndAlso box_FGBIHE.SelectedIndex = 0 Then
                If ck_FGBIHE.Checked = True Then
                    ud_E_IHEOH.Enabled = False
                    ud_E_IHEOH.Value = ud_FgbOH.Value
                Else
                    ud_E_IHEOH.Enabled = True
                End If

            Else
                ud_E_IHEOH.Enabled = True
            End If
        Else
            ud_E_IHEOH.Visible = False
            lbl_IHEOHE.Visible = False

        End If

        ControlloScambiatori()
        GestioneGraficoImpianto()

    End Sub

    ''' <summary>
    ''' Cached bold font shared by every tblSystem cell drawn bold; owned by FontGrassetto, which
    ''' disposes it when it builds a replacement.
    ''' </summary>
    Private FontGrassettoTabella As Font

    ''' <summary>
    ''' Rebuilds the cached font only when the base font's name, size or unit differ; style is not
    ''' compared, and the result is plain bold. A caller must not keep the returned font across a
    ''' call with a different base, because that call disposes it.
    ''' </summary>
    Private Function FontGrassetto(base As Font) As Font
        If FontGrassettoTabella Is Nothing OrElse FontGrassettoTabella.Name <> base.Name OrElse FontGrassettoTabella.Size <> base.Size OrElse FontGrassettoTabella.Unit <> base.Unit Then
            If FontGrassettoTabella IsNot Nothing Then FontGrassettoTabella.Dispose()
            FontGrassettoTabella = New Font(base, FontStyle.Bold)
        End If
        Return FontGrassettoTabella
    End Function

    ''' <summary>
    ''' A row with text in column 0 and columns 1 to 4 empty is a section heading. Column 0 paints a
    ''' white band as wide as the grid, with bold text and a steel-blue underline, and every cell of
    ''' the row is marked handled so default painting does not draw over the band. Otherwise row 0
    ''' keeps default painting but in bold. "And" evaluates all five tests even after one fails.
    ''' </summary>
    Private Sub tblSystem_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles tblSystem.CellPainting
        If Not String.IsNullOrEmpty(tblSystem.Rows(e.RowIndex).Cells(0).Value) And
                                String.IsNullOrEmpty(tblSystem.Rows(e.RowIndex).Cells(1).Value) And
                                String.IsNullOrEmpty(tblSystem.Rows(e.RowIndex).Cells(2).Value) And
                                String.IsNullOrEmpty(tblSystem.Rows(e.RowIndex).Cells(3).Value) And
                                String.IsNullOrEmpty(tblSystem.Rows(e.RowIndex).Cells(4).Value) Then
            If e.ColumnIndex = 0 Then
                Dim gridFont As Font = FontGrassetto(e.CellStyle.Font)
                e.Graphics.FillRectangle(Brushes.White, e.CellBounds.X, e.CellBounds.Y, tblSystem.Width, e.CellBounds.Height - 1)
                e.Graphics.DrawString(e.Value.ToString, gridFont, Brushes.Black, e.CellBounds.X + 2, e.CellBounds.Y + 3, StringFormat.GenericDefault)
                e.Graphics.DrawLine(Pens.SteelBlue, e.CellBounds.X, e.CellBounds.Y + e.CellBounds.Height - 1, e.CellBounds.X + tblSystem.Width, e.CellBounds.Y + e.CellBounds.Height - 1)
            End If
            e.Handled = True
        ElseIf e.RowIndex = 0 Then
            e.CellStyle.Font = FontGrassetto(e.CellStyle.Font)
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the MP backup link; here ck_FGBIHE is not consulted, so the lock depends only on
    ''' the layout, the mode and ck_E_IHEOH.
    ''' </summary>
    Private Sub box_FGBIHE_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_FGBIHE.SelectedIndexChanged
        If box_FGas.SelectedIndex = 2 AndAlso box_FGBIHE.SelectedIndex = 0 Then
            If ck_E_IHEOH.Checked = True Then
                ud_E_IHEOH.Enabled = False
                ud_E_IHEOH.Value = ud_FgbOH.Value
            Else
                ud_E_IHEOH.Enabled = True
            End If
        Else
            ud_E_IHEOH.Enabled = True
        End If
        If opt_Calc_4.Checked = True Then
            ' For the seasonal calculation, choosing a mode presets the FGB IHE overheat to 0.3
            ' for MP backup and 0.6 for any other mode. A changed value raises
            ' ud_FgbOH_ValueChanged, which can copy it into ud_E_IHEOH.
            If box_FGBIHE.SelectedIndex = 0 Then ud_FgbOH.Value = 0.3 Else ud_FgbOH.Value = 0.6
        End If

        GestioneGraficoImpianto()
        ControlloScambiatori()
    End Sub

End Class
