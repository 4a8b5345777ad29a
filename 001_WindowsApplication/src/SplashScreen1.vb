' On load, shows two logos read from figures\logo under the startup folder, and makes white in the
' first one transparent.
Imports System.Drawing
Imports System.Windows.Forms


Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim f_logo As Bitmap = New Bitmap(Application.StartupPath & "\figures\logo\logo_welrevio.emf")
        Dim f_logo_co2 As Bitmap = New Bitmap(Application.StartupPath & "\figures\logo\Logo CO2 48x48 pixel.gif")
        Call f_logo.MakeTransparent(Color.White)
        pBox_Logo_Prev.Image = f_logo
        pBox_Logo_CO2.Image = f_logo_co2
        ' Appends to the designer text, so version 2.5 adds " v2.5".
        lbl_logo.Text &= " v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor

    End Sub

End Class
