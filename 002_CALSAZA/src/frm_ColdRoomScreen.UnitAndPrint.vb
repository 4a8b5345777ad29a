' Converts the cold room's wall, ceiling and floor conductivity inputs between the two units
' offered in box_CRunit, and runs the print flow. Index 0 divides each control's limit and value
' by condfactor and shows W/(m K); any other index multiplies by it and shows BTU/(h ft °F).
' Printing goes from the frm_print options to the printer dialog and then a preview of
' PrintDocument1, and each print run begins by resetting the page counters.
Partial Public Class frm_ColdRoomScreen
    Inherits System.Windows.Forms.Form

    Private Sub box_CRunit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles box_CRunit.SelectedIndexChanged

        ' Values are read before any Maximum changes, because lowering a NumericUpDown's Maximum
        ' below its Value pulls the Value down to it.
        Dim wall, ceil, floor As Double
        wall = ud_CRcondwall.Value
        ceil = ud_CRcondceil.Value
        floor = ud_CRcondfloor.Value

        If box_CRunit.SelectedIndex = 0 Then

            ud_CRcondwall.Maximum = ud_CRcondwall.Maximum / condfactor
            ud_CRcondwall.Value = wall / condfactor
            ud_CRcondceil.Maximum = ud_CRcondceil.Maximum / condfactor
            ud_CRcondceil.Value = ceil / condfactor
            ud_CRcondfloor.Maximum = ud_CRcondfloor.Maximum / condfactor
            ud_CRcondfloor.Value = floor / condfactor

            lbl_CRcondceil_UM.Text = "W/(m K)"
            lbl_CRcondwall_UM.Text = "W/(m K)"
            lbl_CRcondfloor_UM.Text = "W/(m K)"

        Else

            ' Maximum is raised before Value is set, because a Value above Maximum throws.
            ud_CRcondwall.Maximum = ud_CRcondwall.Maximum * condfactor
            ud_CRcondwall.Value = wall * condfactor
            ud_CRcondceil.Maximum = ud_CRcondceil.Maximum * condfactor
            ud_CRcondceil.Value = ceil * condfactor
            ud_CRcondfloor.Maximum = ud_CRcondfloor.Maximum * condfactor
            ud_CRcondfloor.Value = floor * condfactor

            lbl_CRcondceil_UM.Text = "BTU/(h ft °F)"
            lbl_CRcondwall_UM.Text = "BTU/(h ft °F)"
            lbl_CRcondfloor_UM.Text = "BTU/(h ft °F)"

        End If

    End Sub

    Private Sub cmd_CRprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_CRprint.Click
        ' frm_print is disposed even when printing fails.
        Try

        ' The printer dialog and preview open only when frm_print returns OK.
        If frm_print.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDialog1.Document = PrintDocument1
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintPreviewDialog1.Document = PrintDocument1
                ' Mono's PrintDialog leaves a printing controller on the document, which its preview would print through
                PrintPreviewDialog1.Document.PrintController = New Drawing.Printing.StandardPrintController
                PrintPreviewDialog1.ShowDialog()
            End If
        End If

        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally
            frm_print.Dispose()
        End Try

    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        ' Resetting here makes every print or preview start again at page 1 of 2.
        gbIndexPage = 1
        gbTotPage = 2
    End Sub

End Class
