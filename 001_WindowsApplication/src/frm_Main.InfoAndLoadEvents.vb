' Event handlers of the main form for the load-profile info chart, the hand cursor on info icons,
' the internal heat exchanger check boxes, three pairs of linked load inputs and the units menu.
' The largest handler runs when one of six info icons is released: it reads that load type's
' inputs from its page of Tab_seasInput, takes the X range from the ambient temperature series of
' Tseas_chart, fills the series of load_chart on frm_infoLoad and shows that form. The paired
' NumericUpDown handlers copy range and value into each other only while cmd_Seasonal is hidden,
' detaching the opposite handler during the copy. The units handler exports gbUM, opens the units
' dialog and, only if modUM is set when it closes, reloads the units and redraws the envelope and
' system pictures.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Threading.Thread
Imports System.Reflection.Emit


Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form


#Region " Events "

#Region " Info Load MT/LT "
    ''' <summary>
    ''' Draws load fraction (0 to 100) against ambient temperature for one load type, using four
    ''' series on ChartArea1: a solid LoadFraction line, dashed MinLoad and NomLoad guide lines, and
    ''' labelPunti, whose points carry only text labels.
    ''' </summary>
    Private Sub pBox_infoLoadMT_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pBox_infoLoadMT2.MouseUp, pBox_infoLoadMT.MouseUp, pBox_infoLoadLT.MouseUp, pBox_infoLoadAC.MouseUp, pBox_infoLoadHR1.MouseUp, pBox_infoLoadHR2.MouseUp
        ' info calcolo carico


        Dim box_chart_index As Integer
        ' The rest of the sender's name is the load code, e.g. pBox_infoLoadHR1 gives "HR1", used
        ' for the chart title and as the suffix of every input control read below.
        Dim tipoLoad_cod As String = CType(sender, PictureBox).Name.ToString.Replace("pBox_infoLoad", "")


        ' The index must match the page order in Tab_seasInput, because each input control is
        ' looked up only among that page's controls, e.g. "HR1" reads from page 3.
        Select Case tipoLoad_cod
            Case "MT"
                box_chart_index = 0
            Case "LT"
                box_chart_index = 1
            Case "AC"
                box_chart_index = 2
            Case "HR1"
                box_chart_index = 3
            Case "HR2"
                box_chart_index = 4
            Case "MT2"
                box_chart_index = 5
        End Select

        With frm_infoLoad
            ' impostazione grafico delle istruzioni

            'inserimento delle serie (se cancello la voce change mi fa saltare fuori un errore, perciò devo ripristinarle se l'utente le ha cancellate. Queste righe di comando dovrebbero bastare a ripristinarle)

            Try
                ' forzo il grafico
                .load_chart.Series.Add("LoadFraction")
                .load_chart.Series.Add("MinLoad")
                .load_chart.Series.Add("NomLoad")
                .load_chart.Series.Add("labelPunti")

                ' assegnare la chart area alla quale si riferiscono le varie serie
                .load_chart.Series("LoadFraction").ChartArea = "ChartArea1"
                .load_chart.Series("MinLoad").ChartArea = "ChartArea1"
                .load_chart.Series("NomLoad").ChartArea = "ChartArea1"
                .load_chart.Series("labelPunti").ChartArea = "ChartArea1"

                ' assegnare il tipo di chart alle serie
                .load_chart.Series("LoadFraction").ChartType = DataVisualization.Charting.SeriesChartType.Line
                .load_chart.Series("MinLoad").ChartType = DataVisualization.Charting.SeriesChartType.Line
                .load_chart.Series("NomLoad").ChartType = DataVisualization.Charting.SeriesChartType.Line
                .load_chart.Series("labelPunti").ChartType = DataVisualization.Charting.SeriesChartType.Point

                ' rendere visibili le serie
                .load_chart.Series("LoadFraction").BorderWidth = 3
                .load_chart.Series("MinLoad").BorderWidth = 3
                .load_chart.Series("NomLoad").BorderWidth = 3

                ' rendere la line strand per la LoadFraction e dashed per le altre
                .load_chart.Series("LoadFraction").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                .load_chart.Series("MinLoad").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                .load_chart.Series("NomLoad").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash


                ' colori
                .load_chart.Series("LoadFraction").Color = System.Drawing.Color.Black
                .load_chart.Series("MinLoad").Color = System.Drawing.Color.LightSteelBlue
                .load_chart.Series("NomLoad").Color = System.Drawing.Color.SteelBlue
                ' A transparent colour hides the markers of labelPunti, so only its labels appear.
                .load_chart.Series("labelPunti").Color = System.Drawing.Color.Transparent


                ' visibility legend
                .load_chart.Series("LoadFraction").SmartLabelStyle.Enabled = True
                .load_chart.Series("MinLoad").SmartLabelStyle.Enabled = True
                .load_chart.Series("NomLoad").SmartLabelStyle.Enabled = True
                .load_chart.Series("LoadFraction").IsVisibleInLegend = False
                .load_chart.Series("MinLoad").IsVisibleInLegend = False
                .load_chart.Series("NomLoad").IsVisibleInLegend = False
                .load_chart.Series("labelPunti").SmartLabelStyle.Enabled = True
                .load_chart.Series("labelPunti").IsVisibleInLegend = False
                ' rendere possibile il tracciamento delle label
                .load_chart.Series("labelPunti").SmartLabelStyle.AllowOutsidePlotArea = LabelOutsidePlotAreaStyle.No

            Catch ex As Exception
                ' Reached on later clicks, when the series already exist and adding a series with
                ' an existing name throws; the styles from the first run stay, and only the old
                ' points are removed so the new profile is not appended to them.
                .load_chart.Series("LoadFraction").Points.Clear()
                .load_chart.Series("MinLoad").Points.Clear()
                .load_chart.Series("NomLoad").Points.Clear()
                .load_chart.Series("labelPunti").Points.Clear()
            End Try

            ' Titles are cleared first so that repeated clicks do not stack one title per click.
            .load_chart.Titles.Clear()
            .load_chart.Titles.Add(New Title(tipoLoad_cod & " load profile", Docking.Top, New Font("Arial", 14, FontStyle.Bold), Color.Black))
            ' Rounds the highest ambient temperature down to a multiple of 5, then adds 5, e.g.
            ' 37.2 gives 35 + 5 = 40, so the axis always extends past the data.
            .load_chart.ChartAreas("ChartArea1").AxisX.Maximum = (Math.Floor(Tseas_chart.Series("ambTemp").Points.FindMaxByValue.YValues(0) / 5) * 5) + 5
            ' Mirror of the maximum, e.g. -12.3 gives Ceiling(-2.46) = -2, so -10 - 5 = -15, and 3
            ' gives 5 - 5 = 0.
            .load_chart.ChartAreas("ChartArea1").AxisX.Minimum = (Math.Ceiling(Tseas_chart.Series("ambTemp").Points.FindMinByValue.YValues(0) / 5) * 5) - 5
            ' gbUM(5) holds the unit used here for ambient temperature.
            .load_chart.ChartAreas("ChartArea1").AxisX.Title = "Ambient temperature [" & gbUM(5).Unità & "]"

            ' aggiungere le serie ed i punti
            ' chiavi
            Dim box_NomTemp As NumericUpDown = CType(Tab_seasInput.TabPages.Item(box_chart_index).Controls.Item("ud_NomLoadAmbTemp" & tipoLoad_cod), NumericUpDown)
            Dim NomTemp As Double = Convert.ToDouble(box_NomTemp.Value)

            box_NomTemp = CType(Tab_seasInput.TabPages.Item(box_chart_index).Controls.Item("ud_minLoadAmbTemp" & tipoLoad_cod), NumericUpDown)
            Dim minTemp As Double = Convert.ToDouble(box_NomTemp.Value)

            box_NomTemp = CType(Tab_seasInput.TabPages.Item(box_chart_index).Controls.Item("Ud_minLoadFraction" & tipoLoad_cod), NumericUpDown)
            Dim minLoad As Double = Convert.ToDouble(box_NomTemp.Value)

            Dim box_LoadProfile As ComboBox = CType(Tab_seasInput.TabPages.Item(box_chart_index).Controls.Item("box_LoadProfile" & tipoLoad_cod), ComboBox)
            ' Both flags start True and are cleared only by the AC/MT2 and HR1/HR2 branches; they
            ' decide whether the dashed MinLoad and NomLoad guides are drawn, and only for
            ' non-fixed profiles.
            Dim MinBorderLine As Boolean = True
            Dim NomBorderLine As Boolean = True

            Dim O_coeffTemp, Q_coeffTemp, q_min As Double
            Dim P_temp As DataPoint

            Dim x, y As Double
            Dim m_temp, q_temp, x_point As Double


            ' A fixed profile is a step between 0 and 100 only: MT and LT stay at 100 across the
            ' axis, AC and MT2 rise from 0 to 100 at ud_minAmbTempON, and HR1 and HR2 fall from
            ' 100 to 0 at ud_maxAmbTempON.
            If box_LoadProfile.SelectedIndex = 0 Then ' se seleziono il load profile = "fixed"
                If tipoLoad_cod = "AC" OrElse tipoLoad_cod = "MT2" Then
                    ' O_coeffTemp is left at the minimum ON temperature, so the point at 100 added
                    ' after this block forms a vertical rise there.
                    O_coeffTemp = .load_chart.ChartAreas("ChartArea1").AxisX.Minimum

                    P_temp = New DataPoint(O_coeffTemp, 0)
                    .load_chart.Series("LoadFraction").Points.Add(P_temp)
                    box_NomTemp = CType(Tab_seasInput.TabPages.Item(box_chart_index).Controls.Item("ud_minAmbTempON" & tipoLoad_cod), NumericUpDown)
                    O_coeffTemp = Convert.ToDouble(box_NomTemp.Value)
                    P_temp = New DataPoint(O_coeffTemp, 0)
                    .load_chart.Series("LoadFraction").Points.Add(P_temp)
                Else
                    ' MT and LT start at 100 at the left edge of the axis.
                    O_coeffTemp = .load_chart.ChartAreas("ChartArea1").AxisX.Minimum

                End If


                Q_coeffTemp = 100
                P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                .load_chart.Series("LoadFraction").Points.Add(P_temp)


                Q_coeffTemp = 100
                ' HR1 and HR2 hold 100 up to their maximum ON temperature, then drop to 0;
                ' Q_coeffTemp stays 0, so the final point at the axis maximum is also 0.
                If tipoLoad_cod = "HR1" OrElse tipoLoad_cod = "HR2" Then

                    O_coeffTemp = Convert.ToDouble(CType(Tab_seasInput.TabPages.Item(box_chart_index).Controls.Item("ud_maxAmbTempON" & tipoLoad_cod), NumericUpDown).Value)

                    P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                    .load_chart.Series("LoadFraction").Points.Add(P_temp)


                    Q_coeffTemp = 0
                    P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                    .load_chart.Series("LoadFraction").Points.Add(P_temp)
                End If

                ' Closes the profile at the right edge with whichever level the branch left in
                ' Q_coeffTemp.
                O_coeffTemp = .load_chart.ChartAreas("ChartArea1").AxisX.Maximum

                P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                .load_chart.Series("LoadFraction").Points.Add(P_temp)


            Else

                ' Non-fixed AC and MT2: 0 up to the minimum ON temperature, then either a flat
                ' minimum-load segment or a direct jump onto the sloped line.
                If tipoLoad_cod = "AC" OrElse tipoLoad_cod = "MT2" Then

                    x = minTemp
                    y = NomTemp
                    q_min = minLoad
                    Q_coeffTemp = 100

                    ' Slope and intercept of the line through (minTemp, minLoad) and (NomTemp,
                    ' 100); e.g. minTemp 10, NomTemp 35, minLoad 40 give m = -60 / -25 = 2.4 and q
                    ' = (1000 - 1400) / -25 = 16, so 10 maps to 40 and 35 to 100.
                    m_temp = (q_min - Q_coeffTemp) / (x - y)
                    q_temp = (x * Q_coeffTemp - y * q_min) / (x - y)


                    O_coeffTemp = .load_chart.ChartAreas("ChartArea1").AxisX.Minimum

                    P_temp = New DataPoint(O_coeffTemp, 0)
                    .load_chart.Series("LoadFraction").Points.Add(P_temp)

                    box_NomTemp = CType(Tab_seasInput.TabPages.Item(box_chart_index).Controls.Item("ud_minAmbTempON" & tipoLoad_cod), NumericUpDown)

                    O_coeffTemp = Convert.ToDouble(box_NomTemp.Value)

                    P_temp = New DataPoint(O_coeffTemp, 0)
                    .load_chart.Series("LoadFraction").Points.Add(P_temp)

                    Q_coeffTemp = minLoad

                    P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                    .load_chart.Series("LoadFraction").Points.Add(P_temp)

                    ' When the unit turns on below minTemp, the load stays at minLoad from the ON
                    ' temperature up to minTemp, and both levels get labels; otherwise the curve
                    ' rises straight onto the line.
                    If Convert.ToDouble(box_NomTemp.Value) < minTemp Then
                        P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp / 2)
                        P_temp.CustomProperties = "LabelStyle=Right"
                        P_temp.Font = New Font("Arial", 10, FontStyle.Bold)
                        P_temp.Label = "Minimum ambient" & vbCrLf & "temperature " & tipoLoad_cod & " ON"
                        .load_chart.Series("labelPunti").Points.Add(P_temp)

                        ' The minimum-load label is centred horizontally on the flat segment.
                        O_coeffTemp = (minTemp + O_coeffTemp) / 2
                        P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)

                        P_temp.CustomProperties = "LabelStyle=Top"
                        P_temp.Font = New Font("Arial", 10, FontStyle.Bold)
                        P_temp.Label = "Minimum load" & vbCrLf & "Fraction"
                        .load_chart.Series("labelPunti").Points.Add(P_temp)


                        O_coeffTemp = minTemp
                        P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                        .load_chart.Series("LoadFraction").Points.Add(P_temp)
                    Else
                        ' There is no flat segment to mark, so the vertical MinLoad guide is left
                        ' out.
                        MinBorderLine = False
                        ' The line value at the ON temperature, e.g. with the numbers above an ON
                        ' temperature of 20 gives 2.4 * 20 + 16 = 64.
                        Q_coeffTemp = m_temp * O_coeffTemp + q_temp

                        P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                        .load_chart.Series("LoadFraction").Points.Add(P_temp)

                        P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp / 2)
                        P_temp.CustomProperties = "LabelStyle=Left"
                        P_temp.Font = New Font("Arial", 10, FontStyle.Bold)
                        P_temp.Label = "Minimum ambient" & vbCrLf & "temperature " & tipoLoad_cod & " ON"
                        .load_chart.Series("labelPunti").Points.Add(P_temp)
                    End If

                    ' The nominal point is added only when it lies right of the ON temperature;
                    ' otherwise it would step backwards along X, so it and the NomLoad guide are
                    ' skipped.
                    If Convert.ToDouble(box_NomTemp.Value) < NomTemp Then
                        ' non attraverso la retta NomLoad
                        Q_coeffTemp = 100
                        O_coeffTemp = NomTemp
                        P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                        .load_chart.Series("LoadFraction").Points.Add(P_temp)
                    Else
                        NomBorderLine = False
                    End If
                    ' range massimo = MM
                    O_coeffTemp = .load_chart.ChartAreas("ChartArea1").AxisX.Maximum

                    ' The line is extended to the axis maximum rather than capped, e.g. 40 gives
                    ' 2.4 * 40 + 16 = 112.
                    Q_coeffTemp = m_temp * O_coeffTemp + q_temp
                    P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                    .load_chart.Series("LoadFraction").Points.Add(P_temp)


                Else


                    ' Mirror of the AC/MT2 case: points are added from the axis maximum leftwards,
                    ' using the maximum ON temperature, and the line series joins them in that
                    ' order.
                    If tipoLoad_cod = "HR1" OrElse tipoLoad_cod = "HR2" Then

                        x = minTemp
                        y = NomTemp
                        q_min = minLoad
                        Q_coeffTemp = 100

                        m_temp = (q_min - Q_coeffTemp) / (x - y)
                        q_temp = (x * Q_coeffTemp - y * q_min) / (x - y)

                        ' From here box_NomTemp holds the maximum ON temperature control, which
                        ' the comparisons below read.
                        box_NomTemp = CType(Tab_seasInput.TabPages.Item(box_chart_index).Controls.Item("ud_maxAmbTempON" & tipoLoad_cod), NumericUpDown)


                        O_coeffTemp = .load_chart.ChartAreas("ChartArea1").AxisX.Maximum

                        P_temp = New DataPoint(O_coeffTemp, 0)
                        .load_chart.Series("LoadFraction").Points.Add(P_temp)

                        O_coeffTemp = Convert.ToDouble(box_NomTemp.Value)

                        P_temp = New DataPoint(O_coeffTemp, 0)
                        .load_chart.Series("LoadFraction").Points.Add(P_temp)

                        Q_coeffTemp = minLoad

                        P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                        .load_chart.Series("LoadFraction").Points.Add(P_temp)


                        ' Mirror of the AC/MT2 test: a flat minLoad segment runs from the maximum
                        ' ON temperature down to minTemp only when the ON temperature is above
                        ' minTemp.
                        If Convert.ToDouble(box_NomTemp.Value) > minTemp Then
                            P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp / 2)
                            P_temp.CustomProperties = "LabelStyle=Right"
                            P_temp.Font = New Font("Arial", 10, FontStyle.Bold)
                            P_temp.Label = "Maximum ambient" & vbCrLf & "temperature " & tipoLoad_cod & " ON"
                            .load_chart.Series("labelPunti").Points.Add(P_temp)

                            ' Centres the minimum-load label between minTemp and the maximum ON
                            ' temperature.
                            O_coeffTemp = (minTemp + O_coeffTemp) / 2
                            P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)


                            P_temp.CustomProperties = "LabelStyle=Top"
                            P_temp.Font = New Font("Arial", 10, FontStyle.Bold)
                            P_temp.Label = "Minimum load" & vbCrLf & "Fraction"
                            .load_chart.Series("labelPunti").Points.Add(P_temp)

                            O_coeffTemp = minTemp
                            P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                            .load_chart.Series("LoadFraction").Points.Add(P_temp)

                        Else
                            ' Without a flat segment the vertical MinLoad guide is not drawn, and
                            ' the curve rises from 0 onto the line at the ON temperature.
                            MinBorderLine = False

                            Q_coeffTemp = m_temp * O_coeffTemp + q_temp

                            P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                            .load_chart.Series("LoadFraction").Points.Add(P_temp)


                            P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp / 2)
                            P_temp.CustomProperties = "LabelStyle=Left"
                            P_temp.Font = New Font("Arial", 10, FontStyle.Bold)
                            P_temp.Label = "Maximum ambient" & vbCrLf & "temperature " & tipoLoad_cod & " ON"
                            .load_chart.Series("labelPunti").Points.Add(P_temp)

                        End If


                        ' The nominal point is kept only when it lies left of the ON temperature,
                        ' matching the right-to-left order of this branch.
                        If Convert.ToDouble(box_NomTemp.Value) > NomTemp Then
                            ' non attraverso la retta NomLoad
                            Q_coeffTemp = 100
                            O_coeffTemp = NomTemp
                            P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                            .load_chart.Series("LoadFraction").Points.Add(P_temp)
                        Else
                            NomBorderLine = False
                        End If
                        ' range massimo = MM
                        O_coeffTemp = .load_chart.ChartAreas("ChartArea1").AxisX.Minimum
                        ' Ends at the axis minimum with the line extended there, uncapped like the
                        ' other branches.
                        Q_coeffTemp = m_temp * O_coeffTemp + q_temp
                        P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                        .load_chart.Series("LoadFraction").Points.Add(P_temp)


                    Else
                        ' MT and LT: minLoad from the axis minimum to minTemp, a rise to 100 at
                        ' NomTemp, then the same line extended to the axis maximum; both guide
                        ' flags stay True.
                        O_coeffTemp = .load_chart.ChartAreas("ChartArea1").AxisX.Minimum
                        Q_coeffTemp = minLoad

                        P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                        .load_chart.Series("LoadFraction").Points.Add(P_temp)

                        O_coeffTemp = (minTemp + O_coeffTemp) / 2
                        P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)

                        P_temp.CustomProperties = "LabelStyle=Top"
                        P_temp.Font = New Font("Arial", 10, FontStyle.Bold)
                        P_temp.Label = "Minimum load" & vbCrLf & "Fraction"
                        .load_chart.Series("labelPunti").Points.Add(P_temp)

                        O_coeffTemp = minTemp
                        P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                        .load_chart.Series("LoadFraction").Points.Add(P_temp)


                        Q_coeffTemp = 100
                        O_coeffTemp = NomTemp
                        P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                        .load_chart.Series("LoadFraction").Points.Add(P_temp)


                        ' range massimo = MM

                        x = minTemp
                        y = NomTemp
                        q_min = minLoad
                        Q_coeffTemp = 100

                        ' The coefficients are computed here only for the last point; the points
                        ' at minTemp and NomTemp are placed directly.
                        m_temp = (q_min - Q_coeffTemp) / (x - y)
                        q_temp = (x * Q_coeffTemp - y * q_min) / (x - y)
                        O_coeffTemp = .load_chart.ChartAreas("ChartArea1").AxisX.Maximum
                        Q_coeffTemp = m_temp * O_coeffTemp + q_temp
                        P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                        .load_chart.Series("LoadFraction").Points.Add(P_temp)


                    End If
                End If

                ' se il minBorderline e NomBorderline sono a true aggiungo le rispettive serie

                If MinBorderLine Then
                    ' MinLoad guide: a vertical dashed line from (minTemp, minLoad) down to 0,
                    ' labelled at half its height.
                    Q_coeffTemp = minLoad
                    O_coeffTemp = minTemp

                    P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                    .load_chart.Series("MinLoad").Points.Add(P_temp)

                    Q_coeffTemp = 0
                    P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                    .load_chart.Series("MinLoad").Points.Add(P_temp)

                    Q_coeffTemp = minLoad / 2
                    P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)

                    P_temp.CustomProperties = "LabelStyle=Right"
                    P_temp.Font = New Font("Arial", 10, FontStyle.Bold)
                    P_temp.Label = "Minimum load" & vbCrLf & "Temperature"
                    .load_chart.Series("labelPunti").Points.Add(P_temp)


                End If

                ' NomLoad guide: a horizontal dashed line at 100 from the axis minimum to NomTemp,
                ' then down to 0; its label sits at 50 on that vertical line.
                If NomBorderLine Then
                    Q_coeffTemp = 100
                    O_coeffTemp = .load_chart.ChartAreas("ChartArea1").AxisX.Minimum

                    P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                    .load_chart.Series("NomLoad").Points.Add(P_temp)
                    O_coeffTemp = NomTemp

                    P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                    .load_chart.Series("NomLoad").Points.Add(P_temp)

                    Q_coeffTemp = 50
                    P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)

                    P_temp.CustomProperties = "LabelStyle=Right"
                    P_temp.Font = New Font("Arial", 10, FontStyle.Bold)
                    P_temp.Label = "Nominal load" & vbCrLf & "Temperature"
                    .load_chart.Series("labelPunti").Points.Add(P_temp)

                    Q_coeffTemp = 0
                    P_temp = New DataPoint(O_coeffTemp, Q_coeffTemp)
                    .load_chart.Series("NomLoad").Points.Add(P_temp)
                End If
            End If

            ' The chart replaces the text view of the same form, and Show opens it without
            ' blocking the main form.
            .load_chart.Visible = True
            .text_infoLoad.Visible = False

            .Show()
        End With
    End Sub

#End Region


#Region " Info Seasonal calculation "

    ''' <summary>
    ''' Attached to both MouseHover and MouseLeave for some icons, so the same rule runs when the
    ''' pointer enters and when it leaves.
    ''' </summary>
    Private Sub pBox_infoSeasonal_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pBox_infoLoadMT2.MouseHover, pBox_infoLoadMT2.MouseLeave,
        pBox_info_1MT_POH.MouseHover, pBox_info_1MT_POH.MouseLeave, pBox_info_2MT_POH.MouseHover, pBox_info_2MT_POH.MouseLeave, pBox_info_B_POH.MouseHover, pBox_info_B_POH.MouseLeave,
        pBox_infoLoadMT.MouseHover, pBox_infoLoadLT.MouseHover, pBox_infoLoadAC.MouseHover, pBox_infoLoadHR1.MouseHover, pBox_infoLoadHR2.MouseHover,
        pBox_infoSeasonal.MouseHover, pBox_Seasonaldescription.MouseHover, pBox_Seasonaldescription2.MouseHover, pBox_InfoEvaMT.MouseHover
        'effetto mano su immagini info
        Dim im As PictureBox = CType(sender, PictureBox)
        ' The cursor depends only on whether the icon is visible, not on which event fired.
        If im.Visible Then im.Cursor = Cursors.Hand Else im.Cursor = Cursors.Default
    End Sub


#End Region


#Region " Input Layout "

    ' THERMODYNAMIC DEFINITION

    Private Sub ck_IHEOHB_CheckedChanged(sender As Object, e As EventArgs) Handles ck_IHEOHB.CheckedChanged
        ' The input is enabled and shown only while the box is checked; the caption then depends
        ' on opt_Calc_4, switching between an effectiveness and a superheating value in the
        ' gbUM(6) unit.
        If ck_IHEOHB.Checked = True Then
            ud_B_IHEOH.Enabled = True
            ud_B_IHEOH.Visible = True
            If opt_Calc_4.Checked = True Then
                ck_IHEOHB.Text = "LT IHE Effectiveness:"
            Else
                ck_IHEOHB.Text = "Internal Superheating [" & gbUM(6).Unità & "]:"
            End If
        Else
            ud_B_IHEOH.Enabled = False
            ud_B_IHEOH.Visible = False
            ck_IHEOHB.Text = "Add Booster Heat Exchanger"
        End If
        ' Called after every toggle, so it always sees the updated check box and input state.
        GestioneGraficoImpianto()
    End Sub

    Private Sub ck_IHEOHM_CheckedChanged(sender As Object, e As EventArgs) Handles ck_IHEOHM.CheckedChanged
        ' Same scheme as the booster check box, for the MT heat exchanger input.
        If ck_IHEOHM.Checked = True Then
            ud_M_IHEOH.Enabled = True
            ud_M_IHEOH.Visible = True
            If opt_Calc_4.Checked = True Then
                ck_IHEOHM.Text = "MT IHE Effectiveness:"
            Else
                ck_IHEOHM.Text = "Internal SH [" & gbUM(6).Unità & "]:"
            End If
        Else
            ud_M_IHEOH.Enabled = False
            ud_M_IHEOH.Visible = False
            ck_IHEOHM.Text = "Add MT Heat Exchanger"
        End If
        GestioneGraficoImpianto()
    End Sub

#End Region

#Region " Envelope Section "

    ' LOAD - PG - DG PARAMETERS

    Private Sub ud_1MT_Q_ValueChanged(sender As Object, e As EventArgs) Handles ud_1MT_Q.ValueChanged
        ' While cmd_Seasonal is hidden, ud_1MT_Q and ud_RefMT mirror each other; when it is
        ' visible, the two inputs change independently.
        If cmd_Seasonal.Visible = False Then
            ' Detaching the partner's handler stops its ValueChanged from writing back here, which
            ' would start a loop between the two handlers.
            RemoveHandler ud_RefMT.ValueChanged, AddressOf ud_RefMT_ValueChanged
            ' The range is copied before the value so that the new value lies within the target's
            ' limits when it is assigned.
            ud_RefMT.Maximum = ud_1MT_Q.Maximum
            ud_RefMT.Minimum = ud_1MT_Q.Minimum
            ud_RefMT.Value = ud_1MT_Q.Value
            AddHandler ud_RefMT.ValueChanged, AddressOf ud_RefMT_ValueChanged
        End If
    End Sub

    ''' <summary>
    ''' Reverse direction of the ud_1MT_Q link, with the same detach, copy-range-then-value and
    ''' reattach order.
    ''' </summary>
    Private Sub ud_RefMT_ValueChanged(sender As Object, e As EventArgs) Handles ud_RefMT.ValueChanged
        If cmd_Seasonal.Visible = False Then
            RemoveHandler ud_1MT_Q.ValueChanged, AddressOf ud_1MT_Q_ValueChanged
            ud_1MT_Q.Maximum = ud_RefMT.Maximum
            ud_1MT_Q.Minimum = ud_RefMT.Minimum
            ud_1MT_Q.Value = ud_RefMT.Value
            AddHandler ud_1MT_Q.ValueChanged, AddressOf ud_1MT_Q_ValueChanged
        End If

    End Sub

    ''' <summary>
    ''' Same link as the first MT pair, between ud_2MT_Q and ud_RefMT2.
    ''' </summary>
    Private Sub ud_2MT_Q_ValueChanged(sender As Object, e As EventArgs) Handles ud_2MT_Q.ValueChanged
        If cmd_Seasonal.Visible = False Then
            RemoveHandler ud_RefMT2.ValueChanged, AddressOf ud_RefMT2_ValueChanged
            ud_RefMT2.Maximum = ud_2MT_Q.Maximum
            ud_RefMT2.Minimum = ud_2MT_Q.Minimum
            ud_RefMT2.Value = ud_2MT_Q.Value
            AddHandler ud_RefMT2.ValueChanged, AddressOf ud_RefMT2_ValueChanged
        End If
    End Sub

    ''' <summary>
    ''' Reverse direction of the ud_2MT_Q link.
    ''' </summary>
    Private Sub ud_RefMT2_ValueChanged(sender As Object, e As EventArgs) Handles ud_RefMT2.ValueChanged
        If cmd_Seasonal.Visible = False Then
            RemoveHandler ud_2MT_Q.ValueChanged, AddressOf ud_2MT_Q_ValueChanged
            ud_2MT_Q.Maximum = ud_RefMT2.Maximum
            ud_2MT_Q.Minimum = ud_RefMT2.Minimum
            ud_2MT_Q.Value = ud_RefMT2.Value
            AddHandler ud_2MT_Q.ValueChanged, AddressOf ud_2MT_Q_ValueChanged
        End If
    End Sub

    ''' <summary>
    ''' Same link for the booster pair, ud_B_Q and ud_refLT.
    ''' </summary>
    Private Sub ud_B_Q_ValueChanged(sender As Object, e As EventArgs) Handles ud_B_Q.ValueChanged
        If cmd_Seasonal.Visible = False Then
            RemoveHandler ud_refLT.ValueChanged, AddressOf ud_refLT_ValueChanged
            ud_refLT.Maximum = ud_B_Q.Maximum
            ud_refLT.Minimum = ud_B_Q.Minimum
            ud_refLT.Value = ud_B_Q.Value
            AddHandler ud_refLT.ValueChanged, AddressOf ud_refLT_ValueChanged
        End If

    End Sub

    ''' <summary>
    ''' Reverse direction of the ud_B_Q link.
    ''' </summary>
    Private Sub ud_refLT_ValueChanged(sender As Object, e As EventArgs) Handles ud_refLT.ValueChanged
        If cmd_Seasonal.Visible = False Then
            RemoveHandler ud_B_Q.ValueChanged, AddressOf ud_B_Q_ValueChanged
            ud_B_Q.Maximum = ud_refLT.Maximum
            ud_B_Q.Minimum = ud_refLT.Minimum
            ud_B_Q.Value = ud_refLT.Value
            AddHandler ud_B_Q.ValueChanged, AddressOf ud_B_Q_ValueChanged
        End If

    End Sub

#End Region

#Region " Menu - UNIT "


    Private Sub mUnits_Click(sender As Object, e As EventArgs) Handles mUnits.Click
        ' modUM is cleared before the modal dialog, so only a change flagged while the dialog is
        ' open triggers the reload below.
        modUM = False
        UMExport(gbUM)
        frmUnitScreen.ShowDialog()
        If modUM Then
            ' Custom units are read from the "PRIBEVIO-CO2" folder under the common documents folder
            ' into gbUM, before the inputs and the envelope are redrawn with them.
            GestioneUM.RecuperaUMCustom(Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2", gbUM)
            ' Inputs are converted first, then the envelope limits are recalculated before the
            ' envelope and the selection point are redrawn, and the picture boxes are refreshed
            ' last.
            InitUMInput(gbUM)
            LibreriaGraficaEnvelope.CalcolaEstremiGrafico()
            LibreriaGraficaEnvelope.GestisciAppEnvelope(pBox_AppEnvelope)
            LibreriaGraficaEnvelope.GestisciPuntoSelezione()
            pBox_AppEnvelope.Refresh()
            pBox_System.Refresh()
        End If

    End Sub

#End Region

#End Region

End Class
