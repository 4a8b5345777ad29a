' Copies the tables and input settings of the technical data form to the clipboard as
' tab-separated text, clears result tables whenever a calculation input changes, and opens the
' print preview. Each export handler fills a new Appunti buffer through AddText, passes GetText to
' the clipboard and then shows the same confirmation text from frmMainScreen.gbDizionario. The
' exports combine this form's controls with state held on frmMainScreen, such as the compressor
' index gbComp, the cycle refrigerant and the dictionary texts, so they copy whatever the tables
' currently hold. The ValueChanged and CheckedChanged handlers empty tblPerformanceDetails or
' tblPoly_Custom, so a table built for earlier inputs no longer holds its results once an input
' changes.
Option Strict Off
Option Explicit On
Imports LibreriaUtility

Partial Public Class TecData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a framed text block for the custom polynomial table. It holds a header with version
    ''' and time, the labels describing the conditions the table was computed for, the refrigerant
    ''' and compressor name, the table, and a closing dictionary text between rulers.
    ''' </summary>
    Private Sub cmd_Export_polyCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Export_polyCustom.Click
        ' A new Appunti is made on each click, so no text from an earlier export can leak in, and
        ' Clear runs before any AddText.
        Dim MyAppunti As New Appunti
        With MyAppunti
            .Clear()
            ' Every line in these exports ends with vbCr alone, not vbCrLf.
            .AddText("______________________________________________________________________________________________________________" & vbCr)
            .AddText("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & "          ")
            ' Explicit dd/MM/yyyy and HH:mm formats keep this header the same under any culture,
            ' while the other exports print Today in the culture's default form.
            .AddText(Date.Now.ToString("dd/MM/yyyy") & " ")
            .AddText(Date.Now.ToString("HH:mm") & vbCr)
            .AddText("______________________________________________________________________________________________________________" & vbCr)

            .AddText("" & vbCr)

            ' The label texts are copied as they stand, even while an input change has hidden
            ' lbl_title1.
            .AddText(lbl_title1.Text & vbCr)
            .AddText(lbl_legend1.Text & vbCr)

            ' PRINT SATURATE REFRIGERANT (TEMPERATURE VIEW)
            .AddText(frmMainScreen.gbDizionario.Desc2(44) & ": " & frmMainScreen.Ciclo.PTotalComp.Refrigerant & vbCr)
            .AddText(lbl_Tamb1.Text & vbCr)
            .AddText(lbl_Tasp1.Text & vbCr)
            .AddText(lbl_SC1.Text & vbCr)
            .AddText(lbl_Freq1.Text & vbCr)
            .AddText(lbl_Step1.Text & vbCr)
            .AddText(lbl_EvOH1.Text & vbCr)
            .AddText(lbl_Eco1.Text & vbCr)
            .AddText("" & vbCr)
            .AddText(lbl_formula_poly.Text & vbCr)
            .AddText("" & vbCr)
            .AddText(frmMainScreen.gbDizionario(1) & ":" & vbTab & gbNomeComp & vbCr)
            .AddText("" & vbCr)

            Dim j As Int32
            Dim i As Int32
            ' Each header cell is followed by a tab, so every exported line ends with a trailing
            ' tab. With Option Strict Off the Object values are concatenated late-bound, and a
            ' Nothing value adds no text.
            For i = 0 To tblPoly_Custom.Columns.Count - 1
                .AddText(tblPoly_Custom.Columns(i).HeaderCell.Value & vbTab)
            Next
            .AddText(vbCr)
            ' Item takes (column, row), hence i before j. Once an input change has cleared the
            ' columns, the header and cell loops write no values and only the surrounding text is
            ' copied.
            For j = 0 To tblPoly_Custom.RowCount - 1
                For i = 0 To tblPoly_Custom.ColumnCount - 1
                    .AddText(tblPoly_Custom.Item(i, j).Value & vbTab)
                Next
                .AddText(vbCr)
            Next
            .AddText("" & vbCr)
            .AddText("" & vbCr)
            .AddText("______________________________________________________________________________________________________________" & vbCr)
            .AddText(frmMainScreen.gbDizionario.Item(721).ToString & vbCr)
            .AddText("______________________________________________________________________________________________________________" & vbCr)

        End With
        ' SetText replaces the previous clipboard content, and the confirmation appears only after
        ' the copy has returned.
        My.Computer.Clipboard.SetText(MyAppunti.GetText)
        MsgBox(frmMainScreen.gbDizionario.Desc2(2115), MsgBoxStyle.Information)

    End Sub
    ''' <summary>
    ''' Exports the performance table together with the settings it depends on: the compressor or
    ''' unit, refrigerant, power supply, the box_SkTk selection with the step or inverter suffix,
    ''' Eco, subcooling, overheat, evaporator difference and frequency.
    ''' </summary>
    Private Sub cmd_Export_Perf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Export_Perf.Click
        Dim MyAppunti As New Appunti
        Dim cmp As Compressor
        Dim MyEco As ComboBox
        With frmMainScreen
            If Not frmMainScreen.gbIsAirCondUnit Then
                ' The compressor comes from the air-cooled unit list when gbIsAirCondUnit is set,
                ' and from the main list otherwise, both keyed by gbComp through the "index"
                ' lookup. Here it is used only for the frequency line.
                cmp = .Compressori.Item(gbComp, "index")
            Else
                cmp = .gbUnitàCondensantiAria.Compressori.Item(gbComp, "index")
            End If
            ' The Eco combo lives in frmMainScreen.Panel2 and is found by name, so a
            ' gNumeroCompressore of 2 looks for "box_Eco_2". CType gives Nothing if no such
            ' control exists, and later lines read its SelectedIndex.
            MyEco = CType(.Panel2.Controls("box_Eco_" & .gNumeroCompressore), ComboBox)
        End With
        With MyAppunti
            .Clear()
            .AddText("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & vbTab & Today & vbCr)
            ' The heading names the compressor through gbNomeComp or, for air-cooled units,
            ' through the item selected in frmMainScreen.box_Unit.
            If Not frmMainScreen.gbIsAirCondUnit Then
                .AddText(frmMainScreen.gbDizionario.Item(1) & ":" & vbTab & gbNomeComp & vbCr)
            Else
                .AddText(frmMainScreen.gbDizionario.Item(2) & ":" & vbTab & frmMainScreen.box_Unit.SelectedItem & vbCr)
            End If

            ' PRINT SATURATE REFRIGERANT (TEMPERATURE VIEW)
            .AddText(frmMainScreen.gbDizionario.Desc2(44) & ":" & vbTab & frmMainScreen.Ciclo.PTotalComp.Refrigerant & vbCr)
            ' PRINT POWER SUPPLY

            .AddText(frmMainScreen.gbDizionario.Desc2(117) & ":" & vbTab & power_supply & vbCr)
            .AddText("" & vbCr)
            .AddText(frmMainScreen.gbDizionario.Desc2(111) & vbCr & vbCr)
            .AddText(frmMainScreen.gbDizionario.Desc2(42) & ":" & vbCr)

            ' str is the suffix for the box_SkTk line. It is the inverter text when gbInv is set.
            ' Otherwise it is the step with Desc2(2117), plus Desc2(2200) only when isRSH is set
            ' and gbStep is not 100; gbStep 50 without isRSH gives ", 50 " followed by
            ' Desc2(2117).
            Dim str As String
            If gbInv Then
                str = ", " & frmMainScreen.gbDizionario.Desc2(2082)
            Else
                ' VB's And evaluates both operands, which is harmless here because both are plain
                ' reads.
                If frmMainScreen.isRSH And gbStep <> 100 Then 'inserita la verifica che il costruttore sia RSH per inserire l'unità dello step
                    str = ", " & gbStep & " " & frmMainScreen.gbDizionario.Desc2(2117) & " " & frmMainScreen.gbDizionario.Desc2(2200)
                Else
                    str = ", " & gbStep & " " & frmMainScreen.gbDizionario.Desc2(2117)
                End If
            End If
            ' Any Eco index other than 0 appends the literal ", with ECO", which does not come
            ' from the dictionary.
            If MyEco.SelectedIndex = 0 Then
                .AddText(frmMainScreen.gbDizionario.Desc2(84) & ":" & vbTab & box_SkTk.SelectedItem & str & vbCr)
            Else
                .AddText(frmMainScreen.gbDizionario.Desc2(84) & ":" & vbTab & box_SkTk.SelectedItem & str & ", with ECO" & vbCr)
            End If

            ' PRINT SUBCOOLING

            If MyEco.SelectedIndex = 0 Then
                If box_SC.Visible Then
                    If box_SC.SelectedIndex = 0 Then
                        .AddText(frmMainScreen.gbDizionario.Desc2(102) & ":" & vbTab & ud_SC.Value & vbTab & lbl_SC_UM.Text & vbCr)
                    Else
                        .AddText(frmMainScreen.gbDizionario.Desc2(103) & ":" & vbTab & ud_SC.Value & vbTab & lbl_SC_UM.Text & vbCr)
                    End If
                Else

                    .AddText(frmMainScreen.gbDizionario.Desc2(2091) & ":" & vbTab & ud_SC.Value & vbTab & lbl_SC_UM.Text & vbCr)

                End If
            Else
                .AddText(frmMainScreen.gbDizionario.Desc2(102) & ":" & vbTab & frmMainScreen.gbDizionario.Desc2(66) & vbCr)

            End If

            ' PRINT OVERHEAT VALUE

            If box_OH.SelectedIndex = 0 Then
                .AddText(frmMainScreen.gbDizionario.Desc2(95) & ":" & vbTab & ud_OH.Value & vbTab & lbl_OH_UM.Text & vbCr)
            Else
                .AddText(frmMainScreen.gbDizionario.Desc2(96) & ":" & vbTab & ud_OH.Value & vbTab & lbl_OH_UM.Text & vbCr)
            End If

            ' PRINT EVAPORATOR TEMPERATURE DIFFERENCE VALUE

            If box_EvOH.SelectedIndex = 0 Then
                .AddText(frmMainScreen.gbDizionario.Desc2(93) & ":" & vbTab & ud_EvOH.Value & vbTab & lbl_EvOH_UM.Text & vbCr)
            Else
                .AddText(frmMainScreen.gbDizionario.Desc2(105) & ":" & vbTab & ud_EvOH.Value & vbTab & lbl_EvOH_UM.Text & vbCr)
            End If
            ' frequency

            cmp.MotorCk(power_supply)

            ' WithMotor and ck_freq give four cases. With a motor and ck_freq unchecked, the line
            ' prints 50 times MotorFactor, so a factor of 1.2 gives 60. Without a motor and
            ' unchecked, it prints NomSpeed or Speed60Hz as box_speedDisp selects. With a motor
            ' and checked, it prints ud_F under Desc2(138). The last case prints ud_F under
            ' Desc2(81).
            If frmMainScreen.Ciclo.PTotalComp.WithMotor And Not ck_freq.Checked Then
                .AddText(frmMainScreen.gbDizionario.Desc2(138) & ":" & vbTab & 50 * cmp.MotorFactor & vbTab & lbl_F_UM.Text & vbCr)
            ElseIf Not (frmMainScreen.Ciclo.PTotalComp.WithMotor) And Not ck_freq.Checked Then
                If frmMainScreen.box_speedDisp.SelectedIndex = 0 Then
                    .AddText(frmMainScreen.gbDizionario.Desc2(81) & ":" & vbTab & cmp.NomSpeed & vbTab & lbl_F_UM.Text & vbCr)
                Else
                    .AddText(frmMainScreen.gbDizionario.Desc2(81) & ":" & vbTab & cmp.Speed60Hz & vbTab & lbl_F_UM.Text & vbCr)
                End If
            ElseIf frmMainScreen.Ciclo.PTotalComp.WithMotor And ck_freq.Checked Then
                ' Family keys 155, 156 and 157 switch the caption to Desc2(81) while still
                ' printing ud_F.
                If Not frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 157 And Not frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 156 And Not frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 155 Then
                    .AddText(frmMainScreen.gbDizionario.Desc2(138) & ":" & vbTab & ud_F.Value & vbTab & lbl_F_UM.Text & vbCr)
                Else
                    .AddText(frmMainScreen.gbDizionario.Desc2(81) & ":" & vbTab & ud_F.Value & vbTab & lbl_F_UM.Text & vbCr)
                End If
            Else
                .AddText(frmMainScreen.gbDizionario.Desc2(81) & ":" & vbTab & ud_F.Value & vbTab & lbl_F_UM.Text & vbCr)
            End If

            .AddText("" & vbCr)
            ' The leading tab leaves the corner cell empty, so the column headers sit above their
            ' values, because each data row starts with its row header.
            .AddText(vbTab)
            Dim j As Int32
            Dim i As Int32

            For i = 0 To tblPerformanceDetails.ColumnCount - 1
                .AddText(tblPerformanceDetails.Columns.Item(i).HeaderCell.Value & vbTab)
            Next
            .AddText(vbCr)

            ' PRINT REAL PERFORMANCES TABLE

            For j = 0 To tblPerformanceDetails.RowCount - 1
                ' Each row begins with its row header value, followed by one tab-terminated cell
                ' per column.
                .AddText(tblPerformanceDetails.Rows.Item(j).HeaderCell.Value & vbTab)
                For i = 0 To tblPerformanceDetails.ColumnCount - 1
                    .AddText(tblPerformanceDetails.Item(i, j).Value & vbTab)
                Next


                .AddText(vbCr)
            Next
        End With

        My.Computer.Clipboard.SetText(MyAppunti.GetText)
        MsgBox(frmMainScreen.gbDizionario.Desc2(2115), MsgBoxStyle.Information)

    End Sub
    Private Sub ud_TeStart_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ud_TeStart.KeyDown
        ' Ctrl+K, Ctrl+M and Ctrl+P on ud_TeStart make cmd_catalog_excel, cmd_performance_excel
        ' and cmd_calcAllPoly visible, and Ctrl+S sets calcpolystep. Nothing in this file hides
        ' those buttons or clears the flag again.
        If e.KeyCode = Keys.K And e.Control Then


            cmd_catalog_excel.Visible = True


        ElseIf e.KeyCode = Keys.M And e.Control Then


            cmd_performance_excel.Visible = True


        ElseIf e.KeyCode = Keys.P And e.Control Then


            cmd_calcAllPoly.Visible = True

        ElseIf e.KeyCode = Keys.S And e.Control Then


            calcpolystep = True


        End If

    End Sub

    ''' <summary>
    ''' Changing any temperature range input clears the columns of tblPerformanceDetails, so results
    ''' computed for the old range can no longer be shown or exported.
    ''' </summary>
    Private Sub ud_TeStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_TeStart.ValueChanged
        tblPerformanceDetails.Columns.Clear()
    End Sub
    Private Sub ud_TeEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_TeEnd.ValueChanged
        tblPerformanceDetails.Columns.Clear()
    End Sub
    Private Sub ud_TeInc_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_TeInc.ValueChanged
        tblPerformanceDetails.Columns.Clear()
    End Sub
    Private Sub ud_TcStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_TcStart.ValueChanged
        tblPerformanceDetails.Columns.Clear()
    End Sub
    Private Sub ud_TcEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_TcEnd.ValueChanged
        tblPerformanceDetails.Columns.Clear()
    End Sub
    Private Sub ud_TcInc_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_TcInc.ValueChanged
        tblPerformanceDetails.Columns.Clear()
    End Sub
    Private Sub ud_SC_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_SC.ValueChanged
        tblPerformanceDetails.Columns.Clear()
    End Sub
    ''' <summary>
    ''' The _poly inputs belong to the custom polynomial table instead. Besides clearing it, they
    ''' hide panelPoly1 and lbl_title1, whose text cmd_Export_polyCustom still copies.
    ''' </summary>
    Private Sub ud_SC_poly_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_SC_poly.ValueChanged
        tblPoly_Custom.Columns.Clear()
        panelPoly1.Visible = False
        lbl_title1.Visible = False
    End Sub
    Private Sub ud_OH_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_OH.ValueChanged
        tblPerformanceDetails.Columns.Clear()
    End Sub
    Private Sub ud_OH_poly_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_OH_poly.ValueChanged
        tblPoly_Custom.Columns.Clear()
        panelPoly1.Visible = False
        lbl_title1.Visible = False
    End Sub
    Private Sub ud_EvOH_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_EvOH.ValueChanged
        tblPerformanceDetails.Columns.Clear()
    End Sub
    Private Sub ud_EvOH_poly_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_EvOH_poly.ValueChanged
        tblPoly_Custom.Columns.Clear()
        panelPoly1.Visible = False
        lbl_title1.Visible = False
    End Sub
    Private Sub ud_F_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_F.ValueChanged
        tblPerformanceDetails.Columns.Clear()
    End Sub
    Private Sub ud_F_poly_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ud_F_poly.ValueChanged
        tblPoly_Custom.Columns.Clear()
        panelPoly1.Visible = False
        lbl_title1.Visible = False
    End Sub
    ''' <summary>
    ''' ud_F is editable only while ck_freq is checked, which matches the performance export reading
    ''' ud_F.Value only in its two checked cases.
    ''' </summary>
    Private Sub ck_freq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ck_freq.CheckedChanged
        If ck_freq.Checked Then
            ud_F.Enabled = True
        Else
            ud_F.Enabled = False
        End If
        tblPerformanceDetails.Columns.Clear()
    End Sub

    ''' <summary>
    ''' Mirrors ck_freq for the polynomial inputs, so ud_F_poly can only be changed while
    ''' ck_freq_poly is checked.
    ''' </summary>
    Private Sub ck_freq_poly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ck_freq_poly.CheckedChanged
        If ck_freq_poly.Checked Then
            ud_F_poly.Enabled = True
        Else
            ud_F_poly.Enabled = False
        End If
        tblPoly_Custom.Columns.Clear()
        panelPoly1.Visible = False
        lbl_title1.Visible = False
    End Sub

    ''' <summary>
    ''' A box_SkTk change also clears the table, because its selection appears in the exported
    ''' conditions.
    ''' </summary>
    Private Sub box_SkTk_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles box_SkTk.SelectedIndexChanged
        tblPerformanceDetails.Columns.Clear()
    End Sub

    ''' <summary>
    ''' Writes a title, the CName found in frmMainScreen.Compressori by gbComp, and then the first
    ''' two columns of each tblMotoreGiuntoCoprigiunto row as a tab-separated pair.
    ''' </summary>
    Private Sub cmd_Export_Coupling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Export_Coupling.Click
        Dim MyAppunti As New Appunti

        With MyAppunti
            .Clear()
            ' Today carries no time part, so converting it to a string shows only the date, in the
            ' current culture's format.
            .AddText("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " - " & Today & vbCr)
            .AddText(frmMainScreen.gbDizionario(1083) & ":" & vbCr)
            .AddText(frmMainScreen.gbDizionario.Item(1) & ":" & vbTab & frmMainScreen.Compressori.Item(gbComp, "index").CName & vbCr)
            Dim i As Int32
            For i = 0 To tblMotoreGiuntoCoprigiunto.RowCount - 1
                .AddText(tblMotoreGiuntoCoprigiunto.Item(0, i).Value & vbTab & tblMotoreGiuntoCoprigiunto.Item(1, i).Value & vbCr)
            Next
        End With

        My.Computer.Clipboard.SetText(MyAppunti.GetText)
        MsgBox(frmMainScreen.gbDizionario.Desc2(2115), MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' The heading chooses gbNomeComp or box_Unit in the same way as the performance export, and
    ''' the body lists the first two columns of each tblSound row.
    ''' </summary>
    Private Sub cmd_Export_Sound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Export_Sound.Click
        Dim MyAppunti As New Appunti
        Dim cmp As Compressor
        With frmMainScreen
            If Not .gbIsAirCondUnit Then
                cmp = .Compressori.Item(gbComp, "index")
            Else
                cmp = .gbUnitàCondensantiAria.Compressori.Item(gbComp, "index")
            End If
        End With
        With MyAppunti
            .Clear()
            .AddText("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " - " & Today & vbCr)
            .AddText(frmMainScreen.gbDizionario.Desc2(2131) & ":" & vbCr)

            If Not frmMainScreen.gbIsAirCondUnit Then
                .AddText(frmMainScreen.gbDizionario.Item(1) & ":" & vbTab & gbNomeComp & vbCr)
            Else
                .AddText(frmMainScreen.gbDizionario.Item(2) & ":" & vbTab & frmMainScreen.box_Unit.SelectedItem & vbCr)
            End If

            Dim i As Int32
            For i = 0 To tblSound.RowCount - 1
                .AddText(tblSound.Item(0, i).Value & vbTab & tblSound.Item(1, i).Value & vbCr)
            Next
        End With

        My.Computer.Clipboard.SetText(MyAppunti.GetText)
        MsgBox(frmMainScreen.gbDizionario.Desc2(2115), MsgBoxStyle.Information)

    End Sub
    ''' <summary>
    ''' Writes no compressor line: only the Desc2(110) title, then the first two columns of each
    ''' tblTec row, with any later columns left out.
    ''' </summary>
    Private Sub cmd_Export_Tec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Export_Tec.Click
        Dim MyAppunti As New Appunti

        With MyAppunti
            .Clear()
            .AddText("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " - " & Today & vbCr)
            .AddText(frmMainScreen.gbDizionario.Desc2(110) & ":" & vbCr)
            Dim i As Int32

            For i = 0 To tblTec.RowCount - 1
                .AddText(tblTec.Item(0, i).Value & vbTab & tblTec.Item(1, i).Value & vbCr)
            Next

        End With

        My.Computer.Clipboard.SetText(MyAppunti.GetText)
        MsgBox(frmMainScreen.gbDizionario.Desc2(2115), MsgBoxStyle.Information)


    End Sub
    ''' <summary>
    ''' An error from the dialogs is reported, and the Dispose call at the end
    ''' still runs. The preview opens only after both frm_printTech and the print dialog return OK,
    ''' and the settings chosen in the print dialog apply to the PrintDocument1 that the preview
    ''' then uses.
    ''' </summary>
    Private Sub cmd_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_print.Click
        Try
        If (frm_printTech.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            PrintDialog1.Document = PrintDocument1
            If (PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                PrintPreviewDialog1.Document = PrintDocument1
                ' Mono's PrintDialog leaves a printing controller on the document, which its preview would print through
                PrintPreviewDialog1.Document.PrintController = New Drawing.Printing.StandardPrintController
                PrintPreviewDialog1.ShowDialog()
            End If
        End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        ' Dispose also runs when either dialog is cancelled, because it follows the whole Try
        ' block.
        frm_printTech.Dispose()
    End Sub

End Class
