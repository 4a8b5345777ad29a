' Handles changes to the main screen's inputs and prepares printing. Each input handler does
' nothing while gbStart is True. Handlers for the numbered per-compressor controls also do nothing
' while gbInternal is True. Outside air-condensing-unit mode a change simply calls
' CalcolaPerformance. In air-unit mode a handler reloads the unit inputs with
' AcquisizioneSingleInputAirUnit, recomputes Tc from the ambient temperature and writes it into
' ud_Tc. Printing goes through the options form, the print dialog and then the preview, and
' BeginPrint turns the ticked options into the page count and section range kept in shared
' globals.
Option Explicit On
Imports System.IO
Imports System.IO.Ports
Imports CALSAZA.LibrerieScambiatoriMicrocanale
Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form

#Region "MainScreen input"

    ''' <summary>
    ''' The recalculation is guarded by gbStart, but the label update below is not, so the labels
    ''' also follow the selection during startup.
    ''' </summary>
    Private Sub box_ReferenceT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_ReferenceT.SelectedIndexChanged
        If gbStart = False Then
            If gbIsAirCondUnit = False Then
                CalcolaPerformance()
            Else
                Dim val_pre As Double
                ' Tc is read after the unit inputs are reloaded. A NumericUpDown raises
                ' ValueChanged only when its value actually changes, so when the new Tc equals the
                ' old one the performance is recomputed explicitly here.
                AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, box_Unit.SelectedIndex)
                val_pre = ud_Tc.Value
                ' Ta is shown in display units, so it is converted back with
                ' gbUM(5).ReverseCustomUM, passed to CalcTc with the unit index, and the result is
                ' converted forward again for display. Assigning a Value outside the control's
                ' Minimum/Maximum throws ArgumentOutOfRangeException.
                ud_Tc.Value = gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1))
                If val_pre = ud_Tc.Value Then CalcolaPerformance()
            End If
        End If
        ' Index 0 puts dictionary entry 68 into both labels, and any other index puts entry 69.
        If box_ReferenceT.SelectedIndex = 0 Then
            '"Evaporating Temperature (")
            lbl_Te.Text = gbDizionario.Desc2(143) & " (" & gbDizionario.Desc2(68) & "):"
            '"Condensing Temperature (")
            lbl_Tc.Text = gbDizionario.Desc2(144) & " (" & gbDizionario.Desc2(68) & "):"
        Else
            '"Evaporating Temperature (")
            lbl_Te.Text = gbDizionario.Desc2(143) & " (" & gbDizionario.Desc2(69) & "):"
            '"Condensing Temperature (")
            lbl_Tc.Text = gbDizionario.Desc2(144) & " (" & gbDizionario.Desc2(69) & "):"
        End If
    End Sub

    ''' <summary>
    ''' Hidden Ctrl key combinations on this field set global flags. Each one is only set to True
    ''' here and is never cleared in this file.
    ''' </summary>
    Private Sub ud_QTarget_KeyDown(sender As Object, e As KeyEventArgs) Handles ud_QTarget.KeyDown
        If e.KeyCode = Keys.K And e.Control = True Then
            gbSbloccaCampo = True
            MsgBox("Operating limit check: OFF", MsgBoxStyle.Exclamation)
        End If
        If e.KeyCode = Keys.D And e.Control = True Then
            gbSbloccaMRA = True
            MsgBox("MRA limit check: OFF", MsgBoxStyle.Exclamation)
        End If
        ' Show_compTeko takes effect for this session at once. The marker file is written whatever
        ' the user answers, so the extended list also applies from the next start.
        If e.KeyCode = Keys.T And e.Control = True Then
            Show_compTeko = True
            Dim msg_str As String
            Dim msgbx As MsgBoxResult
            msg_str = "Compressor list extended, after restart the application changes will be definitive. Restart now?"
            msgbx = MsgBox(msg_str, MsgBoxStyle.YesNo)
            ' The file is created and its handle released before the writer opens it; the PRIBEVIO-CO2
            ' folder under Common Documents must already exist.
            If System.IO.File.Exists(Environment.GetFolderPath(System.Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\Init_CALSAZA.txt") = False Then
                System.IO.File.Create(Environment.GetFolderPath(System.Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\Init_CALSAZA.txt").Dispose()
            End If
            ' The path-only StreamWriter constructor overwrites the file, so afterwards it holds
            ' just this single line.
            Dim objwriter As New System.IO.StreamWriter(Environment.GetFolderPath(System.Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\Init_CALSAZA.txt")
            Dim rigo1 As String = "Show_compTeko"
            objwriter.WriteLine(rigo1)
            objwriter.Close()
            ' The restart happens only after the writer is closed, so the marker is already on
            ' disk.
            If msgbx = MsgBoxResult.Yes Then Application.Restart()
        End If
        If e.KeyCode = Keys.E And e.Control = True Then
            gbSbloccaEco = True
            MsgBox("New ECO Model: ON", MsgBoxStyle.Exclamation)
        End If
        ' Both flags persist between key presses, so Ctrl+F and Ctrl+A may come in either order
        ' and on separate presses. Once TentDataPrint is True this block is skipped, so the
        ' message appears once.
        If CTRLTentDataPrint = True And TentDataPrint = False Then
            If e.KeyCode = Keys.F And e.Control = True Then flag_unlock1 = True
            If e.KeyCode = Keys.A And e.Control = True Then flag_unlock2 = True
            If flag_unlock1 = True And flag_unlock2 = True Then
                TentDataPrint = True
                MsgBox("*** WELREVIO TENTATIVE DATA PRINTING MODE ENABLED ***" & vbCrLf & vbCrLf & "             WELREVIO SELLS YOU DREAMS !", MsgBoxStyle.Exclamation, "UNLOCK ACTIVATION")
            End If
        End If
    End Sub

    Private Sub ud_QTarget_ValueChanged(sender As Object, e As EventArgs) Handles ud_QTarget.ValueChanged
        If gbStart = False Then CalcolaPerformance()
    End Sub

    Private Sub ud_FS_ValueChanged(sender As Object, e As EventArgs) Handles ud_FS_2.ValueChanged, ud_FS_1.ValueChanged, ud_FS_6.ValueChanged, ud_FS_5.ValueChanged, ud_FS_4.ValueChanged, ud_FS_3.ValueChanged
        ' The index is the control name after its first six characters, for example ud_FS_3 gives
        ' "3".
        Dim index As String = sender.Name.ToString.Substring(6)
        If gbStart = False And gbInternal = False Then
            If gbIsAirCondUnit = False Then
                ' When the value is 0 the matching step box is reset to index 0 first. If that
                ' changes its index, the box_Step handler also recalculates, so the performance is
                ' computed twice.
                If CType(Panel2.Controls("ud_FS_" & index), System.Windows.Forms.NumericUpDown).Value = 0 Then
                    CType(Panel2.Controls("box_Step_" & index), System.Windows.Forms.ComboBox).SelectedIndex = 0
                    CalcolaPerformance()
                Else
                    CalcolaPerformance()
                End If
            Else
                'PosticipoUnità
            End If
        End If
    End Sub

    Private Sub ud_VS_ValueChanged(sender As Object, e As EventArgs) Handles ud_VS_2.ValueChanged, ud_VS_1.ValueChanged, ud_VS_6.ValueChanged, ud_VS_5.ValueChanged, ud_VS_4.ValueChanged, ud_VS_3.ValueChanged
        If gbStart = False And gbInternal = False Then
            If gbIsAirCondUnit = False Then
                CalcolaPerformance()
            Else
                'PosticipoUnità
            End If
        End If
        ' This enable/disable part runs even while gbStart or gbInternal is set, so the F fields
        ' stay consistent during loading.
        Dim NumericUpDownTemp As System.Windows.Forms.NumericUpDown = DirectCast(sender, System.Windows.Forms.NumericUpDown)
        ' Only the last character of the name is used, for example ud_VS_4 gives 4 and then
        ' ud_F_4. This relies on the suffixes being single digits.
        Dim index As Integer = NumericUpDownTemp.Name.ToString.Substring(NumericUpDownTemp.Name.ToString.Length - 1)
        ' Any value below 1 (0, or 0.5 with decimals) locks the F field. Otherwise F is editable
        ' only while opt_Calc_1 is checked.
        If NumericUpDownTemp.Value < 1 Then
            'blocco F input utente
            NumericUpDownTemp = DirectCast(Panel2.Controls("ud_F_" & index), NumericUpDown)
            NumericUpDownTemp.Enabled = False
        Else
            'sblocco F input utente
            NumericUpDownTemp = DirectCast(Panel2.Controls("ud_F_" & index), NumericUpDown)
            NumericUpDownTemp.Enabled = opt_Calc_1.Checked
        End If
    End Sub

    Private Sub ud_F_ValueChanged(sender As Object, e As EventArgs) Handles ud_F_2.ValueChanged, ud_F_1.ValueChanged, ud_F_6.ValueChanged, ud_F_5.ValueChanged, ud_F_4.ValueChanged, ud_F_3.ValueChanged
        If gbStart = False And gbInternal = False Then
            If gbIsAirCondUnit = False Then
                CalcolaPerformance()
            Else
                Dim val_pre As Double
                ' Here Tc is recorded before the unit inputs are reloaded. A recalculation also
                ' requires gbOKCalcUnit when Tc is unchanged.
                val_pre = ud_Tc.Value
                AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, box_Unit.SelectedIndex)
                ud_Tc.Value = gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1))
                If val_pre = ud_Tc.Value And gbOKCalcUnit Then CalcolaPerformance()
            End If
        End If
    End Sub

    Private Sub ud_OH_ValueChanged(sender As Object, e As EventArgs) Handles ud_OH.ValueChanged
        If gbStart = False Then
            If gbIsAirCondUnit = False Then
                CalcolaPerformance()
            Else
                'PosticipoUnità
                Dim val_pre As Double
                AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, box_Unit.SelectedIndex)
                val_pre = ud_Tc.Value
                ud_Tc.Value = gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1))
                If val_pre = ud_Tc.Value Then CalcolaPerformance()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the neighbouring handlers, air-unit mode here always recalculates after writing Tc,
    ''' whether or not Tc changed.
    ''' </summary>
    Private Sub ud_EvOH_ValueChanged(sender As Object, e As EventArgs) Handles ud_EvOH.ValueChanged
        If gbStart = False Then
            If gbIsAirCondUnit = False Then
                CalcolaPerformance()
            Else
                'PosticipoUnità
                AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, box_Unit.SelectedIndex)
                ud_Tc.Value = gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1))
                CalcolaPerformance()
            End If
        End If
    End Sub

    Private Sub box_EvOH_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_EvOH.SelectedIndexChanged
        With box_EvOH
            ' Index 0 shows the value in the gbUM(6) unit with that unit's precision. Any other
            ' index shows a percentage with one decimal.
            If .SelectedIndex = 0 Then
                lbl_EvOH_UM.Text = gbUM(6).Unità
                ud_EvOH.DecimalPlaces = gbUM(6).Precision
                ' Writing ud_EvOH.Value raises ud_EvOH_ValueChanged when the value differs, which
                ' recalculates. The call below then runs as well.
                If gbStart = False Then ud_EvOH.Value = gbUM(6).CustomUMPoly(Ciclo.Item(1).EvOH)
            Else
                lbl_EvOH_UM.Text = "%"
                ud_EvOH.DecimalPlaces = 1
                ' Rounding matches DecimalPlaces. Math.Round uses round-half-to-even, so 12.25
                ' becomes 12.2.
                If gbStart = False Then ud_EvOH.Value = Math.Round(Ciclo.Item(1).EvOH_Perc, 1)
            End If
            If gbStart = False Then CalcolaPerformance()
        End With
    End Sub

    ''' <summary>
    ''' In air-unit mode only the inputs and Tc are refreshed, and CalcolaPerformance is not called
    ''' from here.
    ''' </summary>
    Private Sub box_Step_1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_Step_2.SelectedIndexChanged, box_Step_1.SelectedIndexChanged, box_Step_6.SelectedIndexChanged, box_Step_5.SelectedIndexChanged, box_Step_4.SelectedIndexChanged, box_Step_3.SelectedIndexChanged
        If gbStart = False And gbInternal = False Then
            If gbIsAirCondUnit = False Then
                CalcolaPerformance()
            Else
                'PosticipoUnità
                AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, box_Unit.SelectedIndex)
                ud_Tc.Value = gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1))
            End If
        End If
    End Sub

    Private Sub box_Eco_1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_Eco_2.SelectedIndexChanged, box_Eco_1.SelectedIndexChanged, box_Eco_6.SelectedIndexChanged, box_Eco_5.SelectedIndexChanged, box_Eco_4.SelectedIndexChanged, box_Eco_3.SelectedIndexChanged
        Dim combobox_eco As ComboBox, i0 As Integer, ecoAttivi As Boolean = False, index As Integer
        combobox_eco = CType(sender, ComboBox)
        ' The last character of the name gives the index. gbEcoMemory is zero-based, so box_Eco_1
        ' stores into element 0.
        index = CInt(CStr(combobox_eco.Name.Last))
        gbEcoMemory(index - 1) = combobox_eco.SelectedIndex
        ' The step box is reset to 0 on every eco change. That raises its own handler when the
        ' index differs.
        CType(Panel2.Controls("box_Step_" & index), ComboBox).SelectedIndex = 0
        ' For models 158–200, 300 and 301 the step box is usable only with eco index 0. Models
        ' 155–157 keep their current enabled state, and every other model enables it.
        If (Compressori.ModelDef >= 158 And Compressori.ModelDef <= 200) Or Compressori.ModelDef = 300 Or Compressori.ModelDef = 301 Then
            'compressori trans criticali
            CType(Panel2.Controls("box_Step_" & index), ComboBox).Enabled = (combobox_eco.SelectedIndex = 0)
        ElseIf Not (Compressori.ModelDef = 157 Or Compressori.ModelDef = 156 Or Compressori.ModelDef = 155) Then
            CType(Panel2.Controls("box_Step_" & index), ComboBox).Enabled = True
        End If
        ' The scan stops at the first compressor with eco index 1. If contaCompName is 0 the loop
        ' does not run and the eco fields are hidden.
        For i0 = 1 To contaCompName
            combobox_eco = CType(Panel2.Controls("box_Eco_" & i0), ComboBox)
            If combobox_eco.SelectedIndex = 1 Then
                ecoAttivi = True
                Exit For
            End If
        Next
        If ecoAttivi = True Then
            lbl_SC_Eco.Visible = True
            lbl_SC_Eco_UM.Visible = True
            ud_SC_Eco.Visible = True
            cmd_SC_Eco.Visible = True
            ' This overrides the visibility just set: in air-unit mode or with model 120 the
            ' subcooling field is locked and its button hidden.
            If gbIsAirCondUnit = True OrElse Compressori.ModelDef = 120 Then
                'CO2
                ud_SC_Eco.Enabled = False
                cmd_SC_Eco.Visible = False
            Else
                ud_SC_Eco.Enabled = True
                cmd_SC_Eco.Visible = True
            End If
            pBox_info.Visible = True
            ' The icon is read from disk on every change.
            CaricaIconaInfo()
            pBox_info.BackgroundImageLayout = ImageLayout.Zoom
            ' Model 120 forces the subcooling display to zero converted through gbUM(6) and locks
            ' both subcooling inputs.
            If Compressori.ModelDef = 120 Then
                'CO2
                ud_SC.Enabled = False
                ud_SC.Value = gbUM(6).CustomUM(0)
                box_SC.Enabled = False
            End If
            ' The eco controls move between panels on every change. In Panel2 they sit beside the
            ' eco boxes with box_Eco_1's width. In Panel5 they sit under ud_SC with ud_SC's size.
            If gbIsAirCondUnit = True Then
                'posticipo unità
                lbl_SC_Eco.Parent = Panel2
                lbl_SC_Eco_UM.Parent = Panel2
                ud_SC_Eco.Parent = Panel2
                cmd_SC_Eco.Parent = Panel2
                pBox_info.Parent = Panel2
                ud_SC_Eco.Size = Me.box_Eco_1.Size
                lbl_SC_Eco.Location = New Point(352, 30)
                lbl_SC_Eco_UM.Location = New Point(555 + Me.box_Eco_1.Size.Width, 30)
                ud_SC_Eco.Location = New Point(555, 27)
                cmd_SC_Eco.Location = New Point(505, 27)
                pBox_info.Location = New Point(478, 27)
            Else
                lbl_SC_Eco.Parent = Panel5
                lbl_SC_Eco_UM.Parent = Panel5
                ud_SC_Eco.Parent = Panel5
                cmd_SC_Eco.Parent = Panel5
                pBox_info.Parent = Panel5
                ud_SC_Eco.Size = ud_SC.Size
                lbl_SC_Eco.Location = New Point(6, 65)
                lbl_SC_Eco_UM.Location = New Point(368, 65)
                ud_SC_Eco.Location = New Point(256, 61)
                cmd_SC_Eco.Location = New Point(211, 61)
                pBox_info.Location = New Point(388, 61)
            End If
        Else
            ' When no eco is active, box_SC is always re-enabled, but ud_SC only when box_SkTk is
            ' at index 0.
            lbl_SC_Eco.Visible = False
            lbl_SC_Eco_UM.Visible = False
            ud_SC_Eco.Visible = False
            cmd_SC_Eco.Visible = False
            pBox_info.Visible = False
            If box_SkTk.SelectedIndex = 0 Then ud_SC.Enabled = True
            box_SC.Enabled = True
        End If
        ' The envelope is redrawn before the performance. Refresh forces an immediate repaint
        ' rather than waiting for the next paint message.
        If Not (gbStart) And gbInternal = False Then
            GestisciAppEnvelope(Me.pBox_AppEnvelope)
            Me.pBox_AppEnvelope.Refresh()
            If Not (gbIsAirCondUnit) Then
                CalcolaPerformance()
            Else
                AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, box_Unit.SelectedIndex)
                ud_Tc.Value = gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1))
            End If
        End If
    End Sub

