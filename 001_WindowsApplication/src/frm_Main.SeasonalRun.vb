Imports System.Math
Imports System.Data.OleDb
Imports MathNet.Numerics.Interpolation

Partial Public Class frm_Main
    Inherits Form

#Region "Calcoli"

    ''' <summary>
    ''' Runs the seasonal calculation. It resets the result grids and a parallel DataSet, runs
    ''' OptimizeTSeasCalc, then walks 8760 hours (365 days × 24). Each hour is filled from the cycle
    ''' precomputed for its ambient temperature bin, and the yearly energies, COPs, peaks and hour
    ''' counts are then written to tbl_seasYearResults.
    ''' </summary>
    Private Sub cmd_StartSeasCalc_Click(sender As Object, e As EventArgs) Handles cmd_StartSeasCalc.Click

        ' The run is allowed only in the seasonal calculation option; otherwise the message at the
        ' end of this routine is shown.
        If Me.opt_Calc_4.Checked Then

            ' Later in this routine the flag is read only by the hourly validity test and the
            ' warning counter. While it is False, an InfoErrore text that starts with "Warning:"
            ' would make the hour count as invalid, and it would be excluded from every sum and
            ' chart.
            isSeasonalCalc = True 'variabile usata nel ciclo di assegnazione del dataset locale
            ' The grids are emptied first so that rows from a previous run cannot mix with the new
            ' year.
            tbl_Seasonal.Rows.Clear()
            ' Each subsystem grid only gets rows for hours when its level or component is active.
            ' Its RowCount later decides whether the matching tab and yearly row appear, so any
            ' rows left over from a previous run would turn those on wrongly.
            tbl_Seasonal_MT.Rows.Clear()
            tbl_Seasonal_MT2.Rows.Clear()
            ' The economizer grid's RowCount is shown as the parallel compressor working hours at
            ' the end of the run. Rows left over from a previous run would be added to that count.
            tbl_Seasonal_ECO.Rows.Clear()
            tbl_Seasonal_LT.Rows.Clear()
            tbl_Seasonal_Ejector.Rows.Clear()
            ' The heat exchanger grid only gets rows for hours when at least one exchanger has a
            ' positive duty. Its RowCount decides whether tabHE is shown.
            tbl_Seasonal_HE.Rows.Clear()
            ' The working point grid's rows are cleared here, and its columns are cleared on the
            ' next statement.
            tbl_Seasonal_Wps.Rows.Clear()
            ' The working point columns are removed as well, because they are rebuilt from the
            ' operating point names of the first hour.
            tbl_Seasonal_Wps.Columns.Clear()

            ' A new DataSet is built on every run, holding raw-unit copies of the grid rows.
            tblSeasonal = New DataSet()
            ' These table names are the exact strings that every tblSeasonal.Tables(...) lookup
            ' below uses. A name changed here must also be changed in each of those lookups.
            tblSeasonal.Tables.Add("tbl_Seasonal")
            tblSeasonal.Tables.Add("tbl_Seasonal_MT")
            tblSeasonal.Tables.Add("tbl_Seasonal_MT2")
            ' The order of Tables.Add has no effect on the rows written, because every table is
            ' looked up by name rather than by position.
            tblSeasonal.Tables.Add("tbl_Seasonal_LT")
            tblSeasonal.Tables.Add("tbl_Seasonal_ECO")
            tblSeasonal.Tables.Add("tbl_Seasonal_Ejector")
            tblSeasonal.Tables.Add("tbl_Seasonal_HE")
            tblSeasonal.Tables.Add("tbl_Seasonal_Wps")

            ' Each DataSet table gets the same column names, in the same order, as its grid. Rows
            ' are then added to both positionally, so adding or reordering a grid column changes
            ' what every positional Rows.Add writes.
            For Each c As DataGridViewColumn In tbl_Seasonal.Columns
                ' Each new column takes the grid column's Name, not its HeaderText. The DataSet
                ' therefore carries the internal keys without the unit text that the grid headers
                ' show.
                Dim d As New DataColumn(c.Name)
                tblSeasonal.Tables("tbl_Seasonal").Columns.Add(d)
            Next

            ' The MT rows added below pass 26 values positionally. If DataTable.Rows.Add gets more
            ' values than there are columns it throws, and if it gets fewer it leaves the trailing
            ' columns empty.
            For Each c As DataGridViewColumn In tbl_Seasonal_MT.Columns
                Dim d As New DataColumn(c.Name)
                tblSeasonal.Tables("tbl_Seasonal_MT").Columns.Add(d)
            Next

            ' The MT2 table copies its grid's columns in the same way. Its DataSet rows are only
            ' added in hours when MT2 is active.
            For Each c As DataGridViewColumn In tbl_Seasonal_MT2.Columns
                Dim d As New DataColumn(c.Name)
                tblSeasonal.Tables("tbl_Seasonal_MT2").Columns.Add(d)
            Next

            ' The economizer table copies its grid's columns here. Valid and invalid hours both
            ' write their values in this column order.
            For Each c As DataGridViewColumn In tbl_Seasonal_ECO.Columns
                Dim d As New DataColumn(c.Name)
                tblSeasonal.Tables("tbl_Seasonal_ECO").Columns.Add(d)
            Next

            ' The LT table copies its grid's columns here. Both branches of the hour loop add rows
            ' to it positionally.
            For Each c As DataGridViewColumn In tbl_Seasonal_LT.Columns
                Dim d As New DataColumn(c.Name)
                tblSeasonal.Tables("tbl_Seasonal_LT").Columns.Add(d)
            Next

            ' The ejector grid and table are prepared like the others, but no statement in this
            ' routine adds rows to either of them.
            For Each c As DataGridViewColumn In tbl_Seasonal_Ejector.Columns
                Dim d As New DataColumn(c.Name)
                tblSeasonal.Tables("tbl_Seasonal_Ejector").Columns.Add(d)
            Next

            ' The heat exchanger table gets its columns here. Its rows carry only the five
            ' exchanger duties after the shared leading values.
            For Each c As DataGridViewColumn In tbl_Seasonal_HE.Columns
                Dim d As New DataColumn(c.Name)
                tblSeasonal.Tables("tbl_Seasonal_HE").Columns.Add(d)
            Next

            ' tbl_Seasonal_Wps.Columns was cleared just above, so this loop finds no columns and
            ' this DataSet table is left with none.
            For Each c As DataGridViewColumn In tbl_Seasonal_Wps.Columns
                Dim d As New DataColumn(c.Name)
                tblSeasonal.Tables("tbl_Seasonal_Wps").Columns.Add(d)
            Next

            ' showWps is off for this routine, so no working point columns or rows are built
            ' below.
            showWps = False
            ' Index 1 selects the aux evaporator and index 2 selects gas cooler outlet control.
            ' Any other index turns both off, so the two flags are never true together.
            If Me.box_MTExcessControl.SelectedIndex = 1 Then
                ' gbEvaAux changes how QAC is computed for each hour. It also decides whether the
                ' EVA_aux column, the EVA_aux series and the aux evaporator yearly row are shown.
                gbEvaAux = True
                gbToutGCControl = False
            ElseIf Me.box_MTExcessControl.SelectedIndex = 2 Then
                gbEvaAux = False
                ' This routine never reads gbToutGCControl itself. It is set before
                ' OptimizeTSeasCalc is called, so any code reached from that call sees this run's
                ' choice.
                gbToutGCControl = True
            Else
                gbEvaAux = False
                gbToutGCControl = False
            End If

            ' Res is only read in the Else branch, where it picks the message shown to the user.
            Dim Res As Integer = 0
            ' OptimizeTSeasCalc clears and refills listaCicli, infoCicli and listaPunti with one
            ' entry per temperature step. When the input check passes, its return value is the
            ' flag from the last step. That is why the next test looks at the list count and not
            ' at Res.
            Res = OptimizeTSeasCalc()

            ' OptimizeTSeasCalc fills listaCicli only when the input check passes; otherwise Res
            ' is that check's code and the Else branch names it. A failure in a single temperature
            ' step stays in infoCicli and is counted among the error hours.
            If listaCicli.Count > 0 Then 'ottimizzazione terminata correttamente
                ' Everything in this Try only affects chart series setup. The hourly loop runs
                ' whether or not an exception occurred here.
                Try

                    ' Chart series names must be unique, so on a second run the first Series.Add
                    ' throws ArgumentException. The rest of this setup is then skipped, and the
                    ' Catch clears the points left by the previous run. Only the first run creates
                    ' and configures the series; later runs reuse them with their earlier chart
                    ' area, legend text, type and markers.
                    ResSeas_chart.Series.Add("resQGC")
                    ' The add order sets each series' position in the legend, because later runs
                    ' reuse the series created on the first run.
                    ResSeas_chart.Series.Add("reqQMT")
                    ResSeas_chart.Series.Add("resQMT")
                    ResSeas_chart.Series.Add("reqQMT2")
                    ResSeas_chart.Series.Add("resQMT2")
                    ResSeas_chart.Series.Add("reqQLT")
                    ResSeas_chart.Series.Add("resQLT")
                    ResSeas_chart.Series.Add("reqQAC")
                    ResSeas_chart.Series.Add("resQAC")
                    ResSeas_chart.Series.Add("resPads")
                    ResSeas_chart.Series.Add("resCOP")
                    ResSeas_chart.Series.Add("resCOPsys")
                    ResSeas_chart.Series.Add("reqQHR1")
                    ResSeas_chart.Series.Add("resQHR1")
                    ResSeas_chart.Series.Add("reqQHR2")
                    ResSeas_chart.Series.Add("resQHR2")
                    ' The series names used here are the only keys the rest of the routine uses to
                    ' reach these series. Adding a series means adding it here, in the Catch and
                    ' in the Finally colour list.
                    ResSeas_chart.Series.Add("EVA_aux")
                    ' Every capacity, power and COP series shares the one chart area. COP is kept
                    ' apart only by the secondary Y axis set further down.
                    ResSeas_chart.Series("reqQMT").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("reqQMT2").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("reqQLT").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("reqQAC").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("resQAC").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("reqQHR1").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("reqQHR2").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("resQHR1").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("resQHR2").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("resQMT").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("resQMT2").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("resQLT").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("resPads").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("resCOP").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("resCOPsys").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("resQGC").ChartArea = "ChartArea1"
                    ResSeas_chart.Series("EVA_aux").ChartArea = "ChartArea1"
                    ' Legend texts are only set on the first run. The COP legend text is the
                    ' exception: it is rewritten at the end of every run to match the A/C and heat
                    ' recovery options.
                    ResSeas_chart.Series("reqQMT").LegendText = "Ref capacity target MT"
                    ResSeas_chart.Series("reqQMT2").LegendText = "Ref capacity target MT2"
                    ResSeas_chart.Series("reqQLT").LegendText = "Ref capacity target LT"
                    ResSeas_chart.Series("resQAC").LegendText = "Ref capacity A/C"
                    ResSeas_chart.Series("reqQAC").LegendText = "Ref capacity target A/C"
                    ResSeas_chart.Series("resQHR1").LegendText = "Heat recovery (QHR1)"
                    ResSeas_chart.Series("resQHR2").LegendText = "Heat recovery (QHR2)"
                    ResSeas_chart.Series("reqQHR1").LegendText = "Heat recovery target (QHR1)"
                    ResSeas_chart.Series("reqQHR2").LegendText = "Heat recovery target (QHR2)"
                    ResSeas_chart.Series("resQMT").LegendText = "Ref capacity MT"
                    ResSeas_chart.Series("resQMT2").LegendText = "Ref capacity MT2"
                    ResSeas_chart.Series("resQLT").LegendText = "Ref capacity LT"
                    ResSeas_chart.Series("resPads").LegendText = "Power input"
                    ResSeas_chart.Series("resCOP").LegendText = "COP"
                    ResSeas_chart.Series("resCOPsys").LegendText = "COP system"
                    ResSeas_chart.Series("resQGC").LegendText = "Gas Cooler capacity"
                    ResSeas_chart.Series("EVA_aux").LegendText = "Aux Evaporator Capacity"
                    ' Both COP series use the secondary Y axis, so their scale is independent of
                    ' the capacity and power series on the primary axis.
                    ResSeas_chart.Series("resCOP").YAxisType = DataVisualization.Charting.AxisType.Secondary
                    ResSeas_chart.Series("resCOPsys").YAxisType = DataVisualization.Charting.AxisType.Secondary
                    ' Line charts join consecutive hourly points. Because invalid hours are
                    ' plotted at zero, the lines drop to the axis at those hours.
                    ResSeas_chart.Series("reqQMT").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("reqQMT2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("reqQLT").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("resQAC").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("reqQAC").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("resQHR1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("resQHR2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("reqQHR1").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("reqQHR2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("resQMT").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("resQMT2").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("resQLT").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("resPads").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("resCOP").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("resCOPsys").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("resQGC").ChartType = DataVisualization.Charting.SeriesChartType.Line
                    ResSeas_chart.Series("EVA_aux").ChartType = DataVisualization.Charting.SeriesChartType.Line

                    ' The pressure chart gets its own five series. On a rerun these adds are never
                    ' reached, because the first ResSeas_chart add throws before them.
                    PressSeasChart.Series.Add("pMT")
                    PressSeasChart.Series.Add("pMT2")
                    PressSeasChart.Series.Add("pLT")
                    PressSeasChart.Series.Add("pInt")
                    PressSeasChart.Series.Add("pGC")

                    PressSeasChart.Series("pMT").ChartArea = "ChartArea1"
                    PressSeasChart.Series("pMT2").ChartArea = "ChartArea1"
                    PressSeasChart.Series("pLT").ChartArea = "ChartArea1"
                    PressSeasChart.Series("pInt").ChartArea = "ChartArea1"
                    PressSeasChart.Series("pGC").ChartArea = "ChartArea1"
                    PressSeasChart.Series("pMT").LegendText = "MT pressure"
                    PressSeasChart.Series("pMT2").LegendText = "MT2 pressure"
                    PressSeasChart.Series("pLT").LegendText = "LT pressure"
                    PressSeasChart.Series("pInt").LegendText = "Intermediate pressure"
                    PressSeasChart.Series("pGC").LegendText = "Gas cooler pressure"
                    ' Point charts draw each hour as a separate marker, so hours with no point for
                    ' a level simply leave a gap.
                    PressSeasChart.Series("pMT").ChartType = DataVisualization.Charting.SeriesChartType.Point
                    PressSeasChart.Series("pMT2").ChartType = DataVisualization.Charting.SeriesChartType.Point
                    PressSeasChart.Series("pLT").ChartType = DataVisualization.Charting.SeriesChartType.Point
                    PressSeasChart.Series("pInt").ChartType = DataVisualization.Charting.SeriesChartType.Point
                    PressSeasChart.Series("pGC").ChartType = DataVisualization.Charting.SeriesChartType.Point
                    ' Circle markers are set on the series, but their size is set on each point as
                    ' it is added in the hour loop.
                    PressSeasChart.Series("pMT").MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    PressSeasChart.Series("pMT2").MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    PressSeasChart.Series("pLT").MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    PressSeasChart.Series("pInt").MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    PressSeasChart.Series("pGC").MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle


                Catch ex As Exception
                    ' On a rerun the Catch is reached from the first Series.Add, so these series
                    ' are the ones configured on the first run. They are only emptied here so the
                    ' new year's points do not add to the old ones.
                    ResSeas_chart.Series("reqQMT").Points.Clear()
                    ResSeas_chart.Series("reqQMT2").Points.Clear()
                    ResSeas_chart.Series("reqQLT").Points.Clear()
                    ResSeas_chart.Series("reqQAC").Points.Clear()
                    ResSeas_chart.Series("resQAC").Points.Clear()
                    ResSeas_chart.Series("resQHR1").Points.Clear()
                    ResSeas_chart.Series("resQHR2").Points.Clear()
                    ResSeas_chart.Series("reqQHR1").Points.Clear()
                    ResSeas_chart.Series("reqQHR2").Points.Clear()
                    ResSeas_chart.Series("resQMT").Points.Clear()
                    ResSeas_chart.Series("resQMT2").Points.Clear()
                    ResSeas_chart.Series("resQLT").Points.Clear()
                    ResSeas_chart.Series("resPads").Points.Clear()
                    ResSeas_chart.Series("resCOP").Points.Clear()
                    ResSeas_chart.Series("resCOPsys").Points.Clear()
                    ResSeas_chart.Series("resQGC").Points.Clear()
                    ResSeas_chart.Series("EVA_aux").Points.Clear()
                    ' The pressure series are cleared in the same Catch, because on a rerun their
                    ' setup adds were skipped along with the rest of the Try.
                    PressSeasChart.Series("pMT").Points.Clear()
                    PressSeasChart.Series("pMT2").Points.Clear()
                    PressSeasChart.Series("pLT").Points.Clear()
                    PressSeasChart.Series("pInt").Points.Clear()
                    PressSeasChart.Series("pGC").Points.Clear()
                Finally
                    ' Colours are set again on every run, whether or not the setup above threw.
                    ' The end of each run makes several series Transparent when their level or
                    ' option is off, and without this reset those series would stay invisible in
                    ' the next run.
                    ResSeas_chart.Series("reqQMT").Color = Color.RoyalBlue
                    ' Every series is given its fixed colour here, including those that ended the
                    ' previous run as Transparent.
                    ResSeas_chart.Series("resQMT").Color = Color.DodgerBlue
                    ResSeas_chart.Series("reqQMT2").Color = Color.CadetBlue
                    ResSeas_chart.Series("resQMT2").Color = Color.CornflowerBlue
                    ResSeas_chart.Series("reqQLT").Color = Color.MediumVioletRed
                    ResSeas_chart.Series("resQLT").Color = Color.PaleVioletRed
                    ResSeas_chart.Series("reqQAC").Color = Color.DarkGreen
                    ResSeas_chart.Series("resQAC").Color = Color.LawnGreen
                    ResSeas_chart.Series("reqQHR1").Color = Color.DarkRed
                    ResSeas_chart.Series("resQHR1").Color = Color.Red
                    ResSeas_chart.Series("reqQHR2").Color = Color.Sienna
                    ResSeas_chart.Series("resQHR2").Color = Color.Orange
                    ' Input power is drawn in black so it stands out from the capacity series.
                    ResSeas_chart.Series("resPads").Color = Color.Black
                    ResSeas_chart.Series("resCOP").Color = Color.Gold
                    ResSeas_chart.Series("resCOPsys").Color = Color.Goldenrod
                    ResSeas_chart.Series("resQGC").Color = Color.DimGray
                    ResSeas_chart.Series("EVA_aux").Color = Color.Cyan
                    ' Pressure series colours are reset along with the others, even though nothing
                    ' at the end of a run changes them.
                    PressSeasChart.Series("pMT").Color = Color.LightBlue
                    PressSeasChart.Series("pMT2").Color = Color.LightSkyBlue
                    PressSeasChart.Series("pLT").Color = Color.SteelBlue
                    PressSeasChart.Series("pInt").Color = Color.Gold
                    PressSeasChart.Series("pGC").Color = Color.Red
                End Try

                'ciclo annuale
                Dim sumTot(3), sumQHR(1) As Double
                ' These counters start at zero on each call. sumTotError and sumTransCrit are
                ' subtracted from 8760 to give the subcritical hours and the divisor of the
                ' average COPs.
                Dim sumTransCrit, sumTotError, sumWarning, sumSubCrit As Integer
                ' Each peak starts at 0, so a negative duty or gas cooler value can never become a
                ' recorded maximum. The yearly table shows 0 when no hour was positive.
                Dim QGC_max, QFGB_max, QESH_max, QIHEMT_max, QIHELT_max, QDeSH_max As Double
                ' sumTotCOP and sumTotCOPsys add up per-hour ratios and are divided by the number
                ' of valid hours. sumTotP and sumTotEva_aux add up display-unit powers and are
                ' converted to energy later.
                Dim sumTotP, sumTotCOP, sumTotCOPsys, sumTotEva_aux As Double

                'Mette a zero tutte le somme della (pseudo) media generale

                Dim Ndays = New Integer() {31, 28, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}
                ' Decimal matches the type of the weather values, so the bin arithmetic in
                ' getTindex uses the same values that OptimizeTSeasCalc used to build the steps.
                Dim minTamb, maxTamb, Tstep As Decimal
                ' The weather minimum and maximum, together with the step, set the temperature
                ' bins that getTindex maps each hourly value into.
                minTamb = YearWeatherData.Min
                ' These limits and the step must be the same ones OptimizeTSeasCalc used. If they
                ' differ, getTindex would return positions that no longer match the list entries
                ' built for each temperature step.
                maxTamb = YearWeatherData.Max
                ' The step comes from the form in display units and is converted back to base
                ' units with the temperature-difference converter gbUM(6).
                Tstep = gbUM(6).ReverseCustomUM(ud_TambStep.Value)

                'inizializzazione barra progresso
                Me.pbar_Seasonal.Maximum = YearWeatherData.Count
                ' The progress bar maximum is the number of weather values, and the bar steps once
                ' per simulated hour.
                Me.pbar_Seasonal.Value = pbar_Seasonal.Minimum

                ' iRow is both the index into YearWeatherData and the index of the tbl_Seasonal
                ' row written for the current hour.
                Dim iRow As Integer = 0

                ' February has 28 days, so the loop covers exactly 8760 hours. Every 8760 used
                ' below depends on this.
                For mese As Integer = 1 To 12
                    ' mese runs from 1 to 12, so mese − 1 gives the zero-based position in Ndays.
                    For giorno As Integer = 1 To Ndays(mese - 1)
                        ' ora is only used in the first-hour test. The position in the year comes
                        ' from iRow, which counts across all months and days.
                        For ora As Integer = 1 To 24

                            ' The new Cycle is immediately replaced by the list entry for this
                            ' hour's bin. Every hour that falls in the same bin reads that same
                            ' entry.
                            Dim CTemp As New Cycle
                            ' The three lists are indexed by the same temperature bin from
                            ' getTindex. listaCicli, infoCicli and listaPunti must therefore stay
                            ' aligned, one entry per ambient temperature step between minTamb and
                            ' maxTamb.
                            CTemp = listaCicli(getTindex(YearWeatherData(iRow), minTamb, maxTamb, Tstep))
                            Dim CTempInfo As New InfoSeasonal
                            ' Each call passes the same hourly value and limits, so all three
                            ' lookups return the same bin index and the info record matches the
                            ' cycle.
                            CTempInfo = infoCicli(getTindex(YearWeatherData(iRow), minTamb, maxTamb, Tstep))
                            Dim CTempWPS As New List(Of WorkingPoint)
                            ' For a temperature step that OptimizeTSeasCalc skipped, the stored
                            ' list is empty. That is why the ejector test below checks Count
                            ' before looking up E1.
                            CTempWPS = listaPunti(getTindex(YearWeatherData(iRow), minTamb, maxTamb, Tstep))

                            If showWps Then

                                ' The product is 1 only for month 1, day 1, hour 1. Columns are
                                ' built once, from the operating points of the first hour, and
                                ' every later hour must use the same OP names.
                                If mese * giorno * ora = 1 Then

                                    ' An empty point list adds no columns, so the column set
                                    ' depends entirely on the first hour's list.
                                    For j As Integer = 0 To CTempWPS.Count - 1

                                        ' Each operating point gets eight columns keyed by a
                                        ' prefix plus its OP name. The lookups below use these
                                        ' keys.
                                        tbl_Seasonal_Wps.Columns.Add("T" & CTempWPS(j).OP, "T_" & CTempWPS(j).OP & vbNewLine & "[" & gbUM(5).Unità & "]")
                                        tbl_Seasonal_Wps.Columns.Add("p" & CTempWPS(j).OP, "p_" & CTempWPS(j).OP & vbNewLine & "[" & gbUM(7).Unità & "]")
                                        tbl_Seasonal_Wps.Columns.Add("h" & CTempWPS(j).OP, "h_" & CTempWPS(j).OP & vbNewLine & "[" & gbUM(17).Unità & "]")
                                        tbl_Seasonal_Wps.Columns.Add("s" & CTempWPS(j).OP, "s_" & CTempWPS(j).OP & vbNewLine & "[" & gbUM(18).Unità & "]")
                                        tbl_Seasonal_Wps.Columns.Add("rho" & CTempWPS(j).OP, "rho_" & CTempWPS(j).OP & vbNewLine & "[" & gbUM(20).Unità & "]")
                                        ' The x column has no unit converter, so its header
                                        ' carries a fixed [-] and its cells take Q without
                                        ' conversion.
                                        tbl_Seasonal_Wps.Columns.Add("x" & CTempWPS(j).OP, "x_" & CTempWPS(j).OP & vbNewLine & "[-]")
                                        ' The mass flow header uses gbUM(2), the same converter
                                        ' the cells apply after dividing m by 3600.
                                        tbl_Seasonal_Wps.Columns.Add("m" & CTempWPS(j).OP, "m_" & CTempWPS(j).OP & vbNewLine & "[" & gbUM(2).Unità & "]")
                                        ' The velocity column has the key "c" but the header "v_";
                                        ' cell lookups must use "c".
                                        tbl_Seasonal_Wps.Columns.Add("c" & CTempWPS(j).OP, "v_" & CTempWPS(j).OP & vbNewLine & "[" & gbUM(3).Unità & "]")

                                    Next

                                End If

                            End If

                            'stato dell'eiettore
                            Dim state_Ejector As String
                            ' E1 is looked up only when CTemp(3) holds and the point list is not
                            ' empty. "ON" means the E1 mass flow is above zero. "-" marks hours
                            ' where that test does not apply.
                            If CTemp(3) AndAlso CTempWPS.Count > 0 Then
                                ' CTemp.id returns the position of E1 in this hour's point list,
                                ' and Item then reads that point's mass flow.
                                If CTempWPS.Item(CTemp.id(CTempWPS, "E1")).m > 0 Then
                                    state_Ejector = "ON"
                                Else
                                    state_Ejector = "OFF"
                                End If
                            Else
                                ' A "-" appears in the ejector column of every table row for hours
                                ' when the E1 test cannot be made.
                                state_Ejector = "-"
                            End If

                            ' THD_ref stays in base units. Each grid row converts it with gbUM(5),
                            ' and the DataSet copy stores it as it is.
                            Dim THD_ref As Double = CTemp.THD
                            Dim TSK_ref, TC_ref As String
                            ' For a transcritical application there is no condensing temperature,
                            ' so both copies show "-". TSK_ref holds the display-unit text for the
                            ' grid, and TC_ref the raw value for the DataSet.
                            If Not CTemp.TK_Application Then
                                ' The conversion to display text is done once here and then reused
                                ' in every grid row written for this hour.
                                TSK_ref = gbUM(5).CustomUM(CTemp.Tc).ToString
                                ' The Double is converted to String implicitly on assignment, so
                                ' the DataSet copy carries the temperature as current-culture
                                ' text.
                                TC_ref = CTemp.Tc
                            Else
                                TSK_ref = "-"
                                TC_ref = "-"
                            End If

                            ' These Dim statements have no initializer. In VB a variable declared
                            ' this way inside a loop body is not reset on each pass, so any
                            ' variable a branch does not assign keeps the previous hour's value.
                            ' SH_LT, P_Eco, P_MT2, LT2 and WPMT are only written on some paths.
                            Dim P_MT, Q_MT1, Q_MT2, SH_MT, Hg_out_MT_target, P_MT2, SH_LT, P_Eco As Double
                            ' LT2 and WPMT hold references to items of this hour's point list and
                            ' are only used to read values from those points.
                            Dim LT2, WPMT As WorkingPoint
                            Dim Q_MT3, Q_MT3_target, Q_AC_Target_HR, QAC As Double
                            Dim COP_MT, COP_MT2, COP_sys_HR, PmdOverPaux As Double
                            Dim Mt_FullLoad, Mt2_FullLoad, Lt_FullLoad As Double
                            Dim Q_ECO, Q_ECO_target As Double
                            ' These three variables are declared as String because each may hold
                            ' either a rounded number or "-". Numbers are converted to text when
                            ' they are assigned.
                            Dim Eco_FullLoad, HR_FullLoad1, HR_FullLoad2 As String
                            ' This variable holds the gas cooler heat computed further down. That
                            ' value also feeds the QGC_max peak.
                            Dim WarningTout_GC_desup As Double

                            ' An hour is treated as valid when InfoErrore is empty, or when its
                            ' text before the first space is exactly "Warning:". A non-empty
                            ' InfoErrore must contain a space, because IndexOf returns -1 without
                            ' one and Substring then throws. Warning hours are computed, summed
                            ' and charted like clean hours.
                            If CTempInfo.InfoErrore = "" OrElse (isSeasonalCalc AndAlso CTempInfo.InfoErrore.Substring(0, CTempInfo.InfoErrore.IndexOf(" ")) = "Warning:") Then
                                ' The nested tests on CTemp(4), CTemp(2), CTemp(3) and CTemp(0)
                                ' choose which named operating points this hour reads. Each branch
                                ' reads only the points it names, so a new configuration needs its
                                ' own branch here.
                                If CTemp(4) Then
                                    ' The same CTemp(2) test also decides whether LT rows and pLT
                                    ' points are written. Within CTemp(4), SH_LT is only set on
                                    ' this side.
                                    If CTemp(2) Then
                                        ' CTemp(3) is also the test behind the ejector state, the
                                        ' E1-based P_Eco and the economizer rows.
                                        If CTemp(3) Then
                                            ' EcoConfig decides whether point 9's flow counts as a
                                            ' second MT stream and enters the Hg_out mix. The
                                            ' discharge temperature is read from MT1.2 in both
                                            ' cases.
                                            If CTemp.EcoConfig Then
                                                ' P_MT takes the temperature (.T) of the point, and
                                                ' the MT tables show it with the temperature
                                                ' converter gbUM(5).
                                                P_MT = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.2")).T
                                                ' Q_MT1 and Q_MT2 hold mass flows (.m), not
                                                ' capacities. The MT and ECO rows divide them by
                                                ' 3600.
                                                Q_MT1 = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).m
                                                Q_MT2 = CTempWPS.Item(CTemp.id(CTempWPS, "9")).m
                                                ' This is a difference of two temperatures. For
                                                ' example, a suction point at −2 with t0 at −8 gives
                                                ' 6, which the row shows through gbUM(6).
                                                SH_MT = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).T - CTemp.MT(0).t0
                                                ' When isDOT is set, the primed point LT2' is used
                                                ' as the LT stream mixed at the MT suction.
                                                If CTemp.Boost.isDOT Then
                                                    LT2 = CTempWPS.Item(CTemp.id(CTempWPS, "LT2'"))
                                                Else
                                                    LT2 = CTempWPS.Item(CTemp.id(CTempWPS, "LT2"))
                                                End If
                                                ' For FGBOHConfig 2 or 3 the third mixed stream is
                                                ' taken from point "10"; for every other value it is
                                                ' taken from point "9".
                                                If CTemp.FGBOHConfig = 2 OrElse CTemp.FGBOHConfig = 3 Then
                                                    ' This is the enthalpy at MT1.1 minus the
                                                    ' mass-weighted enthalpy of the streams mixed into
                                                    ' it (7', LT2 and 10), per unit mass flow at MT1.1.
                                                    ' For example, H = 420 and m = 4 at MT1.1, with 7'
                                                    ' at 400 × 2, LT2 at 450 × 1 and 10 at 300 × 1, give
                                                    ' 420 − 1550 / 4 = 32.5. A zero MT1.1 mass flow
                                                    ' gives Infinity or NaN, not an exception.
                                                    Hg_out_MT_target = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).H - (CTempWPS.Item(CTemp.id(CTempWPS, "7'")).H * CTempWPS.Item(CTemp.id(CTempWPS, "7'")).m + LT2.H * LT2.m + CTempWPS.Item(CTemp.id(CTempWPS, "10")).H * CTempWPS.Item(CTemp.id(CTempWPS, "10")).m) / CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).m
                                                Else
                                                    ' This is the same mixing balance, with point 9 as
                                                    ' the third stream. For the 420/4 example with point
                                                    ' 9 at 300 × 1, the result is again 32.5.
                                                    Hg_out_MT_target = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).H - (CTempWPS.Item(CTemp.id(CTempWPS, "7'")).H * CTempWPS.Item(CTemp.id(CTempWPS, "7'")).m + LT2.H * LT2.m + CTempWPS.Item(CTemp.id(CTempWPS, "9")).H * CTempWPS.Item(CTemp.id(CTempWPS, "9")).m) / CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).m
                                                End If
                                            Else
                                                ' The non-Eco branch still reads the discharge at
                                                ' MT1.2 and the suction at MT1.1. Only the point 9
                                                ' stream is left out.
                                                P_MT = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.2")).T
                                                Q_MT1 = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).m
                                                ' Without EcoConfig no mass flow is taken from point
                                                ' "9", so Q_MT2 is 0.
                                                Q_MT2 = 0
                                                SH_MT = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).T - CTemp.MT(0).t0
                                                If CTemp.Boost.isDOT Then
                                                    LT2 = CTempWPS.Item(CTemp.id(CTempWPS, "LT2'"))
                                                Else
                                                    LT2 = CTempWPS.Item(CTemp.id(CTempWPS, "LT2"))
                                                End If
                                                ' Only two streams are mixed here, 7' and LT2. For
                                                ' example, H = 420 and m = 4 at MT1.1, with 7' at
                                                ' 400 × 2 and LT2 at 450 × 1, give 420 − 1250 / 4 =
                                                ' 107.5.
                                                Hg_out_MT_target = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).H - (CTempWPS.Item(CTemp.id(CTempWPS, "7'")).H * CTempWPS.Item(CTemp.id(CTempWPS, "7'")).m + LT2.H * LT2.m) / CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).m
                                            End If
                                            ' P_Eco, like P_MT2, is a temperature difference (T −
                                            ' t0) shown with gbUM(6), the same converter used for
                                            ' superheat.
                                            P_Eco = CTempWPS.Item(CTemp.id(CTempWPS, "E1")).T - CTemp.Eco.t0
                                        Else
                                            ' CTemp(0) chooses whether the MT suction point is
                                            ' "MT1.1" or "1". All MT values below are read from
                                            ' that one point.
                                            If CTemp(0) Then
                                                ' WPMT holds the chosen suction point, so the flow,
                                                ' superheat and mixing balance below all read the
                                                ' same point.
                                                WPMT = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1"))
                                            Else
                                                WPMT = CTempWPS.Item(CTemp.id(CTempWPS, "1"))
                                            End If
                                            ' Without CTemp(3), the MT discharge temperature is
                                            ' read from point 2 instead of MT1.2.
                                            P_MT = CTempWPS.Item(CTemp.id(CTempWPS, "2")).T
                                            Q_MT1 = WPMT.m
                                            ' In this branch point 9's flow is always taken as
                                            ' Q_MT2, with no EcoConfig test.
                                            Q_MT2 = CTempWPS.Item(CTemp.id(CTempWPS, "9")).m
                                            SH_MT = WPMT.T - CTemp.MT(0).t0
                                            If CTemp.Boost.isDOT Then
                                                LT2 = CTempWPS.Item(CTemp.id(CTempWPS, "LT2'"))
                                            Else
                                                LT2 = CTempWPS.Item(CTemp.id(CTempWPS, "LT2"))
                                            End If
                                            If CTemp.FGBOHConfig = 2 OrElse CTemp.FGBOHConfig = 3 Then
                                                ' WPMT.m is the divisor here, so the balance is per
                                                ' unit mass flow at whichever suction point was
                                                ' chosen.
                                                Hg_out_MT_target = WPMT.H - (CTempWPS.Item(CTemp.id(CTempWPS, "7'")).H * CTempWPS.Item(CTemp.id(CTempWPS, "7'")).m + LT2.H * LT2.m + CTempWPS.Item(CTemp.id(CTempWPS, "10")).H * CTempWPS.Item(CTemp.id(CTempWPS, "10")).m) / WPMT.m
                                            Else
                                                Hg_out_MT_target = WPMT.H - (CTempWPS.Item(CTemp.id(CTempWPS, "7'")).H * CTempWPS.Item(CTemp.id(CTempWPS, "7'")).m + LT2.H * LT2.m + CTempWPS.Item(CTemp.id(CTempWPS, "9")).H * CTempWPS.Item(CTemp.id(CTempWPS, "9")).m) / WPMT.m
                                            End If
                                        End If
                                        ' SH_LT is assigned only on this path. On other paths it
                                        ' keeps the value from an earlier hour, because of how the
                                        ' loop-local Dim works.
                                        SH_LT = CTempWPS.Item(CTemp.id(CTempWPS, "LT1")).T - CTemp.Boost.t0
                                    Else
                                        ' Without CTemp(2) there is no LT stream, so the Hg_out
                                        ' balances below mix only 7' with point 10 or point 9.
                                        If CTemp(3) Then
                                            If CTemp.EcoConfig Then
                                                P_MT = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.2")).T
                                                Q_MT1 = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).m
                                                Q_MT2 = CTempWPS.Item(CTemp.id(CTempWPS, "9")).m
                                                SH_MT = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).T - CTemp.MT(0).t0
                                                If CTemp.FGBOHConfig = 2 OrElse CTemp.FGBOHConfig = 3 Then
                                                    ' For example, H = 420 and m = 4 at MT1.1, with 7'
                                                    ' at 400 × 2 and point 10 at 300 × 1, give 420 −
                                                    ' 1100 / 4 = 145.
                                                    Hg_out_MT_target = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).H - (CTempWPS.Item(CTemp.id(CTempWPS, "7'")).H * CTempWPS.Item(CTemp.id(CTempWPS, "7'")).m + CTempWPS.Item(CTemp.id(CTempWPS, "10")).H * CTempWPS.Item(CTemp.id(CTempWPS, "10")).m) / CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).m
                                                Else
                                                    Hg_out_MT_target = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).H - (CTempWPS.Item(CTemp.id(CTempWPS, "7'")).H * CTempWPS.Item(CTemp.id(CTempWPS, "7'")).m + CTempWPS.Item(CTemp.id(CTempWPS, "9")).H * CTempWPS.Item(CTemp.id(CTempWPS, "9")).m) / CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).m
                                                End If
                                            Else
                                                P_MT = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.2")).T
                                                Q_MT1 = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).m
                                                ' In this configuration no second MT stream is read.
                                                Q_MT2 = 0
                                                ' In this configuration the superheat comes from
                                                ' MT(0).OH instead of a point temperature, and no
                                                ' Hg_out target is computed.
                                                SH_MT = CTemp.MT(0).OH
                                                Hg_out_MT_target = 0
                                            End If
                                        Else
                                            ' The discharge temperature comes from point 2 in both
                                            ' sub-branches below.
                                            P_MT = CTempWPS.Item(CTemp.id(CTempWPS, "2")).T
                                            ' When CTemp(0) is off, point "1" is the MT suction;
                                            ' otherwise it is "MT1.1".
                                            If Not CTemp(0) Then
                                                ' Point 1 is used for the flow, the superheat and
                                                ' the divisor of the balance when CTemp(0) is off.
                                                Q_MT1 = CTempWPS.Item(CTemp.id(CTempWPS, "1")).m
                                                Q_MT2 = CTempWPS.Item(CTemp.id(CTempWPS, "9")).m
                                                SH_MT = CTempWPS.Item(CTemp.id(CTempWPS, "1")).T - CTemp.MT(0).t0
                                                If CTemp.FGBOHConfig = 2 OrElse CTemp.FGBOHConfig = 3 Then
                                                    Hg_out_MT_target = CTempWPS.Item(CTemp.id(CTempWPS, "1")).H - (CTempWPS.Item(CTemp.id(CTempWPS, "7'")).H * CTempWPS.Item(CTemp.id(CTempWPS, "7'")).m + CTempWPS.Item(CTemp.id(CTempWPS, "10")).H * CTempWPS.Item(CTemp.id(CTempWPS, "10")).m) / CTempWPS.Item(CTemp.id(CTempWPS, "1")).m
                                                Else
                                                    Hg_out_MT_target = CTempWPS.Item(CTemp.id(CTempWPS, "1")).H - (CTempWPS.Item(CTemp.id(CTempWPS, "7'")).H * CTempWPS.Item(CTemp.id(CTempWPS, "7'")).m + CTempWPS.Item(CTemp.id(CTempWPS, "9")).H * CTempWPS.Item(CTemp.id(CTempWPS, "9")).m) / CTempWPS.Item(CTemp.id(CTempWPS, "1")).m
                                                End If
                                            Else
                                                ' With CTemp(0) set, this branch mixes point 9
                                                ' whatever FGBOHConfig holds.
                                                Q_MT1 = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).m
                                                Q_MT2 = CTempWPS.Item(CTemp.id(CTempWPS, "9")).m
                                                SH_MT = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).T - CTemp.MT(0).t0
                                                Hg_out_MT_target = CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).H - (CTempWPS.Item(CTemp.id(CTempWPS, "7'")).H * CTempWPS.Item(CTemp.id(CTempWPS, "7'")).m + CTempWPS.Item(CTemp.id(CTempWPS, "9")).H * CTempWPS.Item(CTemp.id(CTempWPS, "9")).m) / CTempWPS.Item(CTemp.id(CTempWPS, "MT1.1")).m
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Without CTemp(4) only the basic MT points "1" and "2" exist,
                                    ' so there is no second MT flow and no Hg_out target.
                                    P_MT = CTempWPS.Item(CTemp.id(CTempWPS, "2")).T
                                    ' This path reads only points 1 and 2, and P_MT is again a
                                    ' temperature.
                                    Q_MT1 = CTempWPS.Item(CTemp.id(CTempWPS, "1")).m
                                    Q_MT2 = 0
                                    SH_MT = CTempWPS.Item(CTemp.id(CTempWPS, "1")).T - CTemp.MT(0).t0
                                    Hg_out_MT_target = 0
                                End If

                                If CTemp(0) Then
                                    ' The MT2 values are filled only when CTemp(0) holds. Q_MT3
                                    ' and its target are zeroed otherwise so that the sums and
                                    ' load ratios see no MT2 capacity.
                                    P_MT2 = CTempWPS.Item(CTemp.id(CTempWPS, "MT2.1")).T - CTemp.MT(1).t0
                                    ' Unlike Q_MT1 and Q_MT2, Q_MT3 is a capacity taken from the
                                    ' cycle, not a point's mass flow.
                                    Q_MT3 = CTemp.Q_MT(1)
                                    ' The target is copied so that the MT2 columns can show zero
                                    ' when MT2 is off.
                                    Q_MT3_target = CTemp.MT(1).Qtarget
                                Else
                                    Q_MT3 = 0
                                    Q_MT3_target = 0
                                End If

                                ' This is the MT capacity above its target, floored at zero. For
                                ' example, Q_MT(0) = 120 with a target of 100 gives 20, and QAC is
                                ' then 100 in aux-evaporator mode or 120 otherwise. Q_MT(0) = 90
                                ' gives 0, and QAC = 90 in both modes.
                                Q_AC_Target_HR = Max(0, CTemp.Q_MT(0) - CTemp.MT(0).Qtarget)
                                ' gbEvaAux was fixed for the whole run before OptimizeTSeasCalc,
                                ' so every hour uses the same QAC rule.
                                If gbEvaAux Then
                                    'Ref capacity available after production of additonal capacity
                                    QAC = CTemp.Q_MT(0) - Q_AC_Target_HR
                                Else
                                    ' Without the aux evaporator the whole MT capacity, including
                                    ' any excess over target, counts as refrigerating capacity.
                                    QAC = CTemp.Q_MT(0)
                                End If

                                ' These are Double divisions, so a zero power gives Infinity or
                                ' NaN instead of throwing. COP_MT2 is computed even when MT2 is
                                ' off, in which case Q_MT3 is 0.
                                COP_MT = QAC / CTemp.P_MT(0)
                                ' When MT2 is off, 0 divided by a zero MT2 power gives NaN, and
                                ' that NaN is what the MT2 COP holds for the hour.
                                COP_MT2 = Q_MT3 / CTemp.P_MT(1)
                                ' MT2 capacity and power are left out of this ratio. For example,
                                ' QAC = 100, Q_LT = 20 and powers of 30, 10 and 0 give 120 / 40 =
                                ' 3.
                                COP_sys_HR = (QAC + CTemp.Q_LT) / (CTemp.P_MT(0) + CTemp.P_LT + CTemp.P_Eco)

                                ' Load match is the percentage of target met. For example, QAC =
                                ' 80 against a target of 100 gives 80, which the row rounds to one
                                ' decimal.
                                Mt_FullLoad = QAC / CTemp.MT(0).Qtarget * 100
                                ' With a zero MT2 target this Double division gives NaN or
                                ' Infinity, and Round passes that through to the row text.
                                Mt2_FullLoad = Q_MT3 / CTemp.MT(1).Qtarget * 100
                                ' The LT load match uses the cycle's LT capacity against the
                                ' booster target. A zero target behaves as described above.
                                Lt_FullLoad = CTemp.Q_LT / CTemp.Boost.Qtarget * 100

                                ' Economizer capacity and target count only when Eco.isAC is set;
                                ' otherwise both are zero, so the load match shows "-".
                                If CTemp.Eco.isAC Then
                                    ' With the economizer's capacity counted, it also enters
                                    ' PmdOverPaux below.
                                    Q_ECO = CTemp.Q_Eco
                                    Q_ECO_target = CTemp.Eco.Qtarget
                                Else
                                    Q_ECO_target = 0
                                    ' A zero capacity here keeps the economizer out of the output
                                    ' sum in PmdOverPaux.
                                    Q_ECO = 0
                                End If

                                ' The percentage is computed only for a non-zero target. The
                                ' String variable can hold "-", and the rounded number is
                                ' converted to text implicitly.
                                If Not Q_ECO_target = 0 Then
                                    ' For example, Q_ECO = 30 against a target of 40 gives 75.
                                    Eco_FullLoad = Round(Q_ECO / Q_ECO_target * 100, 3)
                                Else
                                    Eco_FullLoad = "-"
                                End If

                                ' Heat recovery load match follows the same rule: "-" when the
                                ' target is zero, otherwise the percentage rounded to 3 decimals.
                                If Not CTemp.Q_HR_Target(0) = 0 Then
                                    ' QHR1 comes from the info record built in OptimizeTSeasCalc,
                                    ' where it was capped to what the exchanger could deliver. For
                                    ' example, 45 against a target of 60 gives 75.
                                    HR_FullLoad1 = Round(CTempInfo.QHR1 / CTemp.Q_HR_Target(0) * 100, 3)
                                Else
                                    HR_FullLoad1 = "-"
                                End If
                                If Not CTemp.Q_HR_Target(1) = 0 Then
                                    ' QHR2 follows the same rule. If the first exchanger took the
                                    ' full drop, it may have been capped at zero in
                                    ' OptimizeTSeasCalc.
                                    HR_FullLoad2 = Round(CTempInfo.QHR2 / CTemp.Q_HR_Target(1) * 100, 3)
                                Else
                                    HR_FullLoad2 = "-"
                                End If

                                ' The heat recovery terms are subtracted only when they are
                                ' positive, so negative QHR values never raise the gas cooler
                                ' figure.
                                If CTempInfo.QHR1 > 0 Then
                                    If CTempInfo.QHR2 > 0 Then
                                        ' This is the gas cooler heat left after both heat
                                        ' recoveries: ṁ/3600 × (H2 − QHR1·1000/ṁ − QHR2·1000/ṁ −
                                        ' H3') / 1000, which simplifies to ṁ·(H2 − H3')/3600000 −
                                        ' QHR1 − QHR2. For example, m = 7200, H2 = 450000, H3' =
                                        ' 250000, QHR1 = 100 and QHR2 = 0 give 2 × 150000 / 1000 =
                                        ' 300. If the mass flow at point 2 is zero while QHR is
                                        ' positive, the Double result is NaN rather than an
                                        ' exception.
                                        WarningTout_GC_desup = (CTempWPS.Item(CTemp.id(CTempWPS, "2")).m / 3600) * (CTempWPS.Item(CTemp.id(CTempWPS, "2")).H - CTempInfo.QHR1 * 1000 / (CTempWPS.Item(CTemp.id(CTempWPS, "2")).m / 3600) - CTempInfo.QHR2 * 1000 / (CTempWPS.Item(CTemp.id(CTempWPS, "2")).m / 3600) - CTempWPS.Item(CTemp.id(CTempWPS, "3'")).H) / 1000
                                    Else
                                        ' Only QHR1 is taken off the discharge enthalpy here. For
                                        ' example, m = 3600, H2 = 450000, H3' = 250000 and QHR1 =
                                        ' 50 give 1 × (450000 − 50000 − 250000) / 1000 = 150.
                                        WarningTout_GC_desup = (CTempWPS.Item(CTemp.id(CTempWPS, "2")).m / 3600) * (CTempWPS.Item(CTemp.id(CTempWPS, "2")).H - CTempInfo.QHR1 * 1000 / (CTempWPS.Item(CTemp.id(CTempWPS, "2")).m / 3600) - CTempWPS.Item(CTemp.id(CTempWPS, "3'")).H) / 1000
                                    End If
                                Else
                                    ' This branch runs whenever QHR1 is not positive, and neither
                                    ' recovery is subtracted. For example, m = 3600, H2 = 450000
                                    ' and H3' = 250000 give 200.
                                    WarningTout_GC_desup = (CTempWPS.Item(CTemp.id(CTempWPS, "2")).m / 3600) * (CTempWPS.Item(CTemp.id(CTempWPS, "2")).H - CTempWPS.Item(CTemp.id(CTempWPS, "3'")).H) / 1000
                                End If

                                ' This ratio divides all useful output (MT, LT, both heat
                                ' recoveries and economizer) by the total input power of the MT,
                                ' LT and Eco compressors.
                                PmdOverPaux = (QAC + CTemp.Q_LT + CTempInfo.QHR1 + CTempInfo.QHR2 + Q_ECO) / (CTemp.P_MT(0) + CTemp.P_LT + CTemp.P_Eco)

                            Else
                                ' For an invalid hour these values are zeroed because the rows
                                ' below print "-" in their place. Variables left out of this list
                                ' keep their earlier values, but the invalid-hour rows do not read
                                ' them.
                                P_MT = 0
                                Q_MT1 = 0
                                Q_MT2 = 0
                                SH_MT = 0
                                ' P_MT2 is zeroed here as well, although invalid-hour MT2 rows
                                ' print "-" in its place.
                                P_MT2 = 0
                                SH_LT = 0
                                P_Eco = 0
                                Hg_out_MT_target = 0
                                ' The Eco and MT2 targets keep their configured values even for an
                                ' invalid hour.
                                Q_ECO_target = CTemp.Eco.Qtarget
                                Q_ECO = 0
                                Q_MT3 = 0
                                Q_MT3_target = CTemp.MT(1).Qtarget
                                ' With this value at zero, an invalid hour can never raise
                                ' QGC_max, even if a later change reads it.
                                WarningTout_GC_desup = 0
                                Q_AC_Target_HR = 0
                                Mt_FullLoad = 0
                                Mt2_FullLoad = 0
                                Lt_FullLoad = 0
                                ' The load match fields are Strings here, so zero is stored as
                                ' text to match the valid path.
                                Eco_FullLoad = CStr(0)
                                HR_FullLoad1 = CStr(0)
                                HR_FullLoad2 = CStr(0)
                            End If

                            ' This test must stay identical to the one that chose which values to
                            ' compute above. Otherwise the table rows below would read variables
                            ' that were not set for this hour.
                            If CTempInfo.InfoErrore = "" OrElse (isSeasonalCalc AndAlso CTempInfo.InfoErrore.Substring(0, CTempInfo.InfoErrore.IndexOf(" ")) = "Warning:") Then
                                'Building dataset
                                tbl_Seasonal.Rows.Add(iRow + 1, _
                                                        gbUM(5).CustomUM(CTempInfo.Tamb - 273), _
                                                        gbUM(5).CustomUM(THD_ref), _
                                                        TSK_ref, _
                                                        gbUM(7).CustomUM(CTemp.pHD), _
                                                        gbUM(7).CustomUM(CTemp.pMD), _
                                                        CTemp.TK_Application.ToString, _
                                                        state_Ejector, _
                                                        gbUM(0).CustomUM(QAC).ToString, _
                                                        gbUM(0).CustomUM(CTemp.MT(0).Qtarget).ToString, _
                                                        Round(Mt_FullLoad, 1).ToString, _
                                                        gbUM(0).CustomUM(Q_MT3).ToString, _
                                                        gbUM(0).CustomUM(Q_MT3_target).ToString, _
                                                        Round(Mt2_FullLoad, 1).ToString, _
                                                        gbUM(0).CustomUM(Q_AC_Target_HR).ToString, _
                                                        gbUM(0).CustomUM(CTemp.Q_LT).ToString, _
                                                        gbUM(0).CustomUM(CTemp.Boost.Qtarget).ToString, _
                                                        Round(Lt_FullLoad, 1).ToString, _
                                                        gbUM(0).CustomUM(Q_ECO).ToString, _
                                                        gbUM(0).CustomUM(Q_ECO_target).ToString, _
                                                        Eco_FullLoad, _
                                                        gbUM(1).CustomUM(CTemp.P_MT(0) + CTemp.P_LT + CTemp.P_Eco).ToString, _
                                                        gbUM(15).CustomUM(COP_sys_HR).ToString, _
                                                        gbUM(15).CustomUM(PmdOverPaux).ToString, _
                                                        gbUM(0).CustomUM(WarningTout_GC_desup).ToString, _
                                                        gbUM(0).CustomUM(CTempInfo.QHR1).ToString, _
                                                        gbUM(0).CustomUM(CTemp.Q_HR_Target(0)).ToString, _
                                                        HR_FullLoad1, _
                                                        gbUM(0).CustomUM(CTempInfo.QHR2).ToString, _
                                                        gbUM(0).CustomUM(CTemp.Q_HR_Target(1)).ToString, _
                                                        HR_FullLoad2, _
                                                        gbUM(2).CustomUM(CTempWPS.Item(CTemp.id(CTempWPS, "2")).m / 3600).ToString, _
                                                        CTempInfo.InfoErrore, _
                                                        CTemp.BilancioPP.ToString("0.##E+00"))

                                ' The DataSet columns were created with only a name, so they are
                                ' String columns and every value is stored as its current-culture
                                ' text. Unlike the grid rows, these rows hold raw base-unit values
                                ' without the gbUM conversions. The order of the values must match
                                ' the column order copied from the grid.
                                tblSeasonal.Tables("tbl_Seasonal").Rows.Add(iRow + 1, _
                                                                            CTempInfo.Tamb - 273, _
                                                                            THD_ref, _
                                                                            TC_ref, _
                                                                            CTemp.pHD, _
                                                                            CTemp.pMD, _
                                                                            CTemp.TK_Application.ToString, _
                                                                            state_Ejector, _
                                                                            QAC, _
                                                                            CTemp.MT(0).Qtarget, _
                                                                            Round(Mt_FullLoad, 1), _
                                                                            Q_MT3, _
                                                                            Q_MT3_target, _
                                                                            Round(Mt2_FullLoad, 1), _
                                                                            Q_AC_Target_HR, _
                                                                            CTemp.Q_LT, _
                                                                            CTemp.Boost.Qtarget, _
                                                                            Round(Lt_FullLoad, 1), _
                                                                            Q_ECO, _
                                                                            Q_ECO_target, _
                                                                            Eco_FullLoad, _
                                                                            CTemp.P_MT(0) + CTemp.P_LT + CTemp.P_Eco, _
                                                                            COP_sys_HR, _
                                                                            PmdOverPaux, _
                                                                            WarningTout_GC_desup, _
                                                                            CTempInfo.QHR1, _
                                                                            CTemp.Q_HR_Target(0), _
                                                                            HR_FullLoad1, _
                                                                            CTempInfo.QHR2, _
                                                                            CTemp.Q_HR_Target(1), _
                                                                            HR_FullLoad2, _
                                                                            CTempWPS.Item(CTemp.id(CTempWPS, "2")).m / 3600, _
                                                                            CTempInfo.InfoErrore, _
                                                                            CTemp.BilancioPP.ToString("0.##E+00"))

                                ' Only the grid copy goes through gbUM conversions. Mass flows are
                                ' divided by 3600 in both copies, turning the per-hour values into
                                ' per-second values.
                                tbl_Seasonal_MT.Rows.Add(iRow + 1, _
                                                            gbUM(5).CustomUM(CTempInfo.Tamb - 273), _
                                                            gbUM(5).CustomUM(THD_ref), _
                                                            TSK_ref, _
                                                            gbUM(7).CustomUM(CTemp.pHD), _
                                                            gbUM(7).CustomUM(CTemp.pMD), _
                                                            CTemp.TK_Application.ToString, _
                                                            state_Ejector, _
                                                            gbUM(0).CustomUM(QAC).ToString, _
                                                            gbUM(1).CustomUM(CTemp.P_MT(0)).ToString, _
                                                            gbUM(15).CustomUM(COP_MT).ToString, _
                                                            gbUM(6).CustomUM(SH_MT).ToString, _
                                                            gbUM(5).CustomUM(P_MT).ToString, _
                                                            gbUM(2).CustomUM(Q_MT1 / 3600).ToString, _
                                                            gbUM(2).CustomUM(Q_MT2 / 3600).ToString, _
                                                            CTemp.MT(0).FS(0), _
                                                            CTemp.MT(0).Capa(0), _
                                                            CTemp.MT(0).StepParz(0), _
                                                            CTemp.MT(0).VS(0), _
                                                            gbUM(9).CustomUM(CTemp.MT(0).F(0)), _
                                                            CTemp.MT(0).FS(1), _
                                                            CTemp.MT(0).Capa(1), _
                                                            CTemp.MT(0).StepParz(1), _
                                                            CTemp.MT(0).VS(1), _
                                                            gbUM(9).CustomUM(CTemp.MT(0).F(1)), _
                                                            Round(Hg_out_MT_target, 3))

                                ' The compressor count and step fields go into both copies
                                ' unconverted. Only the F values are passed through gbUM(9), and
                                ' only in the grid copy.
                                tblSeasonal.Tables("tbl_Seasonal_MT").Rows.Add(iRow + 1, _
                                                            CTempInfo.Tamb - 273, _
                                                            THD_ref, _
                                                            TC_ref, _
                                                            CTemp.pHD, _
                                                            CTemp.pMD, _
                                                            CTemp.TK_Application.ToString, _
                                                            state_Ejector, _
                                                            QAC, _
                                                            CTemp.P_MT(0), _
                                                            COP_MT, _
                                                            SH_MT, _
                                                            P_MT, _
                                                            Q_MT1 / 3600, _
                                                            Q_MT2 / 3600, _
                                                            CTemp.MT(0).FS(0), _
                                                            CTemp.MT(0).Capa(0), _
                                                            CTemp.MT(0).StepParz(0), _
                                                            CTemp.MT(0).VS(0), _
                                                            CTemp.MT(0).F(0), _
                                                            CTemp.MT(0).FS(1), _
                                                            CTemp.MT(0).Capa(1), _
                                                            CTemp.MT(0).StepParz(1), _
                                                            CTemp.MT(0).VS(1), _
                                                            CTemp.MT(0).F(1), _
                                                            Round(Hg_out_MT_target, 3))

                                ' MT2 rows are added only while MT2 is active. The row count of
                                ' this table decides later whether the MT2 tab and yearly total
                                ' appear.
                                If CTemp(0) Then
                                    ' The MT2 discharge temperature and flow are read directly
                                    ' from point MT2.2 of this hour's list, not from variables set
                                    ' above.
                                    tbl_Seasonal_MT2.Rows.Add(iRow + 1, _
                                                                gbUM(5).CustomUM(CTempInfo.Tamb - 273), _
                                                                gbUM(5).CustomUM(THD_ref), _
                                                                TSK_ref, _
                                                                gbUM(7).CustomUM(CTemp.pHD), _
                                                                gbUM(7).CustomUM(CTemp.pMD), _
                                                                gbUM(0).CustomUM(Q_MT3).ToString, _
                                                                gbUM(1).CustomUM(CTemp.P_MT(1)).ToString, _
                                                                gbUM(15).CustomUM(COP_MT2).ToString, _
                                                                gbUM(6).CustomUM(P_MT2).ToString, _
                                                                gbUM(5).CustomUM(CTempWPS.Item(CTemp.id(CTempWPS, "MT2.2")).T).ToString, _
                                                                gbUM(2).CustomUM(CTempWPS.Item(CTemp.id(CTempWPS, "MT2.2")).m / 3600).ToString, _
                                                                CTemp.MT(1).FS(0), _
                                                                CTemp.MT(1).VS(0), _
                                                                gbUM(9).CustomUM(CTemp.MT(1).F(0)), _
                                                                CTemp.MT(1).FS(1), _
                                                                CTemp.MT(1).VS(1), _
                                                                gbUM(9).CustomUM(CTemp.MT(1).F(1)))

                                    ' The DataSet copy of the MT2 row stores the same point values
                                    ' in base units, with the mass flow divided by 3600.
                                    tblSeasonal.Tables("tbl_Seasonal_MT2").Rows.Add(iRow + 1, _
                                                                CTempInfo.Tamb - 273, _
                                                                THD_ref, _
                                                                TC_ref, _
                                                                CTemp.pHD, _
                                                                CTemp.pMD, _
                                                                Q_MT3, _
                                                                CTemp.P_MT(1), _
                                                                COP_MT2, _
                                                                P_MT2, _
                                                                CTempWPS.Item(CTemp.id(CTempWPS, "MT2.2")).T, _
                                                                CTempWPS.Item(CTemp.id(CTempWPS, "MT2.2")).m / 3600, _
                                                                CTemp.MT(1).FS(0), _
                                                                CTemp.MT(1).VS(0), _
                                                                CTemp.MT(1).F(0), _
                                                                CTemp.MT(1).FS(1), _
                                                                CTemp.MT(1).VS(1), _
                                                                CTemp.MT(1).F(1))
                                End If

                                ' The LT rows read point LT2 directly, not the LT2' point that the
                                ' MT mix uses when isDOT is set.
                                If CTemp(2) Then
                                    ' LT rows are added only while CTemp(2) holds, and their count
                                    ' decides the LT tab and the LT energy row.
                                    tbl_Seasonal_LT.Rows.Add(iRow + 1, _
                                                                gbUM(5).CustomUM(CTempInfo.Tamb - 273), _
                                                                gbUM(5).CustomUM(THD_ref), _
                                                                TSK_ref, _
                                                                gbUM(7).CustomUM(CTemp.pHD), _
                                                                gbUM(7).CustomUM(CTemp.pMD), _
                                                                gbUM(0).CustomUM(CTemp.Q_LT).ToString, _
                                                                gbUM(1).CustomUM(CTemp.P_LT).ToString, _
                                                                gbUM(15).CustomUM(CTemp.COP_LT).ToString, _
                                                                gbUM(6).CustomUM(SH_LT).ToString, _
                                                                gbUM(5).CustomUM(CTempWPS.Item(CTemp.id(CTempWPS, "LT2")).T).ToString, _
                                                                gbUM(2).CustomUM(CTempWPS.Item(CTemp.id(CTempWPS, "LT2")).m / 3600).ToString, _
                                                                CTemp.Boost.FS(0), _
                                                                CTemp.Boost.VS(0), _
                                                                gbUM(9).CustomUM(CTemp.Boost.F(0)), _
                                                                CTemp.Boost.FS(1), _
                                                                CTemp.Boost.VS(1), _
                                                                gbUM(9).CustomUM(CTemp.Boost.F(1)))


                                    ' As in the other DataSet rows, the COP and the booster
                                    ' compressor fields are stored without unit conversion.
                                    tblSeasonal.Tables("tbl_Seasonal_LT").Rows.Add(iRow + 1, _
                                                    CTempInfo.Tamb - 273, _
                                                    THD_ref, _
                                                    TC_ref, _
                                                    CTemp.pHD, _
                                                    CTemp.pMD, _
                                                    CTemp.Q_LT, _
                                                    CTemp.P_LT, _
                                                    CTemp.COP_LT, _
                                                    SH_LT, _
                                                    CTempWPS.Item(CTemp.id(CTempWPS, "LT2")).T, _
                                                    CTempWPS.Item(CTemp.id(CTempWPS, "LT2")).m / 3600, _
                                                    CTemp.Boost.FS(0), _
                                                    CTemp.Boost.VS(0), _
                                                    CTemp.Boost.F(0), _
                                                    CTemp.Boost.FS(1), _
                                                    CTemp.Boost.VS(1), _
                                                    CTemp.Boost.F(1))

                                End If

                                ' CTemp(3) must hold before E1 is looked up. Without it, the
                                ' economizer points are not read for this hour.
                                If CTemp(3) Then
                                    ' For valid hours an economizer row is written only when E1
                                    ' has mass flow above zero.
                                    If CTempWPS.Item(CTemp.id(CTempWPS, "E1")).m > 0 Then
                                        ' E2's temperature and flow describe the economizer side,
                                        ' and Q_MT2 / 3600 repeats the MT second-stream flow in
                                        ' this table.
                                        tbl_Seasonal_ECO.Rows.Add(iRow + 1, _
                                                                    gbUM(5).CustomUM(CTempInfo.Tamb - 273), _
                                                                    gbUM(5).CustomUM(THD_ref), _
                                                                    TSK_ref, _
                                                                    gbUM(7).CustomUM(CTemp.pHD), _
                                                                    gbUM(7).CustomUM(CTemp.pMD), _
                                                                    CTemp.TK_Application.ToString, _
                                                                    state_Ejector, _
                                                                    gbUM(0).CustomUM(Q_ECO).ToString, _
                                                                    gbUM(1).CustomUM(CTemp.P_Eco).ToString, _
                                                                    gbUM(6).CustomUM(P_Eco).ToString, _
                                                                    gbUM(5).CustomUM(CTempWPS.Item(CTemp.id(CTempWPS, "E2")).T).ToString, _
                                                                    gbUM(2).CustomUM(CTempWPS.Item(CTemp.id(CTempWPS, "E2")).m / 3600).ToString, _
                                                                    gbUM(2).CustomUM(Q_MT2 / 3600).ToString, _
                                                                    CTemp.Eco.FS(0), _
                                                                    CTemp.Eco.Capa(0), _
                                                                    CTemp.Eco.StepParz(0), _
                                                                    CTemp.Eco.VS(0), _
                                                                    gbUM(9).CustomUM(CTemp.Eco.F(0)), _
                                                                    CTemp.Eco.FS(1), _
                                                                    CTemp.Eco.Capa(1), _
                                                                    CTemp.Eco.StepParz(1), _
                                                                    CTemp.Eco.VS(1), _
                                                                    gbUM(9).CustomUM(CTemp.Eco.F(1)))

                                        ' The DataSet economizer row has the same value order as
                                        ' the grid row, without the gbUM conversions.
                                        tblSeasonal.Tables("tbl_Seasonal_ECO").Rows.Add(iRow + 1, _
                                                                    CTempInfo.Tamb - 273, _
                                                                    THD_ref, _
                                                                    TC_ref, _
                                                                    CTemp.pHD, _
                                                                    CTemp.pMD, _
                                                                    CTemp.TK_Application.ToString, _
                                                                    state_Ejector, _
                                                                    Q_ECO, _
                                                                    CTemp.P_Eco, _
                                                                    P_Eco, _
                                                                    CTempWPS.Item(CTemp.id(CTempWPS, "E2")).T, _
                                                                    CTempWPS.Item(CTemp.id(CTempWPS, "E2")).m / 3600, _
                                                                    Q_MT2 / 3600, _
                                                                    CTemp.Eco.FS(0), _
                                                                    CTemp.Eco.Capa(0), _
                                                                    CTemp.Eco.StepParz(0), _
                                                                    CTemp.Eco.VS(0), _
                                                                    CTemp.Eco.F(0), _
                                                                    CTemp.Eco.FS(1), _
                                                                    CTemp.Eco.Capa(1), _
                                                                    CTemp.Eco.StepParz(1), _
                                                                    CTemp.Eco.VS(1), _
                                                                    CTemp.Eco.F(1))
                                    End If
                                End If

                                ' QGC_max starts at 0, so only positive gas cooler capacities are
                                ' recorded. It holds base units and is converted only when the
                                ' result is shown.
                                If WarningTout_GC_desup > QGC_max Then QGC_max = WarningTout_GC_desup

                                ' AndAlso binds tighter than OrElse, so each line is one pair of
                                ' "exchanger present AndAlso duty above zero". A heat exchanger
                                ' row is written when any one pair holds.
                                If CTemp.FGBOH > 0 AndAlso CTemp.Q_FGB > 0 OrElse _
                                    CTemp.Eco.ECOOH > 0 AndAlso CTemp.Q_ESH > 0 OrElse _
                                    CTemp.MT(0).IHEOH > 0 AndAlso CTemp.Q_IHEMT > 0 OrElse _
                                    CTemp.Boost.IHEOH > 0 AndAlso CTemp.Q_IHELT > 0 OrElse _
                                    CTemp.Boost.isDOT AndAlso CTemp.Q_DOT > 0 Then

                                    ' The row shows every exchanger duty, including those whose
                                    ' own test failed. Column visibility at the end of the run
                                    ' hides the options that are unchecked.
                                    tbl_Seasonal_HE.Rows.Add(iRow + 1, _
                                                                gbUM(5).CustomUM(CTempInfo.Tamb - 273), _
                                                                gbUM(5).CustomUM(THD_ref), _
                                                                TSK_ref, _
                                                                gbUM(7).CustomUM(CTemp.pHD), _
                                                                gbUM(7).CustomUM(CTemp.pMD), _
                                                                gbUM(0).CustomUM(CTemp.Q_FGB).ToString, _
                                                                gbUM(0).CustomUM(CTemp.Q_ESH).ToString, _
                                                                gbUM(0).CustomUM(CTemp.Q_IHEMT).ToString, _
                                                                gbUM(0).CustomUM(CTemp.Q_IHELT).ToString, _
                                                                gbUM(0).CustomUM(CTemp.Q_DOT).ToString)

                                    ' The DataSet heat exchanger row stores the five duties in
                                    ' base units.
                                    tblSeasonal.Tables("tbl_Seasonal_HE").Rows.Add(iRow + 1, _
                                                                CTempInfo.Tamb - 273, _
                                                                THD_ref, _
                                                                TC_ref, _
                                                                CTemp.pHD, _
                                                                CTemp.pMD, _
                                                                CTemp.Q_FGB, _
                                                                CTemp.Q_ESH, _
                                                                CTemp.Q_IHEMT, _
                                                                CTemp.Q_IHELT, _
                                                                CTemp.Q_DOT)

                                    ' Each peak uses its own presence test, so a duty shown in the
                                    ' row for another exchanger's reason does not raise this
                                    ' maximum.
                                    If CTemp.FGBOH > 0 AndAlso CTemp.Q_FGB > QFGB_max Then QFGB_max = CTemp.Q_FGB
                                    If CTemp.Eco.ECOOH > 0 AndAlso CTemp.Q_ESH > QESH_max Then QESH_max = CTemp.Q_ESH
                                    If CTemp.MT(0).IHEOH > 0 AndAlso CTemp.Q_IHEMT > QIHEMT_max Then QIHEMT_max = CTemp.Q_IHEMT
                                    If CTemp.Boost.IHEOH > 0 AndAlso CTemp.Q_IHELT > QIHELT_max Then QIHELT_max = CTemp.Q_IHELT
                                    ' The DeSH peak is read from Q_DOT and is kept only when isDOT
                                    ' is set.
                                    If CTemp.Boost.isDOT AndAlso CTemp.Q_DOT > QDeSH_max Then QDeSH_max = CTemp.Q_DOT

                                End If

                                ' This block writes working point cells by column key into the row
                                ' it adds, so the columns built in the first hour must already
                                ' exist.
                                If showWps Then

                                    ' Each working point row starts with the hour number and the
                                    ' ambient temperature, and later cells are filled by column
                                    ' key.
                                    tbl_Seasonal_Wps.Rows.Add(iRow + 1, gbUM(5).CustomUM(CTempInfo.Tamb - 273))

                                    ' The loop goes over this hour's points in list order, but the
                                    ' cells are placed by OP name, so the list order does not
                                    ' affect the columns.
                                    For j As Integer = 0 To CTempWPS.Count - 1

                                        ' A later hour whose point list has an OP name with no
                                        ' matching column throws here. The empty Catch then skips
                                        ' that point silently, and its cells stay blank.
                                        Try
                                            ' A point with T equal to 0 is taken as not computed
                                            ' for this hour, and all its columns show "-".
                                            If Not CTempWPS.Item(j).T = 0 Then
                                                ' Each value is written into the last grid row,
                                                ' which is the one added just above for this hour.
                                                tbl_Seasonal_Wps.Item("T" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = gbUM(5).CustomUM(CTempWPS.Item(j).T)
                                                tbl_Seasonal_Wps.Item("p" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = gbUM(7).CustomUM(CTempWPS.Item(j).p)
                                                ' H and S are divided by 1000 before conversion.
                                                ' That is the same factor by which the capacity
                                                ' formulas above scale enthalpy differences.
                                                tbl_Seasonal_Wps.Item("h" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = gbUM(17).CustomUM(CTempWPS.Item(j).H / 1000)
                                                tbl_Seasonal_Wps.Item("s" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = gbUM(18).CustomUM(CTempWPS.Item(j).S / 1000)
                                                tbl_Seasonal_Wps.Item("rho" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = gbUM(20).CustomUM(CTempWPS.Item(j).D)
                                                ' The Q value is written without conversion,
                                                ' matching the fixed [-] header.
                                                tbl_Seasonal_Wps.Item("x" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = CTempWPS.Item(j).Q
                                                ' The per-hour mass flow is divided by 3600 before
                                                ' conversion, as in every other mass flow column.
                                                tbl_Seasonal_Wps.Item("m" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = gbUM(2).CustomUM(CTempWPS.Item(j).m / 3600)
                                                tbl_Seasonal_Wps.Item("c" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = gbUM(3).CustomUM(CTempWPS.Item(j).V)
                                            Else

                                                ' All eight cells of a point that was not computed
                                                ' show "-", so the row keeps its width.
                                                tbl_Seasonal_Wps.Item("T" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"
                                                tbl_Seasonal_Wps.Item("p" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"
                                                tbl_Seasonal_Wps.Item("h" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"
                                                tbl_Seasonal_Wps.Item("s" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"
                                                tbl_Seasonal_Wps.Item("rho" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"
                                                tbl_Seasonal_Wps.Item("x" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"
                                                tbl_Seasonal_Wps.Item("m" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"
                                                tbl_Seasonal_Wps.Item("c" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"

                                            End If

                                        Catch ex As Exception

                                        End Try

                                    Next

                                End If

                                ' Each row is added once per hour in both branches, so grid row
                                ' iRow is the row just written for this hour. The sums read the
                                ' grid's display-unit values back through current-culture text.
                                ' The yearly block after the loop converts them back to base
                                ' units, so the grid's column order and unit conversions must not
                                ' change without updating both places.
                                sumTot(0) += CDbl(CStr(tbl_Seasonal.Item("QMT", iRow).Value))
                                ' sumTot(1) collects LT, sumTot(2) collects A/C through the "QAC"
                                ' column, and sumTot(3) collects MT2. The yearly rows below read
                                ' them by these indexes.
                                sumTot(1) += CDbl(CStr(tbl_Seasonal.Item("QLT", iRow).Value))
                                sumTot(2) += CDbl(CStr(tbl_Seasonal.Item("QAC", iRow).Value))
                                sumTot(3) += CDbl(CStr(tbl_Seasonal.Item("QMT2", iRow).Value))
                                ' The EVA_aux column is summed in every valid hour, whatever
                                ' gbEvaAux is set to. The yearly aux row is only shown when
                                ' gbEvaAux is set.
                                sumTotEva_aux += CDbl(CStr(tbl_Seasonal.Item("EVA_aux", iRow).Value))
                                sumTotP += CDbl(CStr(tbl_Seasonal.Item("Pads", iRow).Value))
                                ' The hourly COP values are summed here and divided by the number
                                ' of valid hours to give the average COP row.
                                sumTotCOP += CDbl(CStr(tbl_Seasonal.Item("COP", iRow).Value))
                                sumTotCOPsys += CDbl(CStr(tbl_Seasonal.Item("COPsys", iRow).Value))
                                ' Heat recovery sums are taken from the display cells and
                                ' converted to energy after the loop, like the capacities.
                                sumQHR(0) += CDbl(CStr(tbl_Seasonal.Item("QHR1", iRow).Value))
                                sumQHR(1) += CDbl(CStr(tbl_Seasonal.Item("QHR2", iRow).Value))

                                ' The "Transcritical" cell holds the text of TK_Application
                                ' ("True" or "False"), and CBool parses it back. Only valid hours
                                ' are counted.
                                If CBool(tbl_Seasonal.Item("Transcritical", iRow).Value) Then sumTransCrit += 1
                                ' Warning hours also pass the validity test, so they are counted
                                ' here and included in every sum above.
                                If isSeasonalCalc AndAlso CTempInfo.InfoErrore <> "" AndAlso CTempInfo.InfoErrore.Substring(0, CTempInfo.InfoErrore.IndexOf(" ")) = "Warning:" Then sumWarning += 1


                                'Building Chart
                                ResSeas_chart.Series("reqQMT").Points.AddXY(iRow, gbUM(0).CustomUM(CTemp.MT(0).Qtarget))
                                ' reqQMT takes the converted target directly, while this series
                                ' and the ones below read this hour's grid cell. Both give display
                                ' units.
                                ResSeas_chart.Series("reqQMT2").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("QMT2target", iRow).Value))
                                ResSeas_chart.Series("reqQLT").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("QLTtarget", iRow).Value))
                                ' Chart values are read back from this hour's grid row, so they
                                ' are in display units. The x value is the zero-based iRow, while
                                ' the grid shows iRow + 1.
                                ResSeas_chart.Series("resQAC").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("QAC", iRow).Value))
                                ' The grid's named columns are filled positionally, so each series
                                ' plots whatever value sits in the column with that name.
                                ResSeas_chart.Series("resQMT").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("QMT", iRow).Value))
                                ResSeas_chart.Series("resQMT2").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("QMT2", iRow).Value))
                                ResSeas_chart.Series("resQLT").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("QLT", iRow).Value))
                                ResSeas_chart.Series("resPads").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("Pads", iRow).Value))
                                ResSeas_chart.Series("resCOP").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("COP", iRow).Value))
                                ResSeas_chart.Series("resCOPsys").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("COPsys", iRow).Value))
                                ResSeas_chart.Series("resQHR1").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("QHR1", iRow).Value))
                                ResSeas_chart.Series("resQHR2").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("QHR2", iRow).Value))
                                ' EVA_aux only gets points in valid hours, and it is emptied at
                                ' the end when gbEvaAux is off.
                                ResSeas_chart.Series("EVA_aux").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("EVA_aux", iRow).Value))
                                ResSeas_chart.Series("reqQHR1").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("QHR1Target", iRow).Value))
                                ResSeas_chart.Series("reqQHR2").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("QHR2Target", iRow).Value))
                                ' The gas cooler series collects a point for every valid hour, but
                                ' all its points are cleared at the end of the run.
                                ResSeas_chart.Series("resQGC").Points.AddXY(iRow, CDbl(tbl_Seasonal.Item("QGC", iRow).Value))
                                ' Pressures come directly from operating points "0", "MT2.0" and
                                ' "LT0" or from the cycle, converted with gbUM(7). Series for
                                ' inactive levels get no point for that hour.
                                PressSeasChart.Series("pMT").Points.AddXY(iRow, gbUM(7).CustomUM(CTempWPS.Item(CTemp.id(CTempWPS, "0")).p))
                                ' Marker size is set on each point just after it is added; a new
                                ' point does not inherit it.
                                PressSeasChart.Series("pMT").Points.Last.MarkerSize = 2
                                ' MT2 pressure points are only added while CTemp(0) holds, so the
                                ' pMT2 series can have fewer points than there are hours.
                                If CTemp(0) Then
                                    PressSeasChart.Series("pMT2").Points.AddXY(iRow, gbUM(7).CustomUM(CTempWPS.Item(CTemp.id(CTempWPS, "MT2.0")).p))
                                    PressSeasChart.Series("pMT2").Points.Last.MarkerSize = 2
                                End If
                                ' LT pressure is read from point LT0 in hours when CTemp(2) holds.
                                If CTemp(2) Then
                                    PressSeasChart.Series("pLT").Points.AddXY(iRow, gbUM(7).CustomUM(CTempWPS.Item(CTemp.id(CTempWPS, "LT0")).p))
                                    PressSeasChart.Series("pLT").Points.Last.MarkerSize = 2
                                End If
                                ' The intermediate pressure is plotted only when CTemp(4) holds.
                                If CTemp(4) Then
                                    PressSeasChart.Series("pInt").Points.AddXY(iRow, gbUM(7).CustomUM(CTemp.pMD))
                                    PressSeasChart.Series("pInt").Points.Last.MarkerSize = 2
                                End If
                                ' The gas cooler pressure comes from the cycle's pHD, so every
                                ' hour gets a pGC point.
                                PressSeasChart.Series("pGC").Points.AddXY(iRow, gbUM(7).CustomUM(CTemp.pHD))
                                PressSeasChart.Series("pGC").Points.Last.MarkerSize = 2

                            Else

                                'lavorazione punto non valido
                                'scrittura su tabella e grafico con valori non validi e scrittura colore rosso
                                tbl_Seasonal.Rows.Add(iRow + 1, _
                                     gbUM(5).CustomUM(CTempInfo.Tamb - 273), _
                                     gbUM(5).CustomUM(THD_ref), _
                                     TSK_ref, _
                                     gbUM(7).CustomUM(CTemp.pHD), _
                                     gbUM(7).CustomUM(CTemp.pMD), _
                                     CTemp.TK_Application.ToString, _
                                     state_Ejector, _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     CTempInfo.InfoErrore, _
                                     CTemp.BilancioPP.ToString("0.00E+00"))

                                ' The row just added is the last grid row, so its info cell is
                                ' marked red for this invalid hour.
                                tbl_Seasonal.Item("info", tbl_Seasonal.RowCount - 1).Style.ForeColor = Color.Red

                                ' In the DataSet copy the "-" strings go into String columns like
                                ' every other value, so no type conversion can fail.
                                tblSeasonal.Tables("tbl_Seasonal").Rows.Add(iRow + 1, _
                                     CTempInfo.Tamb - 273, _
                                     THD_ref, _
                                     TC_ref, _
                                     CTemp.pHD, _
                                     CTemp.pMD, _
                                     CTemp.TK_Application.ToString, _
                                     state_Ejector, _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     "-", _
                                     CTempInfo.InfoErrore, _
                                     CTemp.BilancioPP.ToString("0.00E+00"))

                                ' tbl_Seasonal.RowCount − 1 still refers to the row added for this
                                ' hour, because the DataSet add above does not change the grid.
                                tbl_Seasonal.Item("info", tbl_Seasonal.RowCount - 1).Style.ForeColor = Color.Red


                                ' The invalid branch set Hg_out_MT_target to 0, so this column
                                ' shows 0 rather than a dash.
                                tbl_Seasonal_MT.Rows.Add(iRow + 1, _
                                                        gbUM(5).CustomUM(CTempInfo.Tamb - 273), _
                                                        gbUM(5).CustomUM(THD_ref), _
                                                        TSK_ref, _
                                                        gbUM(7).CustomUM(CTemp.pHD), _
                                                        gbUM(7).CustomUM(CTemp.pMD), _
                                                        CTemp.TK_Application.ToString, _
                                                        state_Ejector, _
                                                        "-", _
                                                        "-", _
                                                        "-", _
                                                        "-", _
                                                        "-", _
                                                        "-", _
                                                        "-", _
                                                        CTemp.MT(0).FS(0), _
                                                        CTemp.MT(0).Capa(0), _
                                                        CTemp.MT(0).StepParz(0), _
                                                        CTemp.MT(0).VS(0), _
                                                        gbUM(9).CustomUM(CTemp.MT(0).F(0)), _
                                                        CTemp.MT(0).FS(1), _
                                                        CTemp.MT(0).Capa(1), _
                                                        CTemp.MT(0).StepParz(1), _
                                                        CTemp.MT(0).VS(1), _
                                                        gbUM(9).CustomUM(CTemp.MT(0).F(1)), _
                                                        Round(Hg_out_MT_target, 3))

                                ' The compressor configuration of an invalid hour is still stored,
                                ' so the DataSet row shows which units were set even when the hour
                                ' failed.
                                tblSeasonal.Tables("tbl_Seasonal_MT").Rows.Add(iRow + 1, _
                                                                    CTempInfo.Tamb - 273, _
                                                                    THD_ref, _
                                                                    TC_ref, _
                                                                    CTemp.pHD, _
                                                                    CTemp.pMD, _
                                                                    CTemp.TK_Application.ToString, _
                                                                    state_Ejector, _
                                                                    "-", _
                                                                    "-", _
                                                                    "-", _
                                                                    "-", _
                                                                    "-", _
                                                                    "-", _
                                                                    "-", _
                                                                    CTemp.MT(0).FS(0), _
                                                                    CTemp.MT(0).Capa(0), _
                                                                    CTemp.MT(0).StepParz(0), _
                                                                    CTemp.MT(0).VS(0), _
                                                                    CTemp.MT(0).F(0), _
                                                                    CTemp.MT(0).FS(1), _
                                                                    CTemp.MT(0).Capa(1), _
                                                                    CTemp.MT(0).StepParz(1), _
                                                                    CTemp.MT(0).VS(1), _
                                                                    CTemp.MT(0).F(1), _
                                                                    Round(Hg_out_MT_target, 3))

                                ' MT2 rows are written for invalid hours as well, so the MT2
                                ' RowCount counts every hour with CTemp(0) set.
                                If CTemp(0) Then
                                    tbl_Seasonal_MT2.Rows.Add(iRow + 1, _
                                                                gbUM(5).CustomUM(CTempInfo.Tamb - 273), _
                                                                gbUM(5).CustomUM(THD_ref), _
                                                                TSK_ref, _
                                                                gbUM(7).CustomUM(CTemp.pHD), _
                                                                gbUM(7).CustomUM(CTemp.pMD), _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                CTemp.MT(1).FS(0), _
                                                                CTemp.MT(1).VS(0), _
                                                                gbUM(9).CustomUM(CTemp.MT(1).F(0)), _
                                                                CTemp.MT(1).FS(1), _
                                                                CTemp.MT(1).VS(1), _
                                                                gbUM(9).CustomUM(CTemp.MT(1).F(1)))

                                    tblSeasonal.Tables("tbl_Seasonal_MT2").Rows.Add(iRow + 1, _
                                                                CTempInfo.Tamb - 273, _
                                                                THD_ref, _
                                                                TC_ref, _
                                                                CTemp.pHD, _
                                                                CTemp.pMD, _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                CTemp.MT(1).FS(0), _
                                                                CTemp.MT(1).VS(0), _
                                                                CTemp.MT(1).F(0), _
                                                                CTemp.MT(1).FS(1), _
                                                                CTemp.MT(1).VS(1), _
                                                                CTemp.MT(1).F(1))
                                End If

                                ' LT rows are likewise added for every invalid hour with CTemp(2)
                                ' set, which keeps the LT tab visible when LT is configured.
                                If CTemp(2) Then
                                    tbl_Seasonal_LT.Rows.Add(iRow + 1, _
                                                                gbUM(5).CustomUM(CTempInfo.Tamb - 273), _
                                                                gbUM(5).CustomUM(THD_ref), _
                                                                TSK_ref, _
                                                                gbUM(7).CustomUM(CTemp.pHD), _
                                                                gbUM(7).CustomUM(CTemp.pMD), _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                CTemp.Boost.FS(0), _
                                                                CTemp.Boost.VS(0), _
                                                                gbUM(9).CustomUM(CTemp.Boost.F(0)), _
                                                                CTemp.Boost.FS(1), _
                                                                CTemp.Boost.VS(1), _
                                                                gbUM(9).CustomUM(CTemp.Boost.F(1)))


                                    ' The DataSet LT row of an invalid hour keeps the booster
                                    ' fields as they are and puts "-" in the computed columns.
                                    tblSeasonal.Tables("tbl_Seasonal_LT").Rows.Add(iRow + 1, _
                                                    CTempInfo.Tamb - 273, _
                                                    THD_ref, _
                                                    TC_ref, _
                                                    CTemp.pHD, _
                                                    CTemp.pMD, _
                                                    "-", _
                                                    "-", _
                                                    "-", _
                                                    "-", _
                                                    "-", _
                                                    "-", _
                                                    CTemp.Boost.FS(0), _
                                                    CTemp.Boost.VS(0), _
                                                    CTemp.Boost.F(0), _
                                                    CTemp.Boost.FS(1), _
                                                    CTemp.Boost.VS(1), _
                                                    CTemp.Boost.F(1))

                                End If

                                ' For invalid hours an economizer row is written whenever CTemp(3)
                                ' holds, whatever the E1 flow. The economizer row count therefore
                                ' includes these hours.
                                If CTemp(3) Then
                                    tbl_Seasonal_ECO.Rows.Add(iRow + 1, _
                                                                gbUM(5).CustomUM(CTempInfo.Tamb - 273), _
                                                                gbUM(5).CustomUM(THD_ref), _
                                                                TSK_ref, _
                                                                gbUM(7).CustomUM(CTemp.pHD), _
                                                                gbUM(7).CustomUM(CTemp.pMD), _
                                                                CTemp.TK_Application.ToString, _
                                                                state_Ejector, _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                CTemp.Eco.FS(0), _
                                                                CTemp.Eco.Capa(0), _
                                                                CTemp.Eco.StepParz(0), _
                                                                CTemp.Eco.VS(0), _
                                                                gbUM(9).CustomUM(CTemp.Eco.F(0)), _
                                                                CTemp.Eco.FS(1), _
                                                                CTemp.Eco.Capa(1), _
                                                                CTemp.Eco.StepParz(1), _
                                                                CTemp.Eco.VS(1), _
                                                                gbUM(9).CustomUM(CTemp.Eco.F(1)))

                                    ' The DataSet economizer row mirrors the grid row, with its
                                    ' compressor fields left unconverted.
                                    tblSeasonal.Tables("tbl_Seasonal_ECO").Rows.Add(iRow + 1, _
                                                                CTempInfo.Tamb - 273, _
                                                                THD_ref, _
                                                                TC_ref, _
                                                                CTemp.pHD, _
                                                                CTemp.pMD, _
                                                                CTemp.TK_Application.ToString, _
                                                                state_Ejector, _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                CTemp.Eco.FS(0), _
                                                                CTemp.Eco.Capa(0), _
                                                                CTemp.Eco.StepParz(0), _
                                                                CTemp.Eco.VS(0), _
                                                                CTemp.Eco.F(0), _
                                                                CTemp.Eco.FS(1), _
                                                                CTemp.Eco.Capa(1), _
                                                                CTemp.Eco.StepParz(1), _
                                                                CTemp.Eco.VS(1), _
                                                                CTemp.Eco.F(1))
                                End If

                                ' The same exchanger test as for valid hours decides whether an
                                ' invalid hour gets a heat exchanger row. Its duties are shown as
                                ' "-".
                                If CTemp.FGBOH > 0 AndAlso CTemp.Q_FGB > 0 OrElse _
                                    CTemp.Eco.ECOOH > 0 AndAlso CTemp.Q_ESH > 0 OrElse _
                                    CTemp.MT(0).IHEOH > 0 AndAlso CTemp.Q_IHEMT > 0 OrElse _
                                    CTemp.Boost.IHEOH > 0 AndAlso CTemp.Q_IHELT > 0 OrElse _
                                    CTemp.Boost.isDOT AndAlso CTemp.Q_DOT > 0 Then

                                    tbl_Seasonal_HE.Rows.Add(iRow + 1, _
                                                            gbUM(5).CustomUM(CTempInfo.Tamb - 273), _
                                                            gbUM(5).CustomUM(THD_ref), _
                                                            TSK_ref, _
                                                            gbUM(7).CustomUM(CTemp.pHD), _
                                                            gbUM(7).CustomUM(CTemp.pMD), _
                                                            "-", _
                                                            "-", _
                                                            "-", _
                                                            "-", _
                                                            "-")

                                    ' The invalid heat exchanger DataSet row keeps the six leading
                                    ' values and stores "-" for each duty.
                                    tblSeasonal.Tables("tbl_Seasonal_HE").Rows.Add(iRow + 1, _
                                                                CTempInfo.Tamb - 273, _
                                                                THD_ref, _
                                                                TC_ref, _
                                                                CTemp.pHD, _
                                                                CTemp.pMD, _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-", _
                                                                "-")

                                End If

                                ' Invalid hours still get a working point row, with every cell set
                                ' to "-".
                                If showWps Then

                                    ' The row starts like a valid one, with the hour number and
                                    ' the converted ambient temperature. The remaining cells are
                                    ' filled by column key.
                                    tbl_Seasonal_Wps.Rows.Add(iRow + 1, gbUM(5).CustomUM(CTempInfo.Tamb - 273))

                                    ' The invalid branch loops over this hour's points to find the
                                    ' column keys to fill with "-".
                                    For j As Integer = 0 To CTempWPS.Count - 1

                                        tbl_Seasonal_Wps.Item("T" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"
                                        tbl_Seasonal_Wps.Item("p" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"
                                        tbl_Seasonal_Wps.Item("h" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"
                                        tbl_Seasonal_Wps.Item("s" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"
                                        tbl_Seasonal_Wps.Item("rho" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"
                                        tbl_Seasonal_Wps.Item("x" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"
                                        tbl_Seasonal_Wps.Item("m" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"
                                        tbl_Seasonal_Wps.Item("c" & CTempWPS.Item(j).OP, tbl_Seasonal_Wps.RowCount - 1).Value = "-"

                                    Next

                                End If

                                ' Invalid hours are counted here and excluded from the valid-hour
                                ' divisor of the average COP and from the subcritical hours.
                                sumTotError += 1

                                'punti a zero per l'ora non valida
                                ResSeas_chart.Series("reqQMT").Points.AddXY(iRow, 0)
                                ' Invalid hours are plotted at zero so the capacity and pressure
                                ' series still get a point for that hour.
                                ResSeas_chart.Series("reqQMT2").Points.AddXY(iRow, 0)
                                ' Every capacity series gets a zero for this hour, so the x
                                ' positions stay continuous across errors.
                                ResSeas_chart.Series("reqQLT").Points.AddXY(iRow, 0)
                                ResSeas_chart.Series("resQAC").Points.AddXY(iRow, 0)
                                ' reqQAC gets its zero here.
                                ResSeas_chart.Series("reqQAC").Points.AddXY(iRow, 0)
                                ResSeas_chart.Series("resQMT").Points.AddXY(iRow, 0)
                                ResSeas_chart.Series("resQMT2").Points.AddXY(iRow, 0)
                                ResSeas_chart.Series("resQLT").Points.AddXY(iRow, 0)
                                ResSeas_chart.Series("resPads").Points.AddXY(iRow, 0)
                                ResSeas_chart.Series("resCOP").Points.AddXY(iRow, 0)
                                ResSeas_chart.Series("resCOPsys").Points.AddXY(iRow, 0)
                                ResSeas_chart.Series("resQHR1").Points.AddXY(iRow, 0)
                                ResSeas_chart.Series("resQHR2").Points.AddXY(iRow, 0)
                                ResSeas_chart.Series("reqQHR1").Points.AddXY(iRow, 0)
                                ResSeas_chart.Series("reqQHR2").Points.AddXY(iRow, 0)
                                ResSeas_chart.Series("resQGC").Points.AddXY(iRow, 0)
                                ' Pressure series also get zeros for invalid hours, under the same
                                ' level tests as in the valid branch.
                                PressSeasChart.Series("pMT").Points.AddXY(iRow, 0)
                                PressSeasChart.Series("pMT").Points.Last.MarkerSize = 2
                                If CTemp(0) Then
                                    PressSeasChart.Series("pMT2").Points.AddXY(iRow, 0)
                                    PressSeasChart.Series("pMT2").Points.Last.MarkerSize = 2
                                End If
                                If CTemp(2) Then
                                    PressSeasChart.Series("pLT").Points.AddXY(iRow, 0)
                                    PressSeasChart.Series("pLT").Points.Last.MarkerSize = 2
                                End If
                                If CTemp(4) Then
                                    PressSeasChart.Series("pInt").Points.AddXY(iRow, 0)
                                    PressSeasChart.Series("pInt").Points.Last.MarkerSize = 2
                                End If
                                ' pGC gets a point at zero for every invalid hour.
                                PressSeasChart.Series("pGC").Points.AddXY(iRow, 0)
                                PressSeasChart.Series("pGC").Points.Last.MarkerSize = 2

                            End If

                            ' iRow advances once per hour in both branches, which keeps it equal
                            ' to the grid row and weather data index. YearWeatherData needs at
                            ' least 8760 entries.
                            iRow += 1

                            'update progress bar
                            pbar_Seasonal.PerformStep()

                        Next
                    Next
                Next

                'inserimento risultati
                sumTot(0) = CDbl(CStr(gbUM(19).CustomUM(gbUM(0).ReverseCustomUM(CInt(sumTot(0)) / 8760) * 8760 * 3600)))
                ' Each yearly total takes the sum of hourly display values, averages it over 8760
                ' hours, converts it to base units, and scales by 8760 hours × 3600 seconds before
                ' converting to the energy unit. For example, a sum of 876000 gives 876000 / 8760
                ' = 100, then 100 × 8760 × 3600 = 3,153,600,000 before gbUM(19). For a linear unit
                ' conversion the /8760 and ×8760 cancel, so error hours simply add nothing.
                sumTot(1) = CDbl(CStr(gbUM(19).CustomUM(gbUM(0).ReverseCustomUM(CInt(sumTot(1)) / 8760) * 8760 * 3600)))
                ' sumTot(2) is the summed "QAC" column, and it becomes the A/C energy row shown
                ' when ck_AC is checked.
                sumTot(2) = CDbl(CStr(gbUM(19).CustomUM(gbUM(0).ReverseCustomUM(CInt(sumTot(2)) / 8760) * 8760 * 3600)))
                sumTot(3) = CDbl(CStr(gbUM(19).CustomUM(gbUM(0).ReverseCustomUM(CInt(sumTot(3)) / 8760) * 8760 * 3600)))
                sumTotEva_aux = CDbl(CStr(gbUM(19).CustomUM(gbUM(0).ReverseCustomUM(CInt(sumTotEva_aux) / 8760) * 8760 * 3600)))
                ' CInt rounds to a whole number, with halves going to even, and throws
                ' OverflowException above 2,147,483,647. That limit is reached when the yearly sum
                ' averages more than about 245,000 per hour. Input power is converted back with
                ' gbUM(1), not the capacity converter.
                sumTotP = CDbl(CStr(gbUM(19).CustomUM(gbUM(1).ReverseCustomUM(CInt(sumTotP) / 8760) * 8760 * 3600)))
                ' The heat recovery sums go through the capacity converter gbUM(0), the same as
                ' the refrigerating energies.
                sumQHR(0) = CDbl(CStr(gbUM(19).CustomUM(gbUM(0).ReverseCustomUM(CInt(sumQHR(0)) / 8760) * 8760 * 3600)))
                sumQHR(1) = CDbl(CStr(gbUM(19).CustomUM(gbUM(0).ReverseCustomUM(CInt(sumQHR(1)) / 8760) * 8760 * 3600)))

                ' The yearly grid is emptied so that its rows come only from this run. The row
                ' order depends on the options checked below.
                tbl_seasYearResults.Rows.Clear()
                ' A single bottom border separates the row header cells visually.
                tbl_seasYearResults.AdvancedRowHeadersBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.Single
                ' The format uses literal spaces as digit-group separators and rounds away the
                ' fractional part.
                tbl_seasYearResults.Rows.Add(sumTot(0).ToString("### ### ##0"))
                ' Each yearly row gets its label in its row header cell, set right after the row
                ' is added, by taking the last row.
                tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Refrigerating Energy MT [" & gbUM(19).Unità & "]"
                ' Optional yearly rows appear only when their table got rows or their option is
                ' checked, so the row order varies with the configuration.
                If tbl_Seasonal_MT2.RowCount > 0 Then
                    ' The MT2 energy row only appears when at least one hour had MT2 rows.
                    tbl_seasYearResults.Rows.Add(sumTot(3).ToString("### ### ##0"))
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Refrigerating Energy MT2 [" & gbUM(19).Unità & "]"
                End If
                If gbEvaAux Then
                    tbl_seasYearResults.Rows.Add(sumTotEva_aux.ToString("### ### ##0"))
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Refrigerating Energy Aux. Evap. [" & gbUM(19).Unità & "]"
                End If
                If tbl_Seasonal_LT.RowCount > 0 Then
                    ' The LT energy row is shown under the same condition as the LT tab.
                    tbl_seasYearResults.Rows.Add(sumTot(1).ToString("### ### ##0"))
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Refrigerating Energy LT [" & gbUM(19).Unità & "]"
                End If
                If ck_AC.Checked Then
                    tbl_seasYearResults.Rows.Add(sumTot(2).ToString("### ### ##0"))
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Refrigerating Energy A/C [" & gbUM(19).Unità & "]"
                End If
                ' Input energy uses sumTotP, which was converted back from display units with the
                ' power converter gbUM(1).
                tbl_seasYearResults.Rows.Add(sumTotP.ToString("### ### ##0"))
                tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Input Energy [" & gbUM(19).Unità & "]"
                ' This is the mean of the hourly COP values over valid hours only. For example, a
                ' COP sum of 28000 over 8000 valid hours (760 error hours) gives 3.5. If every
                ' hour is an error the divisor is 0 and the Double result is NaN or Infinity. The
                ' seasonal value below is instead the ratio of the yearly energies, so the two
                ' figures differ whenever the load varies over the year.
                tbl_seasYearResults.Rows.Add(Round(sumTotCOP / (8760 - sumTotError), gbUM(15).Precision))
                ' The average COP row was already added above. Only its header text depends on the
                ' options, and with A/C or heat recovery on it is labelled as the
                ' refrigeration-only COP.
                If ck_AC.Checked OrElse ck_1HR.Checked Then
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Average COP ref [" & gbUM(15).Unità & "]"
                    ' The seasonal COP divides yearly MT plus LT energy by yearly input energy.
                    tbl_seasYearResults.Rows.Add(Round(((sumTot(0) + sumTot(1)) / sumTotP), gbUM(15).Precision))
                    ' The seasonal COP is a ratio of two energies in gbUM(19), so its unit is
                    ' shown as that energy unit over itself.
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Seasonal COP ref [" & gbUM(19).Unità & "/" & gbUM(19).Unità & "]"
                Else
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Average COP [" & gbUM(15).Unità & "]"
                    ' For example, MT 300000 plus LT 60000 over an input of 120000 gives 3. A zero
                    ' input energy gives NaN or Infinity.
                    tbl_seasYearResults.Rows.Add(Round(((sumTot(0) + sumTot(1)) / sumTotP), gbUM(15).Precision))
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Seasonal COP [" & gbUM(19).Unità & "/" & gbUM(19).Unità & "]"
                End If
                If ck_1HR.Checked OrElse ck_AC.Checked Then
                    ' The average system COP uses the same valid-hour divisor as the average COP.
                    tbl_seasYearResults.Rows.Add(Round(sumTotCOPsys / (8760 - sumTotError), gbUM(15).Precision))
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Average COP system [" & gbUM(15).Unità & "]"
                    ' The system COP adds the A/C energy and both heat recovery energies to the
                    ' numerator.
                    tbl_seasYearResults.Rows.Add(Round((sumTot(0) + sumTot(1) + sumTot(2) + sumQHR(0) + sumQHR(1)) / sumTotP, gbUM(15).Precision))
                    ' For example, MT 300000, LT 60000, A/C 0, QHR1 90000 and QHR2 0 over an input
                    ' of 150000 give 3.
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Seasonal COP system [" & gbUM(19).Unità & "/" & gbUM(19).Unità & "]"
                End If
                If ck_1HR.Checked Then
                    ' The first heat recovery energy row appears when ck_1HR is checked.
                    tbl_seasYearResults.Rows.Add(sumQHR(0).ToString("### ### ##0"))
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Heat Recovery Energy (1st) [" & gbUM(19).Unità & "]"
                    ' The second heat recovery row is only checked for inside the first, so it
                    ' never appears without the first.
                    If ck_2HR.Checked Then
                        tbl_seasYearResults.Rows.Add(sumQHR(1).ToString("### ### ##0"))
                        tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Heat Recovery Energy (2nd) [" & gbUM(19).Unità & "]"
                    End If
                End If
                ' Peak capacities are kept in base units during the loop and converted to the
                ' capacity unit only here.
                tbl_seasYearResults.Rows.Add(gbUM(0).CustomUM(QGC_max).ToString)
                ' The gas cooler peak is always shown, converted to the capacity unit.
                tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Maximum Gas Cooler Capacity [" & gbUM(0).Unità & "]"
                If ck_FGBIHE.Checked Then
                    tbl_seasYearResults.Rows.Add(gbUM(0).CustomUM(QFGB_max).ToString)
                    ' With box index 0 and ck_E_IHEOH checked, both the yearly row and the HE grid
                    ' column are labelled FGSH; otherwise they are labelled FGBSH.
                    If box_FGBIHE.SelectedIndex = 0 AndAlso ck_E_IHEOH.Checked Then
                        tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Maximum FGSH Capacity [" & gbUM(0).Unità & "]"
                        ' vbCr splits the header text into a name line and a unit line.
                        tbl_Seasonal_HE.Columns("HE_FGBSH").HeaderText = "Q_FGSH" & vbCr & "[" & gbUM(0).Unità & "]"
                    Else
                        tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Maximum FGBSH Capacity [" & gbUM(0).Unità & "]"
                        tbl_Seasonal_HE.Columns("HE_FGBSH").HeaderText = "Q_FGBSH" & vbCr & "[" & gbUM(0).Unità & "]"
                    End If
                End If
                ' The ESH row appears only when box_FGBIHE is not index 0, which matches the ESH
                ' column visibility set further down.
                If ck_E_IHEOH.Checked AndAlso box_FGBIHE.SelectedIndex <> 0 Then
                    ' The ESH peak row appears only when both conditions hold.
                    tbl_seasYearResults.Rows.Add(gbUM(0).CustomUM(QESH_max).ToString)
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Maximum ESH Capacity [" & gbUM(0).Unità & "]"
                End If
                If ck_IHEOHM.Checked Then
                    ' Each remaining peak row depends only on its own option checkbox.
                    tbl_seasYearResults.Rows.Add(gbUM(0).CustomUM(QIHEMT_max).ToString)
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Maximum MIHE Capacity [" & gbUM(0).Unità & "]"
                End If
                If ck_IHEOHB.Checked Then
                    tbl_seasYearResults.Rows.Add(gbUM(0).CustomUM(QIHELT_max).ToString)
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Maximum BIHE Capacity [" & gbUM(0).Unità & "]"
                End If
                If ck_B_DOT.Checked Then
                    tbl_seasYearResults.Rows.Add(gbUM(0).CustomUM(QDeSH_max).ToString)
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Maximum DeSH Capacity [" & gbUM(0).Unità & "]"
                End If
                ' The transcritical hour count includes warning hours, because they pass the
                ' validity test.
                tbl_seasYearResults.Rows.Add(sumTransCrit.ToString("### ### ##0"))
                tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Transcritical operation hours [h]"
                ' Subcritical hours are what remains of 8760 after transcritical and error hours.
                ' Warning hours count as operating hours.
                tbl_seasYearResults.Rows.Add((8760 - sumTransCrit - sumTotError).ToString("### ### ##0"))
                ' For example, 5000 transcritical hours and 60 error hours leave 8760 − 5060 =
                ' 3700 subcritical hours.
                tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Subcritical operation hours [h]"
                ' The parallel compressor hours are the economizer table's row count: valid hours
                ' with E1 flow above zero plus invalid hours with CTemp(3) set.
                If tbl_Seasonal_ECO.RowCount > 0 Then
                    ' The row is omitted when the economizer grid is empty.
                    tbl_seasYearResults.Rows.Add(tbl_Seasonal_ECO.RowCount.ToString("### ### ##0"))
                    tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Parallel comp. working hours [h]"
                End If

                ' Error and warning hours are always listed, even when they are zero.
                tbl_seasYearResults.Rows.Add(sumTotError.ToString("### ### ##0"))
                tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Error hours [h]"
                tbl_seasYearResults.Rows.Add(sumWarning.ToString("### ### ##0"))
                tbl_seasYearResults.Rows(tbl_seasYearResults.Rows.Count - 1).HeaderCell.Value = "Warning hours [h]"

                ' Errors or a mix of errors and warnings give the red message; warnings alone give
                ' the orange one.
                If sumTotError > 0 Then
                    ' The same label shows the message in all three cases. Only its text and
                    ' colour change.
                    If sumWarning > 0 Then
                        lbl_msgAttention.Visible = True
                        lbl_msgAttention.Text = "Attention: some errors and warnings have occurred" & vbCr & _
                                    "Please check ""Info"" column in the system table" & vbCr & _
                                    "Seasonal Results may be affected by errors"
                        ' Alpha 100 makes the label colour semi-transparent.
                        lbl_msgAttention.ForeColor = Color.FromArgb(100, 255, 0, 0)
                    Else
                        lbl_msgAttention.Visible = True
                        lbl_msgAttention.Text = "Attention: some errors have occurred" & vbCr & _
                                               "Please check ""Info"" column in the system table" & vbCr & _
                                               "Seasonal Results may be affected by errors"
                        ' The errors-only message uses the same semi-transparent red.
                        lbl_msgAttention.ForeColor = Color.FromArgb(100, 255, 0, 0)
                    End If
                Else
                    If sumWarning > 0 Then
                        lbl_msgAttention.Visible = True
                        lbl_msgAttention.Text = "Attention: some warnings have occurred" & vbCr & _
                                    "Please check ""Info"" column in the system table"
                        ' Warnings alone use semi-transparent orange, made of red 255 and green
                        ' 128.
                        lbl_msgAttention.ForeColor = Color.FromArgb(100, 255, 128, 0)
                    Else
                        ' With no errors and no warnings the label is hidden, so a message from an
                        ' earlier run does not stay on screen.
                        lbl_msgAttention.Visible = False
                    End If
                End If

                ' Each compressor column is visible only when the input has units of that kind.
                ' Second-rack columns also need their rack checkbox.
                tbl_Seasonal_MT.Columns("MT_nFS1").Visible = (ud_1MT_FS1.Value > 0)
                ' A capacity-controlled unit is shown in two columns, its count and its step
                ' value, so both follow ud_1MT_Capa1.
                tbl_Seasonal_MT.Columns("MT_nCapa1").Visible = (ud_1MT_Capa1.Value > 0)
                tbl_Seasonal_MT.Columns("MT_StepCapa1").Visible = (ud_1MT_Capa1.Value > 0)
                tbl_Seasonal_MT.Columns("MT_nVS1").Visible = (ud_1MT_VS1.Value > 0)
                tbl_Seasonal_MT.Columns("MT_f1").Visible = (ud_1MT_VS1.Value > 0)
                ' The second-rack columns need both a positive count and the rack checkbox. And
                ' evaluates both sides, which has no side effect for these reads.
                tbl_Seasonal_MT.Columns("MT_nFS2").Visible = (ud_1MT_FS2.Value > 0 And ck_1MT_C2.Checked)
                tbl_Seasonal_MT.Columns("MT_nCapa2").Visible = (ud_1MT_Capa2.Value > 0 And ck_1MT_C2.Checked)
                tbl_Seasonal_MT.Columns("MT_StepCapa2").Visible = (ud_1MT_Capa2.Value > 0 And ck_1MT_C2.Checked)
                tbl_Seasonal_MT.Columns("MT_nVS2").Visible = (ud_1MT_VS2.Value > 0 And ck_1MT_C2.Checked)
                tbl_Seasonal_MT.Columns("MT_f2").Visible = (ud_1MT_VS2.Value > 0 And ck_1MT_C2.Checked)
                ' The intermediate pressure column is shown in both the MT and the main grid only
                ' when ck_FGas is checked.
                tbl_Seasonal_MT.Columns("MT_Pmd").Visible = ck_FGas.Checked
                tbl_Seasonal.Columns("Pmd").Visible = ck_FGas.Checked
                ' Hiding pInt from the legend does not remove its points. These are only added in
                ' hours when CTemp(4) holds.
                PressSeasChart.Series("pInt").IsVisibleInLegend = ck_FGas.Checked
                ' All optional tabs are removed, then only those whose table got rows are added
                ' back. A rerun therefore starts from the same tab set, and the tab order follows
                ' the adds below.
                tabSeasonalResults.TabPages.Remove(tabMT2)
                tabSeasonalResults.TabPages.Remove(tabLT)
                tabSeasonalResults.TabPages.Remove(tabEco)
                tabSeasonalResults.TabPages.Remove(tabHE)
                tabSeasonalResults.TabPages.Remove(tabEjector)

                If tbl_Seasonal_MT2.RowCount > 0 Then
                    ' Tabs are added in the order MT2, LT, Eco, HE, so that is their order after
                    ' the fixed tabs.
                    tabSeasonalResults.TabPages.Add(tabMT2)
                    ResSeas_chart.Series("resQMT2").IsVisibleInLegend = True
                    ResSeas_chart.Series("reqQMT2").IsVisibleInLegend = True
                    tbl_Seasonal.Columns("QMT2").Visible = True
                    tbl_Seasonal.Columns("MT2LoadMatch").Visible = True
                    PressSeasChart.Series("pMT2").IsVisibleInLegend = True
                    ' MT2 compressor column visibility follows the same count and second-rack
                    ' rules as MT.
                    tbl_Seasonal_MT2.Columns("MT2_nFS1").Visible = (ud_2MT_FS1.Value > 0)
                    tbl_Seasonal_MT2.Columns("MT2_nVS1").Visible = (ud_2MT_VS1.Value > 0)
                    tbl_Seasonal_MT2.Columns("MT2_f1").Visible = (ud_2MT_VS1.Value > 0)
                    tbl_Seasonal_MT2.Columns("MT2_nFS2").Visible = (ud_2MT_FS2.Value > 0 And ck_2MT_C2.Checked)
                    tbl_Seasonal_MT2.Columns("MT2_nVS2").Visible = (ud_2MT_VS2.Value > 0 And ck_2MT_C2.Checked)
                    tbl_Seasonal_MT2.Columns("MT2_f2").Visible = (ud_2MT_VS2.Value > 0 And ck_2MT_C2.Checked)
                Else

                    ' Hiding the MT2 legend entries alone would still leave lines drawn, so their
                    ' points are also cleared just below.
                    ResSeas_chart.Series("resQMT2").IsVisibleInLegend = False
                    ResSeas_chart.Series("reqQMT2").IsVisibleInLegend = False
                    ' The MT2 points are cleared so that a run without MT2 rows draws nothing for
                    ' the MT2 series.
                    ResSeas_chart.Series("resQMT2").Points.Clear()
                    ResSeas_chart.Series("reqQMT2").Points.Clear()
                    tbl_Seasonal.Columns("QMT2").Visible = False
                    tbl_Seasonal.Columns("MT2LoadMatch").Visible = False
                    PressSeasChart.Series("pMT2").IsVisibleInLegend = False
                End If
                If tbl_Seasonal_LT.RowCount > 0 Then
                    ' The LT tab and its columns follow the LT grid's RowCount.
                    tabSeasonalResults.TabPages.Add(tabLT)
                    ResSeas_chart.Series("resQLT").IsVisibleInLegend = True
                    ResSeas_chart.Series("reqQLT").IsVisibleInLegend = True
                    tbl_Seasonal.Columns("QLT").Visible = True
                    tbl_Seasonal.Columns("LTLoadMatch").Visible = True
                    PressSeasChart.Series("pLT").IsVisibleInLegend = True
                    ' Booster compressor columns follow the booster count fields and the
                    ' second-rack checkbox.
                    tbl_Seasonal_LT.Columns("LT_nFS1").Visible = (ud_B_FS1.Value > 0)
                    tbl_Seasonal_LT.Columns("LT_nVS1").Visible = (ud_B_VS1.Value > 0)
                    tbl_Seasonal_LT.Columns("LT_f1").Visible = (ud_B_VS1.Value > 0)
                    tbl_Seasonal_LT.Columns("LT_nFS2").Visible = (ud_B_FS2.Value > 0 And ck_B_C2.Checked)
                    tbl_Seasonal_LT.Columns("LT_nVS2").Visible = (ud_B_VS2.Value > 0 And ck_B_C2.Checked)
                    tbl_Seasonal_LT.Columns("LT_f2").Visible = (ud_B_VS2.Value > 0 And ck_B_C2.Checked)
                Else

                    ' Without LT rows, the LT series are hidden from the legend and emptied.
                    ResSeas_chart.Series("resQLT").IsVisibleInLegend = False
                    ResSeas_chart.Series("reqQLT").IsVisibleInLegend = False
                    ResSeas_chart.Series("resQLT").Points.Clear()
                    ResSeas_chart.Series("reqQLT").Points.Clear()
                    tbl_Seasonal.Columns("QLT").Visible = False
                    tbl_Seasonal.Columns("LTLoadMatch").Visible = False
                    PressSeasChart.Series("pLT").IsVisibleInLegend = False
                End If
                If tbl_Seasonal_ECO.RowCount > 0 Then
                    ' The economizer tab is only added when the ECO grid has rows, which includes
                    ' invalid hours with CTemp(3) set.
                    tabSeasonalResults.TabPages.Add(tabEco)
                    tbl_Seasonal_ECO.Columns("ECO_QAC").Visible = ck_AC.Checked
                    tbl_Seasonal.Columns("QAC").Visible = ck_AC.Checked
                    tbl_Seasonal_ECO.Columns("ECO_nFS1").Visible = (ud_E_FS1.Value > 0)
                    ' The ECO count and step columns are shown only with ck_E_CapaFlex checked,
                    ' and the VS and f columns only without it, so the two pairs never show
                    ' together.
                    tbl_Seasonal_ECO.Columns("ECO_nCapa1").Visible = (ud_E_Capa1.Value > 0 And ck_E_CapaFlex.Checked)
                    tbl_Seasonal_ECO.Columns("ECO_StepCapa1").Visible = (ud_E_Capa1.Value > 0 And ck_E_CapaFlex.Checked)
                    tbl_Seasonal_ECO.Columns("ECO_nVS1").Visible = (ud_E_VS1.Value > 0 And Not ck_E_CapaFlex.Checked)
                    tbl_Seasonal_ECO.Columns("ECO_f1").Visible = (ud_E_VS1.Value > 0 And Not ck_E_CapaFlex.Checked)
                    tbl_Seasonal_ECO.Columns("ECO_nFS2").Visible = (ud_E_FS2.Value > 0 And ck_E_C2.Checked)
                    tbl_Seasonal_ECO.Columns("ECO_nCapa2").Visible = (ud_E_Capa2.Value > 0 And ck_E_C2.Checked And ck_E_CapaFlex.Checked)
                    tbl_Seasonal_ECO.Columns("ECO_StepCapa2").Visible = (ud_E_Capa2.Value > 0 And ck_E_C2.Checked And ck_E_CapaFlex.Checked)
                    tbl_Seasonal_ECO.Columns("ECO_nVS2").Visible = (ud_E_VS2.Value > 0 And ck_E_C2.Checked And Not ck_E_CapaFlex.Checked)
                    tbl_Seasonal_ECO.Columns("ECO_f2").Visible = (ud_E_VS2.Value > 0 And ck_E_C2.Checked And Not ck_E_CapaFlex.Checked)
                End If
                If tbl_Seasonal_HE.RowCount > 0 Then
                    ' The HE tab appears when any hour wrote a heat exchanger row.
                    tabSeasonalResults.TabPages.Add(tabHE)
                    tbl_Seasonal_HE.Columns("HE_FGBSH").Visible = ck_FGBIHE.Checked
                    ' The ESH column uses the same condition as the ESH yearly row, so the two
                    ' appear together.
                    tbl_Seasonal_HE.Columns("HE_ESH").Visible = ck_E_IHEOH.Checked And Not box_FGBIHE.SelectedIndex = 0
                    tbl_Seasonal_HE.Columns("HE_IHEMT").Visible = ck_IHEOHM.Checked
                    tbl_Seasonal_HE.Columns("HE_IHELT").Visible = ck_IHEOHB.Checked
                    tbl_Seasonal_HE.Columns("HE_DeSH").Visible = ck_B_DOT.Checked
                    tbl_Seasonal_HE.Columns("HE_Pmd").Visible = ck_FGas.Checked
                End If

                ' The heat recovery columns of the main grid follow their checkboxes, whatever
                ' values were written.
                tbl_Seasonal.Columns("QHR1").Visible = ck_1HR.Checked
                tbl_Seasonal.Columns("QHR1LoadMatch").Visible = ck_1HR.Checked
                tbl_Seasonal.Columns("QHR2").Visible = ck_2HR.Checked
                tbl_Seasonal.Columns("QHR2LoadMatch").Visible = ck_2HR.Checked
                ResSeas_chart.Series("resQHR1").IsVisibleInLegend = ck_1HR.Checked
                ResSeas_chart.Series("reqQHR1").IsVisibleInLegend = ck_1HR.Checked
                If Not ck_1HR.Checked Then
                    ResSeas_chart.Series("resQHR1").Points.Clear()
                    ' A series for an unchecked option is emptied and made Transparent. The
                    ' Finally block at the start of the next run restores its colour.
                    ResSeas_chart.Series("resQHR1").Color = Color.Transparent
                    ResSeas_chart.Series("reqQHR1").Points.Clear()
                    ResSeas_chart.Series("reqQHR1").Color = Color.Transparent
                End If
                ' The second recovery's legend and points follow ck_2HR independently of ck_1HR.
                ResSeas_chart.Series("resQHR2").IsVisibleInLegend = ck_2HR.Checked
                ResSeas_chart.Series("reqQHR2").IsVisibleInLegend = ck_2HR.Checked
                If Not ck_2HR.Checked Then
                    ResSeas_chart.Series("resQHR2").Points.Clear()
                    ResSeas_chart.Series("resQHR2").Color = Color.Transparent
                    ResSeas_chart.Series("reqQHR2").Points.Clear()
                    ResSeas_chart.Series("reqQHR2").Color = Color.Transparent
                End If
                ' The COP and gas cooler series keep their legend entries but lose all points and
                ' are drawn Transparent, so only the table carries those values.
                ResSeas_chart.Series("resCOP").IsVisibleInLegend = True
                ' The COP legend entry stays, but the plotted points are removed.
                ResSeas_chart.Series("resCOP").Points.Clear()
                ResSeas_chart.Series("resCOP").Color = Color.Transparent
                ' The system COP legend and column appear with A/C or heat recovery on, matching
                ' the average and seasonal system COP rows.
                ResSeas_chart.Series("resCOPsys").IsVisibleInLegend = ck_AC.Checked Or ck_1HR.Checked
                ResSeas_chart.Series("resCOPsys").Points.Clear()
                ResSeas_chart.Series("resCOPsys").Color = Color.Transparent
                tbl_Seasonal.Columns("COPsys").Visible = ck_AC.Checked Or ck_1HR.Checked
                If ck_AC.Checked OrElse ck_1HR.Checked Then
                    ' The COP legend and column header follow the same A/C or heat recovery test
                    ' as the yearly COP labels.
                    ResSeas_chart.Series("resCOP").LegendText = "COP ref"
                    tbl_Seasonal.Columns("COP").HeaderText = "COP ref [-]"
                Else
                    ResSeas_chart.Series("resCOP").LegendText = "COP"
                    tbl_Seasonal.Columns("COP").HeaderText = "COP [-]"
                End If
                ' The gas cooler series keeps its legend entry, but its points are cleared.
                ResSeas_chart.Series("resQGC").IsVisibleInLegend = True
                ResSeas_chart.Series("resQGC").Points.Clear()
                ResSeas_chart.Series("resQGC").Color = Color.Transparent
                ' This statement sets the QAC column's visibility last, so it overrides the ECO
                ' block's setting above.
                tbl_Seasonal.Columns("QAC").Visible = ck_AC.Checked
                tbl_Seasonal.Columns("QACLoadMatch").Visible = ck_AC.Checked
                ResSeas_chart.Series("resQAC").IsVisibleInLegend = ck_AC.Checked
                ResSeas_chart.Series("reqQAC").IsVisibleInLegend = ck_AC.Checked
                If Not ck_AC.Checked Then
                    ResSeas_chart.Series("resQAC").Points.Clear()
                    ResSeas_chart.Series("resQAC").Color = Color.Transparent
                    ResSeas_chart.Series("reqQAC").Points.Clear()
                    ResSeas_chart.Series("reqQAC").Color = Color.Transparent
                End If
                ' The EVA_aux column is hidden unless gbEvaAux is set, although its sum was built
                ' in every valid hour.
                tbl_Seasonal.Columns("EVA_aux").Visible = gbEvaAux
                ResSeas_chart.Series("EVA_aux").IsVisibleInLegend = gbEvaAux
                ResSeas_chart.Series("EVA_aux").IsVisibleInLegend = gbEvaAux
                If Not gbEvaAux Then
                    ResSeas_chart.Series("EVA_aux").Points.Clear()
                    ResSeas_chart.Series("EVA_aux").Color = Color.Transparent
                    ResSeas_chart.Series("EVA_aux").Points.Clear()
                    ResSeas_chart.Series("EVA_aux").Color = Color.Transparent

                End If

                ' showWps is forced off at the start of this routine, so the working point tab is
                ' always removed here.
                If Not showWps Then tabSeasonalResults.TabPages.Remove(tabWps)

                ' cicloSeas still holds the cycle of the last step built in OptimizeTSeasCalc, the
                ' TambMax step, and that cycle is stored in CicloStampatoSeas.
                CicloStampatoSeas = cicloSeas
                ' lbl_weatherSource must contain "*". The part after the first "*", with leading
                ' spaces trimmed, is stored as the source.
                CicloStampatoSeas.fonte = lbl_weatherSource.Text.ToString.Split("*"c)(1).ToString.TrimStart(" "c)
                ' The flag is reset only on this path. When the optimisation returns 21, it stays
                ' set from the start of the routine.
                isSeasonalCalc = False 'variabile usata nel ciclo di assegnazione del dataset locale
                ' The results tab is shown first, and printing is enabled only when the tab is
                ' really present.
                TabPageModule.ShowTabPage(tabC, "tabSeasResults", -1)
                ' mPrint is only enabled after ShowTabPage has put the results tab in tabC.
                If tabC.TabPages.Contains(tabSeasResults) Then mPrint.Enabled = True
                ' Selecting the tab after it is shown brings the results to the front.
                tabC.SelectedTab = tabSeasResults
                ' A DataGridView selects its first cell when it is filled, so the selection is
                ' cleared on every results grid to leave no cell highlighted.
                tbl_Seasonal.ClearSelection()
                tbl_Seasonal_MT.ClearSelection()
                tbl_Seasonal_MT2.ClearSelection()
                tbl_Seasonal_ECO.ClearSelection()
                tbl_Seasonal_LT.ClearSelection()
                tbl_Seasonal_HE.ClearSelection()
                tbl_seasYearResults.ClearSelection()

            Else

                ' When listaCicli is empty, Res is the code returned by Ciclo.InputCkCycle in
                ' OptimizeTSeasCalc, and each case names that input problem.
                Select Case Res
                    Case 1
                        ' Codes 1 to 4 name the first, second and third MT levels and the LT
                        ' level, in the same numbering as the per-step compressor codes.
                        MsgBox("Warning: Intermediate Pressure not compatible with Evaporating Pressure in First Medium Temperature Level", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 2
                        MsgBox("Warning: Intermediate Pressure not compatible with Evaporating Pressure in Second Medium Temperature Level", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 3
                        MsgBox("Warning: Intermediate Pressure not compatible with Evaporating Pressure in Third Medium Temperature Level", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 4
                        MsgBox("Warning: Intermediate Pressure not compatible with Evaporating Pressure in Low Temperature Level", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 7
                        MsgBox("Warning: Intermediate Pressure too high", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 8
                        MsgBox("Warning: Desuperheater Outlet Temperature too low", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 9
                        ' Ciclo is the cycle that OptimizeTSeasCalc initialised with −99. Its
                        ' TK_Application decides whether the gas cooler or the condenser message
                        ' is shown.
                        If Ciclo.TK_Application Then
                            MsgBox("Warning: Intermediate Pressure not compatible with Gas Cooler Outlet Temperature", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                        Else
                            MsgBox("Warning: Intermediate Pressure not compatible with Condenser Outlet Temperature", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                        End If
                    Case 10
                        MsgBox("Warning: Gas Cooler Pressure not compatible with Transcritical Application", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    ' Case 17 sits between 10 and 11, which is harmless because the order of
                    ' distinct constant cases does not affect which one matches.
                    Case 17
                        MsgBox("Warning: Intermediate Pressure not compatible with Flash Gas Bypass superheating", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 11
                        MsgBox("Warning: Condensing Temperature not compatible with Subcritical Application", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case 21
                        ' Code 21 is shown when a selected level has no compressor entered.
                        MsgBox("Warning: Enter at least one compressors for every selected level", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                    Case Else
                        ' Codes without a case here, such as 5 or 6, fall through to the generic
                        ' input message.
                        MsgBox("Warning: Wrong Input Data", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
                End Select
            End If

            ' The cursor is restored after either outcome of the optimisation.
            Me.Cursor = Cursors.Default

        Else 'Warning per opzione Isola in testa al foglio errori e risultati
            ' In any other calculation option nothing is cleared or computed; the grids and charts
            ' keep whatever they held before.
            MsgBox("Warning: Invalid calculation option selected. Please choose ""Seasonal"" mode in top menu bar.", MsgBoxStyle.Critical, "Welrevio Selection Software - CO2")
        End If

    End Sub

#End Region

End Class
