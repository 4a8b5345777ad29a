' Dialog that collects three customer lines. Load marks Print as the OK and accept button and
' takes label texts from the main screen dictionary. Print stores the lines in
' frmMainScreen.gbCustomerLines and then closes.
Imports System

Public Class frm_print

    Private Sub cmd_Print_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd_Print.Click

        frmMainScreen.gbCustomerLines = New String() {txt_line1.Text, txt_line2.Text, txt_line3.Text}

        Me.Close()

    End Sub

    Private Sub frm_print_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmd_Print.DialogResult = Windows.Forms.DialogResult.OK
        AcceptButton = cmd_Print

        With frmMainScreen.gbDizionario
            lbl_coupling.Text = .Desc2(2111) & ":"
            Label2.Text = .Desc2(2112) & ":"
            Label3.Text = .Desc2(250) & ":"
            cmd_Print.Text = .Desc2(38)
        End With
    End Sub
End Class
