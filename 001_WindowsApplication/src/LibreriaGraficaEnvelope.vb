''' <summary>
''' Builds the envelope chart, with evaporating temperature along X and discharge pressure along Y.
''' It draws one polygon for each active compressor's limits and a marker for each working point.
''' CalcolaEstremiGrafico must run first: it merges the limit boxes of every active compressor on
''' frm_Main into gbMinX..gbMaxY and pads them outward to whole grid steps. GestisciAppEnvelope then
''' sets the scale and offsets from the PictureBox size and fills gbGriglia, gbStringhe and gbCampo
''' through CalcX/CalcY. GestisciPuntoSelezione reuses that same mapping to fill gbPuntiSelezionati
''' and gbLabelPunti. Nothing here paints; the module only fills GraphicsPath lists held in shared
''' fields.
''' </summary>
Module LibreriaGraficaEnvelope
#Region "Envelope"
    ''' <summary>
    ''' Envelope bounds in display units once CalcolaEstremiGrafico has run, plus the grid step
    ''' along X (gbStepE) and along Y (gbStepC).
    ''' </summary>
    Public gbX, gbY, gbMinX, gbMinY, gbMaxX, gbMaxY, gbStepE, gbStepC As Double
    ''' <summary>
    ''' Pixel layout set by GestisciAppEnvelope: a 40 px border on each side, pixels per display
    ''' unit, and the offsets CalcX/CalcY add after scaling.
    ''' </summary>
    Public gbBordoX, gbBordoY, gbScalaX, gbScalaY, gbIntercettaX, gbIntercettaY As Double
    ''' <summary>
    ''' Each of these is replaced by a new list on every call. GestisciAppEnvelope fills the grid,
    ''' its texts and the field polygons; GestisciPuntoSelezione fills the working-point circles and
    ''' their labels.
    ''' </summary>
    Public gbGriglia, gbCampo, gbStringhe, gbPuntiSelezionati, gbLabelPunti As List(Of Drawing2D.GraphicsPath)
    Public gbGriglia_print, gbCampo_print, gbStringhe_print, gbPuntiSelezionati_print, gbLabelPunti_print As List(Of Drawing2D.GraphicsPath)
    ''' <summary>
    ''' contaColori(i) is the colour group of gbCampo(i): 0 for 1MT, 1 for 2MT, 2 for 3MT, 3 for E,
    ''' 4 for B. The eleven slots cover the at most ten fields GestisciAppEnvelope builds.
    ''' </summary>
    Public contaColori(10), contaColori_print(10) As Integer
    ''' <summary>
    ''' Set at the end of GestisciAppEnvelope from the state of the form's selectors.
    ''' </summary>
    Public gbIsSingleComp As Boolean

    ''' <summary>
    ''' Sets gbMinX/gbMaxX/gbMinY/gbMaxY to the union of the limit boxes of every active compressor,
    ''' converts them to display units and pads them to grid steps. GestisciAppEnvelope divides by
    ''' these spans, so it needs this to run first.
    ''' </summary>
    Public Sub CalcolaEstremiGrafico()
        Dim cK As New CheckBox
        Dim boxK As New ComboBox
        Dim minX, minY, maxX, maxY As Double

        Dim cont As Integer = 0

        With frm_Main
            ' X ticks are every 10 display units. The Y step is 10 base units passed through the
            ' same converter as the Y bounds (gbUM(7)), so it follows the chosen pressure unit.
            gbStepE = 10
            gbStepC = .gbUM(7).CustomUM(10)

            Dim gbComp As String = .Compressors(.box_1MT_CN1.SelectedIndex).CName

            ' The first 1MT compressor seeds the bounds directly; every later compressor can only
            ' widen them through the min/max comparisons that follow.
            .Compressors(.box_1MT_CN1.SelectedIndex).CalcLimEstremi(gbMinX, gbMaxX, gbMinY, gbMaxY)

            If .ck_1MT_C2.Checked Then
                .Compressors(.box_1MT_CN2.SelectedIndex).CalcLimEstremi(minX, maxX, minY, maxY)

                If gbMinX > minX Then gbMinX = minX
                If gbMinY > minY Then gbMinY = minY
                If gbMaxX < maxX Then gbMaxX = maxX
                If gbMaxY < maxY Then gbMaxY = maxY
            End If

            If .ck_2MT.Checked Then
                .Compressors(.box_2MT_CN1.SelectedIndex).CalcLimEstremi(minX, maxX, minY, maxY)
                If gbMinX > minX Then gbMinX = minX
                If gbMinY > minY Then gbMinY = minY
                If gbMaxX < maxX Then gbMaxX = maxX
                If gbMaxY < maxY Then gbMaxY = maxY

                If .ck_2MT_C2.Checked Then
                    .Compressors(.box_2MT_CN2.SelectedIndex).CalcLimEstremi(minX, maxX, minY, maxY)
                    If gbMinX > minX Then gbMinX = minX
                    If gbMinY > minY Then gbMinY = minY
                    If gbMaxX < maxX Then gbMaxX = maxX
                    If gbMaxY < maxY Then gbMaxY = maxY
                End If

            End If

            If .ck_3MT.Checked Then
                .Compressors(.box_3MT_CN1.SelectedIndex).CalcLimEstremi(minX, maxX, minY, maxY)
                If gbMinX > minX Then gbMinX = minX
                If gbMinY > minY Then gbMinY = minY
                If gbMaxX < maxX Then gbMaxX = maxX
                If gbMaxY < maxY Then gbMaxY = maxY

                If .ck_3MT_C2.Checked Then
                    .Compressors(.box_3MT_CN2.SelectedIndex).CalcLimEstremi(minX, maxX, minY, maxY)
                    If gbMinX > minX Then gbMinX = minX
                    If gbMinY > minY Then gbMinY = minY
                    If gbMaxX < maxX Then gbMaxX = maxX
                    If gbMaxY < maxY Then gbMaxY = maxY
                End If

            End If

            ' Only indexes 1 and 2 of box_FGas bring the E compressors into the envelope.
            If .box_FGas.SelectedIndex = 1 Or .box_FGas.SelectedIndex = 2 Then
                .Compressors(.box_E_CN1.SelectedIndex).CalcLimEstremi(minX, maxX, minY, maxY)
                If gbMinX > minX Then gbMinX = minX
                If gbMinY > minY Then gbMinY = minY
                If gbMaxX < maxX Then gbMaxX = maxX
                If gbMaxY < maxY Then gbMaxY = maxY

                If .ck_E_C2.Checked Then
                    .Compressors(.box_E_CN2.SelectedIndex).CalcLimEstremi(minX, maxX, minY, maxY)
                    If gbMinX > minX Then gbMinX = minX
                    If gbMinY > minY Then gbMinY = minY
                    If gbMaxX < maxX Then gbMaxX = maxX
                    If gbMaxY < maxY Then gbMaxY = maxY
                End If

            End If

            If .ck_B.Checked Then
                ' SK limits carry Y as a temperature. Each value is moved to kelvin, passed
                ' through p_B for R744, divided by 100000 and rounded to a whole number, so it is
                ' compared on the same pressure axis as the other compressors.
                .SK_Compressors(.box_B_CN1.SelectedIndex).CalcLimEstremi(minX, maxX, minY, maxY)
                minY = CDbl(Math.Round(LibreriaRefrigerante.p_B("R744", minY + 273.15) / 100000, 0))
                maxY = CDbl(Math.Round(LibreriaRefrigerante.p_B("R744", maxY + 273.15) / 100000, 0))
                If gbMinX > minX Then gbMinX = minX
                If gbMinY > minY Then gbMinY = minY
                If gbMaxX < maxX Then gbMaxX = maxX
                If gbMaxY < maxY Then gbMaxY = maxY

                If .ck_B_C2.Checked Then
                    .SK_Compressors(.box_B_CN2.SelectedIndex).CalcLimEstremi(minX, maxX, minY, maxY)
                    minY = CDbl(Math.Round(LibreriaRefrigerante.p_B("R744", minY + 273.15) / 100000, 0))
                    maxY = CDbl(Math.Round(LibreriaRefrigerante.p_B("R744", maxY + 273.15) / 100000, 0))
                    If gbMinX > minX Then gbMinX = minX
                    If gbMinY > minY Then gbMinY = minY
                    If gbMaxX < maxX Then gbMaxX = maxX
                    If gbMaxY < maxY Then gbMaxY = maxY
                End If

            End If

            ' Limits are merged in base units and converted only here, so the padding below works
            ' on display-unit values.
            gbMinX = .gbUM(5).CustomUM(gbMinX)
            gbMaxX = .gbUM(5).CustomUM(gbMaxX)
            gbMinY = .gbUM(7).CustomUM(gbMinY)
            gbMaxY = .gbUM(7).CustomUM(gbMaxY)


            ' The minimum always moves down. An exact multiple drops a full step (-30 → -40 with
            ' step 10). A positive value is floored (12.5 → 10). A negative one is truncated
            ' toward zero by integer division and then lowered by a step (-33 → -3 - 1 → -40).
            If (gbMinX Mod gbStepE = 0) Then
                gbMinX = gbMinX - gbStepE
            Else
                If gbMinX > 0 Then
                    gbMinX = Math.Floor(gbMinX / gbStepE) * gbStepE
                Else
                    gbMinX = (CLng(gbMinX) \ CLng(gbStepE) - 1) * gbStepE
                End If

            End If

            ' Same downward padding for the Y minimum, using gbStepC.
            If (gbMinY Mod gbStepC = 0) Then
                gbMinY = gbMinY - gbStepC
            Else
                If gbMinY > 0 Then
                    gbMinY = Math.Floor(gbMinY / gbStepC) * gbStepC
                Else
                    gbMinY = (CLng(gbMinY) \ CLng(gbStepC) - 1) * gbStepC
                End If

            End If

            ' The maximum always moves up. An exact multiple gains a step (50 → 60); otherwise it
            ' is cut to a multiple and one step is added (47 → 4*10 + 10 = 50). The limits
            ' therefore never sit on the top or right grid line.
            If (gbMaxX Mod gbStepE = 0) Then
                gbMaxX = gbMaxX + gbStepE
            Else
                gbMaxX = (CLng(gbMaxX) \ CLng(gbStepE)) * gbStepE + gbStepE
            End If

            If (gbMaxY Mod gbStepC = 0) Then
                gbMaxY = gbMaxY + gbStepC
            Else
                gbMaxY = (CLng(gbMaxY) \ CLng(gbStepC)) * gbStepC + gbStepC
            End If

        End With
    End Sub

    ''' <summary>
    ''' Maps a display-unit X to a pixel column. Example: width 600 with X from -40 to 20 gives a
    ''' scale of 520/60 ≈ 8.67 and an offset of 40 + 40*8.67 + 27 ≈ 413.7, so -40 → 67 and 20 → 587.
    ''' </summary>
    Public Function CalcX(ByVal value As Double) As Double
        CalcX = value * gbScalaX + gbIntercettaX
    End Function

    ''' <summary>
    ''' Negated because pixel rows grow downward: gbMinY lands at height - 67 and gbMaxY at 13 px
    ''' from the top.
    ''' </summary>
    Public Function CalcY(ByVal value As Double) As Double
        CalcY = -value * gbScalaY + gbIntercettaY
    End Function

    ''' <summary>
    ''' Inverse of CalcX, turning a pixel column back into an X value rounded to a whole unit; it is
    ''' only meaningful once GestisciAppEnvelope has set the scale.
    ''' </summary>
    Public Function CalcTe(ByVal value As Double) As Double
        CalcTe = Math.Round((value - gbIntercettaX) / gbScalaX)
    End Function

    ''' <summary>
    ''' Inverse of CalcY with the same rounding; the sign flip undoes the downward pixel rows.
    ''' </summary>
    Public Function CalcTc(ByVal value As Double) As Double
        CalcTc = Math.Round((gbIntercettaY - value) / gbScalaY)
    End Function

    ''' <summary>
    ''' Lays the chart out inside p from the bounds left by CalcolaEstremiGrafico. In order it
    ''' builds the grid lines, the axis texts and one limit polygon per active compressor, then sets
    ''' gbIsSingleComp.
    ''' </summary>
    Public Sub GestisciAppEnvelope(ByRef p As PictureBox)
        '--------------------------------------------------------------------------------------------
        'inizializzazioni, dichiarazioni e settaggi
        '--------------------------------------------------------------------------------------------
        Dim cK As New CheckBox
        Dim boxK As New ComboBox
        Dim pList As New List(Of Point)

        Dim p1RApp, p2RApp As Point

        Dim tempE, tempC As Double

        gbGriglia = New List(Of Drawing2D.GraphicsPath)
        gbCampo = New List(Of Drawing2D.GraphicsPath)
        gbStringhe = New List(Of Drawing2D.GraphicsPath)

        gbBordoX = 40
        gbBordoY = 40
        ' The usable area is the box minus the border on both sides, spread over the padded span.
        ' The padding has already pushed max above min, so the divisor is not zero when the merged
        ' limits had min ≤ max.
        gbScalaX = (p.Bounds.Width - 2 * gbBordoX) / (gbMaxX - gbMinX)
        gbScalaY = (p.Bounds.Height - 2 * gbBordoY) / (gbMaxY - gbMinY)

        ' These offsets put gbMinX at gbBordoX + 27 px and gbMinY at height - gbBordoY - 27 px,
        ' shifting the plot 27 px right and up inside the border.
        gbIntercettaX = gbBordoX - gbMinX * gbScalaX + 27
        gbIntercettaY = p.Bounds.Height - gbBordoY + gbMinY * gbScalaY - 27

        '--------------------------------------------------------------------------------------------
        'creo la griglia
        '--------------------------------------------------------------------------------------------
        For valX As Double = gbMinX To gbMaxX Step gbStepE
            ' One path per vertical line, at each X step from gbMinX to gbMaxX, spanning the whole
            ' Y range.
            gbGriglia.Add(New Drawing2D.GraphicsPath)

            p1RApp.X = CalcX(valX)
            p2RApp.X = CalcX(valX)

            p1RApp.Y = CalcY(gbMinY)
            p2RApp.Y = CalcY(gbMaxY)
            gbGriglia.Last.AddLine(p1RApp, p2RApp)
        Next

        For valY As Double = gbMinY To gbMaxY Step gbStepC
            ' Horizontal lines likewise, one path per Y step, spanning the whole X range.
            gbGriglia.Add(New Drawing2D.GraphicsPath)

            p1RApp.X = CalcX(gbMinX)
            p2RApp.X = CalcX(gbMaxX)

            p1RApp.Y = CalcY(valY)
            p2RApp.Y = CalcY(valY)
            gbGriglia.Last.AddLine(p1RApp, p2RApp)
        Next

        '--------------------------------------------------------------------------------------------
        'aggiongo i valori della griglia
        '--------------------------------------------------------------------------------------------
        Dim stringFormat As New StringFormat()
        Dim stringFont As New FontFamily("Arial")
        Dim stringStyle As Integer = 0
        Dim stringSize As Integer = 12

        stringFormat.Alignment = StringAlignment.Center
        stringFormat.LineAlignment = StringAlignment.Center

        ' Both rows of X tick texts go into this single path.
        gbStringhe.Add(New Drawing2D.GraphicsPath)
        For valX As Double = gbMinX To gbMaxX Step gbStepE
            p1RApp.X = CalcX(valX)
            ' The first row, the temperature value, sits 10 px below the bottom grid line.
            p1RApp.Y = CalcY(gbMinY) + 10
            gbStringhe.Last.AddString(Math.Round(valX, 0).ToString, stringFont, stringStyle, stringSize, p1RApp, stringFormat)
            p1RApp.Y = p1RApp.Y + 30

            ' The second row, 30 px lower, shows the pressure for that evaporating temperature.
            ' valX goes back to base units, then to kelvin, through p_B for R744, divided by
            ' 100000, converted to the pressure unit and rounded.
            gbStringhe.Last.AddString(Math.Round(frm_Main.gbUM(7).CustomUM(CDbl(LibreriaRefrigerante.p_B("R744", frm_Main.gbUM(5).ReverseCustomUM(valX) + 273.15) / 100000)), 0).ToString, stringFont, stringStyle, stringSize, p1RApp, stringFormat)
        Next

        ' The temperature title is centred under the grid 25 px down, between the two tick rows at
        ' +10 and +40; the pressure title goes a further 27 px down, below the second row.
        p1RApp.X = CalcX((gbMinX + gbMaxX) / 2)
        p1RApp.Y = CalcY(gbMinY) + 25
        gbStringhe.Last.AddString("Evaporating Temperature [" + frm_Main.gbUM(5).Unità + "]", stringFont, stringStyle, stringSize, p1RApp, stringFormat)

        'aggiungo la pressione di evaporazione

        gbStringhe.Add(New Drawing2D.GraphicsPath)
        p1RApp.Y = p1RApp.Y + 27

        gbStringhe.Last.AddString("Evaporating Pressure [" + frm_Main.gbUM(7).Unità + "]", stringFont, stringStyle, stringSize, p1RApp, stringFormat)

        'stampa pressione di mandata e temperatura di condensazione
        gbStringhe.Add(New Drawing2D.GraphicsPath)
        ' Y tick values start 12 px left of the grid. Where valY is below gbUM(7).CustomUM(72), a
        ' second column 30 px further left gives the temperature from T_D for R744, converted to
        ' the temperature unit and rounded. Above that threshold the second column is left empty.
        For valY As Double = gbMinY To gbMaxY Step gbStepC
            p1RApp.X = CalcX(gbMinX) - 12
            p1RApp.Y = CalcY(valY)
            gbStringhe.Last.AddString(Math.Round(valY, 0).ToString, stringFont, stringStyle, stringSize, p1RApp, stringFormat)

            If valY < frm_Main.gbUM(7).CustomUM(72) Then
                p1RApp.X = p1RApp.X - 30
                gbStringhe.Last.AddString(Math.Round(frm_Main.gbUM(5).CustomUM(CDbl(LibreriaRefrigerante.T_D("R744", frm_Main.gbUM(7).ReverseCustomUM(valY) * 100000) - 273.15)), 0).ToString, stringFont, stringStyle, stringSize, p1RApp, stringFormat)
            End If
        Next

        ' Both Y-axis titles are placed at the origin, each in its own path, not next to the axis
        ' like the tick texts.
        p1RApp.X = 0
        p1RApp.Y = 0
        gbStringhe.Add(New Drawing2D.GraphicsPath)
        gbStringhe.Last.AddString("Discharge Pressure [" + frm_Main.gbUM(7).Unità + "]", stringFont, stringStyle, stringSize, p1RApp, stringFormat)

        'aggiungo la temperatura di condensazione
        gbStringhe.Add(New Drawing2D.GraphicsPath)

        gbStringhe.Last.AddString("Condensing Temperature [" + frm_Main.gbUM(5).Unità + "]", stringFont, stringStyle, stringSize, p1RApp, stringFormat)

        '--------------------------------------------------------------------------------------------
        'creo il campo
        '--------------------------------------------------------------------------------------------
        With frm_Main

            'creo il primo campo 1MT
            pList.Clear()
            ' Each field is a polygon through the limit pairs taken in order. A pair whose two
            ' values are equal is left out; the others are unit-converted and mapped through
            ' CalcX/CalcY. The Double results are rounded when stored in integer Point
            ' coordinates.
            For cont As Integer = 0 To .Compressors(.box_1MT_CN1.SelectedIndex).Te_limit.Count - 1
                tempE = .Compressors(.box_1MT_CN1.SelectedIndex).Te_limit(cont)
                tempC = .Compressors(.box_1MT_CN1.SelectedIndex).Tc_limit(cont)

                If Not tempE = tempC Then
                    tempE = .gbUM(5).CustomUM(tempE)
                    tempC = .gbUM(7).CustomUM(tempC)
                    pList.Add(New Point(CalcX(tempE), CalcY(tempC)))
                End If
            Next

            ' The first field always exists at index 0. Later fields write their colour at
            ' gbCampo.Count before the Add, so contaColori(i) always matches gbCampo(i).
            contaColori(0) = 0
            gbCampo.Add(New Drawing2D.GraphicsPath)
            gbCampo.Last.AddPolygon(pList.ToArray)

            'creo il secondo campo 1MT
            If .ck_1MT_C2.Checked Then
                pList.Clear()
                For cont As Integer = 0 To .Compressors(.box_1MT_CN2.SelectedIndex).Te_limit.Count - 1
                    tempE = .Compressors(.box_1MT_CN2.SelectedIndex).Te_limit(cont)
                    tempC = .Compressors(.box_1MT_CN2.SelectedIndex).Tc_limit(cont)

                    If Not tempE = tempC Then
                        tempE = .gbUM(5).CustomUM(tempE)
                        tempC = .gbUM(7).CustomUM(tempC)
                        pList.Add(New Point(CalcX(tempE), CalcY(tempC)))
                    End If
                Next

                contaColori(gbCampo.Count) = 0
                gbCampo.Add(New Drawing2D.GraphicsPath)
                gbCampo.Last.AddPolygon(pList.ToArray)
            End If

            'creo il primo campo 2MT
            If .ck_2MT.Checked Then
                pList.Clear()
                For cont As Integer = 0 To .Compressors(.box_2MT_CN1.SelectedIndex).Te_limit.Count - 1
                    tempE = .Compressors(.box_2MT_CN1.SelectedIndex).Te_limit(cont)
                    tempC = .Compressors(.box_2MT_CN1.SelectedIndex).Tc_limit(cont)

                    If Not tempE = tempC Then
                        tempE = .gbUM(5).CustomUM(tempE)
                        tempC = .gbUM(7).CustomUM(tempC)
                        pList.Add(New Point(CalcX(tempE), CalcY(tempC)))
                    End If
                Next

                ' Both 2MT fields share colour group 1; the 3MT, E and B fields below use groups
                ' 2, 3 and 4.
                contaColori(gbCampo.Count) = 1
                gbCampo.Add(New Drawing2D.GraphicsPath)
                gbCampo.Last.AddPolygon(pList.ToArray)

                'creo secondo campo
                If .ck_2MT_C2.Checked Then
                    pList.Clear()
                    For cont As Integer = 0 To .Compressors(.box_2MT_CN2.SelectedIndex).Te_limit.Count - 1
                        tempE = .Compressors(.box_2MT_CN2.SelectedIndex).Te_limit(cont)
                        tempC = .Compressors(.box_2MT_CN2.SelectedIndex).Tc_limit(cont)

                        If Not tempE = tempC Then
                            tempE = .gbUM(5).CustomUM(tempE)
                            tempC = .gbUM(7).CustomUM(tempC)
                            pList.Add(New Point(CalcX(tempE), CalcY(tempC)))
                        End If
                    Next

                    contaColori(gbCampo.Count) = 1
                    gbCampo.Add(New Drawing2D.GraphicsPath)
                    gbCampo.Last.AddPolygon(pList.ToArray)
                End If
            End If

            'creo il primo campo 3MT
            If .ck_3MT.Checked Then
                pList.Clear()
                For cont As Integer = 0 To .Compressors(.box_3MT_CN1.SelectedIndex).Te_limit.Count - 1
                    tempE = .Compressors(.box_3MT_CN1.SelectedIndex).Te_limit(cont)
                    tempC = .Compressors(.box_3MT_CN1.SelectedIndex).Tc_limit(cont)

                    If Not tempE = tempC Then
                        tempE = .gbUM(5).CustomUM(tempE)
                        tempC = .gbUM(7).CustomUM(tempC)
                        pList.Add(New Point(CalcX(tempE), CalcY(tempC)))
                    End If
                Next

                contaColori(gbCampo.Count) = 2
                gbCampo.Add(New Drawing2D.GraphicsPath)
                gbCampo.Last.AddPolygon(pList.ToArray)

                'creo secondo campo
                If .ck_3MT_C2.Checked Then
                    pList.Clear()
                    For cont As Integer = 0 To .Compressors(.box_3MT_CN2.SelectedIndex).Te_limit.Count - 1
                        tempE = .Compressors(.box_3MT_CN2.SelectedIndex).Te_limit(cont)
                        tempC = .Compressors(.box_3MT_CN2.SelectedIndex).Tc_limit(cont)

                        If Not tempE = tempC Then
                            tempE = .gbUM(5).CustomUM(tempE)
                            tempC = .gbUM(7).CustomUM(tempC)
                            pList.Add(New Point(CalcX(tempE), CalcY(tempC)))
                        End If
                    Next

                    contaColori(gbCampo.Count) = 2
                    gbCampo.Add(New Drawing2D.GraphicsPath)
                    gbCampo.Last.AddPolygon(pList.ToArray)
                End If
            End If

            'creo campo E
            If .box_FGas.SelectedIndex = 1 OrElse .box_FGas.SelectedIndex = 2 Then
                'primo compressore
                pList.Clear()
                For cont As Integer = 0 To .Compressors(.box_E_CN1.SelectedIndex).Te_limit.Count - 1
                    tempE = .Compressors(.box_E_CN1.SelectedIndex).Te_limit(cont)
                    tempC = .Compressors(.box_E_CN1.SelectedIndex).Tc_limit(cont)

                    If Not tempE = tempC Then
                        tempE = .gbUM(5).CustomUM(tempE)
                        tempC = .gbUM(7).CustomUM(tempC)
                        pList.Add(New Point(CalcX(tempE), CalcY(tempC)))
                    End If
                Next
                contaColori(gbCampo.Count) = 3
                gbCampo.Add(New Drawing2D.GraphicsPath)
                gbCampo.Last.AddPolygon(pList.ToArray)

                'secondo compressore
                If .ck_E_C2.Checked Then
                    pList.Clear()
                    For cont As Integer = 0 To .Compressors(.box_E_CN2.SelectedIndex).Te_limit.Count - 1
                        tempE = .Compressors(.box_E_CN2.SelectedIndex).Te_limit(cont)
                        tempC = .Compressors(.box_E_CN2.SelectedIndex).Tc_limit(cont)

                        If Not tempE = tempC Then
                            tempE = .gbUM(5).CustomUM(tempE)
                            tempC = .gbUM(7).CustomUM(tempC)
                            pList.Add(New Point(CalcX(tempE), CalcY(tempC)))
                        End If
                    Next
                    contaColori(gbCampo.Count) = 3
                    gbCampo.Add(New Drawing2D.GraphicsPath)
                    gbCampo.Last.AddPolygon(pList.ToArray)
                End If
            End If

            'creo primo campo SK solo booster
            If .ck_B.Checked Then
                pList.Clear()

                ' SK limits are read as exactly six pairs, indexes 0 to 5, not Te_limit.Count.
                ' Each Tc is first turned into a rounded pressure through p_B, as in
                ' CalcolaEstremiGrafico.
                For cont As Integer = 0 To 5
                    tempE = .SK_Compressors(.box_B_CN1.SelectedIndex).Te_limit(cont)
                    tempC = CDbl(Math.Round(LibreriaRefrigerante.p_B("R744", .SK_Compressors(.box_B_CN1.SelectedIndex).Tc_limit(cont) + 273.15) / 100000, 0))

                    If Not tempE = tempC Then
                        tempE = .gbUM(5).CustomUM(tempE)
                        tempC = .gbUM(7).CustomUM(tempC)
                        pList.Add(New Point(CalcX(tempE), CalcY(tempC)))
                    End If
                Next

                contaColori(gbCampo.Count) = 4
                gbCampo.Add(New Drawing2D.GraphicsPath)
                gbCampo.Last.AddPolygon(pList.ToArray)

                'creo secondo campo SK
                If .ck_B_C2.Checked Then
                    pList.Clear()
                    For cont As Integer = 0 To 5
                        tempE = .SK_Compressors(.box_B_CN2.SelectedIndex).Te_limit(cont)
                        tempC = CDbl(Math.Round(LibreriaRefrigerante.p_B("R744", .SK_Compressors(.box_B_CN2.SelectedIndex).Tc_limit(cont) + 273.15) / 100000, 0))

                        If Not tempE = tempC Then
                            tempE = .gbUM(5).CustomUM(tempE)
                            tempC = .gbUM(7).CustomUM(tempC)
                            pList.Add(New Point(CalcX(tempE), CalcY(tempC)))
                        End If
                    Next

                    contaColori(gbCampo.Count) = 4
                    gbCampo.Add(New Drawing2D.GraphicsPath)
                    gbCampo.Last.AddPolygon(pList.ToArray)
                End If
            End If

            'verifico se l'impianto è a compressore singolo
            gbIsSingleComp = True
            ' gbIsSingleComp stays True only when ck_1MT_C2, ck_2MT and ck_B are all unchecked and
            ' box_FGas is at index 0.
            If .ck_1MT_C2.Checked Or .ck_2MT.Checked Or .ck_B.Checked Or .box_FGas.SelectedIndex > 0 Then
                gbIsSingleComp = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' Builds a 5 px circle and a bold label (style 1) for each working point: MT1 always, then
    ''' MT2, MT3, E and B when their groups are on, in that order. Each circle and its label share
    ''' the same index in the two lists. It relies on the scale set by GestisciAppEnvelope, so it
    ''' must run after it.
    ''' </summary>
    Public Sub GestisciPuntoSelezione()
        Dim pMT1, pMT2, pMT3, pE, pB As Point
        Dim rSP As Integer = 5
        Dim stringFormat As New StringFormat()
        Dim stringFont As New FontFamily("Arial")
        Dim stringStyle As Integer = 1
        Dim stringSize As Integer = 12

        stringFormat.Alignment = StringAlignment.Center
        stringFormat.LineAlignment = StringAlignment.Center

        gbPuntiSelezionati = New List(Of Drawing2D.GraphicsPath)
        gbLabelPunti = New List(Of Drawing2D.GraphicsPath)

        gbPuntiSelezionati.Add(New Drawing2D.GraphicsPath)
        gbLabelPunti.Add(New Drawing2D.GraphicsPath)

        With frm_Main
            ' Values read from the up-down controls are used as already in display units and go
            ' straight to CalcX.
            pMT1.X = CalcX(CDbl(.ud_1MT_t0.Value))
            ' Without isSK, ud_pHD is a pressure and is plotted as is. With isSK it is a
            ' temperature, turned into a rounded pressure through p_B the same way as the SK
            ' limits.
            If Not .isSK Then
                pMT1.Y = CalcY(CDbl(.ud_pHD.Value))
            Else
                pMT1.Y = CalcY(.gbUM(7).CustomUM(Math.Round(LibreriaRefrigerante.p_B("R744", .gbUM(5).ReverseCustomUM(CDbl(.ud_pHD.Value)) + 273.15) / 100000, 0)))
            End If

            ' The bounding box starts rSP/2 = 2.5 px up and left of the point, which centres the
            ' circle on it; CInt rounds the corner to whole pixels.
            gbPuntiSelezionati.Last.AddEllipse(CInt(pMT1.X - rSP / 2), CInt(pMT1.Y - rSP / 2), rSP, rSP)
            ' MT1 and MT2 share the same y, so their labels sit on opposite sides: MT1 10 px
            ' below, MT2 10 px above.
            pMT1.Y = pMT1.Y + 10
            gbLabelPunti.Last.AddString("MT1", stringFont, stringStyle, stringSize, pMT1, stringFormat)

            If .ck_2MT.Checked Then
                gbPuntiSelezionati.Add(New Drawing2D.GraphicsPath)
                gbLabelPunti.Add(New Drawing2D.GraphicsPath)


                pMT2.X = CalcX(CDbl(.ud_2MT_t0.Value))
                If Not .isSK Then
                    pMT2.Y = CalcY(CDbl(.ud_pHD.Value))
                Else
                    pMT2.Y = CalcY(.gbUM(7).CustomUM(Math.Round(LibreriaRefrigerante.p_B("R744", .gbUM(5).ReverseCustomUM(CDbl(.ud_pHD.Value)) + 273.15) / 100000, 0)))
                End If
                gbPuntiSelezionati.Last.AddEllipse(CInt(pMT2.X - rSP / 2), CInt(pMT2.Y - rSP / 2), rSP, rSP)
                pMT2.Y = pMT2.Y - 10
                gbLabelPunti.Last.AddString("MT2", stringFont, stringStyle, stringSize, pMT2, stringFormat)
            End If

            If .ck_3MT.Checked Then
                gbPuntiSelezionati.Add(New Drawing2D.GraphicsPath)
                gbLabelPunti.Add(New Drawing2D.GraphicsPath)


                pMT3.X = CalcX(CDbl(.ud_3MT_t0.Value))
                If Not .isSK Then
                    pMT3.Y = CalcY(CDbl(.ud_pHD.Value))
                Else
                    pMT3.Y = CalcY(.gbUM(7).CustomUM(Math.Round(LibreriaRefrigerante.p_B("R744", .gbUM(5).ReverseCustomUM(CDbl(.ud_pHD.Value)) + 273.15) / 100000, 0)))
                End If


                gbPuntiSelezionati.Last.AddEllipse(CInt(pMT3.X - rSP / 2), CInt(pMT3.Y - rSP / 2), rSP, rSP)
                pMT3.Y = pMT3.Y + 10
                gbLabelPunti.Last.AddString("MT3", stringFont, stringStyle, stringSize, pMT3, stringFormat)
            End If

            If .box_FGas.SelectedIndex = 1 OrElse .box_FGas.SelectedIndex = 2 Then
                gbPuntiSelezionati.Add(New Drawing2D.GraphicsPath)
                gbLabelPunti.Add(New Drawing2D.GraphicsPath)

                ' E's x comes from ud_pMD. The pressure goes back to base units, is multiplied by
                ' 100000, passed through T_B for R744, lowered by 273.15, rounded, then converted
                ' to the temperature unit.
                pE.X = CalcX(.gbUM(5).CustomUM(Math.Round(LibreriaRefrigerante.T_B("R744", .gbUM(7).ReverseCustomUM(CDbl(.ud_pMD.Value)) * 100000) - 273.15, 0)))
                If Not .isSK Then
                    pE.Y = CalcY(CDbl(.ud_pHD.Value))
                Else
                    pE.Y = CalcY(.gbUM(7).CustomUM(Math.Round(LibreriaRefrigerante.p_B("R744", .gbUM(5).ReverseCustomUM(CDbl(.ud_pHD.Value)) + 273.15) / 100000, 0)))
                End If

                gbPuntiSelezionati.Last.AddEllipse(CInt(pE.X - rSP / 2), CInt(pE.Y - rSP / 2), rSP, rSP)
                pE.Y = pE.Y + 10
                gbLabelPunti.Last.AddString("E", stringFont, stringStyle, stringSize, pE, stringFormat)
            End If

            If .ck_B.Checked Then
                gbPuntiSelezionati.Add(New Drawing2D.GraphicsPath)
                gbLabelPunti.Add(New Drawing2D.GraphicsPath)

                pB.X = CalcX(CDbl(.ud_B_t0.Value))
                ' B's y is the rounded p_B pressure at MT1's evaporating temperature (ud_1MT_t0),
                ' not ud_pHD.
                pB.Y = CalcY(.gbUM(7).CustomUM(Math.Round(LibreriaRefrigerante.p_B("R744", .gbUM(5).ReverseCustomUM(CDbl(.ud_1MT_t0.Value)) + 273.15) / 100000, 0)))


                gbPuntiSelezionati.Last.AddEllipse(CInt(pB.X - rSP / 2), CInt(pB.Y - rSP / 2), rSP, rSP)
                ' B's label goes 10 px above its point, on the same side as MT2's.
                pB.Y = pB.Y - 10
                gbLabelPunti.Last.AddString("B", stringFont, stringStyle, stringSize, pB, stringFormat)
            End If

        End With
    End Sub
#End Region

End Module
