' Draws the compressor application envelope in pBox_AppEnvelope from graphics paths kept in shared
' gb* fields, and keeps the selected operating point, unit labels and performance results in step
' with the input controls. The Te, Tc and SC handlers move the point marker through
' GestisciPuntoSelezione, repaint the box, then call CalcolaPerformance. Changing units is a fixed
' round trip: UMExport saves the inputs in base units into gbTempUM, the units dialog runs, and
' InitUMInput reloads the controls in the new units. gbStart is set while controls are filled from
' code, so their ValueChanged handlers skip recalculation. gbConsenso decides whether the point
' may be moved and repainted.
Imports CALSAZA.ConfigurationFile
Imports CALSAZA.CompressorRange.PerformanceDatabase
Imports CALSAZA.Compressori.DatiCompressore.tipoPrestazioni
Imports CALSAZA.Famiglia.DatiFamiglia
Imports CALSAZA.ggImpostazioni
Imports CALSAZA.GestioneModalita
Imports CALSAZA.frmUnitScreen
Imports CALSAZA.PerformanceTotali

Imports CALSAZA.FunzioniTermodinamiche
Imports CALSAZA.Cooling

Imports CALSAZA.LibreriaGrafica
Imports CALSAZA.GestioneMath

Imports CALSAZA.orderResults
Imports CALSAZA.frmMainScreen

Imports CALSAZA.GestioneCicloFrigorifero
Imports CALSAZA.GestioneUnità
Imports System.Runtime.InteropServices.Marshal

