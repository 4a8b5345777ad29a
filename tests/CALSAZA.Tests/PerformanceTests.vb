''' <summary>
''' Rating through Performance / PerformanceTOT with compressors built here (SK, R744, no motor,
''' envelope Te -50..-10 °C, Tc -20..10 °C) and put into a ListWelrevioCompressors.
''' </summary>
Public Class PerformanceTests

    ''' <summary>
    ''' Ratings made with these compressors differ only through the name and the two polynomials,
    ''' because the reference conditions and the envelope are the same for each one.
    ''' </summary>
    Private Shared Function MakeComp(name As String, q() As Double, p() As Double) As Compressor
        Dim c As New Compressor With {.CName = name, .Type = "SK", .Refrigerant = "R744", .OH_Ref = 10, .Tasp_Ref = 999, .SC_Ref = 0, .Tliq_Ref = 999}
        ' ReDim Preserve gives the parameter a new ten-entry copy padded with zeros, so {20000,
        ' 500, -150} becomes three coefficients followed by seven zero terms.
        ReDim Preserve q(9) : ReDim Preserve p(9)
        c.PolyQ = q : c.PolyP = p
        ' Read in pairs, the limits give the vertices (-50,-20), (-50,10), (-10,10) and (-10,-20),
        ' a rectangle, with the last four slots left at zero.
        c.Te_limit = New Double() {-50, -50, -10, -10, 0, 0, 0, 0}
        c.Tc_limit = New Double() {-20, 10, 10, -20, 0, 0, 0, 0}
        Return c
    End Function

    ''' <summary>
    ''' The compressors go straight into the private xLista by reflection, and xCount is set to the
    ''' same length. A compressor's position in the argument list is the index later given as
    ''' Compressor.
    ''' </summary>
    Private Shared Function MakeList(ParamArray comps() As Compressor) As ListWelrevioCompressors
        Dim l As New ListWelrevioCompressors
        Dim t As Type = GetType(ListWelrevioCompressors)
        CType(t.GetField("xLista", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(l), List(Of Compressor)).AddRange(comps)
        t.GetField("xCount", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(l, comps.Length)
        Return l
    End Function

    ''' <summary>
    ''' Every input the rating reads is rewritten here, so a reused Performance starts each case
    ''' from the same settings. Only the compressor index, fs, Te, Tc and SC change between cases.
    ''' </summary>
    Private Shared Sub SetPoint(p As Performance, idx As Integer, fs As Integer, Te As Double, Tc As Double, SC As Double)
        With p
            .Refrigerant = "R744" : .Compressor = idx : .FS = fs : .VS = 0 : .StepValue = 100
            .Te = Te : .Tc = Tc : .Flag_OH = 0 : .OH = 10 : .Flag_SC = 0 : .SC = SC
            .Flag_EvOH = 1 : .EvOH_Perc = 100 : .OilMaxTemp = 130
        End With
    End Sub

    ' Jobs §5.1: PolyQ {20000, 500, -150}, PolyP {1200, -5, 25} at -35/-5 °C give 3250 W / 1250 W
    ' at the catalogue superheat and saturated liquid; subcooling and superheat then correct them.
    <Fact>
    Public Sub RatingGivesPolynomialWithSuperheatAndSubcoolingCorrections()
        ' The expected figures come from the first three terms: 20000 + 500·(-35) - 150·(-5) =
        ' 3250 for capacity, and 1200 - 5·(-35) + 25·(-5) = 1250 for power.
        Dim comps = MakeList(MakeComp("SK-1", {20000, 500, -150}, {1200, -5, 25}))
        Dim p As New Performance
        SetPoint(p, 0, 1, -35, -5, 0)
        p.DefineWorkingPoints(comps, 0)
        Assert.Equal("", p.ErrorCode)
        Assert.Equal(3250, p.CoolingCapacity_FS, 0)
        Assert.Equal(1250, p.PowerInput_FS, 0)
        Assert.Equal(p.CoolingCapacity_FS + p.PowerInput_FS, p.CondenserCapacity_FS, 3)
        Assert.True(p.Tdis_FS > -5)

        ' The baseline values are kept because the same Performance object is reused, and each
        ' DefineWorkingPoints call overwrites them.
        Dim q0 As Double = p.CoolingCapacity_FS, m0 As Double = p.MassFlow_Asp_FS, rho0 As Double = p.RefrigerantDensity

        ' 5 K subcooling: same mass flow and power, capacity up by the liquid enthalpy drop (cp 1.5..3.5 kJ/kg K)
        SetPoint(p, 0, 1, -35, -5, 5)
        p.DefineWorkingPoints(comps, 0)
        Assert.Equal(m0, p.MassFlow_Asp_FS, 6)
        Assert.Equal(1250, p.PowerInput_FS, 0)
        ' The capacity gain times 3600, divided by the mass flow, is an enthalpy rise that must
        ' lie between 7500 and 17500, that is 5 K times the stated cp bounds in J/kg K.
        Assert.InRange((p.CoolingCapacity_FS - q0) * 3600 / m0, 5 * 1500, 5 * 3500)

        ' 20 K superheat instead of the catalogue 10 K: mass flow follows the suction density
        SetPoint(p, 0, 1, -35, -5, 0)
        ' OH is set after SetPoint because SetPoint resets it to 10.
        p.OH = 20
        p.DefineWorkingPoints(comps, 0)
        Assert.Equal(m0 * p.RefrigerantDensity / rho0, p.MassFlow_Asp_FS, 6)
        Assert.True(p.RefrigerantDensity < rho0)
    End Sub

    <Fact>
    Public Sub PointOutsideEnvelopeGivesErrorCode1UnlessUnlocked()
        Dim comps = MakeList(MakeComp("SK-1", {20000, 500, -150}, {1200, -5, 25}))
        Dim p As New Performance
        ' Te -5 lies above the -10 edge of the rectangle, so the check returns 1. With LimitCkOFF
        ' the same call clears ErrorCode, which shows the code is rewritten on every call.
        SetPoint(p, 0, 1, -5, -5, 0)
        Assert.Equal(1, p.PerformanceLimitCk(comps))
        p.DefineWorkingPoints(comps, 0)
        Assert.Equal("1", p.ErrorCode)
        p.LimitCkOFF = True
        p.DefineWorkingPoints(comps, 0)
        Assert.Equal("", p.ErrorCode)
    End Sub

    <Fact>
    Public Sub TwoRowsAddUpInTotal()
        Dim comps = MakeList(MakeComp("S", {3000}, {1000}), MakeComp("L", {8000}, {2500}))
        Dim ciclo As New PerformanceTOT
        ' Rows are 1-based while compressor indices are 0-based: row 1 takes S with fs 1 and row 2
        ' takes L with fs 2. The totals count row 2 twice: 3000 + 2·8000 = 19000 and 1000 + 2·2500
        ' = 6000.
        For i As Integer = 1 To 2
            ciclo.AddSingleComp()
            SetPoint(ciclo(i), i - 1, i, -30, 0, 0)
            ciclo.Coll(i).DefineWorkingPoints(comps, 0)
            ciclo.Coll(i).CalcOilPerformance(comps)
        Next
        ciclo.DefineTotal()
        Assert.Equal(2, ciclo.CountSingleComp)
        Assert.Equal(3, ciclo.PTotalComp.FS)
        Assert.Equal(3000 + 2 * 8000, ciclo.PTotalComp.CoolingCapacity_FS, 0)
        Assert.Equal(1000 + 2 * 2500, ciclo.PTotalComp.PowerInput_FS, 0)
        Assert.Equal(ciclo(1).MassFlow_Mand_FS + ciclo(2).MassFlow_Mand_FS, ciclo.PTotalComp.MassFlow_Mand_FS, 6)
    End Sub

    <Fact>
    Public Sub SelectionPicksSmallestCompressorCoveringTarget()
        Dim comps = MakeList(MakeComp("S", {3000}, {1000}), MakeComp("M", {6000}, {1800}), MakeComp("L", {9000}, {2500}))
        Dim ciclo As New PerformanceTOT
        ciclo.AddSingleComp()
        SetPoint(ciclo(1), 0, 1, -30, 0, 0)
        ' The target is set before CompressorSelection runs. With constant capacities of 3000,
        ' 6000 and 9000, the smallest one at or above 5000 is M, at index 1.
        ciclo.CalcSingleTarget(5000)
        ciclo(1).CompressorSelection(comps)
        Assert.Equal(1, ciclo(1).Compressor)
        Assert.Equal("M", ciclo(1).CName)
        ciclo(1).DefineWorkingPoints(comps, 0)
        Assert.True(ciclo(1).EvaporatorCapacity_FS >= 5000)
    End Sub

End Class
