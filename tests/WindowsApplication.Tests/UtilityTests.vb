Imports System.IO

Public Class UtilityTests

    <Fact>
    Public Sub TabPageModule_HideAndShow_PutsPagesBackAtTheirIndex()
        Using tc As New TabControl()
            For Each n In {"tabInput", "tabSelection", "tabOutput"}
                tc.TabPages.Add(New TabPage() With {.Name = n})
            Next
            TabPageModule.ClearTabPage(tc)
            ' TabPageModule must keep the hidden pages so that ShowTabPage can bring them back by
            ' name.
            TabPageModule.HideTabPage(tc, "tabSelection")
            TabPageModule.HideTabPage(tc, "tabOutput")
            Assert.Equal({"tabInput"}, tc.TabPages.Cast(Of TabPage).Select(Function(p) p.Name))

            ' Index -1 puts tabOutput at the end, then tabSelection goes in at index 1, between
            ' tabInput and tabOutput.
            TabPageModule.ShowTabPage(tc, "tabOutput", -1)
            TabPageModule.ShowTabPage(tc, "tabSelection", 1)
            TabPageModule.ShowTabPage(tc, "tabSelection", 1) ' already shown: nothing happens
            Assert.Equal({"tabInput", "tabSelection", "tabOutput"}, tc.TabPages.Cast(Of TabPage).Select(Function(p) p.Name))
        End Using
    End Sub

    <Fact>
    Public Sub Liao_OptimumPressure_AndItsInverse()
        ' t0 -10 °C, gas cooler outlet 35 °C: (2.778 + 0.157)·35 + (-3.81 - 9.34) = 89.575 bar
        Assert.Equal(89.575, frm_Main.pOptLiao(-10, 35), 6)
        ' Feeding 89.575 bar back at t0 -10 must give 35 °C, so TOptLiao inverts pOptLiao.
        Assert.Equal(35.0, frm_Main.TOptLiao(-10, frm_Main.pOptLiao(-10, 35)), 6)
    End Sub

    <Fact>
    Public Sub GetTindex_MapsTheEndsOfTheSeasonalGrid()
        ' Grid of the seasonal loop: 263.2, 264 ... 307, 307.5 -> 46 steps
        Assert.Equal(0, frm_Main.getTindex(263.2D, 263.2D, 307.5D, 1D))
        ' Points between grid steps map to the step below, so 263.5 gives 0 and 264.1 gives 1; the
        ' last point 307.5 is index 45, and 309, beyond the grid, is held at 45.
        Assert.Equal(0, frm_Main.getTindex(263.5D, 263.2D, 307.5D, 1D))
        Assert.Equal(1, frm_Main.getTindex(264.1D, 263.2D, 307.5D, 1D))
        Assert.Equal(45, frm_Main.getTindex(307.5D, 263.2D, 307.5D, 1D))
        Assert.Equal(45, frm_Main.getTindex(309D, 263.2D, 307.5D, 1D))
    End Sub

    <Fact>
    Public Sub RoundS_PassesDashAndRoundsNumbers()
        Assert.Equal("-", frm_Main.RoundS("-", 3))
        ' The expected text also goes through CStr, so its decimal separator follows the same
        ' culture as RoundS.
        Assert.Equal(CStr(0.123), frm_Main.RoundS(CStr(0.12345678), 3))
    End Sub

    <Fact>
    Public Sub Activation_RefusesAWrongKey_AndWritesNothing()
        ' The shared activation ini's existence and write time are recorded so the test can show
        ' that a refused key leaves the file as it was.
        Dim ini As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\PRIBEVIO-CO2.ini"
        Dim existed As Boolean = File.Exists(ini)
        Dim stamp As Date = If(existed, File.GetLastWriteTimeUtc(ini), Date.MinValue)
        Using f As New frm_activation()
            Assert.False(f.Attiva("Mario Rossi", "Acme", "mario@acme.example", "0123456789abcdef0123456789abcdef"))
        End Using
        Assert.Equal(existed, File.Exists(ini))
        If existed Then Assert.Equal(stamp, File.GetLastWriteTimeUtc(ini))
    End Sub

End Class