#End Region

#Region "pagina stampa"

    ''' <summary>
    ''' Cancelling either dialog ends the method without printing. Any exception from the dialogs or
    ''' the rendering is shown as a message. The Dispose after the Try runs on cancel, success and
    ''' error alike.
    ''' </summary>
    Private Sub cmd_Print_Click(sender As Object, e As EventArgs) Handles cmd_Print.Click
        Try
        If frm_printTech.ShowDialog = Windows.Forms.DialogResult.OK Then
            PrintDialog1.Document = PrintDocument1
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintPreviewDialog1.Document = PrintDocument1
                ' Previewing renders PrintDocument1, which raises BeginPrint and resets the page
                ' counters.
                ' Mono's PrintDialog leaves a printing controller on the document, which its preview would print through
                PrintPreviewDialog1.Document.PrintController = New Drawing.Printing.StandardPrintController
                PrintPreviewDialog1.ShowDialog()
            End If
        End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        frm_print.Dispose()
    End Sub

    ''' <summary>
    ''' This follows the same sequence as cmd_Print_Click, so changes to one flow need to be
    ''' repeated in the other.
    ''' </summary>
    Private Sub mPrint_Click(sender As Object, e As EventArgs) Handles mPrint.Click
        Try
        If frm_printTech.ShowDialog = Windows.Forms.DialogResult.OK Then
            PrintDialog1.Document = PrintDocument1
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintPreviewDialog1.Document = PrintDocument1
                ' Mono's PrintDialog leaves a printing controller on the document, which its preview would print through
                PrintPreviewDialog1.Document.PrintController = New Drawing.Printing.StandardPrintController
                PrintPreviewDialog1.ShowDialog()
            End If
        End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        frm_print.Dispose()
    End Sub

    Private Sub PrintDocument1_BeginPrint(sender As Object, e As Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' The count starts at 1 for the page that is always printed. gbfirstSection stays 99 if no
        ' section 4–6 option is chosen.
        gbTotPage = 1
        stampaPI = False
        gbLastSection = 1
        gbfirstSection = 99
        ' With three compressors and PI, tech and char ticked, the count is 1+1+3+3 = 8 pages, the
        ' first section is 4 and the last is 6.
        If Not (gbIsAirCondUnit) Then
            With frm_printTech
                If .ck_PI.Checked Then
                    gbTotPage += 1
                    stampaPI = True
                End If
                If .ck_tech.Checked Or .ck_sound.Checked Or .ck_coup.Checked Then
                    gbTotPage += contaCompName
                    gbLastSection = 4
                    gbfirstSection = Math.Min(gbfirstSection, gbLastSection)
                End If
                If .ck_dim.Checked Then
                    gbTotPage += contaCompName
                    gbLastSection = 5
                    gbfirstSection = Math.Min(gbfirstSection, gbLastSection)
                End If
                If .ck_char.Checked Then
                    gbTotPage += contaCompName
                    gbLastSection = 6
                    gbfirstSection = Math.Min(gbfirstSection, gbLastSection)
                End If
                ' The oil pages add one page each and move the last section to 6, but leave the
                ' first section unchanged.
                If .ck_oilCool.Checked Then
                    gbTotPage += 1
                    gbLastSection = 6
                End If
                If .ck_oilSep.Checked Then
                    gbTotPage += 1
                    gbLastSection = 6
                End If
            End With
        Else
            ' In air-unit mode each group adds one page regardless of the compressor count. With
            ' only dim ticked: 1+1 = 2 pages, first section 5.
            With frm_printTech
                If .ck_PI.Checked Then
                    gbTotPage += 1
                    stampaPI = True
                End If
                If .ck_tech.Checked Or .ck_sound.Checked Then
                    gbTotPage += 1
                    gbLastSection = 4
                    gbfirstSection = Math.Min(gbfirstSection, gbLastSection)
                End If
                If .ck_dim.Checked Then
                    gbTotPage += 1
                    gbLastSection = 5
                    gbfirstSection = Math.Min(gbfirstSection, gbLastSection)
                End If
                If .ck_char.Checked Then
                    gbTotPage += 1
                    gbLastSection = 6
                    gbfirstSection = Math.Min(gbfirstSection, gbLastSection)
                End If
                If .ck_EcoD.Checked Then gbTotPage += 1
                ' Unlike the other options, the last section is always set to 7 here and the first
                ' section capped at 7, whether or not ck_EcoD is ticked.
                gbLastSection = 7
                gbfirstSection = Math.Min(gbfirstSection, gbLastSection)
            End With
        End If
        With frm_printTech
            stampaTecData = False
            ' Ticking ck_PI alone leaves stampaTecData False. Every other option listed sets it to
            ' True in either mode.
            If .ck_tech.Checked Or .ck_sound.Checked Or .ck_coup.Checked Or .ck_dim.Checked Or .ck_char.Checked Or .ck_EcoD.Checked Or .ck_oilSep.Checked Or .ck_oilCool.Checked Then stampaTecData = True
        End With
        ' The compressor, page and section positions restart here, so every rendering of the same
        ' document begins from the first page.
        gNumeroCompressore = 0
        gbIndexPage = 1
        gbIndexSection = 1
    End Sub

#End Region

End Class
