' Handles the main form's selection buttons, its menu items, the form's border painting and print
' setup. A selection button picks one of two cycles, runs its calculation against the shared WPs
' and compressor lists, and then does one of two things. On success it shows the output tab,
' refreshes heat recovery and output, and copies the cycle's values back into the input controls
' through AggiornaInput. On failure it hides the output tab and disables printing. mPrint_Click
' sets up frm_print from the result tabs that are present, then passes PrintDocument1 through the
' print and preview dialogs, and PrintDocument1_BeginPrint resets the page counters and page map
' before pages are drawn.
Imports System.Linq
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports System.Drawing

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form


#Region "Windows-Events Handlers"

    ''' <summary>
    ''' Both selection buttons share this handler, and the sender's Name chooses the cycle: cmd_Sel1
    ''' gives idx 0 and any other sender gives idx 1. gbSel keeps the 1-based choice, 1 or 2.
    ''' </summary>
    Private Sub cmd_Sel1_Click(sender As System.Object, e As System.EventArgs) Handles cmd_Sel1.Click, cmd_Sel2.Click

        Dim calcOk As Boolean
        Dim My_b As New Button
        My_b = CType(sender, Button)
        Dim idx As Integer
        Dim head As String = "R744"

        If My_b.Name = "cmd_Sel1" Then idx = 0 Else idx = 1

        gbSel = idx + 1

        ' When Calc returns False the handler stops before any output is built, so this
        ' selection's results are neither shown nor printable.
        calcOk = CicliSel(idx).Calc(WPs, Compressors, SK_Compressors, "")
        If Not calcOk Then
            HideTabPage(tabC, "tabOutput")
            mPrint.Enabled = False
            Exit Sub
        End If

        GestioneHeatRecovery(head, WPs, 0)

        ShowTabPage(tabC, "tabOutput", -1)
        mPrint.Enabled = True
        ' Heat recovery is handled first, then the heat-recovery box is reset to its first entry
        ' before the output for the selected cycle is built.
        box_HR.SelectedIndex = 0

        ' The envelope for printing is captured last, after output, inputs and the selection point
        ' have been updated for this cycle.
        GestioneOutput(CicliSel(idx), WPs)
        tabC.SelectedTab = tabOutput
        AggiornaInput(CicliSel(idx))
        GestisciPuntoSelezione()
        AcquisisciEnvelopePerStampa()
    End Sub
    ''' <summary>
    ''' Copies a calculated cycle back into the input tab. Controls are found by composed names,
    ''' with p running over three MT group boxes and c over two columns in each.
    ''' </summary>
    Private Sub AggiornaInput(ByRef Ciclo As Cycle)

        Dim ck As New CheckBox
        Dim ud As New NumericUpDown
        Dim box As New ComboBox
        Dim gb As New GroupBox

        ' With On Error Resume Next, a control name that is not found or a value outside a
        ' NumericUpDown's Minimum to Maximum range makes only that statement fail, and filling
        ' continues with the next one.
        On Error Resume Next

        Dim prefix As String
        Dim suffix As String

        For p = 0 To 2

            ' For example, p = 1 gives prefix "2", so the group is gBox_2MT and its checkbox is
            ' ck_2MT_C2.
            prefix = CStr(p + 1)
            gb = CType(tabInput.Controls("gBox_" & prefix & "MT"), GroupBox)
            ck = CType(gb.Controls("ck_" & prefix & "MT_C2"), CheckBox)
            If Ciclo.MT(p).C2 Then
                ck.CheckState = CheckState.Checked
            Else
                ck.CheckState = CheckState.Unchecked
            End If

            For c = 0 To 1
                suffix = CStr(c + 1)
                box = CType(gb.Controls("box_" & prefix & "MT_CN" & suffix), ComboBox)
                box.SelectedIndex = Ciclo.MT(p).CN(c)

                ' The F field is written only when NPRacks is False and opt_Calc_1 is checked, and
                ' its value is first passed through gbUM(9).CustomUM. FS and VS are written in
                ' every case.
                If Not Ciclo.NPRacks Then
                    If opt_Calc_1.Checked Then
                        ud = CType(gb.Controls("ud_" & prefix & "MT_F" & suffix), NumericUpDown)
                        ud.Value = CDec(gbUM(9).CustomUM(Ciclo.MT(p).F(c)))
                    End If
                End If

                ud = CType(gb.Controls("ud_" & prefix & "MT_FS" & suffix), NumericUpDown)
                ud.Value = CDec(Ciclo.MT(p).FS(c))
                ud = CType(gb.Controls("ud_" & prefix & "MT_VS" & suffix), NumericUpDown)
                ud.Value = CDec(Ciclo.MT(p).VS(c))
            Next
        Next
        '***********************************************
        '   Boost
        '***********************************************
        gb = gBox_B

        ' Boost uses fixed controls, and unlike MT its F field is written whatever the NPRacks and
        ' calculation option settings are.
        ck = ck_B_C2
        If Ciclo.Boost.C2 Then
            ck.CheckState = CheckState.Checked
        Else
            ck.CheckState = CheckState.Unchecked
        End If

        For c = 0 To 1
            suffix = CStr(c + 1)
            box = CType(gb.Controls("box_B_CN" & suffix), ComboBox)
            box.SelectedIndex = Ciclo.Boost.CN(c)

            ud = CType(gb.Controls("ud_B_F" & suffix), NumericUpDown)
            ud.Value = CDec(gbUM(9).CustomUM(Ciclo.Boost.F(c)))
            ud = CType(gb.Controls("ud_B_FS" & suffix), NumericUpDown)
            ud.Value = CDec(Ciclo.Boost.FS(c))
            ud = CType(gb.Controls("ud_B_VS" & suffix), NumericUpDown)
            ud.Value = CDec(Ciclo.Boost.VS(c))

        Next
        '*************************************************
        '   Economizer
        '*************************************************
        gb = gBox_E

        ' For the economizer, CN, FS and VS are written in every case.
        ck = ck_E_C2
        If Ciclo.Eco.C2 Then
            ck.CheckState = CheckState.Checked
        Else
            ck.CheckState = CheckState.Unchecked
        End If

        For c = 0 To 1

            suffix = CStr(c + 1)
            box = CType(gb.Controls("box_E_CN" & suffix), ComboBox)

            box.SelectedIndex = Ciclo.Eco.CN(c)
            ud = CType(gb.Controls("ud_E_FS" & suffix), NumericUpDown)
            ud.Value = CDec(Ciclo.Eco.FS(c))
            ud = CType(gb.Controls("ud_E_VS" & suffix), NumericUpDown)
            ud.Value = CDec(Ciclo.Eco.VS(c))

            ' The F and step fields are filled only when EcoConfig is True.
            If Ciclo.EcoConfig Then
                ud = CType(gb.Controls("ud_E_F" & suffix), NumericUpDown)
                ud.Value = CDec(gbUM(9).CustomUM(Ciclo.Eco.F(c)))
                ud = CType(gb.Controls("ud_E_step" & suffix), NumericUpDown)
                ud.Value = CDec(Ciclo.Eco.StepParz(c))
            End If
        Next
    End Sub

