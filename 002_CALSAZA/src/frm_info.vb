''' <summary>
''' Form class that handles its own Load event with a handler that does nothing.
''' </summary>
Public Class frm_info

    Private Sub frm_info_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
