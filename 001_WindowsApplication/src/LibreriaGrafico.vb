''' <summary>
''' Draws the background curves and the working cycle on frm_Main.ph_Chart, and converts between
''' chart values and pixel coordinates. RecuperaSfondo reads the tblIsoTherms and tblCampana tables
''' through OleDb, keeps them in frm_Main.tblIsotherms and frm_Main.tblCampana, and builds one line
''' series per table column. aggiornaSfondo later rereads those same DataSets, so it depends on
''' RecuperaSfondo having run first. DisegnaPunti and DisegnaLinee take a Cycle and its WorkingPoint
''' list, look points up by their OP string through ex_id, and pass every x value through
''' frm_Main.gbUM(17) and every y value through frm_Main.gbUM(7). All series use fixed names, so a
''' repeat call clears and refills the existing series instead of adding new ones.
''' </summary>
Module LibreriaGrafico
    Public Grafico As Bitmap
    Public GraficoPath As List(Of Drawing2D.GraphicsPath)
    Public GraficoPoint As List(Of Drawing2D.GraphicsPath)
    Public GraficoString As List(Of Drawing2D.GraphicsPath)
    Public GraficoLine As List(Of Drawing2D.GraphicsPath)
    Public GraficoGrid As List(Of Drawing2D.GraphicsPath)
    Public GraficoGridString As List(Of Drawing2D.GraphicsPath)

#Region "Variabili legate al grafico (parte condivisa)"
    'globali+grafico
    'per comodità le tengo nella mia libreria grafica 
    'che evolve in parallelo con la libreria principale
    Public gbHPStepH, gbHPStepP As Double
    ''' <summary>
    ''' Scale factors and offsets for the linear mapping used by the four Calc functions below; they
    ''' are assigned outside these routines and must be set before any conversion. A zero scale
    ''' makes CalcH or CalcP divide by zero, which gives Infinity or NaN in Double arithmetic rather
    ''' than an exception.
    ''' </summary>
    Public gbHPBordoX, gbHPBordoY, gbHPScalaX, gbHPScalaY As Double
    Public gbHPIntercettaX, gbHPIntercettaY As Double

    ''' <summary>
    ''' Maps a value to a horizontal pixel coordinate as value*scale + offset; for example, with
    ''' gbHPScalaX = 2 and gbHPIntercettaX = 50, a value of 10 gives 70. CalcH is its inverse.
    ''' </summary>
    Public Function CalcXhp(ByVal value As Double) As Double
        Return value * gbHPScalaX + gbHPIntercettaX
    End Function

    ''' <summary>
    ''' The value is negated because pixel y grows downward while the plotted value grows upward;
    ''' for example, with gbHPScalaY = 0.5 and gbHPIntercettaY = 400, a value of 100 gives 350.
    ''' CalcP is its inverse.
    ''' </summary>
    Public Function CalcYhp(ByVal value As Double) As Double
        Return -value * gbHPScalaY + gbHPIntercettaY
    End Function

    ''' <summary>
    ''' Inverts CalcXhp and rounds the result to a whole number, so with the numbers above a pixel
    ''' of 70 gives back (70-50)/2 = 10. Math.Round with no mode rounds exact halves to the even
    ''' integer.
    ''' </summary>
    Public Function CalcH(ByVal value As Double) As Double
        Return Math.Round((value - gbHPIntercettaX) / gbHPScalaX)
    End Function

    ''' <summary>
    ''' Inverts CalcYhp, so with the numbers above a pixel of 350 gives (400-350)/0.5 = 100. The
    ''' result is rounded to a whole number in the same way as CalcH.
    ''' </summary>
    Public Function CalcP(ByVal value As Double) As Double
        Return Math.Round((gbHPIntercettaY - value) / gbHPScalaY)
    End Function
#End Region

