' Jobs of the main screen on the shipped data: the language menu, the technical-data window of a compressor,
' the air-unit mode and the Info window.
Public Class MainScreenTests

    ''' <summary>
    ''' Closes any open main screen, opens the start screen on the family named by famiglia (the
    ''' first one when it is Nothing), clicks Start and returns the default main-screen instance for
    ''' the caller to inspect.
    ''' </summary>
    Friend Shared Function Principale(Optional famiglia As String = Nothing) As frmMainScreen
        CALSAZA.My.MyProject.Forms.frmMainScreen.Close() ' one left open by another test would keep its family
        Dim start = CALSAZA.My.MyProject.Forms.frmStartScreen
        start.Show()
        start.box_Family.SelectedIndex = If(famiglia Is Nothing, 0, start.box_Family.FindStringExact(famiglia))
        start.cmd_Start.PerformClick()
        Return CALSAZA.My.MyProject.Forms.frmMainScreen
    End Function

    <Fact>
    Public Sub LanguageMenu_RecaptionsTheScreenFromTheDictionary()
        Dim f = Principale()
        ' Looks up the language menu item whose Tag equals the given number; First throws if no
        ' item carries that tag.
        Dim lingua = Function(tag As Integer) f.mListaLingue.First(Function(m) CInt(m.Tag) = tag)
        Assert.Equal("Open", f.mOpen.Text)
        ' The row header is kept so the test can show that switching language recaptions the
        ' performance table as well as the menus.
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
        ' The table is read in Shown, while the window is up, and the window is closed there so
        ' the test can go on to its assertions; cell (1, 0) should hold the compressor name.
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

    <Fact>
    Public Sub AirUnitMode_ShowsFanSpeedAndPrintAllAndDrawsTheEnvelope()
        LibreriaGrafica.gbMinX = 0 : LibreriaGrafica.gbMaxX = 0 ' the envelope limits of a program just started
        Dim f = Principale("Air cooled condensing units")
        Assert.True(f.gbIsAirCondUnit)
        Assert.True(f.box_fanSpeed.Visible AndAlso f.lbl_fanSpeed.Visible AndAlso f.cmd_PrintAllEcoDesignDec.Visible)
        ' Both limits were zeroed above, so a maximum above the minimum shows that opening the
        ' screen drew the envelope.
        Assert.True(LibreriaGrafica.gbMaxX > LibreriaGrafica.gbMinX)
        f.Close()
    End Sub

    <Fact>
    Public Sub InfoMenu_OpensTheAboutWindow()
        Dim f = Principale()
        Dim about = CALSAZA.My.MyProject.Forms.frmAbout
        Dim logo As Object = Nothing
        ' Same pattern as the Info button test: the logo is captured while the window is shown,
        ' then the window is closed.
        AddHandler about.Shown, Sub()
                                    logo = about.pBox_Logo.Image
                                    about.Close()
                                End Sub
        f.mInfo.PerformClick()
        Assert.NotNull(logo)
        f.Close()
    End Sub

End Class
