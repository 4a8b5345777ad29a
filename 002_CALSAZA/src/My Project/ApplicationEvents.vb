Namespace My

    Partial Friend Class MyApplication

        ' True when the program was started with a saved selection file (.pribevio) as its first argument.
        Public openedByFile As Boolean
        Public openedSelection As String

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            If e.CommandLine.Count > 0 AndAlso IO.File.Exists(e.CommandLine(0)) Then
                openedByFile = True
                openedSelection = e.CommandLine(0)
            End If
        End Sub

    End Class

End Namespace
