' Removes every column from tblPerformanceDetails whenever opt_1 becomes checked or unchecked.
Partial Public Class TecData
    Inherits System.Windows.Forms.Form

    Private Sub opt_1_CheckedChanged(sender As Object, e As EventArgs) Handles opt_1.CheckedChanged
        tblPerformanceDetails.Columns.Clear()

    End Sub

End Class
