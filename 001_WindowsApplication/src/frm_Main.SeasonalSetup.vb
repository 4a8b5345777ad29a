' Sets up and maintains the seasonal-calculation view of the main form. Clicking the seasonal
' button, once the activation flag is set, fills the reference-city list from the weather-data
' folder and resets many inputs and picture boxes. It then draws the selected city's hourly
' ambient temperature with three threshold bands, T1 < T2 < T3, stacked behind it.
' AggiornaGraficoTseasonal loads the city file into the chart and into YearWeatherData.
' checkTseasonal keeps T1, T2, T3 and the pressure P3 consistent with each other. Within this file
' only checkTseasonal attaches the value-changed handlers, and those handlers call it again and
' redraw the bands.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports System.IO

Partial Public Class frm_Main
    Inherits Form

    'general

    Private WithEvents Tseas_chart As DataVisualization.Charting.Chart


    ''' <summary>
    ''' Opens the seasonal view. The setup below runs only when sbloccato is already True. Otherwise
    ''' the activation form is shown, and because Show returns without waiting, the second check
    ''' normally fails and nothing else happens.
    ''' </summary>
    Private Sub cmd_Seasonal_Click(sender As Object, e As EventArgs) Handles cmd_Seasonal.Click

        If sbloccato = True Then
        Else
            frm_activation.Show()
        End If


        'check
        If sbloccato = True Then

            ' popolamento elenco db seasonal e grafico temperature
            box_refCity.Items.Clear()
            ' Each file name is cut at its first dot, so "Milan.txt" becomes "Milan".
            ' AggiornaGraficoTseasonal later rebuilds the path by appending ".txt" to the list
            ' entry.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\Weather Data\")

                box_refCity.Items.Add(IO.Path.GetFileName(foundFile).Split(".")(0))
                ' A "desktop.ini" file would appear as "desktop", so that entry is dropped. The
                ' check runs after every add, so the entry is removed wherever it falls in the
                ' loop.
                If box_refCity.Items.Contains("desktop") Then
                    box_refCity.Items.Remove("desktop")
                End If

            Next
            box_GCtype.SelectedIndex = 0
            If box_refCity.Items.Contains("Milan") Then
                box_refCity.SelectedItem = "Milan"
            Else
                box_refCity.SelectedIndex = 0
            End If

            AggiornaGraficoTseasonal()

            '---
            ud_T1.Maximum = ud_T2.Value - 1
            ud_T2.Minimum = ud_T1.Value + 1

            ud_T2.Maximum = ud_T3.Value - 1
            ud_T3.Minimum = ud_T2.Value + 1

            GestioneT1Seasonal()

            '---
            tab_Seasonal.Visible = True

            ' Adding pBox_System to tab_PI's controls moves it into that tab, and its location is
            ' then reset relative to the new parent.
            tab_PI.Controls.Add(pBox_System)
            pBox_System.Location = New Point(0, 0)
            tab_Seasonal.SelectedTab = Tab_SeasCalc

            tabC.SelectedTab = tabInput
            cmd_Seasonal.Visible = False


            pBox_Seasonaldescription.Visible = False
            pBox_Seasonaldescription2.Visible = True
            'nuovi immagini POH
            pBox_info_1MT_POH.Visible = True
            pBox_info_2MT_POH.Visible = True
            pBox_info_B_POH.Visible = True
            ck_ControlStrategy.Visible = True

            ' This first call also attaches the T1/T2/T3/P3 ValueChanged handlers. Before it,
            ' changing those spinners triggers none of this file's logic.
            checkTseasonal()

            opt_Calc_4.Visible = True
            opt_Calc_4.Checked = True


            ' All eight flow inputs get the same value: 70 converted to display units through
            ' gbUM(9).
            ud_1MT_F1.Value = gbUM(9).CustomUM(70)
            ud_1MT_F2.Value = gbUM(9).CustomUM(70)
            ud_2MT_F1.Value = gbUM(9).CustomUM(70)
            ud_2MT_F2.Value = gbUM(9).CustomUM(70)

            ud_E_F1.Value = gbUM(9).CustomUM(70)
            ud_E_F2.Value = gbUM(9).CustomUM(70)

            ud_B_F1.Value = gbUM(9).CustomUM(70)
            ud_B_F2.Value = gbUM(9).CustomUM(70)

            box_LoadProfileMT.SelectedIndex = 0
            box_LoadProfileLT.SelectedIndex = 0
            box_LoadProfileAC.SelectedIndex = 0
            box_LoadProfileHR1.SelectedIndex = 0
            box_LoadProfileHR2.SelectedIndex = 0
            box_LoadProfileMT2.SelectedIndex = 0

            pBox_infoSeasonal.Visible = True
            ' Each info picture box gets its own Bitmap loaded from the same file under the
            ' startup folder.
            pBox_infoSeasonal.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\info.png")
            pBox_infoSeasonal.BackgroundImageLayout = ImageLayout.Zoom
            pBox_infoLoadMT.Visible = True
            pBox_infoLoadMT.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\info.png")
            pBox_infoLoadMT.BackgroundImageLayout = ImageLayout.Zoom
            pBox_infoLoadLT.Visible = True
            pBox_infoLoadLT.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\info.png")
            pBox_infoLoadLT.BackgroundImageLayout = ImageLayout.Zoom
            pBox_infoLoadAC.Visible = True
            pBox_infoLoadAC.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\info.png")
            pBox_infoLoadAC.BackgroundImageLayout = ImageLayout.Zoom
            pBox_infoLoadHR1.Visible = True
            pBox_infoLoadHR1.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\info.png")
            pBox_infoLoadHR1.BackgroundImageLayout = ImageLayout.Zoom
            pBox_infoLoadHR2.Visible = True
            pBox_infoLoadHR2.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\info.png")
            pBox_infoLoadHR2.BackgroundImageLayout = ImageLayout.Zoom
            pBox_infoLoadMT2.Visible = True
            pBox_infoLoadMT2.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\info.png")
            pBox_infoLoadMT2.BackgroundImageLayout = ImageLayout.Zoom

            pBox_InfoEvaMT.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\info.png")
            pBox_InfoEvaMT.BackgroundImageLayout = ImageLayout.Zoom

            ' The same one-unit gap is enforced between inlet and outlet of both heat-recovery
            ' stages. The second stage's outlet may not exceed the first stage's outlet.
            ud_ToutHR1.Minimum = ud_TinHR1.Value + 1
            ud_TinHR1.Maximum = ud_ToutHR1.Value - 1

            ud_ToutHR2.Minimum = ud_TinHR2.Value + 1
            ud_TinHR2.Maximum = ud_ToutHR2.Value - 1
            ud_ToutHR2.Maximum = ud_ToutHR1.Value

            box_MTExcessControl.Enabled = ck_1HR.Checked
            ' Max turns an unset index of -1 into 0 and keeps any existing selection.
            box_MTExcessControl.SelectedIndex = Max(box_MTExcessControl.SelectedIndex, 0)
            lbl_TambEcoON.Visible = True
            ud_E_tambEcoON.Visible = True


        End If

    End Sub
    ''' <summary>
    ''' Fires for both combo boxes. The guard is needed because the redraw dereferences
    ''' box_refCity.SelectedItem, which is Nothing while the list is empty or has just been cleared.
    ''' </summary>
    Private Sub box_refCity_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_GCtype.SelectedIndexChanged, box_refCity.SelectedIndexChanged
        If (box_refCity.SelectedIndex > -1) Then
            AggiornaGraficoTseasonal()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the seasonal chart for the selected city and refills YearWeatherData. Series are
    ''' created on the first call. On later calls Series.Add throws for the existing name, and each
    ''' catch only clears the existing points, so the series are reused.
    ''' </summary>
    Public Sub AggiornaGraficoTseasonal()

        Dim miaLettura As New StreamReader(Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\Weather Data\" & box_refCity.SelectedItem.ToString & ".txt")
        Dim riga As String = Nothing
        Dim i As Integer = 0
        Dim LINEA1 As String = ""
        ' The file may use commas as decimal marks. Commas are swapped for the current culture's
        ' separator so that the culture-aware CDbl parses them. For example, "12,5" reads as 12.5
        ' under any culture.
        Dim dizionario As String = Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator

        Try

            Tseas_chart.Series.Add("ambTemp")
            Tseas_chart.Series("ambTemp").ChartArea = "ChartArea1"
            Tseas_chart.Series("ambTemp").ChartType = DataVisualization.Charting.SeriesChartType.Line
            Tseas_chart.Series("ambTemp").Color = Color.CornflowerBlue

        Catch ex As Exception

            Tseas_chart.Series("ambTemp").Points.Clear()

        End Try
        Do While (miaLettura.Peek() <> -1)

            riga = miaLettura.ReadLine()

            If i = 0 Then
                LINEA1 = riga
            End If

            If i > 1 Then
                ' The temperature is the last tab-separated field of the row. X is the line index
                ' itself, so the first data row is plotted at x = 2.
                Tseas_chart.Series("ambTemp").Points.AddXY(i, gbUM(5).CustomUM(CDbl(riga.Split(vbTab).Last.Replace(",", dizionario))))

                ' Stored in internal units, rounded to one decimal and offset by 273. For example,
                ' 12.46 becomes 12.5 and then 285.5. Data row n goes to index n.
                YearWeatherData(i - 2) = Round(CDbl(riga.Split(vbTab).Last.Replace(",", dizionario)), 1) + 273
            End If
            i += 1
        Loop

        lbl_weatherSource.Text = "* Source: " & LINEA1

        Try

            Tseas_chart.Series.Add("T1")
            Tseas_chart.Series.Add("T2")
            Tseas_chart.Series.Add("T3")
            Tseas_chart.Series.Add("T4")
            Tseas_chart.Series.Add("puntiTemperature")

            Tseas_chart.Series("T1").ChartArea = "ChartArea1"
            Tseas_chart.Series("T2").ChartArea = "ChartArea1"
            Tseas_chart.Series("T3").ChartArea = "ChartArea1"
            Tseas_chart.Series("T4").ChartArea = "ChartArea1"
            Tseas_chart.Series("puntiTemperature").ChartArea = "ChartArea1"

            Tseas_chart.Series("T1").ChartType = DataVisualization.Charting.SeriesChartType.StackedArea
            Tseas_chart.Series("T2").ChartType = DataVisualization.Charting.SeriesChartType.StackedArea
            Tseas_chart.Series("T3").ChartType = DataVisualization.Charting.SeriesChartType.StackedArea
            Tseas_chart.Series("T4").ChartType = DataVisualization.Charting.SeriesChartType.StackedArea
            Tseas_chart.Series("puntiTemperature").ChartType = DataVisualization.Charting.SeriesChartType.Point

            Tseas_chart.Series("T1").Color = Color.FromArgb(51, 0, 180, 255)
            Tseas_chart.Series("T2").Color = Color.FromArgb(51, 0, 255, 0)
            Tseas_chart.Series("T3").Color = Color.FromArgb(51, 255, 255, 0)
            Tseas_chart.Series("T4").Color = Color.FromArgb(51, 255, 0, 0)
            Tseas_chart.Series("puntiTemperature").Color = Color.Transparent
        Catch ex As Exception
            Tseas_chart.Series("T1").Points.Clear()
            Tseas_chart.Series("T2").Points.Clear()
            Tseas_chart.Series("T3").Points.Clear()
            Tseas_chart.Series("T4").Points.Clear()
            Tseas_chart.Series("puntiTemperature").Points.Clear()
        End Try

        Tseas_chart.Series("puntiTemperature").SmartLabelStyle.Enabled = True
        Tseas_chart.Series("puntiTemperature").SmartLabelStyle.AllowOutsidePlotArea = DataVisualization.Charting.LabelOutsidePlotAreaStyle.Yes

        ' The bands are stacked areas, so each series holds a height rather than an absolute
        ' level. With T1 = 10, T2 = 20, T3 = 30 and an axis maximum of 45, the heights are 10, 10,
        ' 10 and 15, and the band tops fall at 10, 20, 30 and 45. Both points of each band sit at
        ' x = 0 and x = 8760, so every band is flat.
        Tseas_chart.Series("T1").Points.AddXY(0, ud_T1.Value)
        Tseas_chart.Series("T1").Points.AddXY(8760, ud_T1.Value)

        ' The puntiTemperature series is transparent and only carries the T1/T2/T3 labels at each
        ' threshold's absolute value on the right edge.
        Dim myPoint = New DataVisualization.Charting.DataPoint(8760, ud_T1.Value)
        myPoint.CustomProperties = "LabelStyle=Right"
        myPoint.Label = "T1"

        Tseas_chart.Series.Item("puntiTemperature").Points.Add(myPoint)


        Tseas_chart.Series("T2").Points.AddXY(0, ud_T2.Value - ud_T1.Value)
        Tseas_chart.Series("T2").Points.AddXY(8760, ud_T2.Value - ud_T1.Value)

        myPoint = New DataVisualization.Charting.DataPoint(8760, ud_T2.Value)
        myPoint.CustomProperties = "LabelStyle=Right"
        myPoint.Label = "T2"

        Tseas_chart.Series.Item("puntiTemperature").Points.Add(myPoint)

        Tseas_chart.Series("T3").Points.AddXY(0, ud_T3.Value - ud_T2.Value)
        Tseas_chart.Series("T3").Points.AddXY(8760, ud_T3.Value - ud_T2.Value)

        myPoint = New DataVisualization.Charting.DataPoint(8760, ud_T3.Value)
        myPoint.CustomProperties = "LabelStyle=Right"
        myPoint.Label = "T3"

        Tseas_chart.Series.Item("puntiTemperature").Points.Add(myPoint)

        Tseas_chart.Series("T4").Points.AddXY(0, Tseas_chart.ChartAreas("ChartArea1").AxisY.Maximum - ud_T3.Value)
        Tseas_chart.Series("T4").Points.AddXY(8760, Tseas_chart.ChartAreas("ChartArea1").AxisY.Maximum - ud_T3.Value)

    End Sub

    'checks

    Private Sub ud_T1_ValueChanged(sender As Object, e As EventArgs)
        ' Shared handler for ud_T1, ud_T2 and ud_T3, attached only through checkTseasonal.
        ' checkTseasonal runs first, so the redraw below uses the clamped values.
        If Procedi = True Then

            ' The sender's name lets checkTseasonal skip GestioneT1Seasonal when T1 itself was
            ' edited.
            checkTseasonal(CType(sender, Control).Name)

            If tab_Seasonal.Visible = True Then
                ' All five series are emptied and refilled, so points never accumulate across
                ' edits. The stacking order comes from the series order, not from the order in
                ' which points are added here.
                Tseas_chart.Series("T1").Points.Clear()
                Tseas_chart.Series("T2").Points.Clear()
                Tseas_chart.Series("T3").Points.Clear()
                Tseas_chart.Series("T4").Points.Clear()
                Tseas_chart.Series("puntiTemperature").Points.Clear()

                Tseas_chart.Series("T4").Points.AddXY(0, Tseas_chart.ChartAreas("ChartArea1").AxisY.Maximum - ud_T3.Value)
                Tseas_chart.Series("T4").Points.AddXY(8760, Tseas_chart.ChartAreas("ChartArea1").AxisY.Maximum - ud_T3.Value)

                Tseas_chart.Series("T3").Points.AddXY(0, ud_T3.Value - ud_T2.Value)
                Tseas_chart.Series("T3").Points.AddXY(8760, ud_T3.Value - ud_T2.Value)

                Dim myPoint = New DataVisualization.Charting.DataPoint(8760, ud_T3.Value)
                myPoint.CustomProperties = "LabelStyle=Right"
                myPoint.Label = "T3"

                Tseas_chart.Series.Item("puntiTemperature").Points.Add(myPoint)

                Tseas_chart.Series("T2").Points.AddXY(0, ud_T2.Value - ud_T1.Value)
                Tseas_chart.Series("T2").Points.AddXY(8760, ud_T2.Value - ud_T1.Value)

                myPoint = New DataVisualization.Charting.DataPoint(8760, ud_T2.Value)
                myPoint.CustomProperties = "LabelStyle=Right"
                myPoint.Label = "T2"

                Tseas_chart.Series.Item("puntiTemperature").Points.Add(myPoint)

                Tseas_chart.Series("T1").Points.AddXY(0, ud_T1.Value)
                Tseas_chart.Series("T1").Points.AddXY(8760, ud_T1.Value)

                myPoint = New DataVisualization.Charting.DataPoint(8760, ud_T1.Value)
                myPoint.CustomProperties = "LabelStyle=Right"
                myPoint.Label = "T1"

                Tseas_chart.Series.Item("puntiTemperature").Points.Add(myPoint)
            End If

        End If
    End Sub

    Private Sub ud_P3_ValueChanged(sender As Object, e As EventArgs)
        If Procedi = True Then

            ' Converts the new pressure into a T3 value. TOptLiao gives a temperature from the t0
            ' input and the pressure, and the approach value is subtracted in display units.
            ' Because the T handlers are still attached here, this assignment can itself trigger
            ' ud_T1_ValueChanged before the check below runs.
            ud_T3.Value = gbUM(5).CustomUM(TOptLiao(gbUM(5).ReverseCustomUM(ud_1MT_t0.Value), gbUM(7).ReverseCustomUM(ud_P3.Value))) - ud_apGC.Value
            checkTseasonal(CType(sender, Control).Name)
        End If
    End Sub

    ''' <summary>
    ''' Keeps T1, T2, T3 and P3 consistent. Handlers are detached for the duration so that its own
    ''' value writes do not re-enter it, and re-attached at the end. Because each call removes the
    ''' handlers before adding them, exactly one subscription remains after any number of calls.
    ''' </summary>
    Private Sub checkTseasonal(Optional ByVal modTemp As String = "")

        Dim t1 As Double
        Dim t2 As Double
        Dim t3 As Double

        Dim p3 As Double
        Dim tSC As Double
        Dim tAP As Double
        Dim tGC As Double

        Dim myTc As Double
        Dim mypc As Double

        RemoveHandler ud_T1.ValueChanged, AddressOf ud_T1_ValueChanged
        RemoveHandler ud_T2.ValueChanged, AddressOf ud_T1_ValueChanged
        RemoveHandler ud_T3.ValueChanged, AddressOf ud_T1_ValueChanged
        RemoveHandler ud_P3.ValueChanged, AddressOf ud_P3_ValueChanged

        If Not modTemp = "ud_T1" Then
            GestioneT1Seasonal()
        End If

        'temperature
        t1 = gbUM(5).ReverseCustomUM(ud_T1.Value)
        t2 = gbUM(5).ReverseCustomUM(ud_T2.Value)
        t3 = gbUM(5).ReverseCustomUM(ud_T3.Value)

        'delta temperature pressioni
        tSC = gbUM(6).ReverseCustomUM(ud_scCond.Value)
        tAP = gbUM(6).ReverseCustomUM(ud_apCond.Value)
        tGC = gbUM(6).ReverseCustomUM(ud_apGC.Value)

        ' P3 follows T3 plus the gas-cooler approach via pOptLiao. If that sum is below the
        ' temperature that TOptLiao gives at P3's minimum, T3 is raised to that temperature minus
        ' the approach and P3 is pinned to its minimum.
        If t3 + tGC < TOptLiao(gbUM(5).ReverseCustomUM(ud_1MT_t0.Value), gbUM(7).ReverseCustomUM(ud_P3.Minimum)) Then
            ud_T3.Value = gbUM(5).CustomUM(TOptLiao(gbUM(5).ReverseCustomUM(ud_1MT_t0.Value), gbUM(7).ReverseCustomUM(ud_P3.Minimum)) - tGC)
            t3 = gbUM(5).ReverseCustomUM(ud_T3.Value)

            ud_P3.Value = ud_P3.Minimum
            p3 = gbUM(7).ReverseCustomUM(ud_P3.Value)
        Else
            ud_P3.Value = gbUM(7).CustomUM(pOptLiao(gbUM(5).ReverseCustomUM(ud_1MT_t0.Value), t3 + tGC))
            p3 = gbUM(7).ReverseCustomUM(ud_P3.Value)
        End If

        'valori critici
        myTc = T_crit("R744") - 273.15
        mypc = p_crit("R744") / 100000

        '_________________controlli_T3____________________

        If t1 > gbUM(5).ReverseCustomUM(ud_T1.Maximum) Then
            t1 = gbUM(5).ReverseCustomUM(ud_T1.Maximum)
        End If

        If t2 > gbUM(5).ReverseCustomUM(ud_T2.Maximum) Then
            t2 = gbUM(5).ReverseCustomUM(ud_T2.Maximum)
        ElseIf t2 < gbUM(5).ReverseCustomUM(ud_T2.Minimum) Then
            t2 = gbUM(5).ReverseCustomUM(ud_T2.Minimum)
        End If

        If t3 < gbUM(5).ReverseCustomUM(ud_T3.Minimum) Then
            t3 = gbUM(5).ReverseCustomUM(ud_T3.Minimum)
        End If

        ' Keeps T2 plus both condenser offsets at least 1 below the critical temperature. For
        ' example, with myTc = 31, tAP = 3 and tSC = 2, T2 is capped at 25.
        If (t2 + tAP + tSC) > (myTc - 1) Then
            t2 = (myTc - 1) - (tAP + tSC)
        End If

        '_________limiti
        ud_T1.Maximum = gbUM(5).CustomUM(t2 - 1)

        ud_T2.Minimum = gbUM(5).CustomUM(t1 + 1)
        ud_T2.Maximum = gbUM(5).CustomUM(t3 - 1)

        ud_T3.Minimum = gbUM(5).CustomUM(t2 + 1)

        ' The second pass applies the new limits. For example, if T1 and T2 both arrive as 18 with
        ' T3 at 30, the limits become T1 ≤ 17 and 19 ≤ T2 ≤ 29, so T1 moves to 17 and T2 to 19.
        If t1 > gbUM(5).ReverseCustomUM(ud_T1.Maximum) Then
            t1 = gbUM(5).ReverseCustomUM(ud_T1.Maximum)
        End If

        If t2 > gbUM(5).ReverseCustomUM(ud_T2.Maximum) Then
            t2 = gbUM(5).ReverseCustomUM(ud_T2.Maximum)
        ElseIf t2 < gbUM(5).ReverseCustomUM(ud_T2.Minimum) Then
            t2 = gbUM(5).ReverseCustomUM(ud_T2.Minimum)
        End If

        If t3 < gbUM(5).ReverseCustomUM(ud_T3.Minimum) Then
            t3 = gbUM(5).ReverseCustomUM(ud_T3.Minimum)
        End If

        '_________rettifica

        ud_T1.Value = gbUM(5).CustomUM(t1)
        ud_T2.Value = gbUM(5).CustomUM(t2)
        ud_T3.Value = gbUM(5).CustomUM(t3)

        AddHandler ud_T1.ValueChanged, AddressOf ud_T1_ValueChanged
        AddHandler ud_T2.ValueChanged, AddressOf ud_T1_ValueChanged
        AddHandler ud_T3.ValueChanged, AddressOf ud_T1_ValueChanged
        AddHandler ud_P3.ValueChanged, AddressOf ud_P3_ValueChanged

    End Sub

    '________________________________________________checkTseasonal
End Class
