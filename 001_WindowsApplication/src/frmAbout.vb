''' <summary>
''' The About dialog shows a logo loaded from the program folder, with its white pixels made
''' transparent, and the major and minor version; when the form closes, it releases that image.
''' </summary>
Public Class frmAbout
    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The file must sit under the executable's folder, or this constructor throws.
        Dim bmp_Logo As Bitmap = New System.Drawing.Bitmap(Application.StartupPath + "\figures\logo\logo_welrevio.emf")
        bmp_Logo.MakeTransparent(Color.White)
        Me.pBox_Logo.Image = bmp_Logo
        'information about the software 
        Me.lbl_Version.Text = "Welrevio Selection Software - Carbon Dioxide (Version: " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ")"
    End Sub

    Private Sub frmAbout_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dim img_Logo As Image = Me.pBox_Logo.Image
        ' Clearing the picture box before disposing keeps it from painting an image that has
        ' already been disposed.
        Me.pBox_Logo.Image = Nothing
        If img_Logo IsNot Nothing Then img_Logo.Dispose()
    End Sub
End Class
