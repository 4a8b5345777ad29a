Public Class OilCoolerWaterTests

    ' Water oil cooler of frm_OilCoolerScreen, one- and two-pass.
    Private Shared Function Raffreddatore() As OilCooler_Water
        Dim c As New OilCooler_Water
        For p As Integer = 0 To 1
            c.Min_WaterFlow(p) = 200 + 100 * p
            c.Max_WaterFlow(p) = 1000
            c.Coeff_mQoil(p) = 0.1
            c.Coeff_hH2O(p, 0) = 2000
            c.Coeff_hOil(p, 0) = 500
            c.Coeff_DP(p, 1) = 0.5
            c.Coeff_DP(p, 2) = 2
        Next
        Return c
    End Function

    ' When the duty is below what the minimum water flow already exchanges, WaterFlow(Q, ...)
    ' answers -1 and the flow per unit is the one-argument WaterFlow of the pass configuration,
    ' i.e. its minimum admissible flow.
    <Fact>
    Public Sub DutyBelowMinimumFlowTakesTheMinimumWaterFlow()
        Dim c = Raffreddatore()
        ' About 185 is exchanged already at the minimum flow; 100 is below it.
        Assert.Equal(-1.0, c.WaterFlow(100, 30, 80, 79, 900, 0))
        Assert.Equal(200.0, c.WaterFlow(0))
        Assert.Equal(300.0, c.WaterFlow(1))
        ' ... and the pressure drop is the one at that flow.
        Assert.Equal(c.PressureDrop(200.0, 0), c.PressureDrop(100, 30, 80, 79, 900, 0))
    End Sub

    ' Water as warm as the oil exchanges nothing (every trial of the search is NaN): the duty is
    ' above what the maximum flow exchanges, so WaterFlow answers 0, and in finite time.
    <Fact>
    Public Sub WaterAsWarmAsTheOilGivesNoFlow()
        Dim c = Raffreddatore()
        Dim calcolo = Threading.Tasks.Task.Run(Function() c.WaterFlow(100, 80, 80, 79, 900, 0))
        Assert.True(calcolo.Wait(10000), "WaterFlow does not end")
        Assert.Equal(0.0, calcolo.Result)
        ' With no flow there is no pressure drop to show either.
        Assert.Equal(0.0, c.PressureDrop(100, 80, 80, 79, 900, 0))
    End Sub

End Class
