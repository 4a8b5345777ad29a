' Reads the catalogue inputs of this form and the main screen into a Performance record, and
' paints the refrigeration-cycle picture with computed temperatures and pressures placed over the
' schematic. Values entered in display units go back through ReverseCustomUM before being stored,
' and computed values come forward through CustomUM before being drawn. The paint handler reads
' results from frmMainScreen.Ciclo.PTotalComp and the column count of
' frm_info.tblPerformanceDetails, so those must be filled before pBox_PI repaints. The
' drawing-option handler ties the legend rows to the option chosen for the two-stage economizer
' layout.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports MathNet.Numerics
Imports CALSAZA.util.Validation
Imports CALSAZA.util.UnitConversion
Imports CALSAZA.util.Dictionary
Imports CALSAZA.util.User_Messages

Partial Public Class TecData
    Inherits System.Windows.Forms.Form

    Private Sub box_DrawingsUnitsOption_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_DrawingsOption.SelectedIndexChanged
        ' Runs only when is2stageECO is already nonzero; it then becomes 1 or 2 from the first two
        ' options. The legend is scanned from the bottom up using the first space-separated token
        ' of column 0.
        pbox_Drawing.Refresh()
        If is2stageECO > 0 Then
            is2stageECO = box_DrawingsOption.SelectedIndex + 1
            For x = tblLegend.RowCount - 1 To 0 Step -1
                Select Case tblLegend.Item(0, x).Value.ToString.Split(" ")(0)
                    ' Rows tagged LI:, LO:, SC: or 19: show only for value 2, and the scan goes on
                    ' past them.
                    Case "LI:", "LO:", "SC:", "19:"
                        tblLegend.Rows(x).Visible = (is2stageECO = 2)
                        Continue For
                    ' An "18:" row shows only for value 1 and is the only case that reaches Exit
                    ' For, so rows above the lowest "18:" are left untouched.
                    Case "18:"
                        tblLegend.Rows(x).Visible = (is2stageECO = 1)
                    Case Else
                        Continue For
                End Select
                Exit For
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills PSingleComp by reference from this form's controls and from frmMainScreen.
    ''' </summary>
    Private Function AcquisizioneSingleInput_Catalog(ByRef PSingleComp As Performance) As Boolean

        Dim gc As ComboBox

        With frmMainScreen
            PSingleComp.Mode = .box_Mode.SelectedIndex
            PSingleComp.Refrigerant = .box_Refrigerant.SelectedItem
            PSingleComp.ReferanceT = .box_ReferenceT.SelectedIndex

            PSingleComp.Flag_OH = box_OH.SelectedIndex
            ' Flag_OH 0 takes the field as a superheat difference converted with unit entry 6; any
            ' other index takes it as suction temperature with unit entry 5.
            If PSingleComp.Flag_OH = 0 Then PSingleComp.OH = .gbUM(6).ReverseCustomUM(ud_OH.Value) Else PSingleComp.Tasp = .gbUM(5).ReverseCustomUM(ud_OH.Value)
            ' Index 0 reads ud_SC as subcooling or liquid temperature, chosen by box_SC. Any other
            ' index reads the same field as gas-cooler pressure with unit entry 7.
            If box_SkTk.SelectedIndex = 0 Then
                PSingleComp.Flag_SC = box_SC.SelectedIndex
                If PSingleComp.Flag_SC = 0 Then PSingleComp.SC = .gbUM(6).ReverseCustomUM(ud_SC.Value) Else PSingleComp.Tliq = .gbUM(5).ReverseCustomUM(ud_SC.Value)
                PSingleComp.TransMode = box_SkTk.SelectedIndex
            Else  'if trans mode =1 then compute gc
                PSingleComp.Pgc = .gbUM(7).ReverseCustomUM(ud_SC.Value)
                PSingleComp.TransMode = box_SkTk.SelectedIndex
            End If

            PSingleComp.Flag_EvOH = box_EvOH.SelectedIndex
            ' The percentage form of evaporator superheat is stored as typed, with no unit
            ' conversion.
            If PSingleComp.Flag_EvOH = 0 Then PSingleComp.EvOH = .gbUM(6).ReverseCustomUM(ud_EvOH.Value) Else PSingleComp.EvOH_Perc = ud_EvOH.Value

            PSingleComp.Flag_OilCooler = .box_AdditionalOilCooler.SelectedIndex
            PSingleComp.OilMaxTemp = .gbUM(5).ReverseCustomUM(.ud_maxTdis.Value)

            ' The connection combo is found by a name built from the compressor number, e.g.
            ' compressor 2 gives "box_Conn_2".
            gc = .Panel2.Controls.Item("box_Conn_" & .gNumeroCompressore)
            power_supply = .box_pSupDisp.SelectedItem & "/" & gc.SelectedItem
            ' All three assignments joined by colons are governed by the single If.
            If .box_powerSup.Items.Count > 0 Then PSingleComp.MotorDescription = power_supply : PSingleComp.MotorAlimentazione = .box_pSupDisp.SelectedItem.ToString : PSingleComp.MotorConnessione = gc.SelectedItem.ToString
            ' The connection is overridden automatically only when more than one connection is
            ' offered.
            If .automaticConn AndAlso gc.Items.Count > 1 Then
                If .gbIsAirCondUnit Then

                    ' The first character of the compressor name selects the connection. Names
                    ' opening with "(" use the second character, and only there is "F" accepted.
                    ' E, R, T and U keep the connection picked in the combo.
                    Select Case .gbUnitàCondensantiAria.Compressori(PSingleComp.Compressor, "index").CName.ToString.First()
                        Case "A"c, "B"c, "C"c, "D"c, "Q"c
                            PSingleComp.MotorConnessione = "DOL-STAR"
                        Case "S"c, "V"c, "W"c, "Z"c
                            PSingleComp.MotorConnessione = "PWS"
                        Case "N"c
                            PSingleComp.MotorConnessione = "PWS"
                        Case "("c
                            Select Case .gbUnitàCondensantiAria.Compressori(PSingleComp.Compressor, "index").CName.ToString.Chars(1)
                                Case "A"c, "B"c, "C"c, "D"c, "F"c, "Q"c
                                    PSingleComp.MotorConnessione = "DOL-STAR"
                                Case "S"c, "V"c, "W"c, "Z"c
                                    PSingleComp.MotorConnessione = "PWS"
                                Case "E"c
                                Case "R"c
                                Case "T"c
                                Case "U"c
                            End Select
                    End Select

                Else
                    ' Uses the same character map as above. When unit entry 16 reads "60 Hz" and
                    ' ModelDef is not 120, the " UL" variants are used. "N" gives PWS at any
                    ' frequency.
                    Select Case .Compressori(PSingleComp.Compressor, "index").CName.ToString.First()
                        Case "A"c, "B"c, "C"c, "D"c, "Q"c
                            If .gbUM(16).Unità = "60 Hz" AndAlso Not .Compressori.ModelDef = 120 Then PSingleComp.MotorConnessione = "DOL UL" Else PSingleComp.MotorConnessione = "DOL-STAR"
                        Case "S"c, "V"c, "W"c, "Z"c
                            If .gbUM(16).Unità = "60 Hz" AndAlso Not .Compressori.ModelDef = 120 Then PSingleComp.MotorConnessione = "PWS UL" Else PSingleComp.MotorConnessione = "PWS"
                        Case "N"c
                            PSingleComp.MotorConnessione = "PWS"
                        Case "("c
                            Select Case .Compressori(PSingleComp.Compressor, "index").CName.ToString.Chars(1)
                                Case "A"c, "B"c, "C"c, "D"c, "F"c, "Q"c
                                    If .gbUM(16).Unità = "60 Hz" AndAlso Not .Compressori.ModelDef = 120 Then PSingleComp.MotorConnessione = "DOL UL" Else PSingleComp.MotorConnessione = "DOL-STAR"
                                Case "S"c, "V"c, "W"c, "Z"c
                                    If .gbUM(16).Unità = "60 Hz" AndAlso Not .Compressori.ModelDef = 120 Then PSingleComp.MotorConnessione = "PWS UL" Else PSingleComp.MotorConnessione = "PWS"
                                Case "E"c
                                Case "R"c
                                Case "T"c
                                Case "U"c
                            End Select
                        'aggiunta opzione tandem solo visualizzazione
                        Case "T"c
                            ' Tandem names use the second space-separated token, e.g. a name "T S
                            ' 80" yields "S" and so PWS. Any other token leaves the connection
                            ' unchanged.
                            Select Case .Compressori(PSingleComp.Compressor, "index").CName.ToString.Split(" ")(1)
                                Case "A", "B", "C", "D", "F", "Q"
                                    PSingleComp.MotorConnessione = "DOL-STAR"
                                Case "S", "V", "Z", "W"
                                    PSingleComp.MotorConnessione = "PWS"
                            End Select
                    End Select
                End If
                ' The description is rebuilt so it shows the connection chosen automatically
                ' rather than the combo's.
                power_supply = .box_pSupDisp.SelectedItem & "/" & PSingleComp.MotorConnessione
                If .box_powerSup.Items.Count > 0 Then PSingleComp.MotorDescription = power_supply
            End If
            PSingleComp.StepValue = 100

            ' The economizer combo is looked up by the same numbered-name scheme, and its index is
            ' stored as isEco.
            gc = .Panel2.Controls.Item("box_Eco_" & .gNumeroCompressore)
            PSingleComp.isEco = gc.SelectedIndex
        End With

    End Function

    '******************************************************************
    'procedura che disegna lo schema del ciclo frigorifero
    '******************************************************************
    Private Sub pBox_PI_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pBox_PI.Paint

        Dim PIFont As New Font("Arial", 12, FontStyle.Bold)
        Dim stringapress As String
        Dim pi_w As Integer 'larghezza
        Dim pi_h As Integer

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        pi_w = pBox_PI.Width
        ' Scales the image height to the box width, keeping the aspect ratio, and caps it at the
        ' box height. E.g. a 800x660 image in a 400x300 box gives 330, capped to 300.
        pi_h = Min(CType(frmMainScreen.ImgSystem.Height * pBox_PI.Width / frmMainScreen.ImgSystem.Width, Integer), pBox_PI.Height)
        e.Graphics.DrawImage(frmMainScreen.ImgSystem, 0, 0, pi_w, pi_h)


        ' Label coordinates below are laid out for the main screen's pBox_PI width and a 330-pixel
        ' drawing height. E.g. pi_h 300 gives coef_h about 0.909, so y 208 lands near 189.
        Dim coef_w As Double = pi_w / frmMainScreen.pBox_PI.Width
        Dim coef_h As Double = pi_h / 330

        'Aspirazione Compressore
        stringapress = Math.Round(frmMainScreen.gbUM(5).CustomUM(frmMainScreen.Ciclo.PTotalComp.Tasp), 1) & " " & frmMainScreen.gbUM(5).Unità
        e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(360 * coef_w, 208 * coef_h))

        'Mandata compressore
        If frmMainScreen.Ciclo.PTotalComp.TransMode = 0 Then
            stringapress = Math.Round(frmMainScreen.gbUM(5).CustomUM(frmMainScreen.Ciclo.PTotalComp.Tc), 1) & " " & frmMainScreen.gbUM(5).Unità
            e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(185 * coef_w, 6 * coef_h))
        Else
            stringapress = Math.Round(frmMainScreen.gbUM(7).CustomUM(frmMainScreen.Ciclo.PTotalComp.Pgc), 1) & " " & frmMainScreen.gbUM(7).Unità
            e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(180 * coef_w, 6 * coef_h))
            stringapress = Math.Round(frmMainScreen.gbUM(5).CustomUM(frmMainScreen.Ciclo.PTotalComp.TgcOut), 1) & " " & frmMainScreen.gbUM(5).Unità
            e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(95 * coef_w, 42 * coef_h))
        End If

        'Temperatura di Evaporazione
        stringapress = Math.Round(frmMainScreen.gbUM(5).CustomUM(frmMainScreen.Ciclo.PTotalComp.Te), 2) & " " & frmMainScreen.gbUM(5).Unità
        e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(189 * coef_w, 303 * coef_h))

        'Temperatura di Evaporazione in Uscita dall'Evaporatore
        stringapress = Math.Round(frmMainScreen.gbUM(5).CustomUM(frmMainScreen.Ciclo.PTotalComp.Te + frmMainScreen.Ciclo.PTotalComp.EvOH), 2) & " " & frmMainScreen.gbUM(5).Unità
        e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(279 * coef_w, 300 * coef_h))


        'Temperatura di uscita olio dopo scambiatore con acqua
        '27/01/2011
        If frmMainScreen.Ciclo.PTotalComp.ErrorCode = "" Then
            ' With oil cooling capacity present, it shows the oil maximum temperature and also the
            ' cooler outlet temperature. Without it, only the discharge temperature appears at the
            ' same spot.
            If frmMainScreen.Ciclo.PTotalComp.OilCoolingCapacity_FS > 0 Then
                stringapress = Math.Round(frmMainScreen.gbUM(5).CustomUM(frmMainScreen.Ciclo.PTotalComp.OilMaxTemp), 1) & " " & frmMainScreen.gbUM(5).Unità
                e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(360 * coef_w, 107 * coef_h))

                ' Values appear only when the details table has exactly one column, and n/a
                ' replaces them otherwise.
                If frm_info.tblPerformanceDetails.ColumnCount = 1 Then
                    stringapress = Math.Round(frmMainScreen.gbUM(5).CustomUM(frmMainScreen.Ciclo.PTotalComp.OilCoolerOutletTemp_FS), 1) & " " & frmMainScreen.gbUM(5).Unità
                    e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(230 * coef_w, 150 * coef_h))
                Else
                    stringapress = "n/a"
                    e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(250 * coef_w, 150 * coef_h))
                End If
            Else
                If frm_info.tblPerformanceDetails.ColumnCount = 1 Then
                    stringapress = Math.Round(frmMainScreen.gbUM(5).CustomUM(frmMainScreen.Ciclo.PTotalComp.Tdis_FS), 1) & " " & frmMainScreen.gbUM(5).Unità
                    e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(360 * coef_w, 107 * coef_h))
                Else
                    stringapress = "n/a"
                    e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(360 * coef_w, 107 * coef_h))
                End If
            End If
        Else
            stringapress = "n/a"
            e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(362 * coef_w, 107 * coef_h))
        End If

        'Sottoraffreddamento
        If frmMainScreen.ud_SC_Eco.Visible Then
            stringapress = Math.Round(frmMainScreen.gbUM(5).CustomUM(T_B(frmMainScreen.Ciclo.PTotalComp.Refrigerant, frmMainScreen.Ciclo.PTotalComp.pCond * 100000) - 273.15 - frmMainScreen.Ciclo.PTotalComp.SC), 1) & " " & frmMainScreen.gbUM(5).Unità
            e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(5 * coef_w, 219 * coef_h))
            stringapress = Math.Round(frmMainScreen.gbUM(5).CustomUM(frmMainScreen.Ciclo.PTotalComp.TEco_Sat), 1) & " " & frmMainScreen.gbUM(5).Unità
            e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(130 * coef_w, 195 * coef_h))
            stringapress = Math.Round(frmMainScreen.gbUM(5).CustomUM(frmMainScreen.Ciclo.PTotalComp.Tliq), 1) & " " & frmMainScreen.gbUM(5).Unità
            e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(83 * coef_w, 297 * coef_h))
        ElseIf frmMainScreen.Ciclo.PTotalComp.TransMode = 0 Then
            stringapress = Math.Round(frmMainScreen.gbUM(5).CustomUM(frmMainScreen.Ciclo.PTotalComp.Tliq), 1) & " " & frmMainScreen.gbUM(5).Unità
            e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(5 * coef_w, 219 * coef_h))
        End If

        'ASHP temperatura esterna
        If frmMainScreen.gbIsAirCondUnit Then
            ' For air units, the ambient label from dictionary entry 199 is centred on the drawn
            ' image area, not the whole box.
            stringapress = frmMainScreen.gbDizionario.Desc2(199) + " " & Math.Round(frmMainScreen.ud_Ta.Value, 2) & " " & frmMainScreen.gbUM(5).Unità
            Dim strformat As StringFormat = New StringFormat()
            strformat.LineAlignment = StringAlignment.Center
            strformat.Alignment = StringAlignment.Center
            e.Graphics.DrawString(stringapress, PIFont, Brushes.Black, New Point(pBox_PI.Width / 2, pi_h / 2), strformat)
            strformat.Dispose()
        End If

        With Me.pBox_PI
            ' Width-1 and Height-1 keep the right and bottom border lines inside the client area.
            e.Graphics.DrawRectangle(Pens.SteelBlue, _
                                      .ClientRectangle.X, .ClientRectangle.Y, _
                                      .Width - 1, .Height - 1)

        End With
        ' The font created at the start is disposed once all text is drawn.
        PIFont.Dispose()

    End Sub

    ''' <summary>
    ''' Clicking the progress bar does nothing.
    ''' </summary>
    Private Sub pbar_catalog_Click(sender As Object, e As EventArgs) Handles pbar_catalog.Click
    End Sub

End Class
