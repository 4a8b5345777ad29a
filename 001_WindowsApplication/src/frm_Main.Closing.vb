Partial Class frm_Main

    ' Closing the main form shows the layout chooser again; its VisibleChanged disposes this form.
    Private Sub frm_Main_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frm_Main_Prev.Show()
    End Sub

End Class
