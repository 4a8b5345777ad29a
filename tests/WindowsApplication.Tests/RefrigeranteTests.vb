''' <summary>
''' LibreriaRefrigerante's public property functions on R744, as the cycle code calls them (T in K,
''' p in Pa), over the refrigerant library that the build puts next to the program with FluidsA.
''' </summary>
Public Class RefrigeranteTests

    Public Sub New()
        ' As frm_Main does at load: the fluid folder beside the program.
        Assert.Equal("Success, no error", LibreriaRefrigerante.Set_Fluids(IO.Path.GetDirectoryName(GetType(RefrigeranteTests).Assembly.Location) & "\FluidsA\"))
    End Sub

    <Fact>
    Public Sub SaturationPressureAndTemperatureAreInverse_UnknownFluidGivesStatusText()
        Dim p As Double = LibreriaRefrigerante.p_D("R744", 263.15)
        Assert.InRange(p / 100000, 25.9, 27.1)
        Assert.Equal(263.15, CDbl(LibreriaRefrigerante.T_D("R744", p)), 6)
        Assert.Equal("Failure, index error", LibreriaRefrigerante.T_D("R999", 100000))
    End Sub

    <Fact>
    Public Sub GasCoolerOutletAboveCriticalPressure_TphReturnsTheTemperature()
        Dim h As Double = LibreriaRefrigerante.h_Tp("R744", 308.15, 9000000)
        Assert.InRange(h, 280000, 330000)
        Assert.Equal(308.15, LibreriaRefrigerante.T_ph("R744", 9000000, h), 5)
    End Sub

    <Fact>
    Public Sub FlashToReceiverPressure_IsTwoPhaseBetweenSaturatedEnds()
        Dim h As Double = LibreriaRefrigerante.h_Tp("R744", 308.15, 9000000)
        Dim Tsat As Double = LibreriaRefrigerante.T_D("R744", 4000000)
        Dim x As Double = CDbl(LibreriaRefrigerante.x_ph("R744", 4000000, h))
        Assert.InRange(x, 0.05, 0.95)
        Assert.Equal(Tsat, LibreriaRefrigerante.T_ph("R744", 4000000, h), 6)
        Assert.Equal(h, LibreriaRefrigerante.h_pq("R744", 4000000, x), 0)
        Assert.Equal("-", LibreriaRefrigerante.x_ph("R744", 4000000, CDbl(LibreriaRefrigerante.h_D("R744", Tsat)) + 1000))
    End Sub

    <Fact>
    Public Sub IsentropicCompressionFromEvaporator_TpsKeepsEntropy()
        Dim p0 As Double = LibreriaRefrigerante.p_D("R744", 238.15)
        Dim s As Double = LibreriaRefrigerante.s_Tp("R744", 248.15, p0)
        Dim T2 As Double = LibreriaRefrigerante.T_ps("R744", 9000000, s)
        Assert.InRange(T2, 340, 450)
        Assert.Equal(s, LibreriaRefrigerante.s_Tp("R744", T2, 9000000), 4)
        Assert.True(LibreriaRefrigerante.h_Tp("R744", T2, 9000000) > LibreriaRefrigerante.h_Tp("R744", 248.15, p0))
    End Sub

End Class
