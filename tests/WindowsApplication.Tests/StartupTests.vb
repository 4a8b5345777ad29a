' The program's start: a layout button of the chooser frm_Main_Prev opens frm_Main, whose Load reads the shipped
' catalogue (/PRIBEVIO-CO2/frdata.fdb) into the TK and SK compressor lists and draws the p-h chart background.
Public Class StartupTests

    <Fact>
    Public Sub LayoutButtonOpensTheMainFormWithTheCatalogue()
        Dim chooser = WindowsApplication.My.MyProject.Forms.frm_Main_Prev
        chooser.Show()
        chooser.cmd_1MT_B.PerformClick()

        Dim main = WindowsApplication.My.MyProject.Forms.frm_Main
        Assert.True(main.Visible)
        Assert.False(chooser.Visible)
        Assert.Equal(4, main.box_1MT_CN1.Items.Count)
        Assert.Equal(3, main.box_B_CN1.Items.Count)
        Assert.Contains("400 V / 50 Hz", main.box_PS.Items.Cast(Of Object).Select(Function(o) o.ToString))
        Assert.Contains(main.ph_Chart.Series.Cast(Of DataVisualization.Charting.Series), Function(s) s.Name = "Campana (1)" AndAlso s.Points.Count > 0)
        ' Closing the main form brings the chooser back.
        main.Close()
        Assert.True(chooser.Visible)
    End Sub

End Class
