' On load, shows the logo with white made transparent and the version as major.minor. On close,
' the image is taken off the picture box before being disposed, so the box never holds a disposed
' bitmap.
Imports System
Public Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim logo As New Bitmap(Application.StartupPath & "\figures\logo\logo_welrevio.emf")
        logo.MakeTransparent(Color.White)
        pBox_Logo.Image = logo

        lbl_Version.Text = "Welrevio Selection Software 3 (Version: " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ")"


    End Sub

    Private Sub frmAbout_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dim logo As Image = pBox_Logo.Image
        pBox_Logo.Image = Nothing
        If logo IsNot Nothing Then logo.Dispose()
    End Sub
End Class
