' Fits ten-coefficient polynomials in two variables to compressor performance computed over a grid
' of working points, and shows the coefficients in a table. CalcPoly loads the selection and
' boundary data and reads the compressor's operating limits. It then sweeps a grid of about eleven
' values per axis in display units and, for every point that passes the performance checks,
' records the two inputs and seven outputs. The accepted points are copied to the clipboard, and
' each output gets its own iterative least-squares fit. All fits share one matrix built from the
' inputs, and the results fill tblPoly_Custom alongside labels describing the fixed conditions.
Imports System.Math

Partial Public Class TecData
    Inherits System.Windows.Forms.Form

#Region "Compute Polinomial Coefficients from Custom Working Points"
    ''' <summary>
    ''' SingleComp is changed in place: the sweep overwrites Te and Tc or Pgc, leaving them at the
    ''' last grid point, while TransMode is restored before the fit.
    ''' </summary>
    Private Sub CalcPoly(ByVal n As Integer, ByRef SingleComp As Performance)

        ' Once any non-SK point is processed, FlagHz stays 1 for the rest of the run, which later
        ' blanks the first two outputs in the table.
        Dim FlagHz, FlagMotor As Integer


        ' Recupero parametri generali selezione
        AcquisizioneDatiSelezione(n, SingleComp, False)
        ' These two calls must run before the limits and the sweep, because they set the selection
        ' conditions the performance calls rely on.
        AcquisizioneDatiAlContornoPoly(SingleComp)

        Dim Tasp_min, Tasp_max, Pgd_min, Pgd_max, Text1, Tc1 As Double

        With frmMainScreen
            ' The four limits are only assigned by this call, so everything below depends on it
            ' filling them.
            .Compressori(SingleComp.Compressor, "index").CalcLimEstremi(Tasp_min, Tasp_max, Pgd_min, Pgd_max)
        End With

        Dim X1 As New List(Of Double)
        Dim X2 As New List(Of Double)

        ' Index order matches the strSelYAll headers: cooling capacity, evaporator capacity, power
        ' input, suction mass flow, current, discharge temperature and discharge mass flow.
        Dim Y(6) As List(Of Double)
        Y(0) = New List(Of Double)
        Y(1) = New List(Of Double)
        Y(2) = New List(Of Double)
        Y(3) = New List(Of Double)
        Y(4) = New List(Of Double)
        Y(5) = New List(Of Double)
        Y(6) = New List(Of Double)
        FlagHz = 0
        FlagMotor = 0

        ' The sweep forces TransMode to 1 for non-SK compressors, so the caller's value is kept
        ' here and put back after the sweep.
        Dim TransModeOld As Integer = SingleComp.TransMode


        With frmMainScreen
            Tasp_min = .gbUM(5).CustomUMPoly(Tasp_min) ' Da ºC/Pa
            If SingleComp.Flag_OH = 0 Then
                Tasp_max = .gbUM(5).CustomUMPoly(Tasp_max)
            Else
                ' With Flag_OH set, the upper suction bound is raised to at least the current
                ' SingleComp.Tasp, so the grid includes that point.
                Tasp_max = .gbUM(5).CustomUMPoly(Max(Tasp_max, SingleComp.Tasp))
            End If

            ' For SK the second axis is converted with the same unit entry as the first axis and
            ' drives Tc; other types use entry 7 and drive Pgc.
            If .Compressori(SingleComp.Compressor, "index").Type = "SK" Then
                Pgd_min = .gbUM(5).CustomUMPoly(Pgd_min)
                Pgd_max = .gbUM(5).CustomUMPoly(Pgd_max)
            Else
                Pgd_min = .gbUM(7).CustomUMPoly(Pgd_min)
                Pgd_max = .gbUM(7).CustomUMPoly(Pgd_max)
            End If
        End With

        ' The step is a tenth of the range, and the limit adds half a step so that rounding cannot
        ' drop the last value. For example, -10 to 10 gives step 2 and limit 11, which yields the
        ' eleven values -10, -8 … 10.
        For Text1 = Tasp_min To Tasp_max + Abs((Tasp_max - Tasp_min) / 20) Step Abs((Tasp_max - Tasp_min) / 10)
            For Tc1 = Pgd_min To Pgd_max + Abs((Pgd_max - Pgd_min) / 20) Step Abs((Pgd_max - Pgd_min) / 10)
                ' Keeps the form responsive during the long nested sweep.
                Application.DoEvents()
                With frmMainScreen
                    SingleComp.Te = .gbUM(5).ReverseCustomUM(Text1)
                    If .Compressori(SingleComp.Compressor, "index").Type = "SK" Then
                        SingleComp.Tc = .gbUM(5).ReverseCustomUM(Tc1)
                    Else
                        SingleComp.TransMode = 1
                        SingleComp.Pgc = .gbUM(7).ReverseCustomUM(Tc1)
                        FlagHz = 1
                    End If
                End With

                ' A point is kept only when the limit check returns 0; for non-SK types an
                ' ErrorCode from DefineWorkingPoints does not reject it.
                If SingleComp.PerformanceLimitCk(frmMainScreen.Compressori) = 0 Then
                    SingleComp.DefineWorkingPoints(frmMainScreen.Compressori, FlagHz)
                    If SingleComp.ErrorCode = "" Or FlagHz = 1 Then

                        X1.Add(Text1)
                        X2.Add(Tc1)


                        ' Without a motor the current output is filled with zeros.
                        If SingleComp.WithMotor Then
                            FlagMotor = 0
                        Else
                            FlagMotor = 1
                        End If

                        ' The checked box selects the _VS results, otherwise the _FS results; both
                        ' branches push the same seven outputs, so every Y list stays as long as
                        ' X1.
                        If ck_freq_poly.Checked Then

                            If FlagHz = 0 Then
                                ' Capacities and power are divided by 1000 before unit conversion,
                                ' and the mass flows by 3600 to turn per-hour values into kg/s.
                                Y(0).Add(frmMainScreen.gbUM(0).CustomUMPoly(SingleComp.CoolingCapacity_VS / 1000))
                            Else
                                Y(0).Add(0)
                            End If
                            If FlagHz = 0 Then
                                Y(1).Add(frmMainScreen.gbUM(0).CustomUMPoly(SingleComp.EvaporatorCapacity_VS / 1000))
                            Else
                                Y(1).Add(0)
                            End If
                            Y(2).Add(frmMainScreen.gbUM(1).CustomUMPoly(SingleComp.PowerInput_VS / 1000))
                            Y(3).Add(frmMainScreen.gbUM(2).CustomUMPoly(SingleComp.MassFlow_Asp_VS / 3600)) 'kg/s

                            If FlagMotor = 0 Then
                                Y(4).Add(frmMainScreen.gbUM(10).CustomUMPoly(SingleComp.Current_VS))
                            Else
                                Y(4).Add(0)
                            End If

                            Y(5).Add(frmMainScreen.gbUM(5).CustomUMPoly(SingleComp.Tdis_VS))
                            Y(6).Add(frmMainScreen.gbUM(2).CustomUMPoly(SingleComp.MassFlow_Mand_VS / 3600)) '  kg/s

                        Else
                            If FlagHz = 0 Then
                                Y(0).Add(frmMainScreen.gbUM(0).CustomUMPoly(SingleComp.CoolingCapacity_FS / 1000))
                            Else
                                Y(0).Add(0)
                            End If
                            If FlagHz = 0 Then
                                Y(1).Add(frmMainScreen.gbUM(0).CustomUMPoly(SingleComp.EvaporatorCapacity_FS / 1000))
                            Else
                                Y(1).Add(0)
                            End If
                            Y(2).Add(frmMainScreen.gbUM(1).CustomUMPoly(SingleComp.PowerInput_FS / 1000))
                            Y(3).Add(frmMainScreen.gbUM(2).CustomUMPoly(SingleComp.MassFlow_Asp_FS / 3600)) '  kg/s

                            If FlagMotor = 0 Then
                                Y(4).Add(frmMainScreen.gbUM(10).CustomUMPoly(SingleComp.Current_FS))
                            Else
                                Y(4).Add(0)
                            End If

                            Y(5).Add(frmMainScreen.gbUM(5).CustomUMPoly(SingleComp.Tdis_FS))
                            Y(6).Add(frmMainScreen.gbUM(2).CustomUMPoly(SingleComp.MassFlow_Mand_FS / 3600)) '  kg/s

                        End If

                    End If
                End If
            Next Tc1
        Next Text1

        Dim Txt As String = ""
        ' Copies one tab-separated row per accepted point with the two inputs and outputs Y(0) to
        ' Y(5).
        For i As Double = 0 To X1.Count - 1
            Txt = Txt & X1(i) & vbTab & X2(i) & vbTab & Y(0)(i) & vbTab & Y(1)(i) & vbTab & Y(2)(i) & vbTab & Y(3)(i) & vbTab & Y(4)(i) & vbTab & Y(5)(i) & vbCrLf
        Next i
        ' Clipboard.SetText does not accept an empty string, so a single space is used when no
        ' point was accepted.
        If Txt = "" Then Txt = " "
        My.Computer.Clipboard.SetText(Txt)

        SingleComp.TransMode = TransModeOld


        ' A1 and AT1 depend only on X1 and X2, so the normal matrix and its inverse are built once
        ' and reused for all seven outputs.
        Dim coeff(9) As Double
        InitCoef(coeff)
        Dim A1(X1.Count - 1, 9) As Double
        Dim AT1(9, X1.Count - 1) As Double
        Jacobiano(A1, AT1, X1, X2)

        Dim JTJ1(9, 9) As Double
        HessianoS(A1, AT1, JTJ1, X1.Count - 1)

        Dim JTJ_INV1(9, 9) As Double
        Inversione(JTJ1, JTJ_INV1)

        Dim Gk1(9) As Double
        Dim Sk1(9) As Double

        Dim Y_out_1_All(Y.Count - 1, 9) As Double
        ' Each output restarts from InitCoef's starting values. Over 2000 iterations it computes
        ' the gradient against Y(u), multiplies it by the inverted JTJ1 to get Sk1, and adds that
        ' full step to the coefficients.
        For u = 0 To Y.Count - 1
            Dim stepTime1 As Double = 1
            InitCoef(coeff)
            Dim J1 As Double
            For J1 = 1 To 2000
                GradienteS(X1, X2, Y(u), AT1, Gk1, coeff)
                CalcolaSk(Gk1, JTJ_INV1, Sk1)
                Dim i0 As Double
                For i0 = 0 To 9
                    coeff(i0) = coeff(i0) + stepTime1 * Sk1(i0)
                Next i0
            Next J1

            Dim i1 As Double
            For i1 = 0 To 9
                Y_out_1_All(u, i1) = coeff(i1)
            Next i1
        Next u

        ' Only the second coefficient of the second output is checked; this shows a warning, but
        ' the table is still filled, with NaN entries shown as "-".
        If Double.IsNaN(Y_out_1_All(1, 1)) Then
            MsgBox(" POLYNOMIAL COEFFICIENTS NOT AVAILABLE FOR THIS WORKING POINT. PLEASE CHANGE THE INPUT DATA ", MsgBoxStyle.Exclamation)
        End If

        With frmMainScreen
            Dim strSelYAll() As String = {.gbDizionario.Desc2(72) & " [" & .gbUM(0).Unità & "]", .gbDizionario.Desc2(74) & " [" & .gbUM(0).Unità & "]", .gbDizionario.Desc2(75) & " [" & .gbUM(1).Unità & "]", .gbDizionario.Desc2(79) & " [" & .gbUM(2).Unità & "]", .gbDizionario.Desc2(77) & " [" & .gbUM(10).Unità & "]", .gbDizionario.Desc2(98) & " [" & .gbUM(5).Unità & "]", .gbDizionario.Desc2(87) & " [" & .gbUM(2).Unità & "]"}
            Dim strCoeffAll() As String = {"C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8", "C9", "C10"}

            ' Column 0 holds the coefficient names C1 to C10, and each output i fills column i+1
            ' under its own header.
            InitTable(tblPoly_Custom, coeff.Count, Y.Count + 1, 90)
            For i = 0 To Y.Count - 1
                ' When FlagHz is 1 the two capacity outputs were recorded as zeros, so they are
                ' shown as "-" rather than as fitted coefficients.
                If FlagHz = 1 And i < 2 Then
                    For j = 0 To 9
                        Call AddItemFormat(tblPoly_Custom, "-", i + 1, j, 6)
                    Next
                Else
                    For j = 0 To 9
                        If Not Double.IsNaN(Y_out_1_All(i, j)) Then
                            Call AddItemFormat(tblPoly_Custom, Y_out_1_All(i, j), i + 1, j, 6)
                        Else
                            Call AddItemFormat(tblPoly_Custom, "-", i + 1, j, 6)
                        End If
                    Next
                End If
                Call AddHeader(tblPoly_Custom, strSelYAll(i), i + 1)

            Next i
            ' add coefficients name
            For k = 0 To 9
                Call AddItem(tblPoly_Custom, strCoeffAll(k), 0, k, 0)
            Next

            ' Temperatura aspirazione
            If SingleComp.Flag_OH = 0 Then
                ' Flag_OH 0 labels the value with unit entry 6, otherwise entry 5, matching the
                ' two ways the suction condition is entered.
                lbl_Tasp1.Text = .gbDizionario.Desc2(95) & " = " & ud_OH_poly.Value & " " & .gbUM(6).Unità
            Else
                lbl_Tasp1.Text = .gbDizionario.Desc2(96) & " = " & ud_OH_poly.Value & " " & .gbUM(5).Unità
            End If

            ' The SK type here is checked through gbComp rather than SingleComp.Compressor.
            If .Compressori(gbComp, "index").Type = "SK" Then ' Temperatura liquido (solo per SmartKomp )
                If SingleComp.Flag_SC = 0 Then
                    lbl_SC1.Text = .gbDizionario.Desc2(102) & " = " & ud_SC_poly.Value & " " & .gbUM(6).Unità
                Else
                    lbl_SC1.Text = .gbDizionario.Desc2(103) & " = " & ud_SC_poly.Value & " " & .gbUM(5).Unità
                End If
                lbl_SC1.Visible = True
            Else
                lbl_SC1.Text = .gbDizionario.Desc2(2091) & " = " & ud_SC_poly.Value & " " & .gbUM(5).Unità

                lbl_SC1.Visible = True
            End If

            If SingleComp.isEco = 0 Then
                lbl_Eco1.Text = "ECO OFF"
            Else
                lbl_Eco1.Text = "ECO ON"
            End If

            If SingleComp.Flag_EvOH = 0 Then ' surriscaldamento evaporazione
                lbl_EvOH1.Text = .gbDizionario.Desc2(93) & " = " & ud_EvOH_poly.Value & " " & .gbUM(6).Unità
            Else
                lbl_EvOH1.Text = .gbDizionario.Desc2(105) & " = " & ud_EvOH_poly.Value & " %"
            End If

            ' passo
            lbl_Step1.Text = .gbDizionario.Desc2(2125) & " = " & SingleComp.StepValue & " %"

            'frequenza
            If ck_freq_poly.Checked Then
                If SingleComp.WithMotor Then
                    ' For families with key 155, 156 or 157 the speed is labelled in rpm even when
                    ' a motor is present.
                    If Not (.Famiglie(.gbFamigliaSelezionata, "index").key = 157) And _
                       Not (.Famiglie(.gbFamigliaSelezionata, "index").key = 156) And _
                       Not (.Famiglie(.gbFamigliaSelezionata, "index").key = 155) Then
                        lbl_Freq1.Text = .gbDizionario.Desc2(138) & " = " & ud_F_poly.Value & " Hz"
                    Else
                        lbl_Freq1.Text = .gbDizionario.Desc2(2126) & " = " & ud_F_poly.Value & " rpm"
                    End If
                Else
                    lbl_Freq1.Text = .gbDizionario.Desc2(2126) & " = " & ud_F_poly.Value & " rpm"
                End If
            Else
                If SingleComp.WithMotor Then
                    ' Without a variable-speed fit, a motor compressor shows 50 Hz scaled by
                    ' MotorFactor; otherwise the box_speedDisp choice picks NomSpeed or Speed60Hz.
                    lbl_Freq1.Text = .gbDizionario.Desc2(138) & " = " & 50 * .Compressori(SingleComp.Compressor, "index").MotorFactor & " Hz"
                Else
                    If frmMainScreen.box_speedDisp.SelectedIndex = 0 Then
                        lbl_Freq1.Text = .gbDizionario.Desc2(2126) & " = " & .Compressori(SingleComp.Compressor, "index").NomSpeed & " rpm"
                    Else
                        lbl_Freq1.Text = .gbDizionario.Desc2(2126) & " = " & .Compressori(SingleComp.Compressor, "index").Speed60Hz & " rpm"
                    End If
                End If
            End If
        End With

    End Sub

#End Region

End Class
