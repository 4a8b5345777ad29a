Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form

#Region "Comandi e menu"

    Private Sub cmd_Calc_Click(sender As Object, e As EventArgs) Handles cmd_Calc.Click
        CalcolaPerformance()
    End Sub

    ''' <summary>
    ''' Closing the main screen runs FormClosing, which closes frmStartScreen and ends the program.
    ''' </summary>
    Private Sub cmd_Exit_Click(sender As Object, e As EventArgs) Handles cmd_Exit.Click, mExit.Click
        Me.Close()
    End Sub

    Private Sub mInfo_Click(sender As Object, e As EventArgs) Handles mInfo.Click
        frmAbout.ShowDialog()
    End Sub

    Private Sub mInt_1_Click(sender As Object, e As EventArgs) Handles mInt_1.Click
        ' isCina picks which vendor site opens in the default browser.
        If Not isCina Then
            Process.Start("https://www.compressor-maker.example/en/")
        Else
            Process.Start("www.compressor-maker-cn.example")
        End If
    End Sub

    ''' <summary>
    ''' Opens a saved selection with the reader that Load uses for a file passed on the command line,
    ''' then redraws and recalculates.
    ''' </summary>
    Private Sub mOpen_Click(sender As Object, e As EventArgs) Handles mOpen.Click
        Dim openFileDialog1 As New OpenFileDialog
        openFileDialog1.Filter = "pribevio files (*.pribevio)|*.pribevio|All files (*.*)|*.*"
        openFileDialog1.FilterIndex = 1
        If openFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        gbStart = True
        ApriSelezione(openFileDialog1.FileName)
        attiva_opzioni_nascoste()
        GestioneGraficoImpianto()
        CalcolaPerformance()
        pBox_AppEnvelope.Refresh()
    End Sub

    ''' <summary>
    ''' One Ecodesign declaration per refrigerant of the selected unit (PrintDocument2) to the
    ''' preview; printing changes refrigerant and unit, so the user's choice is put back afterwards.
    ''' </summary>
    Private Sub cmd_PrintAllEcoDesignDec_Click(sender As Object, e As EventArgs) Handles cmd_PrintAllEcoDesignDec.Click
        Dim refrigerante As Integer = box_Refrigerant.SelectedIndex
        Dim unità As Object = box_Unit.SelectedItem

        PrintDocument2.DocumentName = unità
        PrintDialog1.Document = PrintDocument2
        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            PrintPreviewDialog1.Document = PrintDocument2
            ' Mono's PrintDialog leaves a printing controller on the document, which its preview would print through
            PrintPreviewDialog1.Document.PrintController = New Drawing.Printing.StandardPrintController
            PrintPreviewDialog1.ShowDialog()
        End If

        box_Refrigerant.SelectedIndex = refrigerante
        box_Unit.SelectedItem = unità
    End Sub

#End Region

#Region "Righe compressori e opzioni"

    ''' <summary>
    ''' Rows 2 to 6: checking ck_Cn checks the rows above, shows row n (taking row 1's compressor if none is chosen) and
    ''' scrolls ck_C(n+1) into view; unchecking hides it, unchecks the rows below and scrolls back to
    ''' row 1, so the active rows are always 1..contaCompName. Then supplies, envelope and performance follow.
    ''' </summary>
    Private Sub ck_C_CheckedChanged(sender As Object, e As EventArgs) Handles ck_C2.CheckedChanged, ck_C3.CheckedChanged, ck_C4.CheckedChanged, ck_C5.CheckedChanged, ck_C6.CheckedChanged
        Dim ck As CheckBox = CType(sender, CheckBox)
        Dim n As Integer = CInt(ck.Name.Substring(4))
        Dim box As ComboBox = CType(Panel2.Controls("box_Comp_" & n), ComboBox)

        For Each nome As String In {"box_Comp_", "cmd_info_", "ud_FS_", "box_Step_", "ud_VS_", "ud_F_", "box_Eco_"}
            Panel2.Controls(nome & n).Visible = ck.Checked
        Next

        If ck.Checked Then
            If box.SelectedIndex < 0 AndAlso box.Items.Count > 0 Then box.SelectedIndex = Math.Max(box_Comp_1.SelectedIndex, 0)
            If n > 2 Then CType(Panel2.Controls("ck_C" & (n - 1)), CheckBox).Checked = True
            contaCompName = n
            If n < 6 Then
                Panel2.AutoScroll = True
                Panel2.ScrollControlIntoView(Panel2.Controls("ck_C" & (n + 1)))
            End If
        Else
            ' The rows below go first and without recalculating, as this row is already off.
            Dim avvio As Boolean = gbStart
            gbStart = True
            If n < 6 Then CType(Panel2.Controls("ck_C" & (n + 1)), CheckBox).Checked = False
            gbStart = avvio
            contaCompName = n - 1
            Panel2.AutoScrollPosition = New Point(0, 0)
        End If

        If box_Comp_1.SelectedIndex < 0 OrElse box.SelectedIndex < 0 AndAlso ck.Checked Then Exit Sub
        popolaMotoriDisp()
        ' Connections are shown when the supply list has a choice, as the family change does.
        Panel2.Controls("box_conn_" & n).Visible = ck.Checked AndAlso box_pSupDisp.SelectedIndex >= 0
        If gbConsenso Then
            CalcolaEstremiGrafico()
            GestisciAppEnvelope(pBox_AppEnvelope)
            GestisciPuntoSelezione(0)
            pBox_AppEnvelope.Refresh()
        End If
        If Not gbStart Then CalcolaPerformance()
    End Sub

    ''' <summary>
    ''' Suggested gas-cooler pressure (transcritical plant): ud_SC follows the optimum for Te and the
    ''' gas-cooler outlet temperature and is locked; unchecked, it is editable again where box_SC is.
    ''' </summary>
    Private Sub ck_SuggestGCP_CheckedChanged(sender As Object, e As EventArgs) Handles ck_SuggestGCP.CheckedChanged
        ud_SC.Enabled = Not ck_SuggestGCP.Checked AndAlso box_SC.Enabled
        If ck_SuggestGCP.Checked AndAlso box_SkTk.SelectedIndex = 1 Then ud_SC.Value = optimizeGasCoolerPressure()
        If Not gbStart Then CalcolaPerformance()
    End Sub

    ''' <summary>
    ''' Fan speed of an EC condensing unit: CalcTc reads box_fanSpeed, so Tc is found again; setting
    ''' ud_Tc recalculates when it changes, otherwise the calculation is called here.
    ''' </summary>
    Private Sub box_fanSpeed_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_fanSpeed.SelectedIndexChanged
        If gbStart OrElse Not gbIsAirCondUnit OrElse box_Unit.SelectedIndex < 0 Then Exit Sub
        Dim tcPrima As Decimal = ud_Tc.Value
        AcquisizioneSingleInputAirUnit(gbUnitàCondensantiAria.Prestazioni, box_Unit.SelectedIndex)
        ud_Tc.Value = gbUM(5).CustomUM(gbUnitàCondensantiAria.CalcTc(box_Unit.SelectedIndex, gbUM(5).ReverseCustomUM(ud_Ta.Value), -1))
        If tcPrima = ud_Tc.Value And gbOKCalcUnit Then CalcolaPerformance()
    End Sub

    ''' <summary>
    ''' Open-drive compressors (no motor supply): index 0 runs them at their 50 Hz speed (NomSpeed),
    ''' index 1 at their 60 Hz speed (Speed60Hz); the speed is the ud_F_n of each active row.
    ''' </summary>
    Private Sub box_speedDisp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles box_speedDisp.SelectedIndexChanged
        If box_speedDisp.SelectedIndex < 0 Then Exit Sub
        Dim ud As NumericUpDown
        Dim box As ComboBox
        Dim velocità As Integer

        gbInternal = True
        For n As Integer = 1 To contaCompName
            box = CType(Panel2.Controls("box_Comp_" & n), ComboBox)
            If box.SelectedIndex < 0 Then Continue For
            ud = CType(Panel2.Controls("ud_F_" & n), NumericUpDown)
            With Compressori(box.SelectedIndex, "index")
                velocità = If(box_speedDisp.SelectedIndex = 0, .NomSpeed, .Speed60Hz)
            End With
            If velocità >= ud.Minimum AndAlso velocità <= ud.Maximum Then ud.Value = velocità
        Next
        gbInternal = False
        If Not gbStart Then CalcolaPerformance()
    End Sub

#End Region

    ''' <summary>
    ''' SteelBlue frame around the form and its panels, as TecData.Panel_Paint draws.
    ''' </summary>
    Private Sub Panel_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint, Panel1.Paint, Panel3.Paint, Panel4.Paint,
        Panel5.Paint, Panel6.Paint, Panel7.Paint, Panel8.Paint, Panel9.Paint, Panel10.Paint

        Dim P As Control = CType(sender, Control)
        e.Graphics.DrawRectangle(Pens.SteelBlue, P.ClientRectangle.X, P.ClientRectangle.Y, P.ClientSize.Width - 1, P.ClientSize.Height - 1)
    End Sub

End Class
