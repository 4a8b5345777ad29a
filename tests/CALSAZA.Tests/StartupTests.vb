' The program's start: frmStartScreen lists the families of the shipped database, Start opens frmMainScreen
' on the chosen family, which lists its compressors and rates the first one.
Public Class StartupTests

    <Fact>
    Public Sub StartScreenOpensTheMainScreenOnTheChosenFamily()
        Dim start = CALSAZA.My.MyProject.Forms.frmStartScreen
        start.Show()
        Assert.True(start.DBisRight)
        Assert.True(start.box_Family.Items.Count > 1)
        start.box_Family.SelectedIndex = 0
        start.cmd_Start.PerformClick()

        Dim main = CALSAZA.My.MyProject.Forms.frmMainScreen
        Assert.Equal(0, main.box_Family.SelectedIndex)
        Assert.True(main.box_Comp_1.Items.Count > 1)
        Assert.False(String.IsNullOrEmpty(main.box_Refrigerant.Text))
        ' The first row of the rating table is the refrigerating capacity of the selected compressor.
        Assert.True(CDbl(main.tblPerformance(main.tblPerformance.ColumnCount - 1, 0).Value) > 0)
        main.Close()
    End Sub

End Class
