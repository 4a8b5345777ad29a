Imports System.IO

' frm_Main's own handlers, on the form that the chooser opens (booster layout) with the shipped data.
Public Class HandlersTests

    <Fact>
    Public Sub Calculate_FillsCycleAndResultsOfBothLevels()
        ' Principale opens the booster layout through the chooser. Each test works on the frm_Main
        ' default instance and closes it at the end, so the next access builds a new form.
        Dim f = Principale()
        f.cmd_Calc.PerformClick()
        Assert.True(f.tblCycle.RowCount > 5)
        ' ToDictionary keys the rows by their first cell and would throw on a repeated level name.
        ' Cells(1) holds the capacity and Cells(2) the power.
        Dim righe = f.tblResult.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) CStr(r.Cells(0).Value), Function(r) r)
        ' first column: capacity, second: power input; both levels run with a positive capacity and power
        For Each livello In {"First Medium Temperature", "Low Temperature (Booster)", "TOT"}
            Assert.True(CDbl(righe(livello).Cells(1).Value) > 0, livello)
            Assert.True(CDbl(righe(livello).Cells(2).Value) > 0, livello)
        Next
        Assert.True(f.ph_Chart.Series("puntiCiclo").Points.Count > 5)
        f.Close()
    End Sub

    <Fact>
    Public Sub Calculate_SecondMediumTemperatureLevel_EveryLevelPositive_TotIsTheirSum()
        Dim f = Principale()
        ' check calculation: MT1 (two TK 2-4) takes the flash gas of both MT levels and the booster discharge
        f.opt_Calc_1.Checked = True : f.ud_1MT_FS1.Value = 2 : f.ck_2MT.Checked = True : f.ud_2MT_t0.Value = -5D
        f.cmd_Calc.PerformClick()
        Dim q = f.tblResult.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) CStr(r.Cells(0).Value), Function(r) CDbl(r.Cells(1).Value))
        Dim livelli = {"First Medium Temperature", "Second Medium Temperature", "Low Temperature (Booster)"}
        Assert.All(livelli, Sub(l) Assert.True(q(l) > 0, l))
        ' TOT must equal the sum of the three levels to within 0.01.
        Assert.InRange(q("TOT") - livelli.Sum(Function(l) q(l)), -0.01, 0.01)
        f.Close()
    End Sub

    <Fact>
    Public Sub LoadProfile_LinearEnablesItsInputs_ConstantDisablesThem()
        Dim f = Principale()
        Dim campi = {f.ud_NomLoadAmbTempMT2, f.ud_minLoadAmbTempMT2, f.Ud_minLoadFractionMT2}
        f.ck_2MT.Checked = True
        f.box_LoadProfileMT2.SelectedIndex = 1
        Assert.All(campi, Sub(c) Assert.True(c.Enabled))
        f.box_LoadProfileMT2.SelectedIndex = 0
        Assert.All(campi, Sub(c) Assert.False(c.Enabled))
        ' Linear on a level that is off leaves the profile locked
        f.box_LoadProfileMT2.SelectedIndex = 1
        ' The order matters: Linear is picked first, then the level is unticked, and the inputs
        ' must still end up disabled.
        f.ck_2MT.Checked = False
        Assert.All(campi, Sub(c) Assert.False(c.Enabled))
        f.Close()
    End Sub

    <Fact>
    Public Sub SaveThenOpen_GivesTheSameInputsBack()
        ' GetTempFileName creates an empty file, which SalvaProgetto then writes.
        Dim file As String = Path.GetTempFileName()
        Dim a = Principale()
        a.ud_pHD.Value = 95.5D
        a.ud_THD.Value = 35.2D
        a.ud_1MT_t0.Value = -8D
        a.ud_B_t0.Value = -32D
        a.ud_B_FS1.Value = 2
        a.ud_NomLoadAmbTempMT.Value = 31.5D
        a.ud_T1.Value = 6D
        ' The snapshot also takes minDPint and gbOptionSelect(0), which the test never sets, so
        ' their defaults must come back too. Assert.Equal compares the two arrays element by
        ' element.
        Dim valori = Function(f As frm_Main) New Object() {f.opt_TK.Checked, f.ud_pHD.Value, f.ud_THD.Value, f.ud_1MT_t0.Value, f.ck_B.Checked, f.ud_B_t0.Value, f.ud_B_FS1.Value,
                                                            f.ud_NomLoadAmbTempMT.Value, f.ud_T1.Value, f.minDPint, f.gbOptionSelect(0)}
        Dim prima = valori(a)
        a.SalvaProgetto(file)
        ' one line per value of the .ftcs layout
        Assert.Equal(163, IO.File.ReadAllLines(file).Length)
        a.Close()

        Dim b = Principale()
        b.ApriProgetto(file)
        ' The file is deleted before the comparison, so it is gone even when the assertion fails.
        IO.File.Delete(file)
        Assert.Equal(prima, valori(b))
        b.Close()
    End Sub

    <Fact>
    Public Sub FlashGasTank_Unticked_CalculatesTheCycleWithoutTank_TickedGivesItsInputsBack()
        Dim f = Principale()
        f.opt_Calc_1.Checked = True
        f.ck_FGas.Checked = False
        f.cmd_Calc.PerformClick()
        ' single stage: only the MT level, fed straight from the gas cooler
        Dim livelli = f.tblResult.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToList
        Assert.Equal({"First Medium Temperature", "TOT"}, livelli)
        ' Given the two rows just checked, Rows(1) is TOT.
        Assert.True(CDbl(f.tblResult.Rows(1).Cells(1).Value) > 0)
        ' While the tank is unticked, the intermediate pressure, the tank box and ck_B are all
        ' disabled.
        Assert.False(f.ud_pMD.Enabled OrElse f.box_FGas.Enabled OrElse f.ck_B.Enabled)
        f.ck_FGas.Checked = True
        Assert.True(f.ud_pMD.Enabled AndAlso f.box_FGas.Enabled AndAlso f.ck_B.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub SuggestGasCoolerPressure_OptimumFollowsTheOutletTemperature_UntickedIsEditable()
        Dim f = Principale()
        f.ud_1MT_t0.Value = -10D
        f.ud_THD.Value = 35D
        f.ck_suggestP.Checked = True
        ' Liao at -10 °C and 35 °C: 89.6 bar, 30 °C: 74.9 bar
        Assert.InRange(f.ud_pHD.Value, 89.5D, 89.7D)
        Assert.False(f.ud_pHD.Enabled)
        ' While the box is ticked, the suggested pressure is recalculated when THD changes, and
        ' ud_pHD stays locked until the box is unticked.
        f.ud_THD.Value = 30D
        Assert.InRange(f.ud_pHD.Value, 74.8D, 75D)
        f.ck_suggestP.Checked = False
        Assert.True(f.ud_pHD.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub Units_PressureInMPa_SubcriticalKeepsTheCondensingTemperature_EnvelopeAxisHoldsTheLimits()
        Dim um2 As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\PRIBEVIO-CO2\UM2.txt"
        ' UM2.txt is read as bytes first and written back in the Finally block, so whatever the
        ' units dialog saves is undone.
        Dim salvato As Byte() = File.ReadAllBytes(um2)
        Dim f = Principale()
        f.opt_SK.Checked = True
        ' Options > Units: the pressure in MPa, then Save
        Dim dialogo = WindowsApplication.My.MyProject.Forms.frmUnitScreen
        ' The handler runs once the dialog is shown, picks MPa on box_7 and saves. Close sits in
        ' Finally, so the dialog is closed even when the lookup or the save throws.
        Dim scegli As EventHandler = Sub(s, e)
                                         Try
                                             Dim box = CType(dialogo.Controls("box_7"), ComboBox)
                                             box.SelectedIndex = box.Items.IndexOf("MPa")
                                             dialogo.cmd_Save.PerformClick()
                                         Finally
                                             dialogo.Close()
                                         End Try
                                     End Sub
        AddHandler dialogo.Shown, scegli
        Try
            f.mUnits.PerformClick()
        Finally
            ' Removing the handler keeps later uses of the dialog's default instance from choosing
            ' MPa again.
            RemoveHandler dialogo.Shown, scegli
            File.WriteAllBytes(um2, salvato)
        End Try
        Assert.Equal("MPa", f.gbUM(7).Unità)
        ' With opt_SK ticked, the pHD label asks for a condensing temperature in the unit of
        ' gbUM(5), while pMD is shown in the chosen MPa.
        Assert.Equal("Condensing Temperature [" & f.gbUM(5).Unità & "]:", f.lbl_pHD.Text)
        Assert.Equal("Intermediate Pressure [MPa]:", f.lbl_pMD.Text)
        ' the booster's envelope reaches down to a condensing temperature of -25 °C (1.67 MPa): the axis starts a step (1 MPa) below
        Dim pMin As Double = LibreriaRefrigerante.p_D("R744", 273.15 - 25) / 1000000
        Assert.InRange(LibreriaGraficaEnvelope.gbMinY, pMin - 1, pMin)
        f.Close()
    End Sub

End Class
