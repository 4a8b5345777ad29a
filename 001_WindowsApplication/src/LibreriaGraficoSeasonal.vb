''' <summary>
''' Builds a pressure–enthalpy chart on frm_infoSeasonal.ph_ChartSeasonal and holds shared drawing
''' state for it. RecuperaSfondoSeasonal draws the background as isotherm and Campana line series
''' read from two database tables. DisegnaPuntiSeasonal plots the visible working points and places
''' each caption by its OP. DisegnaLineeSeasonal computes R744 zone boundaries, zone captions and a
''' three-part linea_pgc curve from values entered on frm_Main. All three routines convert X with
''' frm_Main.gbUM(17) and Y with frm_Main.gbUM(7), so their series share one unit system, and a
''' repeat call either keeps or empties the series already present. The public bitmap, path lists
''' and scale/intercept fields, with CalcXhp/CalcYhp and their rounding inverses CalcH/CalcP, map
''' between data values and drawing coordinates.
''' </summary>
Module LibreriaGraficoSeasonal
    'bitmap principale
    Public GraficoSeasonal As Bitmap

    'Path grafico
    Public GraficoPathSeasonal As List(Of System.Drawing.Drawing2D.GraphicsPath)

    'Elementi grafici
    Public GraficoPointSeasonal As List(Of System.Drawing.Drawing2D.GraphicsPath)    'Punti del grafico
    Public GraficoStringSeasonal As List(Of System.Drawing.Drawing2D.GraphicsPath)   'Stringhe del grafico
    Public GraficoLineSeasonal As List(Of System.Drawing.Drawing2D.GraphicsPath)     'Linee del grafico
    Public GraficoGridSeasonal As List(Of System.Drawing.Drawing2D.GraphicsPath)     'Bordi delle griglie
    Public GraficoGridStringSeasonal As List(Of System.Drawing.Drawing2D.GraphicsPath) 'Stringhe delle griglie

    'Parametri calcolo diagramma P-H
    Public gbHPStepHSeasonal As Double
    Public gbHPStepPSeasonal As Double
    Public gbHPBordoXSeasonal As Double
    Public gbHPBordoYSeasonal As Double
    ''' <summary>
    ''' The scale and intercept pairs are the only parameters the four Calc functions read, so they
    ''' must be set before any of those functions is called.
    ''' </summary>
    Public gbHPScalaXSeasonal As Double
    Public gbHPScalaYSeasonal As Double
    Public gbHPIntercettaXSeasonal As Double
    Public gbHPIntercettaYSeasonal As Double

    ''' <summary>
    ''' Maps a data value to a horizontal drawing coordinate with the shared scale and intercept,
    ''' and CalcH undoes it. Example: scale 2, intercept 40 and value 100 give 240.
    ''' </summary>
    Function CalcXhp(ByVal value As Double) As Double
        Return value * gbHPScalaXSeasonal + gbHPIntercettaXSeasonal
    End Function

    ''' <summary>
    ''' The value is negated before scaling, so a larger value gets a smaller Y and lies higher on a
    ''' surface whose Y grows downward. Example: scale 2, intercept 500 and value 100 give 300, and
    ''' CalcP(300) returns 100.
    ''' </summary>
    Function CalcYhp(ByVal value As Double) As Double
        Return -value * gbHPScalaYSeasonal + gbHPIntercettaYSeasonal
    End Function

    ''' <summary>
    ''' Inverse of CalcXhp, rounded to a whole number with Math.Round's default round-half-to-even.
    ''' Example: scale 0.5, intercept 40 and input 45.25 give 10.5, which rounds to 10. A zero scale
    ''' makes the Double division non-finite instead of throwing.
    ''' </summary>
    Function CalcH(ByVal value As Double) As Double
        Return Math.Round((value - gbHPIntercettaXSeasonal) / gbHPScalaXSeasonal)
    End Function

    ''' <summary>
    ''' Inverse of CalcYhp: subtracting from the intercept undoes the negation, and the result is
    ''' rounded the same way as in CalcH.
    ''' </summary>
    Function CalcP(ByVal value As Double) As Double
        Return Math.Round((gbHPIntercettaYSeasonal - value) / gbHPScalaYSeasonal)
    End Function

    'Disegna il diagramma P-H
    Public Sub RecuperaSfondoSeasonal(ByRef Cn As System.Data.OleDb.OleDbConnection)
        Dim Strsql As String
        Dim CmdDb As System.Data.OleDb.OleDbCommand
        Dim DbDt As System.Data.OleDb.OleDbDataAdapter
        Dim myDs As System.Data.DataSet
        Dim c As Integer
        Dim i As Integer
        Dim numr As Integer
        Dim numc As Integer

        ' One adapter serves both queries; only its SelectCommand is swapped between them.
        DbDt = New System.Data.OleDb.OleDbDataAdapter()

        Strsql = "SELECT * FROM tblIsoTherms"
        CmdDb = New System.Data.OleDb.OleDbCommand(Strsql, Cn)
        DbDt.SelectCommand = CmdDb
        myDs = New System.Data.DataSet()
        ' Fill and the table lookups below sit outside the Try blocks, so a missing table or a
        ' query error propagates to the caller.
        DbDt.Fill(myDs, "tblIsoTherms")

        numr = myDs.Tables("tblIsoTherms").Rows.Count
        numc = myDs.Tables("tblIsoTherms").Columns.Count

        Try
            ' Column 0 holds the Y value of each row. Only the odd columns 1, 3, 5... are read as
            ' the X values of one isotherm each, and the even columns are skipped. The caption
            ' temperature is -50 + 10*(c-1), so c=1 gives -50, c=3 gives -30 and c=5 gives -10, a
            ' step of 20.
            For c = 1 To numc - 1 Step 2
                'Isoterme
                frm_infoSeasonal.ph_ChartSeasonal.Series.Add("Isotherms (" & (-50 + 10 * (c - 1)) & ")")
                frm_infoSeasonal.ph_ChartSeasonal.Series("Isotherms (" & (-50 + 10 * (c - 1)) & ")").IsVisibleInLegend = False
                frm_infoSeasonal.ph_ChartSeasonal.Series("Isotherms (" & (-50 + 10 * (c - 1)) & ")").SmartLabelStyle.Enabled = False
                ' Because captions step by 20 from -50, 130 (c=19) is the last OrangeRed isotherm
                ' and 150 (c=21) is the first Black one.
                If (-50 + 10 * (c - 1)) < 140 Then
                    frm_infoSeasonal.ph_ChartSeasonal.Series("Isotherms (" & (-50 + 10 * (c - 1)) & ")").Color = Color.OrangeRed
                    frm_infoSeasonal.ph_ChartSeasonal.Series("Isotherms (" & (-50 + 10 * (c - 1)) & ")").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                Else
                    frm_infoSeasonal.ph_ChartSeasonal.Series("Isotherms (" & (-50 + 10 * (c - 1)) & ")").Color = Color.Black
                    frm_infoSeasonal.ph_ChartSeasonal.Series("Isotherms (" & (-50 + 10 * (c - 1)) & ")").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                End If
                For i = 0 To numr - 1
                    ' Lets the window process pending messages during the long per-point loop.
                    Application.DoEvents()
                    ' X comes from column c through gbUM(17) and Y from column 0 through gbUM(7).
                    ' These are the same conversions used for working points and zone lines, so
                    ' all series line up.
                    frm_infoSeasonal.ph_ChartSeasonal.Series("Isotherms (" & (-50 + 10 * (c - 1)) & ")").Points.AddXY(frm_Main.gbUM(17).CustomUM(myDs.Tables(0).Rows(i).Item(c)), frm_Main.gbUM(7).CustomUM(myDs.Tables(0).Rows(i).Item(0)))
                    ' The comparison uses the raw table value before unit conversion. Only the row
                    ' whose column 0 equals 150 gets the caption, placed above the point.
                    ' Points(i) is the point just added, because the series was created empty in
                    ' this pass.
                    If myDs.Tables(0).Rows(i).Item(0) = 150 Then
                        frm_infoSeasonal.ph_ChartSeasonal.Series("Isotherms (" & (-50 + 10 * (c - 1)) & ")").Points(i).Label = (-50 + 10 * (c - 1))
                        frm_infoSeasonal.ph_ChartSeasonal.Series("Isotherms (" & (-50 + 10 * (c - 1)) & ")").Points(i).CustomProperties = "LabelStyle=Top"
                        If (-50 + 10 * (c - 1)) < 140 Then
                            frm_infoSeasonal.ph_ChartSeasonal.Series("Isotherms (" & (-50 + 10 * (c - 1)) & ")").Points(i).LabelForeColor = Color.OrangeRed
                        Else
                            frm_infoSeasonal.ph_ChartSeasonal.Series("Isotherms (" & (-50 + 10 * (c - 1)) & ")").Points(i).LabelForeColor = Color.Black
                        End If

                    End If
                Next
                frm_infoSeasonal.ph_ChartSeasonal.Series("Isotherms (" & (-50 + 10 * (c - 1)) & ")").ChartArea = "ChartArea1"
                frm_infoSeasonal.ph_ChartSeasonal.Series("Isotherms (" & (-50 + 10 * (c - 1)) & ")").ChartType = DataVisualization.Charting.SeriesChartType.Line
            Next
            myDs.Clear()
        Catch ex As Exception
        End Try

        Strsql = "SELECT * FROM tblCampana"
        CmdDb = New System.Data.OleDb.OleDbCommand(Strsql, Cn)
        DbDt.SelectCommand = CmdDb
        myDs = New System.Data.DataSet()
        DbDt.Fill(myDs, "tblCampana")

        numr = myDs.Tables("tblCampana").Rows.Count
        numc = myDs.Tables("tblCampana").Columns.Count

        Try
            ' Unlike the isotherms, no column is skipped here. Every column after column 0 becomes
            ' its own black line, named by column index and plotted against column 0 with the same
            ' conversions.
            For c = 1 To numc - 1
                'Campane
                frm_infoSeasonal.ph_ChartSeasonal.Series.Add("Campana (" & c & ")")
                frm_infoSeasonal.ph_ChartSeasonal.Series("Campana (" & c & ")").IsVisibleInLegend = False
                frm_infoSeasonal.ph_ChartSeasonal.Series("Campana (" & c & ")").Color = Color.Black
                For i = 0 To numr - 1
                    Application.DoEvents()
                    frm_infoSeasonal.ph_ChartSeasonal.Series("Campana (" & c & ")").Points.AddXY(frm_Main.gbUM(17).CustomUM(myDs.Tables(0).Rows(i).Item(c)), frm_Main.gbUM(7).CustomUM(myDs.Tables(0).Rows(i).Item(0)))
                Next
                frm_infoSeasonal.ph_ChartSeasonal.Series("Campana (" & c & ")").ChartArea = "ChartArea1"
                frm_infoSeasonal.ph_ChartSeasonal.Series("Campana (" & c & ")").ChartType = DataVisualization.Charting.SeriesChartType.Line
                frm_infoSeasonal.ph_ChartSeasonal.Series("Campana (" & c & ")").BorderWidth = 2
            Next
        Catch ex As Exception
        End Try

        myDs.Clear()
        myDs.Dispose()
        DbDt.Dispose()
        CmdDb.Dispose()
    End Sub

    'Disegna dei punti
    Public Sub DisegnaPuntiSeasonal(ByRef Wps As List(Of WorkingPoint))

        Dim newPointSer As DataVisualization.Charting.DataPoint

        Try
            ' On the first call this creates puntiZona. On later calls the name exists, so Add
            ' throws and the Catch empties the puntiCiclo series instead.
            frm_infoSeasonal.ph_ChartSeasonal.Series.Add("puntiZona")

            frm_infoSeasonal.ph_ChartSeasonal.Series("puntiZona").IsVisibleInLegend = False
            frm_infoSeasonal.ph_ChartSeasonal.Series("puntiZona").ChartArea = "ChartArea1"
            frm_infoSeasonal.ph_ChartSeasonal.Series("puntiZona").ChartType = DataVisualization.Charting.SeriesChartType.Point
            frm_infoSeasonal.ph_ChartSeasonal.Series("puntiZona").SmartLabelStyle.Enabled = True

        Catch ex As Exception
            frm_infoSeasonal.ph_ChartSeasonal.Series("puntiCiclo").Points.Clear()
        End Try

        ' Only points with IsVisible set are plotted. Each becomes a SteelBlue circle captioned
        ' with its OP text, and the Select Case below then picks the caption side.
        For i As Integer = 0 To Wps.Count - 1
            If Wps(i).IsVisible Then
                ' Enthalpy is divided by 1000, then both values are converted to the display units.
                newPointSer = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(Wps(i).H / 1000), frm_Main.gbUM(7).CustomUM(Wps(i).p))
                newPointSer.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
                newPointSer.MarkerColor = Color.SteelBlue
                newPointSer.MarkerSize = 10
                newPointSer.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                newPointSer.LabelBackColor = Color.White
                newPointSer.LabelBorderColor = Color.LightGray
                ' Bottom is the default caption position, and any OP not listed below keeps it.
                newPointSer.CustomProperties = "LabelStyle=Bottom"
                newPointSer.Label = Wps(i).OP

                ' Cases that compare enthalpies look up other working points by OP through ex_id
                ' and use the result as an index into Wps.
                Select Case Wps(i).OP
                    Case "LT1", "LT2'", "4'"
                        newPointSer.CustomProperties = "LabelStyle=Bottom"
                    ' Equal H for points 4 and 3 means both sit at the same X. In that case the
                    ' caption goes below; otherwise it goes to the left.
                    Case "4"
                        If Wps(ex_id(Wps, "4")).H = Wps(ex_id(Wps, "3")).H Then
                            newPointSer.CustomProperties = "LabelStyle=Bottom"
                        Else
                            newPointSer.CustomProperties = "LabelStyle=Left"
                        End If
                    ' For FGBOH_TWOCONDENSATIONTEMP and both integrated hybrid modes, the caption
                    ' goes above and merges into "8=8'" or "8=8s" when Eco is active with isECOIHE
                    ' set. FGBOH_STANDARD merges it into "8=8s" whenever point E1 has positive m.
                    ' Any other mode puts it to the left.
                    Case "8"
                        If frm_Main.Ciclo.FGBOHConfig = CondConfig.FGBOH_TWOCONDENSATIONTEMP Then
                            newPointSer.CustomProperties = "LabelStyle=Top"
                            If frm_Main.Ciclo.Eco.isActive Then
                                If frm_Main.Ciclo.Eco.isECOIHE Then
                                    newPointSer.Label = "8=8'"
                                End If
                            End If
                        ElseIf frm_Main.Ciclo.FGBOHConfig = CondConfig.FGBOH_INTEGRATED_HYBRID_INVERTED Or frm_Main.Ciclo.FGBOHConfig = CondConfig.FGBOH_INTEGRATED_HYBRID_NORMAL Then
                            newPointSer.CustomProperties = "LabelStyle=Top"
                            If frm_Main.Ciclo.Eco.isActive Then
                                If frm_Main.Ciclo.Eco.isECOIHE Then
                                    newPointSer.Label = "8=8s"
                                End If
                            End If
                        ElseIf frm_Main.Ciclo.FGBOHConfig = CondConfig.FGBOH_STANDARD Then
                            If Wps(ex_id(Wps, "E1")).m > 0 Then
                                newPointSer.Label = "8=8s"
                                newPointSer.CustomProperties = "LabelStyle=Top"
                            Else
                                newPointSer.CustomProperties = "LabelStyle=Left"
                            End If
                        Else
                            newPointSer.CustomProperties = "LabelStyle=Left"
                        End If
                    ' Blanks the 8s caption under conditions matching those that give point 8 the
                    ' combined "8=8s" caption, so the name 8s then appears only in point 8's
                    ' caption. Unlike case 8, this also requires EcoConfig and Eco.isActive,
                    ' including for FGBOH_STANDARD.
                    Case "8s"
                        If frm_Main.Ciclo.EcoConfig Then
                            If frm_Main.Ciclo.Eco.isActive Then
                                ' Or does not short-circuit, so both sides are evaluated. Because
                                ' of AndAlso, the ex_id lookup on the left still runs only for
                                ' FGBOH_STANDARD.
                                If (frm_Main.Ciclo.FGBOHConfig = CondConfig.FGBOH_STANDARD AndAlso Wps(ex_id(Wps, "E1")).m > 0) Or
                                   ((frm_Main.Ciclo.FGBOHConfig = CondConfig.FGBOH_INTEGRATED_HYBRID_NORMAL Or
                                   frm_Main.Ciclo.FGBOHConfig = CondConfig.FGBOH_INTEGRATED_HYBRID_INVERTED) AndAlso frm_Main.Ciclo.Eco.isECOIHE) Then
                                    newPointSer.Label = ""
                                End If
                            End If
                        End If
                    ' The 8' caption is blanked when Config(3) is set together with
                    ' FGBOH_TWOCONDENSATIONTEMP and isECOIHE. With Eco also active, this is the
                    ' setting in which point 8 shows "8=8'".
                    Case "8'"
                        If frm_Main.Ciclo.Config(3) Then
                            If frm_Main.Ciclo.FGBOHConfig = CondConfig.FGBOH_TWOCONDENSATIONTEMP Then
                                If frm_Main.Ciclo.Eco.isECOIHE Then
                                    newPointSer.Label = ""
                                End If
                            End If
                        End If
                    Case "LT3", "5'", "3"
                        newPointSer.CustomProperties = "LabelStyle=Left"
                    ' With Config(2) set and points 5 and LT3 at equal H, the caption of 6 goes to
                    ' the left; in every other case it goes below.
                    Case "6"
                        If frm_Main.Ciclo.Config(2) Then
                            If Wps(ex_id(Wps, "5")).H = Wps(ex_id(Wps, "LT3")).H Then
                                newPointSer.CustomProperties = "LabelStyle=Left"
                            Else
                                newPointSer.CustomProperties = "LabelStyle=Bottom"
                            End If
                        Else
                            newPointSer.CustomProperties = "LabelStyle=Bottom"
                        End If
                    ' When point 9 has lower H than point 7', its caption goes below-left;
                    ' otherwise it goes below.
                    Case "9"
                        If Wps(ex_id(Wps, "9")).H < Wps(ex_id(Wps, "7'")).H Then
                            newPointSer.CustomProperties = "LabelStyle=BottomLeft"
                        Else
                            newPointSer.CustomProperties = "LabelStyle=Bottom"
                        End If
                    Case "AC", "E1", "3'"
                        newPointSer.CustomProperties = "LabelStyle=Top"
                End Select

                ' Points are added to the puntiCiclo series, and the per-point marker and label
                ' settings above are what style them.
                frm_infoSeasonal.ph_ChartSeasonal.Series("puntiCiclo").Points.Add(newPointSer)
            End If
        Next

    End Sub


    Public Sub DisegnaLineeSeasonal()

        Dim ti As Double
        Dim H, apC, p, pi, pem1, apd1, sCa, Ti_tp As Double
        Dim newPointSer As DataVisualization.Charting.DataPoint

        ' On a repeat call the first Add throws because limite_zona1 exists, so the styling lines
        ' are skipped and the Catch only empties the four series. The styling set on the first
        ' call remains.
        Try
            frm_infoSeasonal.ph_ChartSeasonal.Series.Add("limite_zona1")
            frm_infoSeasonal.ph_ChartSeasonal.Series.Add("limite_zona2")
            frm_infoSeasonal.ph_ChartSeasonal.Series.Add("limite_zona3")
            frm_infoSeasonal.ph_ChartSeasonal.Series.Add("linea_pgc")
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona1").ChartArea = "ChartArea1"
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona2").ChartArea = "ChartArea1"
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona3").ChartArea = "ChartArea1"
            frm_infoSeasonal.ph_ChartSeasonal.Series("linea_pgc").ChartArea = "ChartArea1"
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona1").ChartType = DataVisualization.Charting.SeriesChartType.Line
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona2").ChartType = DataVisualization.Charting.SeriesChartType.Line
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona3").ChartType = DataVisualization.Charting.SeriesChartType.Line
            frm_infoSeasonal.ph_ChartSeasonal.Series("linea_pgc").ChartType = DataVisualization.Charting.SeriesChartType.Line
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona1").BorderWidth = 3
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona2").BorderWidth = 3
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona3").BorderWidth = 3
            frm_infoSeasonal.ph_ChartSeasonal.Series("linea_pgc").BorderWidth = 3
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona1").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona2").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona3").BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona1").Color = Color.LightBlue
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona2").Color = Color.Green
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona3").Color = Color.Gold
            frm_infoSeasonal.ph_ChartSeasonal.Series("linea_pgc").Color = Color.Brown
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona1").SmartLabelStyle.Enabled = True
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona2").SmartLabelStyle.Enabled = True
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona3").SmartLabelStyle.Enabled = True
            frm_infoSeasonal.ph_ChartSeasonal.Series("linea_pgc").SmartLabelStyle.Enabled = True
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona1").IsVisibleInLegend = False
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona2").IsVisibleInLegend = False
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona3").IsVisibleInLegend = False
            frm_infoSeasonal.ph_ChartSeasonal.Series("linea_pgc").IsVisibleInLegend = False

        Catch ex As Exception
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona1").Points.Clear()
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona2").Points.Clear()
            frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona3").Points.Clear()
            frm_infoSeasonal.ph_ChartSeasonal.Series("linea_pgc").Points.Clear()
        End Try

        Dim refr As String = ""
        ' Every property call below uses this fluid name. Temperatures get +273.15 for kelvin, and
        ' pressures are divided by 10^5 for the chart and multiplied back before each property
        ' call.
        Dim fluido As String = "R744"

        'Linea limite zone
        Try
            ' puntiZone holds only the four zone captions; its Transparent colour hides the
            ' markers so that just the text shows.
            frm_infoSeasonal.ph_ChartSeasonal.Series.Add("puntiZone")
            frm_infoSeasonal.ph_ChartSeasonal.Series("puntiZone").ChartArea = "ChartArea1"
            frm_infoSeasonal.ph_ChartSeasonal.Series("puntiZone").ChartType = DataVisualization.Charting.SeriesChartType.Point
            frm_infoSeasonal.ph_ChartSeasonal.Series("puntiZone").Color = Color.Transparent
            frm_infoSeasonal.ph_ChartSeasonal.Series("puntiZone").SmartLabelStyle.Enabled = True
            frm_infoSeasonal.ph_ChartSeasonal.Series("puntiZone").IsVisibleInLegend = False
        Catch ex As Exception
            frm_infoSeasonal.ph_ChartSeasonal.Series("puntiZone").Points.Clear()
        End Try

        ' ti, pi and pem1 are temperatures read from ud_T1, ud_T2 and ud_T3 through gbUM(5). apC,
        ' p and sCa, read through gbUM(6), are added to those temperatures, so p here is a
        ' temperature offset, not a pressure.
        ti = frm_Main.gbUM(5).ReverseCustomUM(frm_Main.ud_T1.Value)

        'Zona 1
        pi = frm_Main.gbUM(5).ReverseCustomUM(frm_Main.ud_T2.Value)
        pem1 = frm_Main.gbUM(5).ReverseCustomUM(frm_Main.ud_T3.Value)
        apC = frm_Main.gbUM(6).ReverseCustomUM(frm_Main.ud_apGC.Value)
        p = frm_Main.gbUM(6).ReverseCustomUM(frm_Main.ud_apCond.Value)
        sCa = frm_Main.gbUM(6).ReverseCustomUM(frm_Main.ud_scCond.Value)

        'pressione fissata
        apd1 = p_D(fluido, (ti + p + sCa + 273.15)) / 10 ^ 5
        H = h_Tp(fluido, ti + p + 273.15, apd1 * 10 ^ 5) / 1000
        newPointSer = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(H), frm_Main.gbUM(7).CustomUM(apd1))
        frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona1").Points.Add(newPointSer)

        'titolo fissato
        H = h_pq(fluido, apd1 * 10 ^ 5, 0.7) / 1000
        Ti_tp = s_Tv_full(fluido, ti + p + sCa + 273.15, v_ph(fluido, apd1 * 10 ^ 5, H * 1000))
        newPointSer = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(H), frm_Main.gbUM(7).CustomUM(apd1))
        frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona1").Points.Add(newPointSer)

        'reazione
        H = h_C(fluido, T_crit(fluido)) / 1000
        newPointSer = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(H), frm_Main.gbUM(7).CustomUM(apd1) * 0.7)
        newPointSer.CustomProperties = "LabelStyle=Center"
        newPointSer.Font = New Font("Arial", 10, FontStyle.Bold)
        newPointSer.Label = "Zone I"
        frm_infoSeasonal.ph_ChartSeasonal.Series("puntiZone").Points.Add(newPointSer)

        'Zona 2
        'pressione fissata
        apd1 = p_D(fluido, (pi + p + sCa + 273.15)) / 10 ^ 5
        H = h_Tp(fluido, pi + p + 273.15, apd1 * 10 ^ 5) / 1000
        newPointSer = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(H), frm_Main.gbUM(7).CustomUM(apd1))
        frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona2").Points.Add(newPointSer)

        'titolo fissato
        H = h_pq(fluido, apd1 * 10 ^ 5, 0.8) / 1000
        newPointSer = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(H), frm_Main.gbUM(7).CustomUM(apd1))
        frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona2").Points.Add(newPointSer)

        'reazione
        H = h_C(fluido, T_crit(fluido)) / 1000
        ' Y is the midpoint between Zone II's pressure and the first point of limite_zona1. That
        ' point exists because it was filled earlier in this same call; First would throw on an
        ' empty series.
        newPointSer = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(H), (frm_Main.gbUM(7).CustomUM(apd1) + frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona1").Points.First.YValues(0)) / 2)
        newPointSer.CustomProperties = "LabelStyle=Center"
        newPointSer.Font = New Font("Arial", 10, FontStyle.Bold)
        newPointSer.Label = "Zone II"
        frm_infoSeasonal.ph_ChartSeasonal.Series("puntiZone").Points.Add(newPointSer)

        'Zona 3
        'pressione fissata
        apd1 = frm_Main.pOptLiao(frm_Main.gbUM(5).ReverseCustomUM(frm_Main.ud_1MT_t0.Value), pem1 + apC)
        H = h_Tp(fluido, pem1 + apC + 273.15, apd1 * 10 ^ 5) / 1000
        newPointSer = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(H), frm_Main.gbUM(7).CustomUM(apd1))
        frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona3").Points.Add(newPointSer)

        'titolo fissato
        H = h_Tp(fluido, T_ps(fluido, apd1 * 10 ^ 5, Ti_tp), apd1 * 10 ^ 5) / 1000
        newPointSer = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(H), frm_Main.gbUM(7).CustomUM(apd1))
        frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona3").Points.Add(newPointSer)

        'reazione
        H = h_C(fluido, T_crit(fluido)) / 1000
        newPointSer = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(H), (frm_Main.gbUM(7).CustomUM(apd1) + frm_infoSeasonal.ph_ChartSeasonal.Series("limite_zona2").Points.First.YValues(0)) / 2)
        newPointSer.CustomProperties = "LabelStyle=Center"
        newPointSer.Font = New Font("Arial", 10, FontStyle.Bold)
        newPointSer.Label = "Zone III"
        frm_infoSeasonal.ph_ChartSeasonal.Series("puntiZone").Points.Add(newPointSer)

        'Zona 4
        'reazione
        H = h_C(fluido, T_crit(fluido)) / 1000
        ' Zone IV has no boundary line; only its caption is placed, at 1.2 times Zone III's
        ' displayed pressure.
        newPointSer = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(H), frm_Main.gbUM(7).CustomUM(apd1) * 1.2)
        newPointSer.CustomProperties = "LabelStyle=Bottom"
        newPointSer.Font = New Font("Arial", 10, FontStyle.Bold)
        newPointSer.Label = "Zone IV"
        frm_infoSeasonal.ph_ChartSeasonal.Series("puntiZone").Points.Add(newPointSer)

        'Linea pgc
        'liquido saturo
        For t = ti To pi Step 0.1
            apd1 = p_D(fluido, (t + p + sCa + 273.15)) / 10 ^ 5
            H = h_Tp(fluido, t + p + 273.15, apd1 * 10 ^ 5) / 1000
            newPointSer = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(H), frm_Main.gbUM(7).CustomUM(apd1))
            frm_infoSeasonal.ph_ChartSeasonal.Series("linea_pgc").Points.Add(newPointSer)
        Next

        'retta liquido saturo 2 stato
        Dim _m, _q, _x1, _x2, _y1, _y2, _m2, _q2, _x3, _x4, _y3, _y4 As Double
        _x1 = pi
        _x2 = pem1
        _y1 = pi + p
        _y2 = pem1 + apC
        ' If pi equals pem1, or pi + p equals pem1 + apC, these Double divisions give non-finite
        ' slopes instead of throwing.
        _m = (_y1 - _y2) / (_x1 - _x2)
        _q = (_x1 * _y2 - _x2 * _y1) / (_x1 - _x2)

        _x3 = pi + p
        _x4 = pem1 + apC
        _y3 = p_D(fluido, _x3 + sCa + 273.15) / 10 ^ 5
        _y4 = frm_Main.pOptLiao(frm_Main.gbUM(5).ReverseCustomUM(frm_Main.ud_1MT_t0.Value), _x4)
        _m2 = (_y3 - _y4) / (_x3 - _x4)
        _q2 = (_x3 * _y4 - _x4 * _y3) / (_x3 - _x4)

        For t1 = pi To pem1 Step 0.1
            apd1 = _m2 * (_m * t1 + _q) + _q2
            H = h_Tp(fluido, (_m * t1 + _q) + 273.15, apd1 * 10 ^ 5) / 1000
            newPointSer = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(H), frm_Main.gbUM(7).CustomUM(apd1))
            frm_infoSeasonal.ph_ChartSeasonal.Series("linea_pgc").Points.Add(newPointSer)
        Next

        'isobara condensazione
        For t1 = pem1 To (frm_Main.TOptLiao(frm_Main.gbUM(5).ReverseCustomUM(frm_Main.ud_1MT_t0.Value), 140) - apC) Step 0.1
            apd1 = frm_Main.pOptLiao(frm_Main.gbUM(5).ReverseCustomUM(frm_Main.ud_1MT_t0.Value), t1 + apC)
            H = h_Tp(fluido, t1 + apC + 273.15, apd1 * 10 ^ 5) / 1000
            newPointSer = New DataVisualization.Charting.DataPoint(frm_Main.gbUM(17).CustomUM(H), frm_Main.gbUM(7).CustomUM(apd1))
            frm_infoSeasonal.ph_ChartSeasonal.Series("linea_pgc").Points.Add(newPointSer)
        Next

    End Sub

End Module