#Region "funzioni basilari che arricchiscono il grafico"

    ''' <summary>
    ''' Loads both background tables from the open connection Cn and builds their chart series; the
    ''' DataSets it stores on frm_Main are the only source aggiornaSfondo uses later. Column 0 of
    ''' each table supplies the y value of every row, and each other column supplies the x values of
    ''' one curve.
    ''' </summary>
    Sub RecuperaSfondo(ByRef Cn As OleDb.OleDbConnection)
        Dim sql As String, Da As OleDb.OleDbDataAdapter, Cmd As OleDb.OleDbCommand
        Dim riga As Integer, colonna As Integer, c1 As Integer, c2 As Integer
        Da = New OleDb.OleDbDataAdapter
        sql = "SELECT * FROM tblIsoTherms"
        Cmd = New OleDb.OleDbCommand(sql, Cn)
        Da.SelectCommand = Cmd
        ' Replacing the DataSet discards any earlier copy, so aggiornaSfondo always works on the
        ' rows read by the most recent call.
        frm_Main.tblIsotherms = New DataSet
        Da.Fill(frm_Main.tblIsotherms, "tblIsoTherms")
        c1 = frm_Main.tblIsotherms.Tables("tblIsoTherms").Rows.Count
        c2 = frm_Main.tblIsotherms.Tables("tblIsoTherms").Columns.Count
        ' A single Try surrounds the whole column loop, so the first exception skips every
        ' remaining isotherm and is swallowed. One cause is Series.Add on a name that already
        ' exists, for example on a second call.
        Try
            ' Only odd column indexes are plotted, and the curve value is -50 + 10*(colonna-1).
            ' Column 1 gives -50, column 3 gives -30 and column 5 gives -10, so consecutive curves
            ' differ by 20, and the even columns in between are read but never plotted.
            For colonna = 1 To c2 - 1 Step 2
                frm_Main.ph_Chart.Series.Add("Isotherms (" & (-50 + 10 * (colonna - 1)) & ")")
                frm_Main.ph_Chart.Series("Isotherms (" & -50 + 10 * (colonna - 1) & ")").IsVisibleInLegend = False
                frm_Main.ph_Chart.Series("Isotherms (" & -50 + 10 * (colonna - 1) & ")").SmartLabelStyle.Enabled = False
                ' Curves whose value is below 140 are drawn OrangeRed and the rest are drawn
                ' Black; both branches keep a solid line. For example, column 19 gives 130 (red)
                ' and column 21 gives 150 (black).
                If -50 + 10 * (colonna - 1) < 140 Then
                    'definizione classica
                    frm_Main.ph_Chart.Series("Isotherms (" & -50 + 10 * (colonna - 1) & ")").Color = Color.OrangeRed
                    frm_Main.ph_Chart.Series("Isotherms (" & -50 + 10 * (colonna - 1) & ")").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                Else
                    frm_Main.ph_Chart.Series("Isotherms (" & -50 + 10 * (colonna - 1) & ")").Color = Color.Black
                    frm_Main.ph_Chart.Series("Isotherms (" & -50 + 10 * (colonna - 1) & ")").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                End If
                ' Adds one point per table row in row order. Point index therefore equals row
                ' index, which the labelling below and aggiornaSfondo both rely on.
                For riga = 0 To c1 - 1
                    ' DoEvents keeps the form responsive during the long fill, but it also lets
                    ' other UI events run while the series are only half built.
                    Application.DoEvents()
                    ' The x value comes from this curve's column and the y value from column 0.
                    ' Both pass through the unit converters gbUM(17) and gbUM(7), so the plot
                    ' follows whatever units those objects are set to.
                    frm_Main.ph_Chart.Series("Isotherms (" & (-50 + 10 * (colonna - 1)) & ")").Points.AddXY(frm_Main.gbUM(17).CustomUM(frm_Main.tblIsotherms.Tables(0).Rows(riga)(colonna)), frm_Main.gbUM(7).CustomUM(frm_Main.tblIsotherms.Tables(0).Rows(riga)(0)))
                    ' Only the row whose column-0 value equals 150 gets a label, so a table with
                    ' no such row produces unlabelled curves. The comparison is late bound on the
                    ' cell's Object value.
                    If frm_Main.tblIsotherms.Tables(0).Rows(riga)(0) = 150 Then
                        ' The label text is the curve value converted through gbUM(5), placed
                        ' above the point and coloured to match the 140 threshold used for the
                        ' line.
                        frm_Main.ph_Chart.Series("Isotherms (" & -50 + 10 * (colonna - 1) & ")").Points(riga).Label = frm_Main.gbUM(5).CustomUM(-50 + 10 * (colonna - 1))
                        frm_Main.ph_Chart.Series("Isotherms (" & -50 + 10 * (colonna - 1) & ")").Points(riga).CustomProperties = "LabelStyle=Top"
                        If -50 + 10 * (colonna - 1) < 140 Then
                            frm_Main.ph_Chart.Series("Isotherms (" & -50 + 10 * (colonna - 1) & ")").Points(riga).LabelForeColor = Color.OrangeRed
                        Else
                            frm_Main.ph_Chart.Series("Isotherms (" & -50 + 10 * (colonna - 1) & ")").Points(riga).LabelForeColor = Color.Black
                        End If
                    End If
                Next
                ' Chart area and line type are set after the points are added; every curve goes
                ' into ChartArea1.
                frm_Main.ph_Chart.Series("Isotherms (" & -50 + 10 * (colonna - 1) & ")").ChartArea = "ChartArea1"
                frm_Main.ph_Chart.Series("Isotherms (" & -50 + 10 * (colonna - 1) & ")").ChartType = DataVisualization.Charting.SeriesChartType.Line
            Next
        Catch ex As Exception

        End Try


        'adesso metto le campane
        sql = "SELECT * FROM tblCampana"
        ' The same data adapter is reused with a new command for the second table, whose result
        ' goes into frm_Main.tblCampana.
        Cmd = New OleDb.OleDbCommand(sql, Cn)
        Da.SelectCommand = Cmd
        frm_Main.tblCampana = New DataSet
        Da.Fill(frm_Main.tblCampana, "tblCampana")
        c1 = frm_Main.tblCampana.Tables("tblCampana").Rows.Count
        c2 = frm_Main.tblCampana.Tables("tblCampana").Columns.Count
        Try
            ' Unlike the isotherms, every column from 1 onward becomes its own curve, named by its
            ' column index (for example "Campana (2)"). All of them are black, hidden from the
            ' legend, and use column 0 for y.
            For colonna = 1 To c2 - 1
                frm_Main.ph_Chart.Series.Add("Campana (" & colonna & ")")
                frm_Main.ph_Chart.Series("Campana (" & colonna & ")").IsVisibleInLegend = False
                frm_Main.ph_Chart.Series("Campana (" & colonna & ")").Color = Color.Black
                For riga = 0 To c1 - 1
                    Application.DoEvents()
                    frm_Main.ph_Chart.Series("Campana (" & colonna & ")").Points.AddXY(frm_Main.gbUM(17).CustomUM(frm_Main.tblCampana.Tables(0).Rows(riga)(colonna)), frm_Main.gbUM(7).CustomUM(frm_Main.tblCampana.Tables(0).Rows(riga)(0)))
                Next
                frm_Main.ph_Chart.Series("Campana (" & colonna & ")").ChartArea = "ChartArea1"
                frm_Main.ph_Chart.Series("Campana (" & colonna & ")").ChartType = DataVisualization.Charting.SeriesChartType.Line
                ' Drawn at width 2 so these curves stand out from the default-width isotherms.
                frm_Main.ph_Chart.Series("Campana (" & colonna & ")").BorderWidth = 2 'con ms
            Next
        Catch ex As Exception

        End Try
        ' Disposes the adapter and the last command only after both fills have finished.
        Da.Dispose()
        Cmd.Dispose()
    End Sub


    ''' <summary>
    ''' Recomputes every background point from the stored DataSets, so the curves follow changed
    ''' unit settings in gbUM without querying the database again. It replaces points in place and
    ''' never adds or removes series, so the series built by RecuperaSfondo must still exist with
    ''' one point per row.
    ''' </summary>
    Sub aggiornaSfondo()
        Dim col As Integer, c2 As Integer
        Dim riga As Integer, c1 As Integer
        ' These reads sit outside any Try, so if RecuperaSfondo has never filled tblIsotherms the
        ' call fails here with an exception that reaches the caller.
        c1 = frm_Main.tblIsotherms.Tables("tblIsoTherms").Rows.Count
        c2 = frm_Main.tblIsotherms.Tables("tblIsoTherms").Columns.Count
        Try
            For col = 1 To c2 - 1 Step 2
                For riga = 0 To c1 - 1
                    ' Assigning by index needs point riga to exist already. If the series is
                    ' missing or shorter than the table, the Try ends the whole isotherm pass
                    ' silently.
                    frm_Main.ph_Chart.Series("Isotherms (" & (-50 + 10 * (col - 1)) & ")").Points(riga) = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(frm_Main.tblIsotherms.Tables(0).Rows(riga)(col)), frm_Main.gbUM(7).CustomUM(frm_Main.tblIsotherms.Tables(0).Rows(riga)(0)))
                    ' A new DataPoint carries no label, so the row-150 label, its top placement
                    ' and its colour are all set again here. The colour rule is the same as in
                    ' RecuperaSfondo: OrangeRed below 140, Black otherwise.
                    If frm_Main.tblIsotherms.Tables(0).Rows(riga)(0) = 150 Then
                        frm_Main.ph_Chart.Series("Isotherms (" & (-50 + 10 * (col - 1)) & ")").Points(riga).Label = frm_Main.gbUM(5).CustomUM(-50 + 10 * (col - 1))
                        frm_Main.ph_Chart.Series("Isotherms (" & (-50 + 10 * (col - 1)) & ")").Points(riga).CustomProperties = "LabelStyle=Top"
                        frm_Main.ph_Chart.Series("Isotherms (" & (-50 + 10 * (col - 1)) & ")").Points(riga).LabelForeColor = If(-50 + 10 * (col - 1) < 140, Color.OrangeRed, Color.Black)
                    End If
                Next
            Next
        Catch ex As Exception

        End Try


        ' The bell-shaped curves are refreshed the same way but need no labels. Their own Try
        ' means a failure in the isotherm pass does not stop this one.
        c1 = frm_Main.tblCampana.Tables("tblCampana").Rows.Count
        c2 = frm_Main.tblCampana.Tables("tblCampana").Columns.Count
        Try
            For col = 1 To c2 - 1
                For riga = 0 To c1 - 1
                    ' The x and y values use the same converters and column layout as in
                    ' RecuperaSfondo, so a point keeps its row position.
                    frm_Main.ph_Chart.Series("Campana (" & col & ")").Points(riga) = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(frm_Main.tblCampana.Tables(0).Rows(riga)(col)), frm_Main.gbUM(7).CustomUM(frm_Main.tblCampana.Tables(0).Rows(riga)(0)))
                Next
            Next
        Catch ex As Exception

        End Try


    End Sub

