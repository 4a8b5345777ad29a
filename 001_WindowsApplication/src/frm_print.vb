''' <summary>
''' Print options: the customer, project and note lines printed on page 1 and, from frm_Main, the
''' sections to print. frm_ZoomHP sets Height 120, which hides the rows of check boxes.
''' </summary>
Public Class frm_print

    Private Sub cmd_Print_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd_Print.Click

        ' Lines are kept in the order customer, project, note, each at most 25 characters because
        ' of the text boxes' MaxLength.
        frm_Main.CustomerLines = New String() {txt_line1.Text, txt_line2.Text, txt_line3.Text}

        Me.Close()

    End Sub
End Class
