' Redraws the zoom chart on frm_ZoomHP around a point chosen on the main chart. AggiornaChartZoom
' is the entry point. It sets the zoom axis limits from the main chart's axes and clears every
' series. It then calls RecuperaSfondoZoom to reload the background curves from the database,
' DisegnaLineeZoom to trace the cycle paths and DisegnaPuntiZoom to add labelled markers, in that
' order, and finally asks frm_Main to run CalcHeatRecovery. Every plotted value has its X passed
' through frm_Main.gbUM(17).CustomUM and its Y through frm_Main.gbUM(7).CustomUM; for working
' points X is H / 1000 and Y is p. Cycle points are fetched from the shared working-point list by
' their OP label string.
Imports System.Math
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D

Module LibreriaGraficoZoom

    Public GraficoPathZoom, GraficoPointZoom, GraficoStringZoom, GraficoLineZoom, GraficoGridZoom, GraficoGridStringZoom As List(Of GraphicsPath)
    Public GraficoZoom As Bitmap
    ''' <summary>
    ''' Set to True at the end of RecuperaSfondoZoom whether or not its queries succeeded, so it
    ''' records that a load was attempted, not that background series exist.
    ''' </summary>
    Public DisegnatoSfondoZoom As Boolean = False

    ''' <summary>
    ''' x and y are compared directly with the main chart's axis limits, so they must be in that
    ''' chart's displayed units. The zoom window is CustomUM(50) either side of x and CustomUM(20)
    ''' either side of y, widened to CustomUM(100) and CustomUM(40) from an edge when pinned. Sel
    ''' picks the cycle to draw.
    ''' </summary>
    Public Sub AggiornaChartZoom(ByVal x As Double, ByVal y As Double, ByVal Sel As Integer)
        Dim j As Integer

        ' Near an edge the window is pinned to that edge instead of centred. Example: if
        ' CustomUM(50) gives 50 and the main X axis runs from 100 to 600, x = 120 lands here and
        ' the zoom shows 100 to 100 + CustomUM(100), while x = 300 lands in the final branch and
        ' shows 250 to 350.
        If x < frm_Main.ph_Chart.ChartAreas("ChartArea1").AxisX.Minimum + frm_Main.gbUM(17).CustomUM(50) Then
            frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisX.Minimum = frm_Main.ph_Chart.ChartAreas("ChartArea1").AxisX.Minimum
            frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisX.Maximum = frm_Main.ph_Chart.ChartAreas("ChartArea1").AxisX.Minimum + frm_Main.gbUM(17).CustomUM(100)
        ElseIf x > frm_Main.ph_Chart.ChartAreas("ChartArea1").AxisX.Maximum - frm_Main.gbUM(17).CustomUM(50) Then
            frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisX.Minimum = frm_Main.ph_Chart.ChartAreas("ChartArea1").AxisX.Maximum - frm_Main.gbUM(17).CustomUM(100)
            frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisX.Maximum = frm_Main.ph_Chart.ChartAreas("ChartArea1").AxisX.Maximum
        Else
            frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisX.Minimum = x - frm_Main.gbUM(17).CustomUM(50)
            frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisX.Maximum = x + frm_Main.gbUM(17).CustomUM(50)
        End If

        ' Same clamping rule for the vertical axis, using CustomUM(20) as the half-height and
        ' CustomUM(40) as the full height of a pinned window.
        If y < frm_Main.ph_Chart.ChartAreas("ChartArea1").AxisY.Minimum + frm_Main.gbUM(7).CustomUM(20) Then
            frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisY.Minimum = frm_Main.ph_Chart.ChartAreas("ChartArea1").AxisY.Minimum
            frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisY.Maximum = frm_Main.ph_Chart.ChartAreas("ChartArea1").AxisY.Minimum + frm_Main.gbUM(7).CustomUM(40)
        ElseIf y > frm_Main.ph_Chart.ChartAreas("ChartArea1").AxisY.Maximum - frm_Main.gbUM(7).CustomUM(20) Then
            frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisY.Minimum = frm_Main.ph_Chart.ChartAreas("ChartArea1").AxisY.Maximum - frm_Main.gbUM(7).CustomUM(40)
            frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisY.Maximum = frm_Main.ph_Chart.ChartAreas("ChartArea1").AxisY.Maximum
        Else
            frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisY.Minimum = y - frm_Main.gbUM(7).CustomUM(20)
            frm_ZoomHP.ph_ChartZoom.ChartAreas("ChartArea1").AxisY.Maximum = y + frm_Main.gbUM(7).CustomUM(20)
        End If

        ' Removing every series, background included, is what lets the Series.Add calls in the
        ' three drawing routines succeed with fixed names. It also means the background must be
        ' rebuilt on every update.
        frm_ZoomHP.ph_ChartZoom.Series.Clear()

        ' The background is not cached: each zoom update runs both table queries against Cn again
        ' and re-adds every curve point.
        RecuperaSfondoZoom(frm_Main.Cn)

        ' Sel = 0 draws frm_Main.CicloStampato; Sel = n for n >= 1 draws CicliSel(n - 1), so a Sel
        ' beyond that list's size throws. Lines are added before points, so the marker series
        ' comes last in the collection and is painted over the lines.
        If Sel = 0 Then
            DisegnaLineeZoom(frm_Main.CicloStampato, frm_Main.WPs)
            DisegnaPuntiZoom(frm_Main.CicloStampato, frm_Main.WPs)
        Else
            DisegnaLineeZoom(frm_Main.CicliSel(Sel - 1), frm_Main.WPs)
            DisegnaPuntiZoom(frm_Main.CicliSel(Sel - 1), frm_Main.WPs)
        End If

        ' Runs once per zoom update, after all zoom series have been rebuilt.
        frm_Main.CalcHeatRecovery(True)

    End Sub

    ''' <summary>
    ''' Reads two tables and turns each column after the first into one chart series. Column 0 holds
    ''' the Y value of each row, shared by every curve in that table, and column k holds the X value
    ''' of curve k on that row. All steps sit in one Try, so a failure at any point stops further
    ''' drawing, keeps the series already added and still sets DisegnatoSfondoZoom.
    ''' </summary>
    Public Sub RecuperaSfondoZoom(ByRef Cn As OleDbConnection)

        Dim k, j, Nr, Nc As Integer
        Dim SQLString As String
        Dim Cmd As OleDbCommand
        Dim Ds As DataSet
        Dim Da As OleDbDataAdapter

        ' One adapter serves both queries; only its SelectCommand is swapped between them.
        Da = New OleDbDataAdapter

        Try

            'LEGGO CURVE DI ISOTERME
            SQLString = "SELECT * FROM tblIsoTherms "
            Cmd = New OleDbCommand(SQLString, Cn)
            Da.SelectCommand = Cmd
            Ds = New DataSet
            ' DataAdapter.Fill opens Cn if it is closed and closes it again afterwards, so the
            ' caller may pass either a closed or an open connection.
            Da.Fill(Ds, "tblIsoTherms")

            Nr = Ds.Tables("tblIsoTherms").Rows.Count
            Nc = Ds.Tables("tblIsoTherms").Columns.Count

            ' k starts at 1 because column 0 is the shared Y column. The series name embeds -50 +
            ' 10 * (k - 1): column 1 becomes "Isotherms (-50)", column 2 "Isotherms (-40)" and
            ' column 20 "Isotherms (140)". The fixed step keeps every name distinct, which
            ' Series.Add requires.
            For k = 1 To Nc - 1
                frm_ZoomHP.ph_ChartZoom.Series.Add("Isotherms (" & (-50 + 10 * (k - 1)) & ")")
                frm_ZoomHP.ph_ChartZoom.Series("Isotherms (" & (-50 + 10 * (k - 1)) & ")").IsVisibleInLegend = False
                ' With the mapping above, columns 1 to 19 (labels -50 to 130) are drawn orange-red
                ' and column 20 onward (labels 140 and above) black; both branches use a solid
                ' line.
                If -50 + 10 * (k - 1) < 140 Then
                    frm_ZoomHP.ph_ChartZoom.Series("Isotherms (" & (-50 + 10 * (k - 1)) & ")").Color = Color.OrangeRed
                    frm_ZoomHP.ph_ChartZoom.Series("Isotherms (" & (-50 + 10 * (k - 1)) & ")").BorderDashStyle = ChartDashStyle.Solid
                Else
                    frm_ZoomHP.ph_ChartZoom.Series("Isotherms (" & (-50 + 10 * (k - 1)) & ")").Color = Color.Black
                    frm_ZoomHP.ph_ChartZoom.Series("Isotherms (" & (-50 + 10 * (k - 1)) & ")").BorderDashStyle = ChartDashStyle.Solid
                End If

                For j = 0 To Nr - 1
                    ' DoEvents runs once per point, keeping the window responsive while many
                    ' points are added. It also lets other UI event handlers run before the
                    ' current series is complete.
                    Application.DoEvents()
                    ' Row j contributes one point: X is column k converted by gbUM(17), Y is
                    ' column 0 converted by gbUM(7). The cell values reach CustomUM as untyped
                    ' Objects straight from the DataRow.
                    frm_ZoomHP.ph_ChartZoom.Series("Isotherms (" & (-50 + 10 * (k - 1)) & ")").Points.AddXY(frm_Main.gbUM(17).CustomUM(Ds.Tables(0).Rows(j)(k)), frm_Main.gbUM(7).CustomUM(Ds.Tables(0).Rows(j)(0)))
                Next
                frm_ZoomHP.ph_ChartZoom.Series("Isotherms (" & (-50 + 10 * (k - 1)) & ")").ChartArea = "ChartArea1"
                frm_ZoomHP.ph_ChartZoom.Series("Isotherms (" & (-50 + 10 * (k - 1)) & ")").ChartType = SeriesChartType.Line
            Next
            ' Empties the isotherm table before the dataset variable is replaced for the second
            ' query.
            Ds.Clear()

            'LEGGO CAMPANA DI SATURAZIONE (CURVE ISOENTROPICHE)
            SQLString = "SELECT * FROM tblCampana "
            ' The same pattern is reused for the saturation table.
            Cmd = New OleDbCommand(SQLString, Cn)
            Da.SelectCommand = Cmd
            Ds = New DataSet
            Da.Fill(Ds, "tblCampana")

            Nr = Ds.Tables("tblCampana").Rows.Count
            Nc = Ds.Tables("tblCampana").Columns.Count

            ' One spline per column after the first, named by column index ("Campana (1)",
            ' "Campana (2)" and so on) rather than by a value. All are black with BorderWidth 2,
            ' twice the chart's default line width, so they stand out from the isotherms.
            For k = 1 To Nc - 1
                frm_ZoomHP.ph_ChartZoom.Series.Add("Campana (" & k & ")")
                frm_ZoomHP.ph_ChartZoom.Series("Campana (" & k & ")").IsVisibleInLegend = False
                frm_ZoomHP.ph_ChartZoom.Series("Campana (" & k & ")").Color = Color.Black
                For j = 0 To Nr - 1
                    Application.DoEvents()
                    frm_ZoomHP.ph_ChartZoom.Series("Campana (" & k & ")").Points.AddXY(frm_Main.gbUM(17).CustomUM(Ds.Tables(0).Rows(j)(k)), frm_Main.gbUM(7).CustomUM(Ds.Tables(0).Rows(j)(0)))
                Next
                frm_ZoomHP.ph_ChartZoom.Series("Campana (" & k & ")").ChartArea = "ChartArea1"
                frm_ZoomHP.ph_ChartZoom.Series("Campana (" & k & ")").ChartType = SeriesChartType.Spline
                frm_ZoomHP.ph_ChartZoom.Series("Campana (" & k & ")").BorderWidth = 2
            Next
            Ds.Clear()
            Ds.Dispose()

            Da.Dispose()
            Cmd.Dispose()

        Catch ex As Exception

        End Try

        ' Placed after the Try, so it is reached on both the success and the exception path.
        DisegnatoSfondoZoom = True

    End Sub

    ''' <summary>
    ''' Adds one point series holding a circular marker for each visible working point, labelled
    ''' with its OP string. Label placement comes from a fixed case list keyed on OP; several cases
    ''' compare the raw H of related points. Points are looked up through ex_id, so every label a
    ''' case refers to must be present in Wps.
    ''' </summary>
    Public Sub DisegnaPuntiZoom(ByRef C As Cycle, ByRef Wps As List(Of WorkingPoint))

        Dim i As Integer
        Dim p As DataPoint

        Try
            ' If "puntiCiclo" already exists, Series.Add throws and the Catch only empties its
            ' points, so repeated calls reuse the series instead of failing. In that path the
            ' styling lines after Add are skipped and the earlier styling stays in place.
            frm_ZoomHP.ph_ChartZoom.Series.Add("puntiCiclo")
            frm_ZoomHP.ph_ChartZoom.Series("puntiCiclo").IsVisibleInLegend = False
            frm_ZoomHP.ph_ChartZoom.Series("puntiCiclo").ChartArea = "ChartArea1"
            frm_ZoomHP.ph_ChartZoom.Series("puntiCiclo").ChartType = SeriesChartType.Point
            frm_ZoomHP.ph_ChartZoom.Series("puntiCiclo").SmartLabelStyle.Enabled = True
        Catch ex As Exception
            frm_ZoomHP.ph_ChartZoom.Series("puntiCiclo").Points.Clear()
        End Try

        ' Points whose IsVisible is False get no marker at all. The rest are added in Wps order.
        For i = 0 To Wps.Count - 1
            If Wps(i).IsVisible Then
                ' H is divided by 1000 only for plotting. The label tests below compare raw H
                ' values, so the 5000 thresholds are in raw H units.
                p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(i).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(i).p))
                p.Font = New Drawing.Font("Microsoft Sans Serif", 16, FontStyle.Bold)
                p.MarkerColor = Color.SteelBlue
                p.MarkerSize = 20
                p.MarkerStyle = MarkerStyle.Circle
                p.LabelBackColor = Color.White
                p.LabelBorderColor = Color.LightGray
                p.Label = Wps(i).OP
                ' Labels not listed here, and cases that set no custom property, keep the default
                ' position, which SmartLabelStyle may still move to avoid overlaps. The LabelStyle
                ' custom property fixes where the label sits relative to its marker.
                Select Case Wps(i).OP
                    Case "4'", "LT1", "LT2'"
                        p.CustomProperties = "LabelStyle=Bottom"
                    Case "LT3", "5'"
                        p.CustomProperties = "LabelStyle=Left"
                    ' With C(2) True, "6" goes to the left only when "5" and "LT3" have exactly
                    ' equal H. This is an exact Double comparison, so any difference, however
                    ' small, puts the label below.
                    Case "6"
                        If C(2) = False Then
                            p.CustomProperties = "LabelStyle=Bottom"
                        Else
                            If Wps(ex_id(Wps, "5")).H = Wps(ex_id(Wps, "LT3")).H Then
                                p.CustomProperties = "LabelStyle=Left"
                            Else
                                p.CustomProperties = "LabelStyle=Bottom"
                            End If
                        End If
                    Case "E1"
                        p.CustomProperties = "LabelStyle=Right"
                    ' "9" moves to the bottom-left when its H is below that of "7'"; otherwise it
                    ' sits directly below.
                    Case "9"
                        If Wps(ex_id(Wps, "9")).H < Wps(ex_id(Wps, "7'")).H Then
                            p.CustomProperties = "LabelStyle=BottomLeft"
                        Else
                            p.CustomProperties = "LabelStyle=Bottom"
                        End If
                    ' When the Eco flags isActive and isECOIHE are both set, the "8" caption
                    ' becomes "8=8'" under FGBOHConfig 1 and "8=8s" under 0, 2 or 3. The "8s" and
                    ' "8'" cases below blank their own captions under similar, but not identical,
                    ' conditions, so the coinciding pair shows a single caption.
                    Case "8"
                        If C.FGBOHConfig = 1 And C.Eco.isActive And C.Eco.isECOIHE Then
                            p.Label = "8=8'"
                        ElseIf (C.FGBOHConfig = 2 Or C.FGBOHConfig = 3 Or C.FGBOHConfig = 0) And C.Eco.isActive And C.Eco.isECOIHE Then
                            p.Label = "8=8s"
                        End If
                    Case "8s"
                        If C.EcoConfig = True And C.Eco.isActive = True And C.Eco.isECOIHE = True And (C.FGBOHConfig = 0 Or C.FGBOHConfig = 3 Or C.FGBOHConfig = 2) Then
                            p.Label = ""
                        End If
                    Case "8'"
                        If C(3) = True And C.FGBOHConfig = 1 And C.Eco.isECOIHE = True Then
                            p.Label = ""
                        End If
                    ' Example: with Eco isAC and isActive, H("AC") = 250000 and H("4") = 247000,
                    ' the gap of 3000 is under 5000, so "4" goes bottom-left. The "AC" case
                    ' applies the same gap test and goes top-right, pushing the two labels apart.
                    ' AndAlso skips the "AC" lookup when Eco is inactive.
                    Case "4"
                        If Not Wps(ex_id(Wps, "4")).H = Wps(ex_id(Wps, "3")).H Then
                            If C.Eco.isAC Then
                                If C.Eco.isActive = True AndAlso Wps(ex_id(Wps, "AC")).H - Wps(ex_id(Wps, "4")).H < 5000 Then
                                    p.CustomProperties = "LabelStyle=BottomLeft"
                                Else
                                    p.CustomProperties = "LabelStyle=Bottom"
                                End If
                            Else
                                p.CustomProperties = "LabelStyle=Bottom"
                            End If
                        Else
                            p.CustomProperties = "LabelStyle=Bottom"
                        End If
                    ' Unlike the "4" case, this test does not check isAC or isActive before
                    ' comparing against "4".
                    Case "AC"
                        If Wps(ex_id(Wps, "AC")).H - Wps(ex_id(Wps, "4")).H < 5000 Then
                            p.CustomProperties = "LabelStyle=TopRight"
                        Else
                            p.CustomProperties = "LabelStyle=Top"
                        End If
                End Select
                ' Every visible point is added whether or not a placement was set above.
                frm_ZoomHP.ph_ChartZoom.Series("puntiCiclo").Points.Add(p)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Draws the cycle as polylines. Each series joins its points in the order they are added, so
    ''' the sequence of Points.Add calls defines the drawn path. Which paths appear depends on the
    ''' Cycle's indexed flags 0 to 5 and on ConfigInt, FGBOHConfig and EcoConfig. Series that
    ''' receive no points stay on the chart but draw nothing.
    ''' </summary>
    Public Sub DisegnaLineeZoom(ByRef C As Cycle, ByRef Wps As List(Of WorkingPoint))

        Dim i As Integer, s As String = ""
        Dim p As DataPoint

        ' As with the marker series, if "lineeCiclo_1" already exists the first Add throws, the
        ' Catch empties all eight series, and none of the styling below is reapplied.
        Try
            frm_ZoomHP.ph_ChartZoom.Series.Add("lineeCiclo_1")
            frm_ZoomHP.ph_ChartZoom.Series.Add("lineeCiclo_2")
            frm_ZoomHP.ph_ChartZoom.Series.Add("lineeCiclo_3")
            frm_ZoomHP.ph_ChartZoom.Series.Add("lineeCiclo_B")
            frm_ZoomHP.ph_ChartZoom.Series.Add("lineeCiclo_F")
            frm_ZoomHP.ph_ChartZoom.Series.Add("lineeCiclo_E")
            frm_ZoomHP.ph_ChartZoom.Series.Add("lineeCiclo_MixMT")
            frm_ZoomHP.ph_ChartZoom.Series.Add("lineeCiclo_MixFGB")
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").ChartArea = "ChartArea1"
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_2").ChartArea = "ChartArea1"
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_3").ChartArea = "ChartArea1"
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").ChartArea = "ChartArea1"
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_F").ChartArea = "ChartArea1"
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").ChartArea = "ChartArea1"
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixMT").ChartArea = "ChartArea1"
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").ChartArea = "ChartArea1"
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").ChartType = SeriesChartType.Line
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_2").ChartType = SeriesChartType.Line
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_3").ChartType = SeriesChartType.Line
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").ChartType = SeriesChartType.Line
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_F").ChartType = SeriesChartType.Line
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").ChartType = SeriesChartType.Line
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixMT").ChartType = SeriesChartType.Line
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").ChartType = SeriesChartType.Line
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").BorderWidth = 6
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_2").BorderWidth = 6
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_3").BorderWidth = 6
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").BorderWidth = 6
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_F").BorderWidth = 6
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").BorderWidth = 6
            ' The two mixing series are thinner (5) and dashed, setting them apart from the solid
            ' width-6 loop lines; all eight share the brown colour.
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixMT").BorderWidth = 5
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").BorderWidth = 5
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixMT").BorderDashStyle = ChartDashStyle.Dash
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").BorderDashStyle = ChartDashStyle.Dash
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").Color = Color.Brown
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_2").Color = Color.Brown
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_3").Color = Color.Brown
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").Color = Color.Brown
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_F").Color = Color.Brown
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").Color = Color.Brown
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixMT").Color = Color.Brown
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").Color = Color.Brown
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").SmartLabelStyle.Enabled = True
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_2").SmartLabelStyle.Enabled = True
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_3").SmartLabelStyle.Enabled = True
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").SmartLabelStyle.Enabled = True
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_F").SmartLabelStyle.Enabled = True
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").SmartLabelStyle.Enabled = True
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixMT").SmartLabelStyle.Enabled = True
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").SmartLabelStyle.Enabled = True
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").IsVisibleInLegend = False
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_2").IsVisibleInLegend = False
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_3").IsVisibleInLegend = False
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").IsVisibleInLegend = False
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_F").IsVisibleInLegend = False
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").IsVisibleInLegend = False
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixMT").IsVisibleInLegend = False
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").IsVisibleInLegend = False
        Catch ex As Exception
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").Points.Clear()
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_2").Points.Clear()
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_3").Points.Clear()
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").Points.Clear()
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_F").Points.Clear()
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").Points.Clear()
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixMT").Points.Clear()
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").Points.Clear()
        End Try

        ' With C(4) True the multi-loop layout below is drawn; otherwise only the four-point loop
        ' in the final Else.
        If C(4) = True Then

            '	Loop 1
            For i = 2 To 6 + CInt(C(5))
                ' The loop bound is 6 + CInt(C(5)), and in VB CInt(True) is -1, so with C(5) True
                ' the loop covers "2" to "5" and with it False "2" to "6". Position 4 is replaced
                ' by "4'" whenever "4" and "3" differ in H.
                If Not i = 4 Then
                    s = i.ToString
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, s)).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, s)).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").Points.Add(p)
                Else
                    If Not Wps(ex_id(Wps, "4")).H = Wps(ex_id(Wps, "3")).H Then
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "4'")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "4'")).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").Points.Add(p)
                    Else
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "4")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "4")).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").Points.Add(p)
                    End If
                End If
            Next
            ' The loop closes through "1" for ConfigInt 0, 4 or 6, or through "MT1.1" then "MT1.2"
            ' for other values, and then returns to "2". Example, C(5) False and ConfigInt 0: 2,
            ' 3, 4', 5, 6, 1, 2.
            If C.ConfigInt = 0 Or C.ConfigInt = 4 OrElse C.ConfigInt = 6 Then
                p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "1")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "1")).p))
                frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").Points.Add(p)
            Else
                p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT1.1")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT1.1")).p))
                frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").Points.Add(p)
                p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT1.2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT1.2")).p))
                frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").Points.Add(p)
            End If
            p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "2")).p))
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").Points.Add(p)

            'Loop 2
            If C(0) = True Then
                ' Second loop, drawn in order: "6", "MT2.3", "MT2.1", "MT2.2", "MT1.2". The Select
                ' only maps the counter to labels in that order.
                p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "6")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "6")).p))
                frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_2").Points.Add(p)
                For i = 1 To 3
                    Select Case i
                        Case 1
                            s = "MT2.3"
                        Case 2
                            s = "MT2.1"
                        Case 3
                            s = "MT2.2"
                    End Select
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, s)).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, s)).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_2").Points.Add(p)
                Next i
                p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT1.2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT1.2")).p))
                frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_2").Points.Add(p)
            End If

            'Loop 3
            If C(1) = True Then
                ' The third loop branches off "MT2.3" and rejoins at "MT2.2", both second-loop
                ' points, so those labels must exist in Wps whenever C(1) is True.
                p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT2.3")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT2.3")).p))
                frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_3").Points.Add(p)
                For i = 1 To 3
                    Select Case i
                        Case 1
                            s = "MT3.3"
                        Case 2
                            s = "MT3.1"
                        Case 3
                            s = "MT3.2"
                    End Select
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, s)).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, s)).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_3").Points.Add(p)
                Next i
                p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT2.2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT2.2")).p))
                frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_3").Points.Add(p)
            End If

            'Loop Flash Gas Bypass + Loop Ejector
            If C(3) = True Then
                ' With C(3) and EcoConfig, the F path starts at "4'" when "4" and "3" differ in H,
                ' otherwise at "4", then always continues through "8" and "9". Unlike the branch
                ' below, C(5) does not shorten this loop.
                If C.EcoConfig Then
                    If Not Wps(ex_id(Wps, "4")).H = Wps(ex_id(Wps, "3")).H Then
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "4'")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "4'")).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_F").Points.Add(p)
                    Else
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "4")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "4")).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_F").Points.Add(p)
                    End If
                    For i = 8 To 9
                        s = i.ToString
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, s)).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, s)).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_F").Points.Add(p)
                    Next i

                    ' Here the ejector path "8", "E1", "E2", "2" is drawn only when E1's m is
                    ' greater than zero. Without EcoConfig, below, it starts at "4" instead and is
                    ' drawn unconditionally.
                    If Wps(ex_id(Wps, "E1")).m > 0 Then
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "8")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "8")).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").Points.Add(p)
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "E1")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "E1")).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").Points.Add(p)
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "E2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "E2")).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").Points.Add(p)
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "2")).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").Points.Add(p)
                    End If
                Else
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "4")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "4")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").Points.Add(p)
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "E1")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "E1")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").Points.Add(p)
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "E2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "E2")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").Points.Add(p)
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "2")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_E").Points.Add(p)
                End If
                ' The dashed FGB mix joins "9" to "10" for FGBOHConfig 2 or 3, or "9" to "7'" for
                ' config 1 when H("9") exceeds H("7'"); for any other config nothing is drawn.
                ' This line uses And, so "9" and "7'" are looked up whatever the config is.
                If C.FGBOHConfig = 2 Or C.FGBOHConfig = 3 Then
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "9")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "9")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").Points.Add(p)
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "10")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "10")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").Points.Add(p)
                ElseIf C.FGBOHConfig = 1 And Wps(ex_id(Wps, "9")).H > Wps(ex_id(Wps, "7'")).H Then
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "9")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "9")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").Points.Add(p)
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "7'")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "7'")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").Points.Add(p)
                End If
            Else
                ' Without C(3), F runs from "4", through "8s" for FGBOHConfig 1 only, then "8". It
                ' also reaches "9" only when C(5) is False, because CInt(True) = -1 makes the loop
                ' run 8 to 8.
                p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "4")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "4")).p))
                frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_F").Points.Add(p)
                If C.FGBOHConfig = 1 Then
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "8s")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "8s")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_F").Points.Add(p)
                End If
                For i = 8 To 9 + CInt(C(5))
                    s = i.ToString
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, s)).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, s)).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_F").Points.Add(p)
                Next i
                If C.FGBOHConfig = 2 Or C.FGBOHConfig = 3 Then
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "9")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "9")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").Points.Add(p)
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "10")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "10")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").Points.Add(p)
                ElseIf C.FGBOHConfig = 1 AndAlso Wps(ex_id(Wps, "9")).H > Wps(ex_id(Wps, "7'")).H Then
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "9")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "9")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").Points.Add(p)
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "7'")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "7'")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixFGB").Points.Add(p)
                End If
            End If

            'Loop Bassa temperatura
            If C(2) = True Then
                ' The start of the low-temperature path depends on the flags. With C(0): "5" then
                ' "5'" when H("5") exceeds H("LT3"), otherwise a single start at "MT3.3" (C(1)
                ' True) or "MT2.3". Without C(0): "5" then "5'" on the same test, otherwise "5"
                ' alone when C(5) is True, else "6". Every case then continues through "LT3",
                ' "LT1" and "LT2".
                If C(0) = True Then
                    If Wps(ex_id(Wps, "5")).H > Wps(ex_id(Wps, "LT3")).H Then
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "5")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "5")).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").Points.Add(p)
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "5'")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "5'")).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").Points.Add(p)
                    Else
                        If C(1) Then
                            p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT3.3")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT3.3")).p))
                            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").Points.Add(p)
                        Else
                            p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT2.3")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT2.3")).p))
                            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").Points.Add(p)
                        End If
                    End If
                Else
                    If Wps(ex_id(Wps, "5")).H > Wps(ex_id(Wps, "LT3")).H Then
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "5")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "5")).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").Points.Add(p)
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "5'")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "5'")).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").Points.Add(p)
                    ElseIf C(5) Then
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "5")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "5")).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").Points.Add(p)
                    Else
                        p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "6")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "6")).p))
                        frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").Points.Add(p)
                    End If
                End If
                For i = 1 To 3
                    Select Case i
                        Case 1
                            s = "LT3"
                        Case 2
                            s = "LT1"
                        Case 3
                            s = "LT2"
                    End Select
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, s)).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, s)).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").Points.Add(p)
                Next i
                ' Same ConfigInt rule as loop 1: 0, 4 and 6 return to "1", other values end at
                ' "MT1.1" without adding "MT1.2".
                If C.ConfigInt = 0 Or C.ConfigInt = 4 OrElse C.ConfigInt = 6 Then
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "1")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "1")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").Points.Add(p)
                Else
                    p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT1.1")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT1.1")).p))
                    frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_B").Points.Add(p)
                End If
            End If

            'ciclo MT con flusso da Ricevitore alta temperatura e da By-pass Flash Tank
            If C(5) = False Then
                ' Only when C(5) is False does the dashed MT mix join "6" to "7'", matching loop
                ' 1, which includes "6" in that case.
                p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "6")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "6")).p))
                frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixMT").Points.Add(p)
                p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "7'")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "7'")).p))
                frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_MixMT").Points.Add(p)
            End If
        Else

            ' Simple layout: "1", "2", "3", "4", then "1" again to close the outline. Only
            ' lineeCiclo_1 receives points; the other seven series stay empty.
            For i = 1 To 4
                s = i.ToString
                p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, s)).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, s)).p))
                frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").Points.Add(p)
            Next i
            p = New DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "1")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "1")).p))
            frm_ZoomHP.ph_ChartZoom.Series("lineeCiclo_1").Points.Add(p)

        End If


    End Sub

    ''' <summary>
    ''' Returns the index of the first working point whose OP equals s, or -1 when none matches.
    ''' Indexing a list with -1 throws ArgumentOutOfRangeException. With duplicate labels, only the
    ''' first occurrence is ever found.
    ''' </summary>
    Public Function ex_idZoom(ByRef W As List(Of WorkingPoint), s As String) As Integer

        Return W.FindIndex(Function(x) x.OP = s)

    End Function

End Module
