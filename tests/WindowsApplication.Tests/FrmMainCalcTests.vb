Imports System.Reflection

' frm_Main's calculation helpers, on the form that the chooser opens (booster layout) with the shipped data.
Public Class FrmMainCalcTests

    <Fact>
    Public Sub InitLoad_FollowsLinearProfile()
        Dim f = Principale()
        f.box_LoadProfileMT.SelectedIndex = 1
        f.ud_RefMT.Value = 100
        f.ud_minLoadAmbTempMT.Value = 10
        f.ud_NomLoadAmbTempMT.Value = 30
        f.Ud_minLoadFractionMT.Value = 40
        ' InitLoad is what the seasonal loop calls at each ambient temperature (the seasonal mode is licensed)
        Dim initLoad As MethodInfo = GetType(frm_Main).GetMethod("InitLoad", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim ciclo As New Cycle
        For Each caso In {New Double() {0, 40}, New Double() {20, 70}, New Double() {30, 100}}
            initLoad.Invoke(f, New Object() {caso(0), ciclo})
            Assert.Equal(caso(1), ciclo.MT(0).Qtarget, 6)
        Next
        f.Close()
    End Sub

    <Fact>
    Public Sub HeatRecovery_SplitPointAddedAndRemoved()
        Dim f = Principale()
        f.cmd_Calc.PerformClick()
        Dim tbl = f.tblHeatRecovery
        Dim righe = tbl.Rows.Count
        Dim qTot As Double = Enumerable.Range(0, righe).Sum(Function(r) CDbl(tbl(3, r).Value))
        Assert.True(qTot > 0)

        f.box_HR.SelectedIndex = 1
        f.txt_Temp.Text = "60"
        f.cmd_addTemp.PerformClick()
        Assert.Equal(righe + 1, tbl.Rows.Count)
        Assert.Equal(qTot, Enumerable.Range(0, tbl.Rows.Count).Sum(Function(r) CDbl(tbl(3, r).Value)), 1)

        f.cmd_delTemp.PerformClick()
        Assert.Equal(righe, tbl.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub Seasonal_CityBoxListsTheWeatherFiles()
        Dim f = Principale()
        f.sbloccato = True ' the seasonal mode behind the licence check
        f.cmd_Seasonal.PerformClick()
        Assert.Equal({"Milan", "Rome"}, f.box_refCity.Items.Cast(Of String).OrderBy(Function(c) c))
        Assert.Equal("Milan", f.box_refCity.SelectedItem)
        f.box_refCity.SelectedItem = "Rome"
        Assert.Contains("Rome", f.lbl_weatherSource.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Seasonal_YearlyEnergyShownFromKJ()
        Dim f = Principale()
        For r = 1 To 12 : f.tbl_seasYearResults.Rows(f.tbl_seasYearResults.Rows.Add("0")).HeaderCell.Value = "-" : Next
        Dim priv = BindingFlags.NonPublic Or BindingFlags.Instance
        GetType(frm_Main).GetMethod("UMExport", priv).Invoke(f, {f.gbUM})
        ' The yearly MT energy of the seasonal run, kJ (10 kW x 8760 h x 3600 s), in the slot after the 64 inputs
        CType(GetType(frm_Main).GetField("gbTempUM", priv).GetValue(f), List(Of Double))(64) = 10 * 8760 * 3600
        GetType(frm_Main).GetMethod("InitUMInput", priv).Invoke(f, {f.gbUM})
        Assert.Equal("Refrigerating Energy MT [MWh]", f.tbl_seasYearResults.Rows(0).HeaderCell.Value)
        Assert.Equal("88", f.tbl_seasYearResults(0, 0).Value.Trim) ' 87.6 MWh, shown without decimals
        f.Close()
    End Sub

End Class
