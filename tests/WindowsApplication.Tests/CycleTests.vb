''' <summary>
''' Cycle.Calc and Cycle.Selection on a small catalogue built here (one transcritical and one
''' booster model with plausible polynomials), over the refrigerant library beside the program.
''' </summary>
Public Class CycleTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before each one. The frm_Main
    ''' default instance lasts across tests, so the units list is built only while it is empty.
    ''' Set_Fluids gets the FluidsA folder beside the test assembly, with a trailing backslash.
    ''' </summary>
    Public Sub New()
        LibreriaRefrigerante.Set_Fluids(IO.Path.GetDirectoryName(GetType(CycleTests).Assembly.Location) & "\FluidsA\")
        ' The cycle reads the units and settings of the frm_Main default instance: the units as its Load reads them.
        Dim principale = WindowsApplication.My.MyProject.Forms.frm_Main
        If principale.gbUM.Count = 0 Then
            ' The list is read from a folder under the common documents folder, and
            ' impostaUMStandard is then applied to it.
            principale.gbUM.CreateList(Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\")
            GestioneUM.impostaUMStandard(principale.gbUM)
        End If
    End Sub

    ''' <summary>
    ''' Each model gets the same three frequency-correction polynomials and one motor in slot 0,
    ''' with NomF 50 and NomV 400. kw and amp need at least six entries, because the loop reads
    ''' indices 0 to 5.
    ''' </summary>
    Private Shared Function Modello(nome As String, tipo As String, q() As Double, pw() As Double, qm() As Double, lx() As Double, ly() As Double, kw() As Double, amp() As Double, mra As Double) As Compressor
        Dim c As New Compressor With {.CName = nome, .CNameStd = nome, .Refrigerant = "R744", .Type = tipo, .MaxFrequency = 70,
            .PolyQ = q, .PolyP = pw, .PolyM = qm, .Te_limit = lx, .Tc_limit = ly,
            .PolyfQ = {0.98, -0.02, 0, 0, 0, 0, 0, -0.01, 0, 0}, .PolyfP = {1.02, 0.03, 0, 0, 0, 0, 0, 0.01, 0, 0}, .PolyfCurr = {1.0, 0.02, 0, 0, 0, 0, 0, 0.005, 0, 0}}
        c.NomF(0) = 50 : c.NomV(0) = 400 : c.MRA(0) = mra
        For k = 0 To 5
            c.W_Coef(0, k) = kw(k) : c.I_Coef(0, k) = amp(k)
        Next
        Return c
    End Function

    Private Shared Function CatalogoTK() As List(Of Compressor)
        ' Read in pairs, lim and limy give the vertices (-20,35), (-20,120), (5,120) and (5,50).
        ' Both TK models hold the same two array objects, so changing an entry through one model
        ' changes the other.
        Dim lim = {-20.0, -20, 5, 5, 0, 0, 0, 0}, limy = {35.0, 120, 120, 50, 0, 0, 0, 0}
        Return New List(Of Compressor) From {
            Modello("TK 2-7", "TK", {43659.0, 1131.9, -170.1, 0, -4.41, 0, 0, 0, 0, 0}, {-994.4, -9.04, 149.16, 0, 1.356, 0, 0, 0, 0, 0}, {0.24892, 0.007112, -0.000588, 0, -0.0000168, 0, 0, 0, 0, 0}, lim, limy,
                    {1.808, 5.424, 9.04, 12.656, 16.272, 19.888}, {4.68, 11.05, 17.41, 23.78, 30.14, 36.51}, 31),
            Modello("TK 4-12", "TK", {74844.0, 1940.4, -291.6, 0, -7.56, 0, 0, 0, 0, 0}, {-1698.4, -15.44, 254.76, 0, 2.316, 0, 0, 0, 0, 0}, {0.42672, 0.012192, -0.001008, 0, -0.0000288, 0, 0, 0, 0, 0}, lim, limy,
                    {3.088, 9.264, 15.44, 21.616, 27.792, 33.968}, {6.94, 17.81, 28.68, 39.55, 50.42, 61.29}, 51)}
    End Function

    Private Shared Function CatalogoSK() As List(Of Compressor)
        ' The one SK model's envelope pairs up as (-50,-25), (-50,5), (-20,10) and (-20,-15).
        Return New List(Of Compressor) From {
            Modello("SK3 4-7", "SK", {28728.0, 478.8, -319.2, 0, -5.32, 0, 0, 0, 0, 0}, {5315.625, 39.375, 106.3125, 0, 0.7875, 0, 0, 0, 0, 0}, {0.121056, 0.0020176, -0.0003744, 0, -0.00000624, 0, 0, 0, 0, 0},
                    {-50.0, -50, -20, -20, 0, 0, 0, 0}, {-25.0, 5, 10, -15, 0, 0, 0, 0}, {0.5, 1.5, 2.5, 3.5, 4.5, 5.5}, {1.5, 3.2, 4.9, 6.6, 8.3, 10.0}, 12)}
    End Function

    ''' <summary>Booster with flash gas bypass: 90 bar / 35 °C, receiver 38 bar, MT -10 °C, LT -30 °C.</summary>
    Private Shared Function Booster(tk As List(Of Compressor), sk As List(Of Compressor)) As Cycle
        Dim c As New Cycle With {.TK_Application = True, .pHD = 90, .THD = 35, .pMD = 38}
        ' These indexed flags are the ones the parallel-compression test switches: it turns c(2)
        ' off and c(3) on.
        c(4) = True : c(2) = True
        With c.MT(0)
            .t0 = -10 : .EvOH = 5 : .POH = 3 : .FS(0) = 2 : .VS(0) = 1 : .F(0) = 50 : .CN(0) = 1
        End With
        With c.Boost
            .t0 = -30 : .EvOH = 5 : .POH = 3 : .FS(0) = 1 : .CN(0) = 0
        End With
        ' SetMotorComp is called after both levels are filled in, with the same catalogues later
        ' given to Calc and Selection.
        c.SetMotorComp(tk, sk)
        Return c
    End Function

    ''' <summary>Balance of the cycle (compressors + evaporators - gas cooler), relative to the power.</summary>
    Private Shared Sub BilancioChiuso(c As Cycle)
        ' The factor 1000 puts P_tot on the scale of BilancioPP: with P_tot at 20, an imbalance of
        ' up to 200 still passes.
        Assert.InRange(Math.Abs(c.BilancioPP) / (c.P_tot * 1000), 0, 0.01)
    End Sub

    <Fact>
    Public Sub Check_BoosterWithFlashGasBypass_CapacitiesBalanceAndCop()
        Dim tk = CatalogoTK(), sk = CatalogoSK()
        Dim c = Booster(tk, sk)
        Dim wps As New List(Of WorkingPoint), note As String = ""

        Assert.True(c.Calc(wps, tk, sk, note))
        Assert.InRange(c.Q_MT(0), 20, 400)
        Assert.InRange(c.Q_LT, 2, 100)
        Assert.InRange(c.COP_tot, 1.2, 4)
        Assert.Equal(c.P_MT(0) + c.P_LT, c.P_tot, 6)
        BilancioChiuso(c)
        ' the receiver splits the gas cooler flow into flash gas (8) and liquid (5)
        Dim m = Function(n As String) wps(c.id(wps, n)).m
        Assert.Equal(m("3"), m("8") + m("5"), 3)
        Assert.Equal(m("5"), m("6") + m("LT1"), 3)
    End Sub

    <Fact>
    Public Sub Check_ParallelCompression_TakesTheFlashGas()
        Dim tk = CatalogoTK(), sk = CatalogoSK()
        Dim c = Booster(tk, sk)
        c(2) = False : c(3) = True
        c.Eco.CN(0) = 0 : c.Eco.FS(0) = 1 : c.Eco.VS(0) = 1 : c.Eco.F(0) = 60
        Dim wps As New List(Of WorkingPoint), note As String = ""

        Assert.True(c.Calc(wps, tk, sk, note))
        ' The expected flash flow is the mass flow at point 3 times the quality Q at point 4, and
        ' E1 must carry exactly that.
        Dim e1 = wps(c.id(wps, "E1")), w4 = wps(c.id(wps, "4")), flash = wps(c.id(wps, "3")).m * CDbl(w4.Q)
        Assert.Equal(flash, e1.m, 3)
        ' the receiver inlet (4) blends liquid and vapour in entropy as in enthalpy
        Dim pa As Double = w4.p * 100000
        Dim sl As Double = LibreriaRefrigerante.s_B("R744", LibreriaRefrigerante.T_B("R744", pa)), sv As Double = LibreriaRefrigerante.s_D("R744", LibreriaRefrigerante.T_D("R744", pa))
        Assert.Equal(sl + CDbl(w4.Q) * (sv - sl), w4.S, 0)
        Assert.True(c.P_Eco > 0)
        Assert.Equal(c.P_MT(0) + c.P_Eco, c.P_tot, 6)
        BilancioChiuso(c)
    End Sub

    <Fact>
    Public Sub LimitCheck_EnvelopeOfAllEightVertices_InsideAndAbove()
        Dim tk = CatalogoTK(), sk = CatalogoSK()
        ' an envelope that fills the eight vertices of the limit table, with no closing x = y entry
        For Each m In tk
            ' The models are changed before Booster is built, so SetMotorComp and LimitCkCycle see
            ' the vertices (-20,35), (-20,100), (-10,120), (5,120), (15,110), (15,56), (5,45) and
            ' (-10,35).
            m.Te_limit = {-20.0, -20, -10, 5, 15, 15, 5, -10} : m.Tc_limit = {35.0, 100, 120, 120, 110, 56, 45, 35}
        Next
        Dim c = Booster(tk, sk)
        ' -1 means every level is within its envelope; raising pHD to 125 gives 1, the MT level.
        Assert.Equal(-1, c.LimitCkCycle(tk, sk))
        c.pHD = 125 ' above the 120 bar edge: MT level (1) out of limits
        Assert.Equal(1, c.LimitCkCycle(tk, sk))
    End Sub

    <Fact>
    Public Sub Selection_CoversTheTargetOrNamesTheLevel()
        Dim tk = CatalogoTK(), sk = CatalogoSK()
        Dim c = Booster(tk, sk)
        c.MT(0).Qtarget = 45 : c.Boost.Qtarget = 6 : c.FreqTarget = -1
        Dim wps As New List(Of WorkingPoint), note As String = ""

        ' Selection returns -1 when every target is covered. Calc then rates the chosen
        ' compressors, which must give at least 98% of each target, and at most 130% for MT and
        ' 150% for LT.
        Assert.Equal(-1, c.Selection(wps, tk, sk, New ProgressBar))
        Assert.True(c.Calc(wps, tk, sk, note))
        Assert.InRange(c.Q_MT(0), 45 * 0.98, 45 * 1.3)
        Assert.InRange(c.Q_LT, 6 * 0.98, 6 * 1.5)

        Dim grande = Booster(tk, sk)
        grande.MT(0).Qtarget = 5000 : grande.Boost.Qtarget = 6 : grande.FreqTarget = -1
        ' A 5000 MT target is beyond this catalogue, so Selection returns 1, the level it cannot
        ' cover. The point list passed here is not read afterwards.
        Assert.Equal(1, grande.Selection(New List(Of WorkingPoint), tk, sk, New ProgressBar))
    End Sub

End Class
