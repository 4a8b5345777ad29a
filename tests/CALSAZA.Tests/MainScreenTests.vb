' Jobs of the main screen on the shipped data: the language menu and the technical-data window of a compressor.
Public Class MainScreenTests

    Private Shared Function Principale() As frmMainScreen
        Dim start = CALSAZA.My.MyProject.Forms.frmStartScreen
        start.Show()
        start.box_Family.SelectedIndex = 0
        start.cmd_Start.PerformClick()
        Return CALSAZA.My.MyProject.Forms.frmMainScreen
    End Function

    <Fact>
    Public Sub LanguageMenu_RecaptionsTheScreenFromTheDictionary()
        Dim f = Principale()
        Dim lingua = Function(tag As Integer) f.mListaLingue.First(Function(m) CInt(m.Tag) = tag)
        Assert.Equal("Open", f.mOpen.Text)
        Dim intestazione = f.tblPerformance.Rows(0).HeaderCell.Value
        lingua(1).PerformClick()
        Assert.Equal("Apri", f.mOpen.Text)
        Assert.NotEqual(intestazione, f.tblPerformance.Rows(0).HeaderCell.Value)
        lingua(2).PerformClick()
        Assert.Equal("Open", f.mOpen.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub InfoButton_OpensTheTechnicalDataOfTheCompressor()
        Dim f = Principale()
        Dim tec = CALSAZA.My.MyProject.Forms.TecData
        Dim righe As Integer = 0, nome As String = ""
        AddHandler tec.Shown, Sub()
                                  righe = tec.tblTec.RowCount
                                  nome = CStr(tec.tblTec(1, 0).Value)
                                  tec.Close()
                              End Sub
        f.cmd_info_1.PerformClick()
        Assert.True(righe > 5)
        Assert.Equal(f.box_Comp_1.Text, nome)
        f.Close()
    End Sub

End Class