#End Region

#Region "Other Step Events Handlers (Part A)"

    ''' <summary>
    ''' Opens one of two web addresses, chosen by isCina.
    ''' </summary>
    Private Sub mInt_1_Click(sender As System.Object, e As System.EventArgs) Handles mInt_1.Click

        If Not isCina Then
            Process.Start("https://www.compressor-maker.example/en/")
        Else
            Process.Start("www.compressor-maker-cn.example")
        End If

    End Sub
    ''' <summary>
    ''' Despite its name, this handles a double-click on the form and minimizes it.
    ''' </summary>
    Private Sub mMinimize_Click(sender As System.Object, e As System.EventArgs) Handles Me.DoubleClick
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub mInfo_Click(sender As System.Object, e As System.EventArgs) Handles mInfo.Click
        frmAbout.ShowDialog()
    End Sub
    ''' <summary>
    ''' Draws a light-blue rectangle inset 5 pixels from the form's edges, and disposes the pen
    ''' created for each paint.
    ''' </summary>
    Private Sub frm_main_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Dim myPen As New Pen(Brushes.LightBlue)
        e.Graphics.DrawRectangle(myPen, 5, 5, Me.Width - 10, Me.Height - 10)
        myPen.Dispose()
    End Sub
    ''' <summary>
    ''' The options window is shown non-modally, so these Enabled changes apply to the window that
    ''' is already open. The seasonal and heat-recovery fields are locked when sbloccato is False or
    ''' cmd_Seasonal is visible.
    ''' </summary>
    Private Sub mOptions_Click(sender As System.Object, e As System.EventArgs) Handles mSettings.Click

        frmOption.Show()
        If (Not sbloccato) OrElse (cmd_Seasonal.Visible) Then
            frmOption.ud_MTpipSHseas.Enabled = False
            frmOption.ud_LTpipSHseas.Enabled = False
            frmOption.ud_MT2pipSHseas.Enabled = False
            frmOption.ud_apHR.Enabled = False
            frmOption.ud_pHRmax.Enabled = False
            frmOption.ud_pHRmin.Enabled = False
        End If
    End Sub
    Private Sub mPrint_Click(sender As System.Object, e As System.EventArgs) Handles mPrint.Click
        Try
        frm_print.ck_tdnTable.Visible = True
        frm_print.ck_IO.Visible = True
        frm_print.ck_Diagrams.Visible = True
        ' The seasonal print option appears only when the seasonal results tab is present.
        If tabC.TabPages.Contains(tabSeasResults) Then
            frm_print.ck_printSeas.Visible = True
        Else
            frm_print.ck_printSeas.Visible = False
        End If

        If tabC.TabPages.Contains(tabSeasResults) Then
            ' With seasonal results but no output tab, printing is forced to seasonal content
            ' only: the other three options are unchecked and disabled.
            If Not tabC.TabPages.Contains(tabOutput) Then
                mPrint.Enabled = True
                frm_print.ck_printSeas.Checked = True
                frm_print.ck_IO.Enabled = False
                frm_print.ck_tdnTable.Enabled = False
                frm_print.ck_Diagrams.Enabled = False
                frm_print.ck_IO.Checked = False
                frm_print.ck_tdnTable.Checked = False
                frm_print.ck_Diagrams.Checked = False
            End If
        End If

        frm_print.Height = 180

        If (frm_print.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            PrintDialog1.Document = PrintDocument1
            If (PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                ' Even after both dialogs are accepted, nothing is previewed when all four content
                ' options are unchecked.
                If frm_print.ck_tdnTable.Checked = False AndAlso frm_print.ck_IO.Checked = False AndAlso frm_print.ck_Diagrams.Checked = False AndAlso frm_print.ck_printSeas.Checked = False Then
                    MsgBox("No content selected!", MsgBoxStyle.Critical)
                Else
                    PrintPreviewDialog1.Document = PrintDocument1
                    ' Mono's PrintDialog leaves a printing controller on the document, which its preview would print through
                    PrintDocument1.PrintController = New Drawing.Printing.StandardPrintController
                    ' Showing the preview is what runs the document's print events, including
                    ' BeginPrint.
                    PrintPreviewDialog1.ShowDialog()
                End If
            End If
        End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        ' This runs after the Try block, so the print form is disposed whether or not an exception
        ' message was shown.
        frm_print.Dispose()
    End Sub

    ''' <summary>
    ''' Resets IndexPage to 1 and builds the Page map. Each branch leaves Page with entries 0 to 10,
    ''' where entries 0–5 map to page 1 and 6–10 to page 2, and TotPage at 3.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        Dim mt2active As Boolean = False

        IndexPage = 1
        TotPage = 0

        Select Case CicloStampato.ConfigInt
            Case -1, 0   ' standard booster (no MT2, IHX24 or ECO24)
                ReDim Page(10)
                TotPage = 3
                ReDim Page(10)
                Page(0) = 1
                Page(1) = 1
                Page(2) = 1
                Page(3) = 1
                Page(4) = 1
                Page(5) = 1
                Page(6) = 2
                Page(7) = 2
                Page(8) = 2
                Page(9) = 2
                Page(10) = 2
            Case 1, 3, 5, 8
                ' MT2 counts as active if any of the three MT circuits has C2 set.
                For c = 0 To 2
                    If CicloStampato.MT(c).C2 Then mt2active = True
                Next
                If mt2active = False Then
                    ReDim Page(10)
                    TotPage = 3
                    ReDim Page(10)
                    Page(0) = 1
                    Page(1) = 1
                    Page(2) = 1
                    Page(3) = 1
                    Page(4) = 1
                    Page(5) = 1
                    Page(6) = 2
                    Page(7) = 2
                    Page(8) = 2
                    Page(9) = 2
                    Page(10) = 2
                Else
                    ReDim Page(10)
                    TotPage = 3
                    ReDim Page(10)
                    Page(0) = 1
                    Page(1) = 1
                    Page(2) = 1
                    Page(3) = 1
                    Page(4) = 1
                    Page(5) = 1
                    Page(6) = 2
                    Page(7) = 2
                    Page(8) = 2
                    Page(9) = 2
                    Page(10) = 2
                End If

            Case 15
                ' The later ReDim resizes Page to 11 entries, so its final size does not depend on
                ' pXL_Area.Count.
                ReDim Page(pXL_Area.Count - 1)
                TotPage = 3
                ReDim Page(10)
                Page(0) = 1
                Page(1) = 1
                Page(2) = 1
                Page(3) = 1
                Page(4) = 1
                Page(5) = 1
                Page(6) = 2
                Page(7) = 2
                Page(8) = 2
                Page(9) = 2
                Page(10) = 2
            Case Else
                ReDim Page(pXL_Area.Count - 1)
                TotPage = 3
                ReDim Page(10)
                Page(0) = 1
                Page(1) = 1
                Page(2) = 1
                Page(3) = 1
                Page(4) = 1
                Page(5) = 1
                Page(6) = 2
                Page(7) = 2
                Page(8) = 2
                Page(9) = 2
                Page(10) = 2
        End Select

        ' One extra page is counted for seasonal results, only when that option is checked and the
        ' tab exists. For example, 3 becomes 4.
        If frm_print.ck_printSeas.Checked AndAlso tabC.TabPages.Contains(tabSeasResults) Then
            TotPage += 1
        End If
    End Sub
#End Region

End Class
