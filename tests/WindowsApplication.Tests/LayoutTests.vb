' The chooser's six layouts and the operating mode, as a user takes them: button, inputs, Calculate.
Public Class LayoutTests

    Private Shared Function Totale(f As frm_Main) As Double
        Return CDbl(f.tblResult.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "TOT").Cells(1).Value)
    End Function

    <Fact>
    Public Sub EachLayoutButton_OpensTheMainFormThatCalculates()
        Dim chooser = WindowsApplication.My.MyProject.Forms.frm_Main_Prev
        For Each b In {chooser.cmd_NoFGas, chooser.cmd_1MT, chooser.cmd_1MT_E, chooser.cmd_1MT_B, chooser.cmd_1MT_B_E, chooser.cmd_1MT_B_onlyLT}
            chooser.Show()
            b.PerformClick()
            Dim f = WindowsApplication.My.MyProject.Forms.frm_Main
            Assert.True(f.Visible, b.Name)
            f.opt_Calc_1.Checked = True
            ' three MT and LT compressors give the parallel compressors of the Eco layouts enough flash gas
            f.ud_1MT_FS1.Value = 3
            f.ud_B_FS1.Value = 3
            f.cmd_Calc.PerformClick()
            Assert.True(Totale(f) > 0, b.Name)
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub Subcritical_ReadsACondensingTemperature_AndTranscriticalAPressureAgain()
        Dim f = Principale()
        f.opt_Calc_1.Checked = True
        f.cmd_Calc.PerformClick()
        Dim tk As Double = Totale(f)

        f.opt_SK.Checked = True
        ' condensing temperature below the critical point, subcooling in K
        Assert.InRange(f.ud_pHD.Value, 0D, 31D)
        f.cmd_Calc.PerformClick()
        ' a lower condensing pressure than 89 bar gives more capacity from the same compressors
        Assert.True(Totale(f) > tk)

        f.opt_TK.Checked = True
        Assert.Equal(89D, f.ud_pHD.Value)
        f.cmd_Calc.PerformClick()
        Assert.Equal(tk, Totale(f), 3)
        f.Close()
    End Sub

End Class