#End Region

#Region "Disegno punti e linee del ciclo (chart)"

    ''' <summary>
    ''' Plots each visible working point as a labelled circle in the series "puntiCiclo". The label
    ''' position depends on the point's OP name and on the cycle configuration in C.
    ''' </summary>
    Sub DisegnaPunti(ByRef C As Cycle, ByRef Wps As List(Of WorkingPoint))
        Dim W As DataVisualization.Charting.DataPoint
        ' On the first call this creates and styles the series. On later calls Add throws because
        ' the name exists, and the Catch only clears the old points, keeping the style set the
        ' first time.
        Try
            frm_Main.ph_Chart.Series.Add("puntiCiclo")
            frm_Main.ph_Chart.Series("puntiCiclo").IsVisibleInLegend = False
            frm_Main.ph_Chart.Series("puntiCiclo").ChartArea = "ChartArea1"
            frm_Main.ph_Chart.Series("puntiCiclo").ChartType = DataVisualization.Charting.SeriesChartType.Point
            frm_Main.ph_Chart.Series("puntiCiclo").SmartLabelStyle.Enabled = True
        Catch ex As Exception
            frm_Main.ph_Chart.Series("puntiCiclo").Points.Clear()
        End Try

        ' Points whose IsVisible is false are skipped entirely, so they get no marker and no
        ' label.
        For indice As Integer = 0 To Wps.Count - 1
            If Wps(indice).IsVisible Then
                ' H is divided by 1000 before the x conversion, and p goes to the y converter
                ' unchanged. For example, H = 250000 enters gbUM(17) as 250.
                W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(indice).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(indice).p))
                W.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
                W.MarkerColor = Color.SteelBlue
                W.MarkerSize = 10
                W.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                W.LabelBackColor = Color.White
                W.LabelBorderColor = Color.LightGray
                ' The point's OP string is the default label. The cases below may only move it, or
                ' replace it with a combined name or an empty string.
                W.Label = Wps(indice).OP

                ' Any OP not listed keeps the chart's default label position. Each lookup through
                ' ex_id below indexes Wps with the result directly, so a named point missing from
                ' Wps gives index -1 and an ArgumentOutOfRangeException, because this loop has no
                ' Try.
                Select Case Wps(indice).OP
                    Case "1"
                        ' Point 1 goes below only when the first element of C.MT reports IHEOH
                        ' greater than zero; otherwise the default position is used.
                        If C.MT(0).IHEOH > 0 Then
                            W.CustomProperties = "LabelStyle=Bottom"
                        End If
                    Case "LT1"
                        W.CustomProperties = "LabelStyle=Bottom"
                    Case "LT2'", "4'"
                        W.CustomProperties = "LabelStyle=Bottom"
                    Case "4"
                        ' When points 4 and 3 have the same H, the label goes below; otherwise it
                        ' goes to the left.
                        If Wps(ex_id(Wps, "4")).H = Wps(ex_id(Wps, "3")).H Then
                            W.CustomProperties = "LabelStyle=Bottom"
                        Else
                            W.CustomProperties = "LabelStyle=Left"
                        End If
                    Case "8"
                        ' FGBOHConfig 1 puts the label on top. When the Eco is active and isECOIHE
                        ' holds, the label also becomes "8=8'", and case "8'" then blanks its own
                        ' label under similar conditions.
                        If C.FGBOHConfig() = 1 Then 'se è 1 sicuro è montato l'FGB
                            W.CustomProperties = "LabelStyle=Top"
                            If C.Eco.isActive And C.Eco.isECOIHE() Then W.Label = "8=8'"
                        ElseIf C.FGBOHConfig = 2 Or C.FGBOHConfig = 3 Then
                            W.CustomProperties = "LabelStyle=Top"
                            If C.Eco.isActive And C.Eco.isECOIHE() Then W.Label = "8=8s"
                        ElseIf C.FGBOHConfig = 0 And C(3) Then
                            If Wps(ex_id(Wps, "E1")).m > 0 Then
                                W.Label = "8=8s"
                                W.CustomProperties = "LabelStyle=Top"
                            Else
                                W.CustomProperties = "LabelStyle=Left"
                            End If
                        Else
                            W.CustomProperties = "LabelStyle=Left"
                        End If
                    Case "8s"
                        ' AndAlso stops evaluating as soon as EcoConfig or isActive is false, so
                        ' E1 is looked up only when those pass and FGBOHConfig is 0. When the
                        ' whole condition holds, the label of 8s is emptied.
                        If C.EcoConfig AndAlso C.Eco.isActive AndAlso ((C.FGBOHConfig = 0 AndAlso Wps(ex_id(Wps, "E1")).m > 0) OrElse ((C.FGBOHConfig = 3 Or C.FGBOHConfig = 2) AndAlso C.Eco.isECOIHE())) Then
                            W.Label = ""
                        End If
                    Case "8'"
                        ' Empties the label of 8' when C(3) is set, FGBOHConfig is 1 and isECOIHE
                        ' holds. Because And does not short-circuit, isECOIHE is called whatever
                        ' the first two parts give.
                        If C(3) And C.FGBOHConfig = 1 And C.Eco.isECOIHE() Then
                            W.Label = ""
                        End If
                    Case "LT3", "5'", "3"
                        W.CustomProperties = "LabelStyle=Left"
                    Case "6"
                        ' Without C(2) the label of 6 goes below. With C(2), it goes to the left
                        ' only when points 5 and LT3 share the same H.
                        If Not C(2) Then
                            W.CustomProperties = "LabelStyle=Bottom"
                        Else
                            If Wps(ex_id(Wps, "5")).H = Wps(ex_id(Wps, "LT3")).H Then
                                W.CustomProperties = "LabelStyle=Left"
                            Else
                                W.CustomProperties = "LabelStyle=Bottom"
                            End If
                        End If
                    Case "9"
                        ' When point 9 has less H than point 7', the label goes bottom-left;
                        ' otherwise it goes below.
                        If Wps(ex_id(Wps, "9")).H < Wps(ex_id(Wps, "7'")).H Then
                            W.CustomProperties = "LabelStyle=BottomLeft"
                        Else
                            W.CustomProperties = "LabelStyle=Bottom"
                        End If
                    Case "AC", "E1", "3'"
                        W.CustomProperties = "LabelStyle=Top"
                    Case "LT1'"
                        W.CustomProperties = "LabelStyle=Left"
                    Case "LT2"
                        W.CustomProperties = "LabelStyle=right"
                End Select
                ' The point is added only after all of its styling is final. Changing a property
                ' after Add would still apply, but the order keeps each point built in one place.
                frm_Main.ph_Chart.Series("puntiCiclo").Points.Add(W)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the cycle's line paths as eight fixed-name series. Each path is added as an ordered
    ''' run of working points, so the line is drawn in that order. Unlike DisegnaPunti, it ignores
    ''' IsVisible and reads points directly by OP name. Any required name missing from Wps gives
    ''' index -1 and an exception that reaches the caller.
    ''' </summary>
    Sub DisegnaLinee(ByRef C As Cycle, ByRef Wps As List(Of WorkingPoint))
        Dim ID As String = ""
        Dim cont As Integer
        Dim W As DataVisualization.Charting.DataPoint

        ' Creates and styles all eight series on the first call. The six main paths are solid
        ' brown at width 3, and the two mixing paths are dotted brown at width 2.
        Try
            frm_Main.ph_Chart.Series.Add("lineeCiclo_1")
            frm_Main.ph_Chart.Series.Add("lineeCiclo_2")
            frm_Main.ph_Chart.Series.Add("lineeCiclo_3")
            frm_Main.ph_Chart.Series.Add("lineeCiclo_B")
            frm_Main.ph_Chart.Series.Add("lineeCiclo_F")
            frm_Main.ph_Chart.Series.Add("lineeCiclo_E")
            frm_Main.ph_Chart.Series.Add("lineeCiclo_MixMT")
            frm_Main.ph_Chart.Series.Add("lineeCiclo_MixFGB")

            frm_Main.ph_Chart.Series("lineeCiclo_1").ChartArea = "ChartArea1"
            frm_Main.ph_Chart.Series("lineeCiclo_2").ChartArea = "ChartArea1"
            frm_Main.ph_Chart.Series("lineeCiclo_3").ChartArea = "ChartArea1"
            frm_Main.ph_Chart.Series("lineeCiclo_B").ChartArea = "ChartArea1"
            frm_Main.ph_Chart.Series("lineeCiclo_F").ChartArea = "ChartArea1"
            frm_Main.ph_Chart.Series("lineeCiclo_E").ChartArea = "ChartArea1"
            frm_Main.ph_Chart.Series("lineeCiclo_MixMT").ChartArea = "ChartArea1"
            frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").ChartArea = "ChartArea1"

            frm_Main.ph_Chart.Series("lineeCiclo_1").ChartType = DataVisualization.Charting.SeriesChartType.Line
            frm_Main.ph_Chart.Series("lineeCiclo_2").ChartType = DataVisualization.Charting.SeriesChartType.Line
            frm_Main.ph_Chart.Series("lineeCiclo_3").ChartType = DataVisualization.Charting.SeriesChartType.Line
            frm_Main.ph_Chart.Series("lineeCiclo_B").ChartType = DataVisualization.Charting.SeriesChartType.Line
            frm_Main.ph_Chart.Series("lineeCiclo_F").ChartType = DataVisualization.Charting.SeriesChartType.Line
            frm_Main.ph_Chart.Series("lineeCiclo_E").ChartType = DataVisualization.Charting.SeriesChartType.Line
            frm_Main.ph_Chart.Series("lineeCiclo_MixMT").ChartType = DataVisualization.Charting.SeriesChartType.Line
            frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").ChartType = DataVisualization.Charting.SeriesChartType.Line


            frm_Main.ph_Chart.Series("lineeCiclo_1").BorderWidth = 3
            frm_Main.ph_Chart.Series("lineeCiclo_2").BorderWidth = 3
            frm_Main.ph_Chart.Series("lineeCiclo_3").BorderWidth = 3
            frm_Main.ph_Chart.Series("lineeCiclo_B").BorderWidth = 3
            frm_Main.ph_Chart.Series("lineeCiclo_F").BorderWidth = 3
            frm_Main.ph_Chart.Series("lineeCiclo_E").BorderWidth = 3
            frm_Main.ph_Chart.Series("lineeCiclo_MixMT").BorderWidth = 2
            frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").BorderWidth = 2

            frm_Main.ph_Chart.Series("lineeCiclo_MixMT").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
            frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dot

            frm_Main.ph_Chart.Series("lineeCiclo_1").Color = Color.Brown
            frm_Main.ph_Chart.Series("lineeCiclo_2").Color = Color.Brown
            frm_Main.ph_Chart.Series("lineeCiclo_3").Color = Color.Brown
            frm_Main.ph_Chart.Series("lineeCiclo_B").Color = Color.Brown
            frm_Main.ph_Chart.Series("lineeCiclo_F").Color = Color.Brown
            frm_Main.ph_Chart.Series("lineeCiclo_E").Color = Color.Brown
            frm_Main.ph_Chart.Series("lineeCiclo_MixMT").Color = Color.Brown
            frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").Color = Color.Brown

            frm_Main.ph_Chart.Series("lineeCiclo_1").SmartLabelStyle.Enabled = True
            frm_Main.ph_Chart.Series("lineeCiclo_2").SmartLabelStyle.Enabled = True
            frm_Main.ph_Chart.Series("lineeCiclo_3").SmartLabelStyle.Enabled = True
            frm_Main.ph_Chart.Series("lineeCiclo_B").SmartLabelStyle.Enabled = True
            frm_Main.ph_Chart.Series("lineeCiclo_F").SmartLabelStyle.Enabled = True
            frm_Main.ph_Chart.Series("lineeCiclo_E").SmartLabelStyle.Enabled = True
            frm_Main.ph_Chart.Series("lineeCiclo_MixMT").SmartLabelStyle.Enabled = True
            frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").SmartLabelStyle.Enabled = True

            frm_Main.ph_Chart.Series("lineeCiclo_1").IsVisibleInLegend = False
            frm_Main.ph_Chart.Series("lineeCiclo_2").IsVisibleInLegend = False
            frm_Main.ph_Chart.Series("lineeCiclo_3").IsVisibleInLegend = False
            frm_Main.ph_Chart.Series("lineeCiclo_B").IsVisibleInLegend = False
            frm_Main.ph_Chart.Series("lineeCiclo_F").IsVisibleInLegend = False
            frm_Main.ph_Chart.Series("lineeCiclo_E").IsVisibleInLegend = False
            frm_Main.ph_Chart.Series("lineeCiclo_MixMT").IsVisibleInLegend = False
            frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").IsVisibleInLegend = False
        Catch ex As Exception
            ' On a repeat call the first Add fails because the series already exists. The Catch
            ' then clears the points of all eight, which works only when an earlier call created
            ' every one of them.
            frm_Main.ph_Chart.Series("lineeCiclo_1").Points.Clear()
            frm_Main.ph_Chart.Series("lineeCiclo_2").Points.Clear()
            frm_Main.ph_Chart.Series("lineeCiclo_3").Points.Clear()
            frm_Main.ph_Chart.Series("lineeCiclo_B").Points.Clear()
            frm_Main.ph_Chart.Series("lineeCiclo_F").Points.Clear()
            frm_Main.ph_Chart.Series("lineeCiclo_E").Points.Clear()
            frm_Main.ph_Chart.Series("lineeCiclo_MixMT").Points.Clear()
            frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").Points.Clear()
        End Try
        'Ciclo doppio
        If C(4) Then
            ' Walks points 2 to 6, or 2 to 5 when C(5) is set, into lineeCiclo_1. For example,
            ' with C(5) false, H of 4 differing from H of 3, no ejector and ConfigInt 0, the full
            ' path becomes 2, 3, 4', 5, 6, 1, 2.
            For cont = 2 To 6 - If(C(5), 1, 0) 'andando cosi posso aggiungere successivi livelli (escludo IHE)
                ' Index 4 is handled apart. When H of 4 differs from H of 3 and there is no
                ' ejector, point 4' is drawn in its place; otherwise 4 itself is drawn.
                If cont <> 4 Then
                    ID = cont.ToString
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, ID)).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, ID)).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_1").Points.Add(W)
                Else 'elimino problema di OH
                    If Wps(ex_id(Wps, "4")).H <> Wps(ex_id(Wps, "3")).H And Not C.Ejector Then
                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "4'")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "4'")).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_1").Points.Add(W)
                    Else
                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "4")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "4")).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_1").Points.Add(W)
                    End If
                End If
            Next
            ' ConfigInt 0, 4 or 6 closes the path through point 1. Any other value routes it
            ' through MT1.1 and then MT1.2 instead.
            If C.ConfigInt() = 0 Or C.ConfigInt() = 4 Or C.ConfigInt() = 6 Then
                'TCMT1.1'
                W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "1")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "1")).p))
                frm_Main.ph_Chart.Series("lineeCiclo_1").Points.Add(W)
            Else
                W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT1.1")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT1.1")).p))
                frm_Main.ph_Chart.Series("lineeCiclo_1").Points.Add(W)
                W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT1.2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT1.2")).p))
                frm_Main.ph_Chart.Series("lineeCiclo_1").Points.Add(W)
            End If
            ' Ending on point 2 again closes lineeCiclo_1 back to where the loop started.
            W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "2")).p))
            frm_Main.ph_Chart.Series("lineeCiclo_1").Points.Add(W) 'mi ricap

            ' With C(0), lineeCiclo_2 runs 6, MT2.3, MT2.1, MT2.2 and ends on MT1.2. Its last
            ' point therefore joins the MT1.2 point used by the main path in the non-0/4/6
            ' configurations.
            If C(0) Then
                W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "6")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "6")).p))
                frm_Main.ph_Chart.Series("lineeCiclo_2").Points.Add(W) 'mi ricap
                ' The loop with a Select fixes the middle three points in the order MT2.3, MT2.1,
                ' MT2.2. Changing the case numbers changes the drawing order.
                For cont = 1 To 3
                    Select Case cont
                        Case 1
                            ID = "MT2.3"
                        Case 2
                            ID = "MT2.1"
                        Case 3
                            ID = "MT2.2"
                    End Select
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, ID)).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, ID)).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_2").Points.Add(W)
                Next
                ' Ends the second path on MT1.2.
                W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT1.2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT1.2")).p))
                frm_Main.ph_Chart.Series("lineeCiclo_2").Points.Add(W) 'mi ricap

            End If

            'mt3
            If C(1) Then
                ' With C(1), lineeCiclo_3 starts at MT2.3, passes MT3.3, MT3.1 and MT3.2, and ends
                ' at MT2.2. It is thus hung between two points of the lineeCiclo_2 path.
                W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT2.3")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT2.3")).p))
                frm_Main.ph_Chart.Series("lineeCiclo_3").Points.Add(W) 'mi ricap
                'metto 3 punti della MT3
                For cont = 1 To 3
                    Select Case cont
                        Case 1
                            ID = "MT3.3"
                        Case 2
                            ID = "MT3.1"
                        Case 3
                            ID = "MT3.2"
                    End Select
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, ID)).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, ID)).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_3").Points.Add(W)
                Next
                'ho chiuso con MT3.3 
                W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT2.2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT2.2")).p))
                ' Ends the third path on MT2.2.
                frm_Main.ph_Chart.Series("lineeCiclo_3").Points.Add(W) 'mi ricap
            End If

            ' C(3) selects between the two ways of drawing lineeCiclo_F and lineeCiclo_E below;
            ' both branches then draw the FGB mixing segment under the same configuration tests.
            If C(3) Then
                ' With EcoConfig, the F path starts from 4' or 4 by the same rule as the main
                ' loop, then continues to 8 and 9. The E path 8, E1, E2, 2 is drawn only when the
                ' mass flow m at E1 is positive.
                If C.EcoConfig Then 'se ho economizzatore
                    If Wps(ex_id(Wps, "4")).H <> Wps(ex_id(Wps, "3")).H And Not C.Ejector Then
                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "4'")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "4'")).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_F").Points.Add(W)
                    Else
                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "4")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "4")).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_F").Points.Add(W)
                    End If

                    ' Adds points 8 and 9, always both in this branch, unlike the C(5)-dependent
                    ' range used when C(3) is off.
                    For cont = 8 To 9
                        ID = cont.ToString
                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, ID)).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, ID)).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_F").Points.Add(W)
                    Next
                    ' When E1 carries no flow, lineeCiclo_E stays empty.
                    If Wps(ex_id(Wps, "E1")).m > 0 Then
                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "8")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "8")).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_E").Points.Add(W)
                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "E1")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "E1")).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_E").Points.Add(W)
                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "E2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "E2")).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_E").Points.Add(W)
                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "2")).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_E").Points.Add(W)
                    End If
                Else
                    ' Without EcoConfig, the E path starts from point 4 and is drawn whatever E1's
                    ' mass flow is.
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "4")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "4")).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_E").Points.Add(W)
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "E1")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "E1")).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_E").Points.Add(W)
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "E2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "E2")).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_E").Points.Add(W)
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "2")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "2")).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_E").Points.Add(W)
                End If

                ' With FGBOHConfig 2 or 3, the dotted FGB mixing segment joins points 9 and 10.
                If C.FGBOHConfig() = 2 Or C.FGBOHConfig() = 3 Then 'se 2 se 3
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "9")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "9")).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").Points.Add(W)
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "10")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "10")).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").Points.Add(W)
                Else
                    ' With FGBOHConfig 1, the segment runs from 9 to 7' only when 9 has more H
                    ' than 7'. Because And does not short-circuit, 9 and 7' are looked up for any
                    ' FGBOHConfig value that reaches this line, so both must exist in Wps here.
                    If C.FGBOHConfig() = 1 And Wps(ex_id(Wps, "9")).H > Wps(ex_id(Wps, "7'")).H Then 'se 1 per forza
                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "9")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "9")).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").Points.Add(W)
                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "7'")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "7'")).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").Points.Add(W)
                    End If

                End If

            Else
                ' Without C(3), the F path always starts from point 4 and passes through 8s only
                ' for FGBOHConfig 1.
                W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "4")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "4")).p))
                frm_Main.ph_Chart.Series("lineeCiclo_F").Points.Add(W)
                ' Adds 8s only for FGBOHConfig 1, between point 4 and point 8.
                If C.FGBOHConfig() = 1 Then
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "8s")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "8s")).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_F").Points.Add(W)
                End If

                ' Draws 8 and 9, or only 8 when C(5) is set. For example, with FGBOHConfig 1 and
                ' C(5) false the F path is 4, 8s, 8, 9.
                For cont = 8 To 9 - If(C(5), 1, 0)
                    ID = cont.ToString
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, ID)).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, ID)).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_F").Points.Add(W)
                Next
                ' Uses the same mixing rule as the C(3) branch, except that the nested If below
                ' looks up 9 and 7' only when FGBOHConfig is 1.
                If C.FGBOHConfig() = 2 Or C.FGBOHConfig() = 3 Then 'se 2 se 3
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "9")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "9")).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").Points.Add(W)
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "10")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "10")).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").Points.Add(W)
                Else
                    ' Nothing is added for other FGBOHConfig values, or when 9 does not have more
                    ' H than 7'.
                    If C.FGBOHConfig() = 1 Then 'se 1 per forza
                        If Wps(ex_id(Wps, "9")).H > Wps(ex_id(Wps, "7'")).H Then
                            W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "9")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "9")).p))
                            frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").Points.Add(W)
                            W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "7'")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "7'")).p))
                            frm_Main.ph_Chart.Series("lineeCiclo_MixFGB").Points.Add(W)
                        End If

                    End If

                End If
            End If

            ' With C(2), lineeCiclo_B is built. Its first point depends on C(0), C(1), C(5) and
            ' the H of 5 against LT3, and it then always continues LT3, LT1, LT2, followed by 1 or
            ' MT1.1.
            If C(2) Then 'se MT3
                ' With C(0), if H of 5 exceeds H of LT3 the path starts 5, 5'. Otherwise it starts
                ' at MT3.3 when C(1) is set, or at MT2.3 when it is not.
                If C(0) Then
                    'analizzo la MT3
                    If Wps(ex_id(Wps, "5")).H > Wps(ex_id(Wps, "LT3")).H Then
                        ' Adds points 5 and then 5' to start lineeCiclo_B.
                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "5")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "5")).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_B").Points.Add(W)

                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "5'")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "5'")).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_B").Points.Add(W)
                    Else
                        ' Picks the end point of the third path when C(1) is set, otherwise the
                        ' corresponding point of the second path.
                        If C(1) Then
                            W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT3.3")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT3.3")).p))
                            frm_Main.ph_Chart.Series("lineeCiclo_B").Points.Add(W)
                        Else
                            W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT2.3")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT2.3")).p))
                            frm_Main.ph_Chart.Series("lineeCiclo_B").Points.Add(W)
                        End If
                    End If
                Else 'MT3 con ricambio MT2
                    ' Without C(0) the same H test applies. When H of 5 does not exceed H of LT3,
                    ' the start falls back to 5 when C(5) is set, or to 6 otherwise.
                    If Wps(ex_id(Wps, "5")).H > Wps(ex_id(Wps, "LT3")).H Then
                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "5")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "5")).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_B").Points.Add(W)

                        W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "5'")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "5'")).p))
                        frm_Main.ph_Chart.Series("lineeCiclo_B").Points.Add(W)
                    Else
                        ' When C(5) is set, the path starts at point 5 alone.
                        If C(5) Then 'se sono MT3 pura
                            W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "5")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "5")).p))
                            frm_Main.ph_Chart.Series("lineeCiclo_B").Points.Add(W)
                        Else
                            W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "6")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "6")).p))
                            frm_Main.ph_Chart.Series("lineeCiclo_B").Points.Add(W)
                        End If
                    End If
                End If
                ' Fixed order LT3, LT1, LT2 for the middle of lineeCiclo_B.
                For cont = 1 To 3
                    Select Case cont
                        Case 1
                            ID = "LT3"
                        Case 2
                            ID = "LT1"
                        Case 3
                            ID = "LT2"
                    End Select
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, ID)).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, ID)).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_B").Points.Add(W)
                Next
                ' Uses the same ConfigInt rule as the main path, so lineeCiclo_B ends on the same
                ' point that lineeCiclo_1 passes through (1, or MT1.1).
                If C.ConfigInt() = 0 Or C.ConfigInt() = 4 Or C.ConfigInt() = 6 Then
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "1")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "1")).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_B").Points.Add(W)
                Else
                    W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "MT1.1")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "MT1.1")).p))
                    frm_Main.ph_Chart.Series("lineeCiclo_B").Points.Add(W)

                End If
            Else ' se è solo MT1 o MT2
                'non disegno nulla
            End If
            'analizzo il blocco su T6
            If Not C(5) Then 'se la MT4 non è inclusa lo considero
                ' Unless C(5) is set, the dotted segment from 6 to 7' is drawn in
                ' lineeCiclo_MixMT.
                W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "6")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "6")).p))
                frm_Main.ph_Chart.Series("lineeCiclo_MixMT").Points.Add(W)
                W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "7'")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "7'")).p))
                frm_Main.ph_Chart.Series("lineeCiclo_MixMT").Points.Add(W)
            End If

        Else
            ' Without C(4) only lineeCiclo_1 is used, running through points 1, 2, 3, 4 in order.
            ' The other seven series stay empty, or are cleared on a repeat call.
            For cont = 1 To 4 'solo la TC
                ID = cont.ToString
                W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, ID)).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, ID)).p))
                frm_Main.ph_Chart.Series("lineeCiclo_1").Points.Add(W)
            Next
            'aggiungo pti su DP1 di TC
            W = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(ex_id(Wps, "1")).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(ex_id(Wps, "1")).p))
            ' Adding point 1 again closes the path into a loop: 1, 2, 3, 4, 1.
            frm_Main.ph_Chart.Series("lineeCiclo_1").Points.Add(W)
        End If

    End Sub

    'funzione che individua attraverso una stringa, un punto all'interno di una lista e ne ricava l'indice
    Function ex_id(ByRef W As List(Of WorkingPoint), ByVal s As String) As Integer
        'se lo trova restituisce l'indice

        Return W.FindIndex(Function(value) value.OP = s)

    End Function

#End Region

End Module
