' Runs a seasonal calculation over the ambient temperatures found in YearWeatherData. At each
' temperature step it builds and solves a refrigeration cycle, then works out how much heat the
' two heat recoverers can deliver. Every step appends one entry to listaCicli, listaPunti and
' infoCicli, so the three lists stay index-aligned. Temperatures missing from the weather data get
' empty placeholders. The UI setpoints are converted from display units once, before the loop. The
' base cycle Ciclo must pass its input check before any step runs.
Option Explicit On
Imports System.Data.SqlClient
Imports MathNet.Numerics
Imports MathNet.Numerics.Statistics
Imports MathNet.Numerics.LinearRegression
Imports System.Math
Imports System.Linq
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "Global vars"
#End Region

#Region "Seasonal"

    ''' <summary>
    ''' Returns -1 or an error code. The three result lists are cleared first, so a failed input
    ''' check leaves them empty.
    ''' </summary>
    Private Function OptimizeTSeasCalc() As Integer
        ' The range comes from the weather data; Aggregate Min/Max throws on an empty
        ' YearWeatherData.
        Dim TambMin As Decimal = Aggregate eu In YearWeatherData Into Min(eu)
        Dim TambMax As Decimal = Aggregate eu In YearWeatherData Into Max(eu)

        'reset vars
        listaCicli.Clear()
        listaPunti.Clear()
        infoCicli.Clear()
        ' ReverseCustomUM converts a value shown in the user's chosen unit back to the internal
        ' unit: gbUM(5) for temperatures, gbUM(0) for duties, gbUM(6) for subcooling, approach and
        ' step.
        Dim TdHRin1 As Double = gbUM(5).ReverseCustomUM(CDbl(ud_TinHR1.Value))
        Dim TdHRout1 As Double = gbUM(5).ReverseCustomUM(CDbl(ud_ToutHR1.Value))
        Dim TdHRin2 As Double = gbUM(5).ReverseCustomUM(CDbl(ud_TinHR2.Value))
        Dim TdHRout2 As Double = gbUM(5).ReverseCustomUM(CDbl(ud_ToutHR2.Value))
        Dim Q_HR_1 As Double = gbUM(0).ReverseCustomUM(CDbl(ud_Q1HR.Value))
        Dim Q_HR_2 As Double = gbUM(0).ReverseCustomUM(CDbl(ud_Q2HR.Value))
        Dim T1 As Double = gbUM(5).ReverseCustomUM(CDbl(ud_T1.Value))
        Dim T2 As Double = gbUM(5).ReverseCustomUM(CDbl(ud_T2.Value))
        Dim T3 As Double = gbUM(5).ReverseCustomUM(CDbl(ud_T3.Value))
        Dim scCond As Double = gbUM(6).ReverseCustomUM(CDbl(ud_scCond.Value))
        Dim apCond As Double = gbUM(6).ReverseCustomUM(CDbl(ud_apCond.Value))
        Dim apGC As Double = gbUM(6).ReverseCustomUM(CDbl(ud_apGC.Value))
        Dim [STep] As Double = gbUM(6).ReverseCustomUM(CDbl(ud_TambStep.Value))
        Dim Hz As Double

        Dim Hout_2HR_1 As Double, _
            Hout_2HR_2 As Double, _
            H_1, H_2 As Double
        Dim H_crit1 As Double, _
            H_crit2 As Double, _
            Hout_HR_cy As Double
        Dim WP As List(Of WorkingPoint)

        Dim Gas As String = "R744", _
            eCalc As Integer = 0, _
            co2flag As Integer = 0, _
            CkL As String = ""

        'Initialise cycle
        Ciclo = New Cycle()
        initCycle(Ciclo, -99)

        pbar_Seasonal.Minimum = 0
        ' One progress step per temperature step, e.g. range 263.4 to 303.4 with STep 2 gives a
        ' maximum of 20.
        pbar_Seasonal.Maximum = Ceiling(CDbl(TambMax - TambMin) / [STep])
        pbar_Seasonal.Step = 1
        pbar_Seasonal.Value = pbar_Seasonal.Minimum

        Dim retChkCy As String = ""
        ' Only a result of -1 lets the seasonal loop run; any other code is returned as is.
        co2flag = Ciclo.InputCkCycle(retChkCy)

        If co2flag = -1 Then

            Me.Cursor = Cursors.WaitCursor

            Dim msgRet As DialogResult
            Dim HR As Double()
            Dim qHR As Double()
            HR = {0, 0}
            qHR = {0, 0}
            Dim k As Integer = 0
            Dim Tamb As Decimal
            Dim Tword As Decimal
            Dim calcAcApp As Boolean = False, _
                tempInRange As Boolean = False

            'For cycle
            For Tword = TambMin To TambMax + [STep] Step [STep]
                ' The loop variable is rewritten inside the body. The first point is TambMin
                ' exactly, the second is floored onto a whole-degree grid, and a point past
                ' TambMax is pulled back to TambMax. Example: TambMin 263.4, TambMax 268.9, STep 2
                ' gives 263.4, then 265.4 floored to 265, then 267, then 269 clamped to 268.9.
                If Tword > TambMax Then
                    Tword = TambMax
                ElseIf Tword > TambMin And Not calcAcApp Then
                    Tword = Floor(Tword)
                    ' Handles flooring that lands at or below TambMin, e.g. TambMin 263.4 with
                    ' STep 0.5: 263.9 floors to 263, then steps to 263.5.
                    While Tword <= TambMin
                        Tword += [STep]
                    End While
                    calcAcApp = True
                End If

                tempInRange = False
                ' A step is solved when the weather data holds that temperature exactly. Otherwise
                ' it is solved if any recorded temperature turns up in a 0.1-increment scan from
                ' Tword minus half a step (rounded to one decimal) to Tword plus half a step.
                If YearWeatherData.Contains(Tword) Then
                    tempInRange = True
                Else
                    For itw = Round(Tword - 0.5 * [STep], 1) To Tword + 0.5 * [STep] Step 0.1
                        If YearWeatherData.Contains(itw) Then
                            tempInRange = True
                            Exit For
                        End If
                    Next
                End If

                If tempInRange Then
                    'Crea lista temporanea di working points
                    CkL = ""
                    cicloSeas = New Cycle()
                    WP = New List(Of WorkingPoint)

                    ' Each solved step gets a fresh Cycle and working-point list, initialised at
                    ' Tword minus 273.
                    initCycle(cicloSeas, CDbl(Tword - 273))

                    cicloSeas.SetMotorComp(Compressors, SK_Compressors)
                    initSeasonal(CDbl(Tword - 273), cicloSeas, T1, _
                                        T2, _
                                        T3, _
                                        scCond, _
                                        apCond, _
                                        apGC, _
                                        qHR, co2flag)

                    gbSel = 0
                    If co2flag = -1 Then
                        ' CurrentCkCycle checks the compressors first. Calc runs only if that
                        ' check passes; it fills WP and returns -1 on success. A failed compressor
                        ' check is mapped to an MRA message below.
                        co2flag = cicloSeas.CurrentCkCycle(Compressors, SK_Compressors)
                        If co2flag = -1 Then
                            co2flag = (cicloSeas.Calc(WP, Compressors, SK_Compressors, CkL))
                        Else
                            Select Case co2flag
                                Case 1
                                    CkL = "Error: MT compressors work outside MRA"
                                Case 2
                                    CkL = "Error: second MT compressors work outside MRA"
                                Case 3
                                    CkL = "Error: third MT compressors work outside MRA"
                                Case 4
                                    CkL = "Error: LT compressors work outside MRA"
                                Case Else
                                    CkL = "Error: One or more compressors work outside MRA"
                            End Select
                        End If

                    Else
                        ' Reached when co2flag was not -1 before the compressor check; the code is
                        ' mapped to an application-envelope message, with 30 for the heat-recovery
                        ' pressure case.
                        Select Case co2flag
                            Case 1
                                CkL = "Error: MT compressors work outside the application envelope"
                            Case 2
                                CkL = "Error: Second MT compressors work outside the application envelope"
                            Case 3
                                CkL = "Error: Third MT compressors work outside the application envelope"
                            Case 4
                                CkL = "Error: LT compressors work outside the application envelope"
                            Case 5
                                CkL = "Error: ECO compressors work outside the application envelope"
                            Case 30
                                CkL = "Error: Maximum Heat Recovery pressure too low"
                            Case Else
                                CkL = "Error: One or more compressors work outside the application envelope"
                        End Select
                    End If

                    If co2flag = -1 Then
                        ' Enthalpies at pHD scaled by 100000 and at the water temperatures plus
                        ' the approach apHR, shifted by 273.15. They serve below as lower bounds
                        ' on each recoverer's refrigerant outlet enthalpy; Hout_HR_cy is the
                        ' enthalpy at THD.
                        H_1 = LibreriaRefrigerante.h_Tp(cicloSeas.Refrigerant, TdHRout1 + apHR + 273.15, cicloSeas.pHD * 100000.0#)
                        Hout_2HR_1 = LibreriaRefrigerante.h_Tp(cicloSeas.Refrigerant, TdHRin1 + apHR + 273.15, cicloSeas.pHD * 100000.0#)
                        H_2 = LibreriaRefrigerante.h_Tp(cicloSeas.Refrigerant, TdHRout2 + apHR + 273.15, cicloSeas.pHD * 100000.0#)
                        Hout_2HR_2 = LibreriaRefrigerante.h_Tp(cicloSeas.Refrigerant, TdHRin2 + apHR + 273.15, cicloSeas.pHD * 100000.0#)
                        Hout_HR_cy = LibreriaRefrigerante.h_Tp(cicloSeas.Refrigerant, cicloSeas.THD + 273.15, cicloSeas.pHD * 100000.0#)

                        ' With a second target the recoverers are in series: the first cannot go
                        ' below H_2 and the second not below the THD enthalpy. In parallel only
                        ' the first bound is raised to the THD enthalpy.
                        If cicloSeas.Q_HR_Target(1) > 0 Then
                            'Serie
                            Hout_2HR_1 = Max(H_2, Hout_2HR_1)
                            Hout_2HR_2 = Max(Hout_2HR_2, Hout_HR_cy)
                        Else
                            'Parallelo
                            Hout_2HR_1 = Max(Hout_2HR_1, Hout_HR_cy)
                        End If


                        ' Outlet enthalpy = H at point 2 minus duty over mass flow at point 3,
                        ' hence the factors 1000 and 3600. Example: m 3600, H 480000, target 50
                        ' gives 430000. If the bound is 440000, the duty is cut to
                        ' 1*(480000-440000)/1000 = 40 and H_crit1 becomes 440000.
                        If cicloSeas.Q_HR_Target(0) > 0 Then
                            'Calcolo hout hr1 dati qHr e m nominale
                            H_crit1 = WP(cicloSeas.id(WP, "2")).H - cicloSeas.Q_HR_Target(0) * 1000.0# / (WP(cicloSeas.id(WP, "3")).m / 3600.0#)
                            If H_crit1 >= Hout_2HR_1 Then
                                qHR(0) = cicloSeas.Q_HR_Target(0)
                            Else
                                qHR(0) = Max(0.0#, (WP(cicloSeas.id(WP, "3")).m / 3600.0#) * (WP(cicloSeas.id(WP, "2")).H - Hout_2HR_1) / 1000.0#)
                                H_crit1 = Hout_2HR_1
                            End If
                        Else
                            qHR(0) = 0.0#
                        End If

                        ' The second recoverer is computed only in the series case. It starts from
                        ' point 2 when the first recovered nothing and from H_crit1 otherwise,
                        ' using the same cap-and-clamp rule.
                        If cicloSeas.Q_HR_Target(1) > 0 Then
                            If qHR(0) = 0 Then
                                'hout hr2 dati qHr e m nominale
                                H_crit2 = WP(cicloSeas.id(WP, "2")).H - cicloSeas.Q_HR_Target(1) * 1000.0# / (WP(cicloSeas.id(WP, "3")).m / 3600.0#)
                                If H_crit2 >= Hout_2HR_2 Then
                                    qHR(1) = cicloSeas.Q_HR_Target(1)
                                Else
                                    qHR(1) = Max(0.0#, (WP(cicloSeas.id(WP, "3")).m / 3600.0#) * (WP(cicloSeas.id(WP, "2")).H - Hout_2HR_2) / 1000.0#)
                                    H_crit2 = Hout_2HR_2
                                End If
                            Else
                                'hout hr2 dati qHr e m nominale
                                H_crit2 = H_crit1 - cicloSeas.Q_HR_Target(1) * 1000.0# / (WP(cicloSeas.id(WP, "3")).m / 3600.0#)
                                If H_crit2 >= Hout_2HR_2 Then
                                    qHR(1) = cicloSeas.Q_HR_Target(1)
                                Else
                                    qHR(1) = Max(0.0#, (WP(cicloSeas.id(WP, "3")).m / 3600.0#) * (H_crit1 - Hout_2HR_2) / 1000.0#)
                                    H_crit2 = Hout_2HR_2
                                End If

                            End If


                        Else
                            qHR(1) = 0.0#
                        End If
                    Else
                        ' A cycle that failed its checks reports no recovered duty.
                        qHR(0) = 0
                        qHR(1) = 0
                    End If

                Else

                    ' A temperature absent from the weather data still gets an entry: an empty
                    ' Cycle, an empty WP list, zero duties and enthalpies, and an empty message.
                    cicloSeas = New Cycle()
                    WP = New List(Of WorkingPoint)
                    CkL = ""
                    qHR(0) = 0
                    qHR(1) = 0
                    H_crit1 = 0
                    H_crit2 = 0
                End If

                ' Appending to all three lists on every step, solved or not, keeps index i in each
                ' list on the same temperature.
                listaCicli.Add(New Cycle())
                listaCicli(listaCicli.Count - 1) = cicloSeas
                infoCicli.Add(New InfoSeasonal())
                ' Stores the message, both recovered duties, the two outlet enthalpies and the
                ' step temperature.
                infoCicli(infoCicli.Count - 1) = New InfoSeasonal(CkL, qHR(0), qHR(1), New Double() {H_crit1, H_crit2}, CDbl(Tword))

                listaPunti.Add(New List(Of WorkingPoint))
                listaPunti(listaPunti.Count - 1) = WP

                'update pBar
                pbar_Seasonal.PerformStep()

                ' Without this exit, the next step would still fall within TambMax + STep, be
                ' clamped again, and process TambMax twice.
                If Tword = TambMax Then
                    Exit For
                End If

            Next

        End If

        ' Returns the input-check code when the loop never ran; otherwise returns whatever the
        ' steps left in co2flag.
        Return co2flag

    End Function

#End Region

End Class
