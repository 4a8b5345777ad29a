Imports System.Drawing.Printing

''' <summary>
''' Handlers driven through the forms (main screen opened on the first family of the
''' shipped DB, as frmStartScreen opens it); message boxes are closed as they come up.
''' </summary>
Public Class HandlersTests

    Private Shared ReadOnly Property Main As frmMainScreen
        Get
            Dim f = CALSAZA.My.MyProject.Forms.frmMainScreen
            If Not f.Visible Then f.Show()
            Application.DoEvents()
            Return f
        End Get
    End Property

    ''' <summary>Runs azione with a timer that answers every message box (any other open form).</summary>
    Private Shared Sub ChiudiMessaggi(azione As Action, ParamArray nostri() As Form)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If Array.IndexOf(nostri, f) < 0 AndAlso f.Modal Then f.Close()
                               Next
                           End Sub
        t.Start()
        Try
            azione()
        Finally
            t.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub CalcButtonRecalculates()
        Dim f = Main
        f.tblPerformance.Columns.Clear()
        f.cmd_Calc.PerformClick()
        Assert.True(f.tblPerformance.ColumnCount > 1)
        Assert.True(frmMainScreen.Ciclo.PTotalComp.CoolingCapacity_FS > 0)
    End Sub

    <Fact>
    Public Sub SecondCompressorRowAddsToTheTotal()
        Dim f = Main
        f.ck_C2.Checked = False
        Dim q1 As Double = frmMainScreen.Ciclo.PTotalComp.CoolingCapacity_FS
        f.ck_C2.Checked = True
        Assert.Equal(2, f.contaCompName)
        Assert.Equal(2, frmMainScreen.Ciclo.CountSingleComp)
        Assert.Equal(q1 + frmMainScreen.Ciclo(2).CoolingCapacity_FS, frmMainScreen.Ciclo.PTotalComp.CoolingCapacity_FS, 3)
        f.ck_C2.Checked = False
        Assert.Equal(1, f.contaCompName)
        Assert.Equal(q1, frmMainScreen.Ciclo.PTotalComp.CoolingCapacity_FS, 3)
        ' ticking row 4 takes the rows above with it
        f.ck_C4.Checked = True
        Assert.True(f.ck_C3.Checked AndAlso f.ck_C2.Checked)
        Assert.Equal(4, frmMainScreen.Ciclo.CountSingleComp)
        f.ck_C2.Checked = False
    End Sub

    <Fact>
    Public Sub ColdRoomPrintHasInputAndResultPages()
        Dim m = Main
        Dim cr = CALSAZA.My.MyProject.Forms.frm_ColdRoomScreen
        cr.Show()
        cr.tabColdRoom.SelectedTab = cr.tabCRresults
        Assert.Equal(2, Stampa(cr.PrintDocument1))
        cr.Close()
    End Sub

    ''' <summary>
    ''' Prints doc and returns its page count (at most 10). Mono's print controllers need an installed
    ''' printer, so the document's events are raised here as PrintDocument.Print raises them, on bitmap pages.
    ''' </summary>
    Private Shared Function Stampa(doc As PrintDocument) As Integer
        Dim evento = Sub(nome As String, arg As EventArgs) GetType(PrintDocument).GetMethod(nome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(doc, {arg})
        evento("OnBeginPrint", New PrintEventArgs)
        Dim n As Integer = 0
        Dim altre As Boolean = True
        While altre And n < 10
            Using bmp As New System.Drawing.Bitmap(850, 1100), g = System.Drawing.Graphics.FromImage(bmp)
                Dim e As New PrintPageEventArgs(g, New System.Drawing.Rectangle(100, 100, 650, 900), New System.Drawing.Rectangle(0, 0, 850, 1100), Nothing)
                evento("OnPrintPage", e)
                altre = e.HasMorePages
                n += 1
            End Using
        End While
        Return n
    End Function

    <Fact>
    Public Sub ColdRoomExportPutsTheLoadsOnTheClipboard()
        Dim m = Main
        Dim cr = CALSAZA.My.MyProject.Forms.frm_ColdRoomScreen
        cr.Show()
        cr.tabColdRoom.SelectedTab = cr.tabCRresults
        ChiudiMessaggi(Sub() cr.cmd_CRexport.PerformClick(), m, cr)
        Dim testo As String = Clipboard.GetText()
        Assert.Contains(cr.lbl_CRtotload.Text & vbTab & cr.txt_CRtotload.Text & vbTab & cr.lbl_CRtotload_UM.Text, testo)
        Assert.Contains(cr.lbl_CRtrasmission.Text & vbTab & cr.txt_CRtrasmission.Text, testo)
        cr.Close()
    End Sub

    <Fact>
    Public Sub CatalogueWritesOneBlockPerCompressor()
        Dim m = Main
        Dim cartella As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Dim prima As Date = Now.AddSeconds(-1)
        m.gNumeroCompressore = 1
        Dim td = CALSAZA.My.MyProject.Forms.TecData
        td.Show()
        td.cmd_catalog_excel.Visible = True
        ChiudiMessaggi(Sub() td.cmd_catalog_excel.PerformClick(), m, td)
        td.Close()

        Dim file = IO.Directory.GetFiles(cartella, "Book*_Performance Data.txt").Where(Function(x) IO.File.GetLastWriteTime(x) >= prima).Single()
        Dim nomi = Enumerable.Range(0, m.Compressori.Count).Select(Function(k) m.Compressori(k, "index").CName).ToList()
        Dim righe = IO.File.ReadAllLines(file)
        Assert.Equal(nomi, righe.Where(Function(r) nomi.Contains(r)).ToList())
        ' Under each name: motor, refrigerant, then subcooling and superheat rows with their values.
        Dim i As Integer = Array.IndexOf(righe, nomi(0))
        Assert.StartsWith("Subcooling" & vbTab, righe(i + 3).Replace("Liquid temperature", "Subcooling"))
        IO.File.Delete(file)
    End Sub

    ' The catalogue of the air-cooled condensing units ends each row with their condensing
    ' temperature, which lies between the ambient (the row's label) and the discharge temperature.
    <Fact>
    Public Sub AirUnitCatalogueEndsWithTheCondensingTemperature()
        Dim m = MainScreenTests.Principale("Air cooled condensing units")
        Dim prima As Date = Now.AddSeconds(-1)
        m.gNumeroCompressore = 1
        Dim td = CALSAZA.My.MyProject.Forms.TecData
        td.Show()
        td.cmd_catalog_excel.Visible = True
        ChiudiMessaggi(Sub() td.cmd_catalog_excel.PerformClick(), m, td)
        td.Close()
        m.Close()

        Dim file = IO.Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Book*_Performance Data.txt").Where(Function(x) IO.File.GetLastWriteTime(x) >= prima).Single()
        Dim righe = IO.File.ReadAllLines(file)
        IO.File.Delete(file)
        Dim i As Integer = Array.FindIndex(righe, Function(r) r.StartsWith("Cooling Capacity"))
        ' First row of the first unit: blocks parted by an empty cell, each opening with the ambient;
        ' block 5 is the discharge temperature, block 8 the condensing temperature.
        Dim blocchi = righe(i + 1).Split({vbTab & vbTab}, StringSplitOptions.None).Select(Function(b) b.Split(vbTab)).ToArray()
        For k As Integer = 1 To blocchi(8).Length - 1
            If IsNumeric(blocchi(5)(k)) Then Assert.InRange(CDbl(blocchi(8)(k)), CDbl(blocchi(8)(0)), CDbl(blocchi(5)(k)))
        Next
    End Sub

    ' Technical data of compressor 1: zooming the drawing out keeps a bitmap of at least 1 px, and
    ' printing only its dimensions with a drawing taller than wide gives the drawing page, then
    ' the legend page, and ends.
    <Fact>
    Public Sub DrawingZoomsOutAndPrintsItsDimensions()
        Dim m = Main
        m.gNumeroCompressore = 1
        m.isTecData = True
        Dim td = CALSAZA.My.MyProject.Forms.TecData
        td.Show()
        td.tabInfo.SelectedTab = td.tabDrawing
        For n As Integer = 1 To 60
            td.cmd_Zoom_meno.PerformClick()
        Next
        Assert.True(td.pbox_Drawing.Image.Width >= 1 AndAlso td.pbox_Drawing.Image.Height >= 1)

        td.ImgHigh = New System.Drawing.Bitmap(300, 600)
        Dim scelta = CALSAZA.My.MyProject.Forms.frm_printTech
        For Each ck In {scelta.ck_tech, scelta.ck_sound, scelta.ck_coup, scelta.ck_lim, scelta.ck_PI, scelta.ck_char, scelta.ck_perf, scelta.ck_EcoD}
            ck.Checked = False
        Next
        scelta.ck_dim.Checked = True
        Dim pagine As Integer
        ChiudiMessaggi(Sub() pagine = Stampa(td.PrintDocument1), m, td)
        Assert.Equal(2, pagine)
        scelta.Dispose()
        td.Close()
    End Sub

    ''' <summary>
    ''' A selection file in mSave's layout (compressor rows 1 and 2 on, Te -20 °C, Tc 40 °C, the
    ''' cold-room block as it stands), read by the reader that Load and mOpen share; a file of
    ''' v1.10, written before the former-types line (v1.11), is read the same way and shows them.
    ''' </summary>
    <Fact>
    Public Sub OpenRestoresASavedSelection()
        Dim m = Main
        Dim v = GetType(frmMainScreen).Assembly.GetName().Version ' the program's (My.Application.Info gives the runner's)
        For Each versione In {v.Major & "." & v.Minor, "1.10"}
            Dim L As New List(Of String) From {"Welrevio Selection Software - v" & versione}
            If CInt(versione.Split("."c)(1)) >= 11 Then L.Add("False")
            L.AddRange({"0", "False", m.box_Mode.SelectedIndex, m.box_Refrigerant.SelectedIndex, m.box_ReferenceT.SelectedIndex})
            For n As Integer = 1 To 6
                L.AddRange({If(n = 2, "1", "0"), If(n = 2, "2", "1"), "0", "0", "50", "0", (n <= 2).ToString})
            Next
            L.AddRange({m.box_pSupDisp.SelectedIndex, m.box_conn_1.SelectedIndex, "0", "-1", "-1", "-1", "-1", m.box_SkTk.SelectedIndex, "-20", "0", "10", "1", "100", "40", "0", "0", "False", "0", "1", "120"})
            For Each campo In "CRlength CRwidth CRheight CRroomtemp CRroomrelhum CRoperhours CRsurrtemp CRbelowtemp boxCRventilation boxCRmaterial ckCRfloorins CRthick CRprodtypeindex CRprodnameindex CRprodstock CRprodreplace CRprodtemp CRcooltime CRairtemp CRairrelhum CRnopenings boxCRopenings CRPcoolfans boxCRtypedef CRPdefrost CRndefrost CRdefduration ckCRlighting CRPlight CRhlight ckCRpeople CRnpeople CRhpeople boxCRintensity ckCRother CRPother CRhother optCRstandard optCRcustom CRthickwall CRthickceil CRthickfloor boxCRunit CRcondwall CRcondceil CRcondfloor tblprodCRcount boxCRmaterial2 boxCRmaterial3 CRusageperc".Split(" "c)
                L.Add(CStr(GetType(frmMainScreen).GetField(campo).GetValue(m)))
            Next
            L.AddRange({"$", "$", "$", "$", "$"})
            Dim file As String = IO.Path.GetTempFileName()
            IO.File.WriteAllLines(file, L)

            Dim apri = GetType(frmMainScreen).GetMethod("ApriSelezione", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            ChiudiMessaggi(Sub() apri.Invoke(m, {file}), m)
            IO.File.Delete(file)
            Assert.True(m.ck_C2.Checked)
            Assert.Equal(2, m.contaCompName)
            Assert.Equal(1, m.box_Comp_2.SelectedIndex)
            Assert.Equal(2D, m.ud_FS_2.Value)
            Assert.Equal(m.gbUM(5).CustomUM(-20), CDbl(m.ud_Te.Value), 3)
            Assert.Equal(2, frmMainScreen.Ciclo.CountSingleComp)
            Assert.Equal(versione = "1.10", m.ck_FormerTypes.Checked)
            m.ck_C2.Checked = False
        Next
        m.ck_FormerTypes.Checked = False
    End Sub

End Class
