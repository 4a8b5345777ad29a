' Draws a compressor operating-envelope chart from path collections held in form fields, and
' handles the rest of this technical-data form: a motor, coupling and guard table, unit labels for
' the subcooling and superheat selectors, zoom of a technical drawing, a sound-level table,
' opening a connection PDF and a clipboard export. The chart paint reads the gb path fields and
' redraws them in a fixed order, so later layers cover earlier ones.
' GestisciMotoreGiuntoCoprigiunto fills a combo box, and any selection it sets raises that combo's
' SelectedIndexChanged handler, which builds the motor table. The zoom handlers,
' SostituisciImmagineDisegno and pbox_Drawing_Paint all share gbZoom and ImgHigh. They size a
' blank bitmap and paint the real image at the same scaled size.
Partial Public Class TecData
    Inherits System.Windows.Forms.Form


    'FUNZIONE DI TRASFORMAZIONE DA ASCISSE REALI AD ASCISSE SUL GRAFICO, DATI SCALA E TRASLAZIONE.
    Private Function CalcolaX(ByVal Value As Double, ByVal Scala As Double, ByVal Intercetta As Double) As Double
        ' Linear map from a real value to a chart coordinate. For example, Value 10, Scala 5 and
        ' Intercetta 40 give 90.
        Return Value * Scala + Intercetta
    End Function
    'FUNZIONE DI TRASFORMAZIONE DA ORDINATE REALI AD ORDINATE SUL GRAFICO, DATI SCALA E TRASLAZIONE.
    'ATTENZIONE LA SCALA IN Y è NEGATIVA. LE ORDINATE REALI VANNO AL CONTRARIO.
    Private Function CalcolaY(ByVal Value As Double, ByVal Scala As Double, ByVal Intercetta As Double) As Double
        ' Negating Value makes larger real values land higher on screen, because GDI+ y grows
        ' downward. For example, Value 10, Scala 5 and Intercetta 300 give 250, which is above a
        ' zero value at 300.
        Return -Value * Scala + Intercetta
    End Function
    'EVENTO DI PAINT DEL CAMPO.
    Private Sub pBox_AppEnvelope_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pBox_AppEnvelope.Paint
        ' One pen is reused for every layer, and each section changes its width, colour and dash.
        ' Each block therefore sets the properties it needs, because otherwise it would inherit
        ' whatever the previous block left behind.
        Dim PenBlack As New Pen(Color.Black)
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        PenBlack.DashStyle = Drawing2D.DashStyle.Solid
        PenBlack.Width = 2
        Dim I As Integer
        Dim gbCampoFR As Region
        If Not IsNothing(gbCampo) Then
            'CLIPPING DEI CAMPI
            e.Graphics.SetClip(gbCampo(0))
            For I = 1 To gbCampo.Count - 1
                gbCampoFR = New Region(gbCampo(I))
                e.Graphics.IntersectClip(gbCampoFR)
                gbCampoFR.Dispose()
            Next
            'CAMPO
            e.Graphics.FillRectangle(Brushes.LightGray, pBox_AppEnvelope.ClientRectangle)
            ' The clip is dropped here so the later layers can draw outside the field area.
            e.Graphics.ResetClip()
            ' Cooling, only-cooling and extended areas are painted in that order and only for
            ' compressors, not air-condensing units. A later fill covers an earlier one where they
            ' overlap.
            If Not IsNothing(gbCampoCooling) And frmMainScreen.gbIsAirCondUnit = False Then
                For I = 0 To gbCampoCooling.Count - 1
                    e.Graphics.FillPath(Brushes.LightSteelBlue, gbCampoCooling(I))
                Next
            End If

            If Not IsNothing(gbCampoOnlyCooling) And frmMainScreen.gbIsAirCondUnit = False Then
                For I = 0 To gbCampoOnlyCooling.Count - 1
                    ' For this model the only-cooling area is drawn light with a black outline,
                    ' not filled with the solid blue used for other models.
                    If frmMainScreen.Compressori.ModelDef = WelrevioModels.A209NKX_N Then
                        e.Graphics.FillPath(Brushes.WhiteSmoke, gbCampoOnlyCooling(I))
                        PenBlack.Width = 2
                        PenBlack.Color = Color.Black
                        e.Graphics.DrawPath(PenBlack, gbCampoOnlyCooling(I))
                    Else
                        e.Graphics.FillPath(Brushes.SteelBlue, gbCampoOnlyCooling(I))
                    End If
                Next
            End If

            If Not IsNothing(gbCampoExtd) And frmMainScreen.gbIsAirCondUnit = False Then
                For I = 0 To gbCampoExtd.Count - 1
                    PenBlack.DashStyle = Drawing2D.DashStyle.Solid
                    PenBlack.Width = 1.8
                    PenBlack.Color = Color.Black
                    e.Graphics.FillPath(Brushes.PeachPuff, gbCampoExtd(I))
                    e.Graphics.DrawPath(PenBlack, gbCampoExtd(I))
                Next
            End If
            PenBlack.Color = Color.Black
            PenBlack.Width = 2
            PenBlack.DashStyle = Drawing2D.DashStyle.Solid
            ' The field outlines are drawn after all the fills so the borders stay on top of the
            ' coloured areas.
            For I = 0 To gbCampo.Count - 1
                e.Graphics.DrawPath(PenBlack, gbCampo(I))
            Next
        End If

        'GRIGLIA
        PenBlack.Width = 0.5
        PenBlack.DashStyle = Drawing2D.DashStyle.Dash
        If Not IsNothing(gbGriglia) Then
            For I = 0 To gbGriglia.Count - 1
                e.Graphics.DrawPath(PenBlack, gbGriglia(I))
            Next
        End If


        'LINEE DI PARZIALIZZAZIONE
        PenBlack.Width = 2
        PenBlack.DashStyle = Drawing2D.DashStyle.Dash
        If Not IsNothing(gbLineeParzializzazione) Then
            ' Indices 0, 1 and 2 get purple, green and brown patterns. Any index beyond 2 keeps
            ' the brown pattern because nothing resets the pen. The DashPattern values are dash
            ' and gap lengths in multiples of the pen width.
            For I = 0 To gbLineeParzializzazione.Count - 1
                If I = 0 Then
                    PenBlack.Color = Color.Purple
                    PenBlack.DashStyle = Drawing2D.DashStyle.Dash
                    PenBlack.DashPattern = New Single() {5, 3, 1, 3}
                End If
                If I = 1 Then
                    PenBlack.Color = Color.Green
                    PenBlack.DashStyle = Drawing2D.DashStyle.Dash
                    PenBlack.DashPattern = New Single() {5, 3}
                End If
                If I = 2 Then
                    PenBlack.Color = Color.Brown
                    PenBlack.DashStyle = Drawing2D.DashStyle.Dash
                    PenBlack.DashPattern = New Single() {5, 3, 1, 3, 1, 3}
                End If
                e.Graphics.DrawPath(PenBlack, gbLineeParzializzazione(I))
            Next
        End If

        'STRINGHE
        With pBox_AppEnvelope
            If Not IsNothing(gbStringhe) Then
                PenBlack.Width = 1
                'ATTENZIONE: "-2" scrive anche la legenda
                For I = 0 To gbStringhe.Count - 2
                    e.Graphics.FillPath(Brushes.Black, gbStringhe(I))
                Next
                'Scrittura Verticale della TS
                e.Graphics.RotateTransform(270)
                e.Graphics.TranslateTransform(-.Bounds.Height / 2, 8)
                e.Graphics.FillPath(Brushes.Black, gbStringhe.Last)
                e.Graphics.ResetTransform()
            End If
        End With

        'LEGENDA CAMPO
        PenBlack.DashStyle = Drawing2D.DashStyle.Solid
        'SE ESISTONO LINEE DI PARZIALIZZAZIONE CIOE' SE NON SI TRATTA DI UN GRUPPO 
        If Not IsNothing(gbStringheLegenda) And Not IsNothing(gbLineeParzializzazione) And gbIsSingleComp Then
            PenBlack.Width = 1
            For I = 0 To gbStringheLegenda.Count - 2 - 1
                If gbLineeParzializzazione.Count > 0 Then e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(I))
            Next
            If gbCampoCooling.Count > 0 And frmMainScreen.gbIsAirCondUnit = False Then
                e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(I))
            ElseIf gbCampoOnlyCooling.Count > 0 And frmMainScreen.gbIsAirCondUnit = False Then
                e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(I + 1))
            End If
        End If
        If gbCampoExtd.Count > 0 Then
            ' The extended-area legend string is taken from fixed index 4.
            e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(4))
        End If
        'LINEE DI PARZIALIZZAZIONE LEGENDA
        PenBlack.Width = 2
        PenBlack.DashStyle = Drawing2D.DashStyle.Dash
        If Not IsNothing(gbLineeLegenda) And Not IsNothing(gbLineeParzializzazione) And gbIsSingleComp Then
            ' The same colour and pattern mapping as the chart lines is used, so each legend
            ' sample matches the line it labels.
            For I = 0 To gbLineeLegenda.Count - 1
                If I = 0 Then
                    PenBlack.Color = Color.Purple
                    PenBlack.DashStyle = Drawing2D.DashStyle.Dash
                    PenBlack.DashPattern = New Single() {5, 3, 1, 3}
                End If
                If I = 1 Then
                    PenBlack.Color = Color.Green
                    PenBlack.DashStyle = Drawing2D.DashStyle.Dash
                    PenBlack.DashPattern = New Single() {5, 3}
                End If
                If I = 2 Then
                    PenBlack.Color = Color.Brown
                    PenBlack.DashStyle = Drawing2D.DashStyle.Dash
                    PenBlack.DashPattern = New Single() {5, 3, 1, 3, 1, 3}
                End If
                If gbLineeParzializzazione.Count > 0 Then e.Graphics.DrawPath(PenBlack, gbLineeLegenda(I))
            Next
        End If

        'RETTANGOLI LEGENDA CAMPO
        If Not frmMainScreen.gbIsAirCondUnit Then
            PenBlack.DashStyle = Drawing2D.DashStyle.Solid
            PenBlack.Width = 1
            PenBlack.DashStyle = Drawing2D.DashStyle.Solid
            If Not IsNothing(gbRettangoliLegenda) And gbIsSingleComp Then
                For I = 0 To gbRettangoliLegenda.Count - 1
                    If gbCampoCooling.Count > 0 Then
                        e.Graphics.FillPath(Brushes.LightSteelBlue, gbRettangoliLegenda(I))
                    End If
                Next
            End If
            If Not IsNothing(gbRettangoliLegenda2) And gbIsSingleComp Then
                For I = 0 To gbRettangoliLegenda2.Count - 1
                    If gbCampoExtd.Count > 0 Then
                        PenBlack.Color = Color.LightSteelBlue
                        e.Graphics.FillPath(Brushes.PeachPuff, gbRettangoliLegenda2(I))
                        e.Graphics.DrawPath(PenBlack, gbRettangoliLegenda2(I))
                    End If
                Next
            End If
        End If

        'PUNTO SELEZIONATO
        If Not IsNothing(gbPuntoSelezionato) Then
            ' The pen keeps the width and dash of whichever earlier section last set them, so the
            ' marker outline follows that state.
            PenBlack.Color = Color.Red
            e.Graphics.DrawPath(PenBlack, gbPuntoSelezionato)
            e.Graphics.FillPath(Brushes.Red, gbPuntoSelezionato)
        End If
        ' Only this pen is disposed; the brushes are shared system brushes and are not disposed.
        PenBlack.Dispose()

    End Sub

    ''' <summary>
    ''' The compressor comes from the compressor list or from the air-condensing unit list,
    ''' depending on gbIsAirCondUnit. SingleComp is only read.
    ''' </summary>
    Public Sub GestisciMotoreGiuntoCoprigiunto(ByRef SingleComp As Performance)
        With frmMainScreen
            Dim ISJ3Cmp As Compressor
            If Not .gbIsAirCondUnit Then
                ISJ3Cmp = .Compressori(SingleComp.Compressor)
            Else
                ISJ3Cmp = .gbUnitàCondensantiAria.Compressori(SingleComp.Compressor)
            End If

            With ISJ3Cmp
                ' Clearing the table drops any motor data from a previous compressor, so the table
                ' is empty if no motor option is selected below.
                boxMotoreGiuntoCoprigiunto.Items.Clear()
                tblMotoreGiuntoCoprigiunto.Columns.Clear()
                For I As Integer = 0 To .MotoreGiuntoCoprigiuntoCount - 1
                    boxMotoreGiuntoCoprigiunto.Items.Add(.MotoreGiuntoCoprigiuntoItem(I).kWMotore.ToString & " kW")
                    ' Each entry whose kW equals the stored motor is selected. If several match,
                    ' the last one wins. Setting SelectedIndex raises the change handler, which
                    ' fills the table.
                    If .MotoreGiuntoCoprigiuntoItem(I).kWMotore = frmMainScreen.gbMotoreSelezionato Then
                        boxMotoreGiuntoCoprigiunto.SelectedIndex = I
                    End If
                Next
                ' A stored motor of 0 means none was chosen, so the first option is selected by
                ' default.
                If frmMainScreen.gbMotoreSelezionato = 0 Then
                    If boxMotoreGiuntoCoprigiunto.Items.Count > 0 Then boxMotoreGiuntoCoprigiunto.SelectedIndex = 0
                End If
            End With
        End With
    End Sub

    Private Sub boxMotoreGiuntoCoprigiunto_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles boxMotoreGiuntoCoprigiunto.SelectedIndexChanged
        ' The five headers give the row labels, and arr holds the matching values in the same
        ' order.
        Dim Header As String() = New String() {frmMainScreen.gbDizionario.Desc2(WelrevioDictionary.ELW.MSG_MOTORE), frmMainScreen.gbDizionario.Desc2(WelrevioDictionary.ELW.TS_ALBERO_MOTORE), frmMainScreen.gbDizionario.Desc2(WelrevioDictionary.ELW.MSG_ALBERO_COMP), frmMainScreen.gbDizionario.Desc2(WelrevioDictionary.ELW.AS_GIUNTO), frmMainScreen.gbDizionario.Desc2(WelrevioDictionary.ELW.AS_COPRIGIUNTO)}
        Dim arr As String() = New String(Header.Count - 1) {}
        tblMotoreGiuntoCoprigiunto.Columns.Clear()
        If boxMotoreGiuntoCoprigiunto.Items.Count > 0 Then
            ' The motor is found by the combo index, so this relies on the combo items being added
            ' in the same order as MotoreGiuntoCoprigiuntoItem.
            Dim I As Integer = boxMotoreGiuntoCoprigiunto.SelectedIndex
            Dim Cmp As Compressor
            If Not frmMainScreen.gbIsAirCondUnit Then
                Cmp = frmMainScreen.Compressori(gbComp)
            Else
                Cmp = frmMainScreen.gbUnitàCondensantiAria.Compressori(gbComp)
            End If
            With Cmp.MotoreGiuntoCoprigiuntoItem(I)
                arr(0) = .kWMotore.ToString & " kW"
                ' The stored power is divided by 1000 before conversion to the user's chosen
                ' mechanical-power unit.
                arr(1) = frmMainScreen.gbUM(UM.MECHANICAL_POWER).CustomUM(.AlberoMotore / 1000) & " " & frmMainScreen.gbUM(UM.MECHANICAL_POWER).Unità
                ' A converted compressor-shaft value below 1 is shown as a dash, not as a number.
                If frmMainScreen.gbUM(UM.MECHANICAL_POWER).CustomUM(.AlberoComp / 1000) < 1 Then
                    arr(2) = " - "
                Else
                    arr(2) = frmMainScreen.gbUM(UM.MECHANICAL_POWER).CustomUM(.AlberoComp / 1000) & " " & frmMainScreen.gbUM(UM.MECHANICAL_POWER).Unità
                End If
                arr(3) = .Giunto
                arr(4) = .Coprigiunto
            End With

            ' The first column is added before the rows and the second after them. Column 0 then
            ' holds the header labels and column 1 the values, giving one row per header.
            tblMotoreGiuntoCoprigiunto.Columns.Add("", "")
            tblMotoreGiuntoCoprigiunto.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            tblMotoreGiuntoCoprigiunto.Rows.Add(Header.Count)
            tblMotoreGiuntoCoprigiunto.Columns.Add("", "")
            For I = 0 To Header.Count - 1
                tblMotoreGiuntoCoprigiunto.Item(0, I).Value = Header(I)
                tblMotoreGiuntoCoprigiunto.Item(0, I).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                tblMotoreGiuntoCoprigiunto.Item(1, I).Value = arr(I)
            Next
        End If
    End Sub


    Private Sub box_SC_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles box_SC.SelectedIndexChanged
        With frmMainScreen
            'Differenza
            If box_SC.SelectedIndex = 0 Then
                lbl_SC_UM.Text = .gbUM(UM.TEMPERATURE_DIFF).Unità
            Else
                lbl_SC_UM.Text = .gbUM(UM.TEMPERATURE).Unità
            End If
        End With
        ' The performance table is cleared so it no longer shows values tied to the previous
        ' subcooling mode.
        tblPerformanceDetails.Columns.Clear()
    End Sub
    Private Sub box_SC_poly_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles box_SC_poly.SelectedIndexChanged
        With frmMainScreen
            'Differenza
            If box_SC_poly.SelectedIndex = 0 Then
                lbl_SC_UM_poly.Text = .gbUM(UM.TEMPERATURE_DIFF).Unità
            Else
                lbl_SC_UM_poly.Text = .gbUM(UM.TEMPERATURE).Unità
            End If
        End With
        tblPerformanceDetails.Columns.Clear()
    End Sub
    Private Sub box_OH_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles box_OH.SelectedIndexChanged
        With frmMainScreen
            'Differenza
            If box_OH.SelectedIndex = 0 Then
                lbl_OH_UM.Text = .gbUM(UM.TEMPERATURE_DIFF).Unità
            Else
                lbl_OH_UM.Text = .gbUM(UM.TEMPERATURE).Unità
            End If
        End With
        tblPerformanceDetails.Columns.Clear()
    End Sub
    Private Sub box_OH_poly_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles box_OH_poly.SelectedIndexChanged
        With frmMainScreen
            'Differenza
            If box_OH_poly.SelectedIndex = 0 Then
                lbl_OH_UM_poly.Text = .gbUM(UM.TEMPERATURE_DIFF).Unità
            Else
                lbl_OH_UM_poly.Text = .gbUM(UM.TEMPERATURE).Unità
            End If
        End With
        tblPerformanceDetails.Columns.Clear()
    End Sub
    Private Sub box_EvOH_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles box_EvOH.SelectedIndexChanged
        With frmMainScreen
            'Differenza
            If box_EvOH.SelectedIndex = 0 Then
                lbl_EvOH_UM.Text = .gbUM(UM.TEMPERATURE_DIFF).Unità
            Else
                lbl_EvOH_UM.Text = "%"
            End If
        End With
        tblPerformanceDetails.Columns.Clear()
    End Sub
    Private Sub box_EvOH_poly_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles box_EvOH_poly.SelectedIndexChanged
        With frmMainScreen
            'Differenza
            If box_EvOH_poly.SelectedIndex = 0 Then
                lbl_EvOH_UM_poly.Text = .gbUM(UM.TEMPERATURE_DIFF).Unità
            Else
                lbl_EvOH_UM_poly.Text = "%"
            End If
        End With
        tblPerformanceDetails.Columns.Clear()
    End Sub

    Private Sub cmd_Zoom_più_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_Zoom_più.Click
        ' Each click scales by 1.25, and the Integer conversion rounds the result. For example, an
        ' 800x600 image at zoom 1 becomes 1000x750.
        gbZoom = gbZoom * 1.25
        Dim W As Integer = ImgHigh.Width * gbZoom
        Dim H As Integer = ImgHigh.Height * gbZoom
        Try
            SostituisciImmagineDisegno(W, H)
        Catch ex As OutOfMemoryException
            ' If the larger bitmap cannot be allocated, the zoom steps back and a bitmap at the
            ' previous size is assigned.
            gbZoom = gbZoom / 1.25
            W = ImgHigh.Width * gbZoom
            H = ImgHigh.Height * gbZoom
            pbox_Drawing.Image = New Bitmap(W, H)
            pbox_Drawing.Refresh()
        End Try
    End Sub

    Private Sub cmd_Zoom_meno_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_Zoom_meno.Click
        gbZoom = gbZoom / 1.25
        Dim W As Integer = ImgHigh.Width * gbZoom
        Dim H As Integer = ImgHigh.Height * gbZoom
        ' Once either scaled side rounds below one pixel, the zoom is restored and the current
        ' image is kept. For example, a 3-pixel-wide image at zoom 0.16 gives 0.48, which rounds
        ' to 0.
        If W < 1 Or H < 1 Then
            gbZoom = gbZoom * 1.25
            Exit Sub
        End If
        SostituisciImmagineDisegno(W, H)
    End Sub

    ''' <summary>Gives pbox_Drawing a blank bitmap of W x H and disposes the one it replaces.</summary>
    Private Sub SostituisciImmagineDisegno(W As Integer, H As Integer)
        ' The old image is captured before the new one is assigned, so it is disposed only after
        ' the box no longer refers to it.
        Dim OldImg As Image = pbox_Drawing.Image
        pbox_Drawing.Image = New Bitmap(W, H)
        If OldImg IsNot Nothing Then OldImg.Dispose()
        ' Refresh repaints at once, so the real drawing is painted over the new blank bitmap.
        pbox_Drawing.Refresh()
    End Sub

    Private Sub pbox_Drawing_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pbox_Drawing.Paint
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        ' W and H are computed exactly as in the zoom handlers, so the painted image matches the
        ' size of the blank bitmap.
        Dim W As Integer = ImgHigh.Width * gbZoom
        Dim H As Integer = ImgHigh.Height * gbZoom
        ' Option 0 shows the second drawing image, and any other option shows ImgHigh.
        If box_DrawingsOption.SelectedIndex = 0 Then
            e.Graphics.DrawImage(ImgHigh2, 0, 0, W, H)
        Else
            e.Graphics.DrawImage(ImgHigh, 0, 0, W, H)
        End If
    End Sub

    Private Sub TecData_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

    End Sub

    Private Sub cmd_Zoom_std_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_Zoom_std.Click
        ' Both ratios leave a 10-pixel margin, and the smaller one is kept so the whole image
        ' fits. For example, a 510x410 panel and a 1000x500 image give ratios of 0.5 and 0.8, so
        ' the zoom is 0.5 and the bitmap is 500x250.
        Dim ZoomW As Double = (panel_Drawing.Width - 10) / ImgHigh.Width
        Dim ZoomH As Double = (panel_Drawing.Height - 10) / ImgHigh.Height
        If ZoomW > ZoomH Then
            gbZoom = ZoomH
        Else
            gbZoom = ZoomW
        End If

        Dim W As Integer = ImgHigh.Width * gbZoom
        Dim H As Integer = ImgHigh.Height * gbZoom
        ' A panel too small for the margin gives a zero or negative ratio, so no bitmap is created
        ' in that case.
        If W < 1 Or H < 1 Then Exit Sub
        SostituisciImmagineDisegno(W, H)
    End Sub

    Private Sub panel_Drawing_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles panel_Drawing.Paint
        With panel_Drawing
            Dim currentClientRectangleLeft As Integer = .ClientRectangle.Left
            Dim currentClientRectangleRight As Integer = currentClientRectangleLeft + .ClientRectangle.Width
            Dim currentClientRectangleTop As Integer = .ClientRectangle.Top
            Dim currentClientRectangleBottom As Integer = currentClientRectangleTop
            ' Width-1 and Height-1 keep the right and bottom border lines inside the client area,
            ' since DrawRectangle covers one pixel more than its size.
            e.Graphics.DrawRectangle(Pens.SteelBlue, .ClientRectangle.X, .ClientRectangle.Y, .Width - 1, .Height - 1)
        End With
    End Sub

    Private Sub ud_Distance_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ud_Distance.ValueChanged
        ' The table is rebuilt only while gbConsenso is True. Changes made while it is False leave
        ' the table as it was.
        If gbConsenso = True Then
            tblSound.Columns.Clear()
            tblSound.Columns.Add("", "")
            tblSound.Columns.Add("", "")
            With frmMainScreen
                If .gbIsAirCondUnit = False Then
                    ' Each positive sound level gets two rows: the stored dB(A) value, and the
                    ' pressure level at the chosen distance computed by bs.
                    For I As Integer = 0 To bs.SPLCount - 1
                        If bs.SPL(I) > 0 Then
                            AddRow(tblSound, .gbDizionario.Desc2(bs.SPLDesc(I)), bs.SPL(I) & " dB(A)", "")
                            AddRow(tblSound, .gbDizionario.Desc2(WelrevioDictionary.ELW.MSG_DISTANTE) & " (*) - " & .gbDizionario.Desc2(WelrevioDictionary.ELW.TS_DISTANCE) & ": " & ud_Distance.Value & " " & lbl_Distance_UM.Text, bs.SoundPressureLevel(I, ud_Distance.Value), "")
                        End If
                    Next
                Else
                    ' For an air-condensing unit, the selected unit's noise power level is used,
                    ' and the pressure level at the chosen distance is computed from that power
                    ' value.
                    If .gbUnitàCondensantiAria(.box_Unit.SelectedIndex).NoisePowerLevel > 0 Then
                        AddRow(tblSound, .gbDizionario.Desc2(WelrevioDictionary.ELW.TS_POTENZA_SONORAMBIENTE), .gbUnitàCondensantiAria(.box_Unit.SelectedIndex).NoisePowerLevel & " dB(A)", "")
                        AddRow(tblSound, .gbDizionario.Desc2(WelrevioDictionary.ELW.MSG_DISTANTE) & " (*) - " & .gbDizionario.Desc2(WelrevioDictionary.ELW.TS_DISTANCE) & ": " & ud_Distance.Value & " " & lbl_Distance_UM.Text, bs.CalcSoundPressureLEvel(.gbUnitàCondensantiAria(.box_Unit.SelectedIndex).NoisePowerLevel, ud_Distance.Value), "")
                    End If
                End If
                ' A high-humidity note is added for the J5HC and J6HC models when the first sound
                ' level is present.
                If bs.SPL(0) > 0 And (frmMainScreen.Compressori.ModelDef = WelrevioModels.J5HC Or frmMainScreen.Compressori.ModelDef = WelrevioModels.J6HC) Then
                    AddRow(tblSound, "", .gbDizionario.Desc2(WelrevioDictionary.ELW.TS_FT_NO_HIGH_HUMIDITY), "")
                End If

                AddRow(tblSound, "", "", "")

                ' The disclaimer is starred to match the "(*)" placed on the distance rows.
                If bs.SPL(0) > 0 Or bs.SPL(1) > 0 Then
                    AddRow(tblSound, "*" & .gbDizionario.Desc2(WelrevioDictionary.APP_WARNING_NOISEDISCLAIM), "", "")
                End If
            End With
        End If
    End Sub
    Private Sub cmd_ConnectionPDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_ConnectionPDF.Click
        Try
            Dim f As New Process
            If frmMainScreen.gbIsAirCondUnit = False Then
                ' Process.Start with a file path opens it in the program associated with that file
                ' type, taken from the doc folder under the application path.
                Process.Start(System.Windows.Forms.Application.StartupPath & "\doc\" & frmMainScreen.Compressori(gbComp).ConnectionPDF)
            Else
                MsgBox("PDF " & frmMainScreen.gbDizionario.Desc2(WelrevioDictionary.MSG_NON_DISP), MsgBoxStyle.Critical)
            End If

        Catch ex As Exception
            ' Any failure, such as a missing file or no associated program, shows the same
            ' not-available message.
            MsgBox("PDF " & frmMainScreen.gbDizionario.Desc2(WelrevioDictionary.MSG_NON_DISP), MsgBoxStyle.Critical)
        End Try


    End Sub


    Private Sub cmd_Export_poly_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_Export_poly.Click
        Dim Appunti As New LibreriaUtility.Appunti
        Dim Cmp As Compressor
        With frmMainScreen
            ' Cmp is resolved for both unit kinds, but only the air-condensing branch below uses
            ' its name.
            If Not .gbIsAirCondUnit Then
                Cmp = .Compressori(gbComp)
            Else
                Cmp = .gbUnitàCondensantiAria.Compressori(gbComp)
            End If
        End With
        With Appunti
            .Clear()
            ' The text lines end with a carriage return, Chr(13), and fields are separated by
            ' tabs, Chr(9), so a paste into a spreadsheet splits into rows and cells.
            .AddText("______________________________________________________________________________________________________________" & Chr(13))
            .AddText("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & "          ")
            ' The date uses a fixed day/month/year pattern whatever the system culture is.
            .AddText(System.DateTime.Now.ToString("dd/MM/yyyy") & " ")
            .AddText(System.DateTime.Now.ToString("HH:mm") & Chr(13))
            .AddText("______________________________________________________________________________________________________________" & Chr(13))
            .AddText(Chr(13))
            .AddText(Me.lbl_title.Text & Chr(13))
            .AddText(Me.lbl_legend.Text & Chr(13))
            .AddText(frmMainScreen.gbDizionario.Desc2(WelrevioDictionary.ELW.TS_REFRIGERANT) & ": " & frmMainScreen.Ciclo.PTotalComp.Refrigerant & Chr(13))
            .AddText(Me.lbl_Tamb.Text & Chr(13))
            .AddText(Me.lbl_Tasp.Text & Chr(13))
            .AddText(Me.lbl_SC.Text & Chr(13))
            .AddText(Me.lbl_Freq.Text & Chr(13))
            .AddText(Chr(13))
            .AddText(Me.lbl_formula_poly.Text & Chr(13))
            .AddText(Chr(13))
            If Not frmMainScreen.gbIsAirCondUnit Then
                .AddText(frmMainScreen.gbDizionario(WelrevioDictionary.ELW.TS_COMPRESSOR) & ":" & Chr(9) & gbNomeComp & Chr(13))
            Else
                .AddText(frmMainScreen.gbDizionario(WelrevioDictionary.ELW.TS_COMPRESSOR) & ":" & Chr(9) & Cmp.CName & Chr(13))
            End If
            .AddText(Chr(13))
            ' The header row comes first, followed by every cell row by row. Empty cells
            ' concatenate as empty text, which keeps the columns aligned.
            For I As Integer = 0 To tblPoly_EN.Columns.Count - 1
                .AddText(tblPoly_EN.Columns(I).HeaderCell.Value & Chr(9))
            Next
            .AddText(Chr(13))
            For I As Integer = 0 To tblPoly_EN.RowCount - 1
                For J As Integer = 0 To tblPoly_EN.ColumnCount - 1
                    .AddText(tblPoly_EN(J, I).Value & Chr(9))
                Next
                .AddText(Chr(13))
            Next
            .AddText(Chr(13))
            .AddText(Chr(13))
            .AddText("______________________________________________________________________________________________________________" & Chr(13))
            .AddText(frmMainScreen.gbDizionario(WelrevioDictionary.ELW.TS_DISCLAIMER).ToString & Chr(13))
            .AddText("______________________________________________________________________________________________________________" & Chr(13))
        End With

        ' The whole buffer is written to the clipboard at once, replacing what was there, and then
        ' a confirmation is shown.
        My.Computer.Clipboard.SetText(Appunti.GetText)
        MsgBox(frmMainScreen.gbDizionario.Desc2(WelrevioDictionary.CBI_COPYTOCLIPBOARD), MsgBoxStyle.Information)

    End Sub
End Class