Partial Public Class frmMainScreen
    Inherits Form

    Private Sub pBox_AppEnvelope_Paint(sender As Object, e As PaintEventArgs) Handles pBox_AppEnvelope.Paint


        ' One pen is reused for every stroke and restyled before each group, so the order of the
        ' style assignments below decides how each element looks.
        Dim MyPen As New Pen(Color.Black)
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        MyPen.DashStyle = Drawing2D.DashStyle.Solid
        MyPen.Width = 2

        'Ridisegno l'Envelope base e le sue eventuali differenziazioni

        Dim i As Integer

        If Not IsNothing(gbCampo) Then

            ' The clip starts as the first envelope path and is narrowed by each further path, so
            ' the light gray fill covers only the area common to all of them; with two paths, only
            ' their overlap turns gray.
            e.Graphics.SetClip(gbCampo(0))
            For i = 1 To gbCampo.Count - 1
                Dim r As New Region(gbCampo(i))

                e.Graphics.IntersectClip(r)
                ' Each Region is disposed as soon as it has been intersected into the clip;
                ' ResetClip then lifts the clip so the overlays below are not cut off.
                r.Dispose()
            Next
            e.Graphics.FillRectangle(Brushes.LightGray, pBox_AppEnvelope.ClientRectangle)
            e.Graphics.ResetClip()

            ' Cooling areas are drawn only for a single compressor that is not an air-cooled
            ' condensing unit, and on top of the gray base so they stay visible.
            If Not IsNothing(gbCampoCooling) And gbIsSingleComp And Not gbIsAirCondUnit Then
                For i = 0 To gbCampoCooling.Count - 1
                    e.Graphics.FillPath(Brushes.LightSteelBlue, gbCampoCooling(i))
                Next
            End If


            If Not IsNothing(gbCampoOnlyCooling) And gbIsSingleComp And Not gbIsAirCondUnit Then
                For i = 0 To gbCampoOnlyCooling.Count - 1
                    ' For the A209NKX_N model the only-cooling area gets a pale fill and a black
                    ' outline instead of solid steel blue; the legend rectangle further down uses
                    ' the same choice.
                    If Compressori.ModelDef = WelrevioModels.A209NKX_N Then
                        e.Graphics.FillPath(Brushes.WhiteSmoke, gbCampoOnlyCooling(i))
                        MyPen.Width = 2
                        MyPen.Color = Color.Black
                        e.Graphics.DrawPath(MyPen, gbCampoOnlyCooling(i))
                    Else
                        e.Graphics.FillPath(Brushes.SteelBlue, gbCampoOnlyCooling(i))
                    End If

                Next
            End If

            If Not IsNothing(gbCampoExtd) And gbIsSingleComp And Not gbIsAirCondUnit Then
                For i = 0 To gbCampoExtd.Count - 1
                    MyPen.DashStyle = Drawing2D.DashStyle.Solid
                    MyPen.Width = 1.8
                    MyPen.Color = Color.Black
                    e.Graphics.FillPath(Brushes.PeachPuff, gbCampoExtd(i))
                    e.Graphics.DrawPath(MyPen, gbCampoExtd(i))
                Next
            End If

            ' The grid is drawn with a thin dashed pen before the envelope outline, so the solid
            ' outline sits on top of the grid lines.
            MyPen.Width = 0.5
            MyPen.DashStyle = Drawing2D.DashStyle.Dash
            MyPen.Color = Color.Black

            If Not IsNothing(gbGriglia) Then
                For i = 0 To gbGriglia.Count - 1
                    e.Graphics.DrawPath(MyPen, gbGriglia(i))
                Next
            End If

            MyPen.Color = Color.Black
            MyPen.Width = 2
            MyPen.DashStyle = Drawing2D.DashStyle.Solid
            ' Outlines come after all fills so that no fill covers the envelope edge.
            For i = 0 To gbCampo.Count - 1
                e.Graphics.DrawPath(MyPen, gbCampo(i))
            Next

        End If


        'Ridisegno le linee di parzializzazione

        MyPen.Width = 1.5
        ' Each partialization curve gets its own colour and dash pattern by index: 0 purple
        ' dash-dot, 1 green dash, 2 brown dash-dot-dot. Any index above 2 keeps the pen left over
        ' from index 2. The legend lines below repeat the same styles so each sample matches its
        ' curve.
        If Not IsNothing(gbLineeParzializzazione) And gbIsSingleComp Then
            For i = 0 To gbLineeParzializzazione.Count - 1
                If i = 0 Then
                    MyPen.Color = Color.Purple
                    MyPen.DashStyle = Drawing2D.DashStyle.Dash
                    MyPen.DashPattern = New Single() {5, 3, 1, 3}
                End If
                If i = 1 Then
                    MyPen.Color = Color.Green
                    MyPen.DashStyle = Drawing2D.DashStyle.Dash
                    MyPen.DashPattern = New Single() {5, 3}
                End If
                If i = 2 Then
                    MyPen.Color = Color.Brown
                    MyPen.DashStyle = Drawing2D.DashStyle.Dash
                    MyPen.DashPattern = New Single() {5, 3, 1, 3, 1, 3}
                End If
                e.Graphics.DrawPath(MyPen, gbLineeParzializzazione(i))
            Next
        End If

        ' The dash style goes back to solid, but the colour and width stay as the last curve left
        ' them.
        MyPen.DashStyle = Drawing2D.DashStyle.Solid

        'Ridisegno le stringhe di label

        With pBox_AppEnvelope

            If Not IsNothing(gbStringhe) Then
                MyPen.Width = 1

                ' Every label path except the last is filled as it stands; the last one is the
                ' vertical axis title.
                For i = 0 To gbStringhe.Count - 2
                    e.Graphics.FillPath(Brushes.Black, gbStringhe(i))
                Next
                ' Rotation is set before translation, so the shift happens in rotated coordinates.
                ' A path point at (0,0) lands at (8, H/2); with a box height H of 300 that is
                ' (8,150), so the title runs up the left side. ResetTransform restores normal
                ' drawing for everything after it.
                e.Graphics.RotateTransform(270)

                e.Graphics.TranslateTransform((0 - pBox_AppEnvelope.Bounds.Height) / 2, 8)
                e.Graphics.FillPath(Brushes.Black, gbStringhe.Last)
                e.Graphics.ResetTransform()
            End If

        End With

        'Ridisegno i rettangoli di legenda e le stringhe di legenda

        MyPen.DashStyle = Drawing2D.DashStyle.Solid

        If Not IsNothing(gbStringheLegenda) And Not IsNothing(gbLineeParzializzazione) And gbIsSingleComp Then

            MyPen.Width = 1

            ' The loop stops at Count-4, so the last three legend entries are left for the area
            ' texts. With six entries, items 0 to 2 label the partialization lines and i ends at
            ' 3. Item 3 is then the cooling text, item 4 the only-cooling text, and item 5 is
            ' handled just below.
            For i = 0 To gbStringheLegenda.Count - 3 - 1
                ' Line captions are drawn only when partialization curves exist; otherwise the
                ' legend would show text without lines.
                If gbLineeParzializzazione.Count > 0 Then
                    e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(i))
                End If
            Next
            ' Only one area caption is shown: the cooling one if any cooling area exists,
            ' otherwise the only-cooling one.
            If gbCampoCooling.Count > 0 And Not gbIsAirCondUnit Then
                e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(i))
            ElseIf gbCampoOnlyCooling.Count > 0 And Not gbIsAirCondUnit Then
                e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(i + 1))
            End If
        End If

        'Non funzionava su o515 2012-12: patch retrocompatibile 1.11.0.1 del 11sept2015 che va apposta separata e controllata sempre
        If Not gbIsAirCondUnit Then
            ' Legend item 5 depends on the flag of the compressor selected in box_Comp_1 and is
            ' not tied to gbIsSingleComp.
            If Compressori.Item(box_Comp_1.SelectedIndex, "index").ContWelrevio_FLAG = 1 Then
                e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(5))
            End If
        End If

        MyPen.Width = 1.5
        MyPen.DashStyle = Drawing2D.DashStyle.Dash

        ' Legend sample lines are drawn only when partialization curves exist, mirroring the
        ' caption check above.
        If Not IsNothing(gbLineeLegenda) And Not IsNothing(gbLineeParzializzazione) And gbIsSingleComp Then
            For i = 0 To gbLineeLegenda.Count - 1
                If i = 0 Then
                    MyPen.Color = Color.Purple
                    MyPen.DashStyle = Drawing2D.DashStyle.Dash
                    MyPen.DashPattern = New Single() {5, 3, 1, 3}
                End If
                If i = 1 Then
                    MyPen.Color = Color.Green
                    MyPen.DashStyle = Drawing2D.DashStyle.Dash
                    MyPen.DashPattern = New Single() {5, 3}
                End If
                If i = 2 Then
                    MyPen.Color = Color.Brown
                    MyPen.DashStyle = Drawing2D.DashStyle.Dash
                    MyPen.DashPattern = New Single() {5, 3, 1, 3, 1, 3}
                End If
                If gbLineeParzializzazione.Count > 0 Then
                    e.Graphics.DrawPath(MyPen, gbLineeLegenda(i))
                End If

            Next
        End If

        If Not gbIsAirCondUnit Then
            MyPen.DashStyle = Drawing2D.DashStyle.Solid

            MyPen.Width = 1
            MyPen.DashStyle = Drawing2D.DashStyle.Solid

            ' The legend rectangle outline is black for A209NKX_N, matching the outlined area
            ' drawn for that model in the envelope.
            If Compressori.ModelDef = WelrevioModels.A209NKX_N Then
                MyPen.Color = Color.Black
            Else
                MyPen.Color = Color.LightSteelBlue
            End If
            If Not IsNothing(gbRettangoliLegenda) And gbIsSingleComp Then
                For i = 0 To gbRettangoliLegenda.Count - 1
                    ' Each legend rectangle takes the cooling colour when cooling areas exist and
                    ' falls back to the only-cooling colour; when neither exists, nothing is
                    ' drawn.
                    If gbCampoCooling.Count > 0 Then
                        e.Graphics.FillPath(Brushes.LightSteelBlue, gbRettangoliLegenda(i))
                        e.Graphics.DrawPath(MyPen, gbRettangoliLegenda(i))
                    ElseIf gbCampoOnlyCooling.Count > 0 Then
                        e.Graphics.FillPath(If(Compressori.ModelDef = WelrevioModels.A209NKX_N, Brushes.WhiteSmoke, Brushes.SteelBlue), gbRettangoliLegenda(i))
                        e.Graphics.DrawPath(MyPen, gbRettangoliLegenda(i))
                    End If
                Next
            End If

            If Not IsNothing(gbRettangoliLegenda2) And gbIsSingleComp And Not gbIsAirCondUnit Then
                For i = 0 To gbRettangoliLegenda2.Count - 1
                    ' The extended-range legend box appears only when an extended area was
                    ' actually drawn.
                    If gbCampoExtd.Count > 0 Then
                        e.Graphics.FillPath(Brushes.PeachPuff, gbRettangoliLegenda2(i))
                        e.Graphics.DrawPath(MyPen, gbRettangoliLegenda2(i))
                    End If
                Next
            End If

        End If

        'Ridisegno il punto selezionato

        If Not IsNothing(gbPuntoSelezionato) Then
            ' The selected point is drawn after everything else so it is never covered; it is
            ' outlined and filled in red.
            MyPen.Color = Color.Red
            e.Graphics.DrawPath(MyPen, gbPuntoSelezionato)
            e.Graphics.FillPath(Brushes.Red, gbPuntoSelezionato)
        End If


        Dim rect = pBox_AppEnvelope
        With rect
            Dim xLeft As Integer = .ClientRectangle.Left
            Dim xRight As Integer = xLeft + .ClientRectangle.Width
            Dim yTop As Integer = .ClientRectangle.Top
            Dim yBottom As Integer = yTop
            ' Width-1 and Height-1 keep the right and bottom border lines inside the client area.
            ' The stock SteelBlue pen is not disposed; only MyPen, created here, is.
            e.Graphics.DrawRectangle(System.Drawing.Pens.SteelBlue, .ClientRectangle.X, .ClientRectangle.Y, .Width - 1, .Height - 1)
        End With
        MyPen.Dispose()
    End Sub


    Private Sub ud_Tc_ValueChanged(sender As Object, e As EventArgs) Handles ud_Tc.ValueChanged

        ' When the suggest option is on, ud_SC is overwritten with the optimized gas cooler
        ' pressure. If that value differs, the assignment raises ud_SC_ValueChanged, which may
        ' move the point and recalculate on its own.
        If ck_SuggestGCP.CheckState = CheckState.Checked Then
            ud_SC.Value = optimizeGasCoolerPressure()
        End If

        ' In mode 1 of box_SkTk the point's height comes from ud_SC, not Tc, so a Tc change moves
        ' the point only in mode 0.
        If box_SkTk.SelectedIndex = 0 Then
            If gbConsenso Then
                GestisciPuntoSelezione()
                pBox_AppEnvelope.Refresh()
            End If

        End If

        ' Recalculation also needs gbOKCalcUnit. The Te handler relies on this method to
        ' recalculate whenever its Tc assignment changes the value.
        If Not gbStart And gbOKCalcUnit Then
            CalcolaPerformance()
        End If

    End Sub

    Private Sub ud_Te_ValueChanged(sender As Object, e As EventArgs) Handles ud_Te.ValueChanged

        If ck_SuggestGCP.CheckState = CheckState.Checked Then
            ud_SC.Value = optimizeGasCoolerPressure()
        End If

        ' Te sets the point's horizontal position in every mode, so the marker is always moved
        ' here when gbConsenso allows it.
        If gbConsenso Then
            GestisciPuntoSelezione()
            pBox_AppEnvelope.Refresh()
        End If

        If Not gbStart Then
            If Not gbIsAirCondUnit Then 'Se non una unità condensante ad aria
                CalcolaPerformance()
            Else '2012-12-20 Se invece è una unità condensante ad aria va fatto un controllo di consistenza su Tc, perchè per le TX può cambiare
                With gbUnitàCondensantiAria

                    ' For air-cooled units Tc is not free: it is recomputed from the ambient
                    ' temperature in ud_Ta, converted to base units first and back afterwards.
                    AcquisizioneSingleInputAirUnit(.Prestazioni, box_Unit.SelectedIndex)

                    Dim tempTc As Double

                    tempTc = ud_Tc.Value
                    ud_Tc.Value = gbUM.Item(5).CustomUM(.CalcTc(box_Unit.SelectedIndex, gbUM.Item(5).ReverseCustomUM(ud_Ta.Value), -1))

                    ' If the new Tc differs, the assignment has already raised ud_Tc_ValueChanged,
                    ' which recalculates there. Only when Tc is unchanged does no event fire, so
                    ' the calculation is called here instead.
                    If tempTc = ud_Tc.Value Then
                        CalcolaPerformance()
                    End If
                End With
            End If
        End If

    End Sub

    Public Sub GestisciPuntoSelezione(Optional ByVal rectWidth As Single = 0)

        ' The marker is a 5-pixel circle centred on the point. Te at X=120, Y=80 gives a bounding
        ' box of (117.5, 77.5, 5, 5).
        Dim m_PuntoSelezionato As New Point
        Dim width As Integer = 5

        m_PuntoSelezionato.X = CalcX(ud_Te.Value)

        ' Mode 1 plots ud_SC directly on the vertical axis. With box_SkTk hidden, Tc is plotted as
        ' it is. Otherwise Tc is turned into a pressure.
        If box_SkTk.SelectedIndex = 1 Then

            m_PuntoSelezionato.Y = CalcY(ud_SC.Value)

        Else

            If Not box_SkTk.Visible Then
                m_PuntoSelezionato.Y = CalcY(ud_Tc.Value)
            Else

                ' Tc is converted to base units, shifted by 273.15 to kelvin, passed to the R744
                ' pressure function, divided by 100000, and converted with unit entry 7 before
                ' mapping to a pixel row.
                m_PuntoSelezionato.Y = LibreriaGrafica.CalcY(gbUM.Item(7).CustomUM(LibreriaRefrigerante.p_D("R744", gbUM.Item(5).ReverseCustomUM(ud_Tc.Value) + 273.15)) / 100000)
            End If

        End If

        ' The shared path is cleared before the new circle is added, so the paint handler only
        ' ever sees the latest point.
        gbPuntoSelezionato.Reset()
        gbPuntoSelezionato.AddEllipse(CSng(m_PuntoSelezionato.X - width / 2), CSng(m_PuntoSelezionato.Y - width / 2), width, width)
    End Sub


    ''' <summary>
    ''' NumericUpDown rejects a Value outside Minimum..Maximum with an exception. Wide bounds let
    ''' converted values be assigned from code after a unit change.
    ''' </summary>
    Private Sub GestisciLimitiInput()

        'Voglio forzare i min e max di input a tutti i costi

        ud_Te.Minimum = -1000000
        ud_Te.Maximum = 1000000


        ud_Tc.Minimum = -1000000
        ud_Tc.Maximum = 1000000


    End Sub


    Private Sub ud_SC_ValueChanged(sender As Object, e As EventArgs) Handles ud_SC.ValueChanged

        ' In mode 1 the point is moved even without gbConsenso, but the box is repainted only when
        ' gbConsenso is set.
        If box_SkTk.SelectedIndex = 1 Then

            GestisciPuntoSelezione()

            If gbConsenso Then
                pBox_AppEnvelope.Refresh()
            End If

        End If

        If Not gbStart Then
            CalcolaPerformance()
        End If

    End Sub

    Private Sub box_SC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_SC.SelectedIndexChanged
        With box_SC

            ' Index 0 shows the value with unit entry 6 from the cycle's SC. Any other index uses
            ' unit entry 5 and the cycle's Tliq. Each time, the label, decimal places and value
            ' switch together.
            If .SelectedIndex = 0 Then
                lbl_SC_UM.Text = gbUM.Item(6).Unità
                ud_SC.DecimalPlaces = gbUM.Item(6).Precision
                ' During gbStart only the unit label and precision change; the value is left for
                ' InitUMInput to set.
                If Not gbStart Then
                    ud_SC.Value = gbUM.Item(6).CustomUMPoly(Ciclo.Item(1).SC)
                End If
            Else
                lbl_SC_UM.Text = gbUM.Item(5).Unità
                ud_SC.DecimalPlaces = gbUM.Item(5).Precision
                If Not gbStart Then
                    ud_SC.Value = gbUM.Item(5).CustomUMPoly(Ciclo.Item(1).Tliq)
                End If
            End If
            If Not gbStart Then
                CalcolaPerformance()
            End If

        End With


    End Sub

    Private Sub box_OH_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_OH.SelectedIndexChanged
        With box_OH

            ' Same pattern as box_SC: index 0 takes OH with unit entry 6, otherwise Tasp with unit
            ' entry 5.
            If .SelectedIndex = 0 Then
                lbl_OH_UM.Text = gbUM.Item(6).Unità
                ud_OH.DecimalPlaces = gbUM.Item(6).Precision
                If Not gbStart Then
                    ud_OH.Value = gbUM.Item(6).CustomUM(Ciclo.Item(1).OH)
                End If
            Else
                lbl_OH_UM.Text = gbUM.Item(5).Unità
                ud_OH.DecimalPlaces = gbUM.Item(5).Precision
                If Not gbStart Then
                    ud_OH.Value = gbUM.Item(5).CustomUM(Ciclo.Item(1).Tasp)
                End If
            End If
            If Not gbStart Then
                CalcolaPerformance()
            End If

        End With
    End Sub

    Private Sub box_AdditionalOilCooler_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_AdditionalOilCooler.SelectedIndexChanged
        ' Index 0 disables the maximum discharge temperature input and the oil cooler button;
        ' every other index enables both.
        If box_AdditionalOilCooler.SelectedIndex = 0 Then
            ud_maxTdis.Enabled = False
            cmd_OilCooler.Enabled = False
        Else
            ud_maxTdis.Enabled = True
            cmd_OilCooler.Enabled = True
        End If

        ' gbInternal also blocks recalculation here. For air-cooled units Tc is recomputed from
        ' ambient first, and that assignment may itself raise ud_Tc_ValueChanged.
        If Not gbStart And Not gbInternal Then
            If gbIsAirCondUnit Then
                With gbUnitàCondensantiAria

                    AcquisizioneSingleInputAirUnit(.Prestazioni, box_Unit.SelectedIndex)

                    ud_Tc.Value = gbUM.Item(5).CustomUM(.CalcTc(box_Unit.SelectedIndex, gbUM.Item(5).ReverseCustomUM(ud_Ta.Value), -1))
                End With
            End If
            CalcolaPerformance()
        End If
    End Sub


    Private Sub cmd_OilSep_Click(sender As Object, e As EventArgs) Handles cmd_OilSep.Click
        ' The information message is shown when the refrigerant is R717, R290, R600a or R1234yf;
        ' for any other refrigerant the oil separator dialog opens.
        If Not (Ciclo.PTotalComp.Refrigerant <> "R717" AndAlso Ciclo.PTotalComp.Refrigerant <> "R290" AndAlso Ciclo.PTotalComp.Refrigerant <> "R600a") OrElse Ciclo.PTotalComp.Refrigerant = "R1234yf" Then
            MsgBox(gbDizionario(2051), vbInformation)
        Else
            frm_OilSepScreen.ShowDialog()
        End If

    End Sub

    Private Sub cmd_OilCooler_Click(sender As Object, e As EventArgs) Handles cmd_OilCooler.Click
        ' With no oil cooling capacity the dialog is never reached. Otherwise the same refrigerant
        ' test as for the oil separator decides between the message and the dialog.
        If Ciclo.PTotalComp.OilCoolingCapacity_FS = 0 Then
            MsgBox(gbDizionario.Desc2(2079), vbInformation)
        Else
            If Not (Ciclo.PTotalComp.Refrigerant <> "R717" AndAlso Ciclo.PTotalComp.Refrigerant <> "R290" AndAlso Ciclo.PTotalComp.Refrigerant <> "R600a") OrElse Ciclo.PTotalComp.Refrigerant = "R1234yf" Then
                MsgBox(gbDizionario(2017), vbInformation)
            Else
                frm_OilCoolerScreen.ShowDialog()
            End If
        End If
    End Sub


    Private Sub mUnits_Click(sender As Object, e As EventArgs) Handles mUnits.Click
        ' Inputs must be saved in base units before the dialog, because afterwards gbUM describes
        ' the new units and could no longer convert the old values back.
        UMExport(gbUM)
        frmUnitScreen.ShowDialog()
        InitUMCustom(gbUM, gbUnità, 0)
        box_Refrigerant_SelectedIndexChanged(sender, e)
        ' gbStart is raised only around InitUMInput, so reloading each control does not start a
        ' calculation. One CalcolaPerformance at the end replaces them all.
        gbStart = True
        InitUMInput(gbUM)
        gbStart = False
        popolaConnessioni()
        ' Graph limits, envelope paths and the point all depend on the units in use, so they are
        ' rebuilt in this order before the repaint.
        CalcolaEstremiGrafico()
        GestisciAppEnvelope(pBox_AppEnvelope)
        GestisciPuntoSelezione()
        pBox_AppEnvelope.Refresh()
        CalcolaPerformance()
    End Sub


    Private Sub InitUMInput(ByVal gbUM As UMList)

        'inizializza tutte le unità di misura dell'interfaccia
        ud_Te.DecimalPlaces = gbUM.Item(5).Precision
        ' The gbTempUM slots follow UMExport: 0 Te, 1 Tc, 2 SC, 3 OH, 4 EvOH, 6 QTarget, 7 Ta.
        ' Slot 5 is written by UMExport but not read here, because maxTdis is reset from the
        ' family.
        ud_Te.Value = gbUM.Item(5).CustomUM(gbTempUM(0))
        lbl_Te_UM.Text = gbUM.Item(5).Unità

        ud_Tc.DecimalPlaces = gbUM.Item(5).Precision
        ud_Tc.Value = gbUM.Item(5).CustomUM(gbTempUM(1))

        lbl_Tc_UM.Text = gbUM.Item(5).Unità

        ud_Ta.DecimalPlaces = gbUM.Item(5).Precision
        ud_Ta.Value = gbUM.Item(5).CustomUM(gbTempUM(7))
        lbl_Ta_UM.Text = gbUM.Item(5).Unità

        ud_SC_Eco.DecimalPlaces = gbUM.Item(6).Precision
        ' The economizer subcooling is always reset to 10 base units, whatever was entered before.
        ud_SC_Eco.Value = gbUM.Item(6).CustomUM(10)
        lbl_SC_Eco_UM.Text = gbUM.Item(6).Unità

        If box_SkTk.SelectedIndex = 0 Then

            If box_SC.SelectedIndex = 0 Then
                ud_SC.DecimalPlaces = gbUM.Item(6).Precision
                ud_SC.Value = gbUM.Item(6).CustomUM(gbTempUM(2))
                lbl_SC_UM.Text = gbUM.Item(6).Unità
            Else
                ud_SC.DecimalPlaces = gbUM.Item(5).Precision
                ud_SC.Value = gbUM.Item(5).CustomUM(gbTempUM(2))
                lbl_SC_UM.Text = gbUM.Item(5).Unità
            End If

        Else

            ' In mode 1 ud_SC holds a pressure, so it takes unit entry 7, the same unit the
            ' vertical axis uses in GestisciPuntoSelezione.
            ud_SC.DecimalPlaces = gbUM.Item(7).Precision
            ud_SC.Value = gbUM.Item(7).CustomUM(gbTempUM(2))
            lbl_SC_UM.Text = gbUM.Item(7).Unità

        End If

        If box_OH.SelectedIndex = 0 Then
            ud_OH.DecimalPlaces = gbUM.Item(6).Precision
            ud_OH.Value = gbUM.Item(6).CustomUM(gbTempUM(3))
            lbl_OH_UM.Text = gbUM.Item(6).Unità
        Else
            ud_OH.DecimalPlaces = gbUM.Item(5).Precision
            ud_OH.Value = gbUM.Item(5).CustomUM(gbTempUM(3))
            lbl_OH_UM.Text = gbUM.Item(5).Unità
        End If

        If box_EvOH.SelectedIndex = 0 Then
            ud_EvOH.DecimalPlaces = gbUM.Item(6).Precision
            ud_EvOH.Value = gbUM.Item(6).CustomUM(gbTempUM(4))
            lbl_EvOH_UM.Text = gbUM.Item(6).Unità
        Else
            ' The percentage option is stored and shown without conversion and with no decimals.
            ud_EvOH.DecimalPlaces = 0
            ud_EvOH.Value = gbTempUM(4)
            lbl_EvOH_UM.Text = "%"
        End If

        If Not gbIsAirCondUnit Then 'Se non una unità condensante ad aria
            Dim DeltaTdis As Double = 15
            ' The upper limit is Tdis_max plus a margin: 15 for family keys above 170, 5 for the
            ' rest, and 10 for key 155. For key 155 with Tdis_max 120 the maximum is 130 base
            ' units. Maximum and Minimum are set before Value, so the new value always lies in
            ' range.
            If Not Famiglie.Item(box_Family.SelectedIndex, "index").key > 170 Then DeltaTdis = 5
            If Famiglie.Item(box_Family.SelectedIndex, "index").key = 155 Then DeltaTdis = 10 'Patch ad-hoc per permettere al TAG8516 di lavorare fino ad una Tdis di 120°C. Questa patch in futuro andrà ridefinita e parametrizzata.
            ud_maxTdis.Maximum = gbUM.Item(5).CustomUM(Famiglie.Item(box_Family.SelectedIndex, "index").Tdis_max + DeltaTdis)
            ud_maxTdis.Minimum = gbUM.Item(5).CustomUM(45)
            ud_maxTdis.DecimalPlaces = gbUM.Item(5).Precision
            ud_maxTdis.Value = gbUM.Item(5).CustomUM(Famiglie.Item(box_Family.SelectedIndex, "index").Tdis_max)
            lbl_maxTdis_UM.Text = gbUM.Item(5).Unità
        Else '2012-12-20 Se invece è una unità condensante ad aria
            ' Air-cooled units look up their family by key through the unit's compressor model and
            ' always use a margin of 15.
            ud_maxTdis.Maximum = gbUM.Item(5).CustomUM(Famiglie.Item(gbUnitàCondensantiAria.Compressori.ModelDef, "key").Tdis_max + 15)
            ud_maxTdis.Minimum = gbUM.Item(5).CustomUM(45)
            ud_maxTdis.DecimalPlaces = gbUM.Item(5).Precision
            ud_maxTdis.Value = gbUM.Item(5).CustomUM(Famiglie.Item(gbUnitàCondensantiAria.Compressori.ModelDef, "key").Tdis_max)
            lbl_maxTdis_UM.Text = gbUM.Item(5).Unità

        End If

        ud_QTarget.DecimalPlaces = gbUM.Item(0).Precision
        ud_QTarget.Value = gbUM.Item(0).CustomUM(gbTempUM(6))
        lbl_QTarget_UM.Text = gbUM.Item(0).Unità

        If Not gbIsAirCondUnit Then 'Normale modalità single compressor

            ' When the reference Tliq is 999 the label falls back to the reference SC with unit
            ' entry 6; the superheat label below follows the same rule with Tasp_Ref and OH_Ref.
            If Compressori.Item(0, "index").Tliq_Ref <> 999 Then
                lbl_SC_ref.Text = "- " & gbDizionario.Desc2(103) & " = " & gbUM.Item(5).CustomUMs(Compressori.Item(0, "index").Tliq_Ref)
            Else
                lbl_SC_ref.Text = "- " & gbDizionario.Desc2(102) & " = " & gbUM.Item(6).CustomUMs(Compressori.Item(0, "index").SC_Ref)
            End If

            If Compressori.Item(0, "index").Tasp_Ref <> 999 Then
                lbl_OH_ref.Text = "- " & gbDizionario.Desc2(96) & " = " & gbUM.Item(5).CustomUMs(Compressori.Item(0, "index").Tasp_Ref)
            Else
                lbl_OH_ref.Text = "- " & gbDizionario.Desc2(95) & " = " & gbUM.Item(6).CustomUMs(Compressori.Item(0, "index").OH_Ref)
            End If

        Else 'Modalità unità condensanti ad aria

            ' Same labels as above, but read from the first compressor of the air-cooled unit data
            ' instead of the main compressor list.
            If gbUnitàCondensantiAria.Compressori.Item(0, "index").Tliq_Ref <> 999 Then
                lbl_SC_ref.Text = "- " & gbDizionario.Desc2(103) & " = " & gbUM.Item(5).CustomUMs(gbUnitàCondensantiAria.Compressori.Item(0, "index").Tliq_Ref)
            Else
                lbl_SC_ref.Text = "- " & gbDizionario.Desc2(102) & " = " & gbUM.Item(6).CustomUMs(gbUnitàCondensantiAria.Compressori.Item(0, "index").SC_Ref)
            End If

            If gbUnitàCondensantiAria.Compressori.Item(0, "index").Tasp_Ref <> 999 Then
                lbl_OH_ref.Text = "- " & gbDizionario.Desc2(96) & " = " & gbUM.Item(5).CustomUMs(gbUnitàCondensantiAria.Compressori.Item(0, "index").Tasp_Ref)
            Else
                lbl_OH_ref.Text = "- " & gbDizionario.Desc2(95) & " = " & gbUM.Item(6).CustomUMs(gbUnitàCondensantiAria.Compressori.Item(0, "index").OH_Ref)
            End If

        End If

    End Sub

    Private Sub UMExport(ByVal gbUM As UMList)

        ' Each control is converted back with the same unit entry InitUMInput uses for the same
        ' mode, so a value survives the round trip through a unit change.
        gbTempUM(0) = gbUM.Item(5).ReverseCustomUM(ud_Te.Value)
        gbTempUM(1) = gbUM.Item(5).ReverseCustomUM(ud_Tc.Value)
        gbTempUM(7) = gbUM.Item(5).ReverseCustomUM(ud_Ta.Value)

        If box_SkTk.SelectedIndex = 0 Then
            If box_SC.SelectedIndex = 0 Then
                gbTempUM(2) = gbUM.Item(6).ReverseCustomUM(ud_SC.Value)
            Else
                gbTempUM(2) = gbUM.Item(5).ReverseCustomUM(ud_SC.Value)
            End If
        Else
            gbTempUM(2) = gbUM.Item(7).ReverseCustomUM(ud_SC.Value)
        End If

        If box_OH.SelectedIndex = 0 Then
            gbTempUM(3) = gbUM.Item(6).ReverseCustomUM(ud_OH.Value)
        Else
            gbTempUM(3) = gbUM.Item(5).ReverseCustomUM(ud_OH.Value)
        End If

        If box_EvOH.SelectedIndex = 0 Then
            gbTempUM(4) = gbUM.Item(6).ReverseCustomUM(ud_EvOH.Value)
        Else
            ' The percentage option is stored as entered, matching its unconverted reload in
            ' InitUMInput.
            gbTempUM(4) = ud_EvOH.Value
        End If

        gbTempUM(5) = gbUM.Item(5).ReverseCustomUM(ud_maxTdis.Value)

        gbTempUM(6) = gbUM.Item(0).ReverseCustomUM(ud_QTarget.Value)

    End Sub


    Private Sub Init_Text(ByVal PercorsoDB As String)
        ' Builds the shared text list from the database at the given path.
        gbText.CreateList(PercorsoDB)
    End Sub


    Private Sub box_Mode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_Mode.SelectedIndexChanged

        If Not gbStart Then
            CalcolaPerformance() 'Necessaria riesecuzione per aggiornamento su label Q0 - Q0 (Ql)
        End If

        ' Index 0 labels the capacity target with dictionary text 74, any other mode with text
        ' 2103.
        If box_Mode.SelectedIndex = 0 Then
            lbl_QTarget.Text = gbDizionario.Desc2(74)
        Else
            lbl_QTarget.Text = gbDizionario.Desc2(2103)
        End If

    End Sub

End Class
