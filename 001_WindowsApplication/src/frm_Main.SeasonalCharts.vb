Imports Microsoft.VisualBasic.FileIO
Imports MathNet.Numerics
Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    Private Sub Chart1_MouseDown(sender As Object, e As MouseEventArgs) Handles PressSeasChart.MouseDown, ResSeas_chart.MouseDown
        Dim graficoCliccato = DirectCast(sender, DataVisualization.Charting.Chart)
        Dim risultatoHit As DataVisualization.Charting.HitTestResult = graficoCliccato.HitTest(e.X, e.Y)
        Dim objSeries As DataVisualization.Charting.Series 'Objeto 'Series' per memorizzare le serie di dati da visualizzare/nascondere nel grafico
        ' Legend clicks toggle a series. A transparent colour marks it as hidden, and hiding also
        ' clears its points.
        If risultatoHit.ChartElementType = DataVisualization.Charting.ChartElementType.LegendItem Then
            'Faccio click sulla legenda del grafico
            If risultatoHit.Series.Color = Color.Transparent Then
                'Trovo una serie nascosta nel grafico e la sfrutto per aggiornarlo con i valori che ho inserito nella tabella
                If sender.Equals(ResSeas_chart) Then
                    objSeries = risultatoHit.Series
                    ' The update routine sets a visible colour only for series names it
                    ' recognises. An unrecognised name stays transparent and gets no points.
                    Call aggiornaGraficoSeasonal(objSeries)
                    risultatoHit.Series = objSeries
                Else
                    objSeries = risultatoHit.Series
                    Call aggiornaGraficoPressSeasonal(objSeries)
                    risultatoHit.Series = objSeries
                End If
            Else

                'Nascondo la serie di dati selezionata
                risultatoHit.Series.Color = Color.Transparent
                ' Points are cleared on hide because the update routines only append. Re-showing a
                ' series that still had points would duplicate them.
                risultatoHit.Series.Points.Clear()
            End If
        End If
    End Sub

    Sub aggiornaGraficoPressSeasonal(ByRef graficoSerie As DataVisualization.Charting.Series)
        Dim Index As Integer = 0
        Dim Colonna_da_prendere As String = ""
        Select Case graficoSerie.Name
            Case "pMT"
                Colonna_da_prendere = "QMT"
                'IPER CARICO TOTALE IN MT ALLA PRESSIONE DELLA MT (CICLO 1)
                For Each rdtgd As DataGridViewRow In tbl_Seasonal.Rows
                    ' Every cell in the column must hold a value, because Value.ToString is called
                    ' on it.
                    If tbl_Seasonal.Item(Colonna_da_prendere, Index).Value.ToString <> "-" Then
                        ' Every row whose load is not "-" gets the same value: the saturation
                        ' pressure at the first cycle's evaporating temperature, converted by unit
                        ' entry 7.
                        PressSeasChart.Series(graficoSerie.Name).Points.AddXY(Index, gbUM.Item(7).CustomUM(p_D(listaCicli.Item(0).Refrigerant, listaCicli.Item(0).MT(0).t0 + 273.15) / 100000))
                    Else
                        ' Rows without a value plot as 0, so the point index always matches the
                        ' table row.
                        PressSeasChart.Series(graficoSerie.Name).Points.AddXY(Index, 0)
                    End If
                    PressSeasChart.Series("pMT").Points.Last.MarkerSize = 2
                    Index += 1
                Next
                graficoSerie.Color = Color.LightBlue

            Case "pMT2"
                Colonna_da_prendere = "QMT2"
                'IPER CARICO TOTALE IN MT2 ALLA PRESSIONE DELLA MT (CICLO 1)
                For Each rdtgd As DataGridViewRow In tbl_Seasonal.Rows
                    If tbl_Seasonal.Item(Colonna_da_prendere, Index).Value.ToString <> "-" Then
                        PressSeasChart.Series(graficoSerie.Name).Points.AddXY(Index, gbUM.Item(7).CustomUM(p_D(listaCicli.Item(0).Refrigerant, listaCicli.Item(0).MT(1).t0 + 273.15) / 100000))
                    Else
                        PressSeasChart.Series(graficoSerie.Name).Points.AddXY(Index, 0)
                    End If
                    PressSeasChart.Series("pMT2").Points.Last.MarkerSize = 2
                    Index += 1
                Next
                graficoSerie.Color = Color.LightSkyBlue
            Case "pLT"
                Colonna_da_prendere = "QLT"
                For Each rdtgd As DataGridViewRow In tbl_Seasonal.Rows
                    If tbl_Seasonal.Item(Colonna_da_prendere, Index).Value.ToString <> "-" Then
                        PressSeasChart.Series(graficoSerie.Name).Points.AddXY(Index, gbUM.Item(7).CustomUM(p_D(listaCicli.Item(0).Refrigerant, listaCicli.Item(0).Boost.t0 + 273.15) / 100000))
                    Else
                        PressSeasChart.Series(graficoSerie.Name).Points.AddXY(Index, 0)
                    End If
                    PressSeasChart.Series("pLT").Points.Last.MarkerSize = 2
                    Index += 1
                Next
                graficoSerie.Color = Color.SteelBlue
            Case "pInt"
                Colonna_da_prendere = "pmd"
                graficoSerie.Color = Color.Gold
            Case "pGC"
                Colonna_da_prendere = "pgc"
                graficoSerie.Color = Color.Red
        End Select
        ' These three columns were plotted above with a computed pressure, so they are excluded
        ' here to avoid adding their points twice.
        If Colonna_da_prendere <> "" AndAlso Colonna_da_prendere <> "QMT" AndAlso Colonna_da_prendere <> "QMT2" AndAlso Colonna_da_prendere <> "QLT" Then
            'carico direttamente i valori nella serie a partire dagli elementi della colonna del sistema
            For Each rdtgd As DataGridViewRow In tbl_Seasonal.Rows
                If tbl_Seasonal.Item(Colonna_da_prendere, Index).Value.ToString <> "-" Then
                    PressSeasChart.Series(graficoSerie.Name).Points.AddXY(Index, tbl_Seasonal.Item(Colonna_da_prendere, Index).Value)
                Else
                    PressSeasChart.Series(graficoSerie.Name).Points.AddXY(Index, 0)
                End If
                PressSeasChart.Series(graficoSerie.Name).Points.Last.MarkerSize = 2
                Index += 1
            Next
        End If
    End Sub

    Sub aggiornaGraficoSeasonal(ByRef graficoSerie As DataVisualization.Charting.Series)
        Dim Index As Integer = 0
        Dim Colonna_da_prendere As String = ""
        Select Case graficoSerie.Name
            Case "reqQMT"
                Colonna_da_prendere = "QMTtarget"
                graficoSerie.Color = Color.RoyalBlue
            Case "reqQMT2"
                Colonna_da_prendere = "QMT2target"
                graficoSerie.Color = Color.CadetBlue
            Case "reqQLT"
                Colonna_da_prendere = "QLTtarget"
                graficoSerie.Color = Color.MediumVioletRed
            Case "resQHR1"
                Colonna_da_prendere = "QHR1"
                graficoSerie.Color = Color.Red
            Case "resQHR2"
                Colonna_da_prendere = "QHR2"
                graficoSerie.Color = Color.Orange
            Case "reqQHR1"
                Colonna_da_prendere = "QHR1Target"
                graficoSerie.Color = Color.DarkRed
            Case "reqQHR2"
                Colonna_da_prendere = "QHR2Target"
                graficoSerie.Color = Color.Sienna
            Case "resQMT"
                Colonna_da_prendere = "QMT"
                graficoSerie.Color = Color.DodgerBlue
            Case "resQMT2"
                Colonna_da_prendere = "QMT2"
                graficoSerie.Color = Color.CornflowerBlue
            Case "resQLT"
                Colonna_da_prendere = "QLT"
                graficoSerie.Color = Color.PaleVioletRed
            Case "resPads"
                Colonna_da_prendere = "Pads"
                graficoSerie.Color = Color.Black
            Case "resCOP"
                Colonna_da_prendere = "COP"
                graficoSerie.Color = Color.Gold
            Case "resCOPsys"
                Colonna_da_prendere = "COPsys"
                graficoSerie.Color = Color.Goldenrod
            Case "resQGC"
                Colonna_da_prendere = "QGC"
                graficoSerie.Color = Color.DimGray
            Case "resQAC"
                Colonna_da_prendere = "QAC"
                graficoSerie.Color = Color.LawnGreen
            Case "reqQAC"
                Colonna_da_prendere = "QACTarget"
                graficoSerie.Color = Color.DarkGreen
            Case "EVA_aux"
                Colonna_da_prendere = "EVA_aux"
                graficoSerie.Color = Color.Cyan
        End Select
        ' MTLoadMatch and LTLoadMatch are never selected above, so this effectively checks only
        ' that a column was chosen.
        If Colonna_da_prendere <> "" AndAlso Colonna_da_prendere <> "MTLoadMatch" AndAlso Colonna_da_prendere <> "LTLoadMatch" Then
            'carico direttamente i valori nella serie a partire dagli elementi della colonna del sistema
            For Each rdtgd As DataGridViewRow In tbl_Seasonal.Rows
                If tbl_Seasonal.Item(Colonna_da_prendere, Index).Value.ToString <> "-" Then
                    ResSeas_chart.Series(graficoSerie.Name).Points.AddXY(Index, tbl_Seasonal.Item(Colonna_da_prendere, Index).Value)
                Else
                    ResSeas_chart.Series(graficoSerie.Name).Points.AddXY(Index, 0)
                End If
                Index += 1
            Next
        End If
    End Sub

    Private Sub ud_T1HR_ValueChanged(sender As Object, e As EventArgs) Handles ud_TinHR1.ValueChanged, ud_TinHR2.ValueChanged, ud_ToutHR1.ValueChanged, ud_ToutHR2.ValueChanged
        If sender.Equals(ud_ToutHR1) Then
            ' Each inlet is kept at least 1 below its outlet, and the second outlet cannot exceed
            ' the first. Lowering a Maximum below the current value pulls that value down and
            ' raises its own ValueChanged.
            ud_TinHR1.Maximum = ud_ToutHR1.Value - 1
            ud_ToutHR2.Maximum = ud_ToutHR1.Value
        ElseIf sender.Equals(ud_ToutHR2) Then
            ud_TinHR2.Maximum = ud_ToutHR2.Value - 1
        ElseIf sender.Equals(ud_TinHR1) Then
            ud_ToutHR1.Minimum = ud_TinHR1.Value + 1
        ElseIf sender.Equals(ud_TinHR2) Then
            ud_ToutHR2.Minimum = ud_TinHR2.Value + 1
        End If
    End Sub

    ''' <summary>
    ''' Optimum gas cooler pressure [bar] after Liao et al. (2000), for the evaporating temperature t0
    ''' and the gas cooler outlet temperature Tgc [°C].
    ''' </summary>
    Public Shared Function pOptLiao(ByVal t0 As Double, ByVal Tgc As Double) As Double
        Return (2.778 - 0.0157 * t0) * Tgc + (0.381 * t0 - 9.34)
    End Function

    ''' <summary>Inverse of pOptLiao: the gas cooler outlet temperature [°C] for which p [bar] is the optimum.</summary>
    Public Shared Function TOptLiao(ByVal t0 As Double, ByVal p As Double) As Double
        Return (p - (0.381 * t0 - 9.34)) / (2.778 - 0.0157 * t0)
    End Function

    Private Sub initSeasonal(Tamb As Double, ByRef ciclo As Cycle, T1 As Double, T2 As Double, T3 As Double, SC_cond As Double, AP_cond As Double, AP_GC As Double, ByRef hHR() As Double, ByRef Check As Integer)
        'AGGIUNTO (27/04/17) -> IMPOSTAZIONE DI PRESSIONE OTTIMALE DI LIAO PER VALORI MAGGIORI
        With ciclo
            ' Pressure regime by ambient temperature: up to T1 the condensing point is held at T1,
            ' up to T2 it follows Tamb, up to T3 it is interpolated, and above T3 it is
            ' transcritical.
            If Tamb <= T1 Then
                'REGIME FREE COOLING
                .Tc = T1 + AP_cond + SC_cond
                .THD = .Tc - SC_cond
                ' The result is divided by 100000 to give bar, the unit used by pHD throughout
                ' this method.
                .pHD = p_D(.Refrigerant, .Tc + 273.151) / 100000
                .Subcooling = SC_cond
                .TK_Application = False
            ElseIf Tamb > T1 AndAlso Tamb <= T2 Then
                'REGIME SOTTOCRITICO CLASSICO
                .Tc = Tamb + AP_cond + SC_cond
                .THD = .Tc - SC_cond
                .pHD = p_D(.Refrigerant, .Tc + 273.151) / 100000
                .Subcooling = SC_cond
                .TK_Application = False
            ElseIf Tamb > T2 AndAlso Tamb <= T3 Then
                'RAPPRESENTAZIONE RETTILINEA DELL'ANDAMENTO DELLA PRESSIONE E TEMPERATURA DI CONDENSAZIONE PER TEMPERATURE MAGGIORI DI T2 FINO A T3
                'definendo il punto di inizio (T2) e il punto di fine (T3) di una retta di andamento mi ricavo le sue componenti INTERPOLANDO SUI NODI 1 (T2,pL) e 3 (T3,pGC) 
                'in termini di pressione
                Dim x1 As Double = T2
                Dim x2 As Double = T3
                Dim y1 As Double = T2 + AP_cond
                Dim y2 As Double = T3 + AP_GC

                ' Straight line for the high-side temperature through (T2, T2+AP_cond) and (T3,
                ' T3+AP_GC). With T2=20, T3=30, AP_cond=5 and AP_GC=3: mTc=(25-33)/(20-30)=0.8 and
                ' rTc=(20*33-30*25)/(20-30)=9, so Tamb=25 gives THD=29. T2 equal to T3 divides by
                ' zero.
                Dim mTc As Double = (y1 - y2) / (x1 - x2)
                Dim rTc As Double = (x1 * y2 - x2 * y1) / (x1 - x2)

                'ricavo con questo semplice 1grado le pressioni che dovrò avere ad una certa tamb (T2,T3)
                'definendo il punto di inizio (T2) e il punto di fine (T3) di una retta di andamento mi ricavo le sue componenti
                'INTERPOLANDO SUI NODI 1 (T2,pL) e 3 (T3,pGC) IN TERMINI DI PRESSIONE
                Dim x3 As Double = T2 + AP_cond
                Dim x4 As Double = T3 + AP_GC

                Dim y3 As Double = p_D(.Refrigerant, x3 + SC_cond + 273.15) / 100000
                Dim y4 As Double = pOptLiao(.MT(0).t0, x4)

                'costruisco i nodi utili e calcolo le componenti della retta che passa per i 2 nodi rli.
                Dim mpHD As Double = (y3 - y4) / (x3 - x4)
                Dim rpHD As Double = (x3 * y4 - x4 * y3) / (x3 - x4)

                'effettuo un'interpolazione dei nodi assegnando un valore di tamb per ricavarmi una componente di appartenenza alla retta, sempre ricordando che in
                'questo ciclo si entra quando Tamb è maggiore di T2 e minore/uguale a T3.
                .THD = mTc * Tamb + rTc
                .pHD = mpHD * .THD + rpHD

                ' Above the critical pressure Tc and Subcooling are not assigned here, so they
                ' keep whatever values the cycle already held.
                If .pHD > p_crit(.Refrigerant) / 100000 Then
                    .TK_Application = True
                Else
                    .Tc = T_D(.Refrigerant, .pHD * 100000) - 273.15
                    ' Subcooling is scaled so that at Tamb=T2, where Tc comes back as
                    ' T2+AP_cond+SC_cond, it equals SC_cond. This joins the plain subcritical
                    ' branch without a step.
                    .Subcooling = SC_cond * (.Tc - Tamb) / (SC_cond + AP_cond)
                    .TK_Application = False
                End If
                'REGIME TRANSCRITICO CLASSICO
            Else
                .THD = Tamb + AP_GC
                .pHD = pOptLiao(.MT(0).t0, .THD)
                .TK_Application = True
            End If

            ' The pMax clamp comes after every regime, so the regime is chosen from the unclamped
            ' pressure.
            If .pHD > .pMax Then .pHD = .pMax

            InitLoad(Tamb, ciclo)

            ' Heat recovery runs only when its checkbox is ticked and its target is positive. This
            ' is evaluated after InitLoad and before the limit check.
            Dim AppCheck As Boolean = (ck_2HR.Checked AndAlso .Q_HR_Target(1) > 0) OrElse (ck_1HR.Checked AndAlso .Q_HR_Target(0) > 0)

            ' This snapshot is taken after the clamp and before the limit check. Only a reduction
            ' made by LimitCkCycle sets limitsError(0).
            Dim pHD_lastStep As Double = .pHD

            Check = .LimitCkCycle(Compressors, SK_Compressors, False) 'A questo punto vado ad effettuare un controllo
            If .pHD < pHD_lastStep Then .limitsError(0) = 1

            ' Check is an Integer, so any nonzero result counts as passing.
            If Check Then
                'CLASSIFICAZIONE AL VOLO PER LA PRESSIONE INTERMEDIA - (13/07/2017)
                If ciclo(4) Then
                    If ciclo(3) Then
                        'classico transcritico (pressione dei MT 130 bar agisce nello scambiatore ECO)
                        initECO(ciclo, Compressors, SK_Compressors, Tamb)
                    Else
                        'transcritico subcritico   (pressione dei MT non agisce nella regolazione dell'ECO)
                        initPint(ciclo, Tamb)
                    End If
                End If
                If AppCheck Then
                    ' Check is passed on ByRef, so InitHR can change the value the caller
                    ' receives.
                    InitHR(ciclo, Compressors, SK_Compressors, Tamb, hHR, Check)
                End If
            End If

        End With

    End Sub



End Class
