Partial Public Class TecData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running index of the print routines (PrintDocument1_PrintPage), read after their For loops.
    ''' </summary>
    Private i As Integer

    ''' <summary>
    ''' General form of CalcAllPolyHeatcraft: for every compressor of the list in use, with the
    ''' conditions and supply of the main screen and this form, samples the envelope on a 21 x 21
    ''' grid, fits ten coefficients per output and copies one tab-separated row per compressor
    ''' (name, capacity, power input, current and mass flow coefficients, motor) to the clipboard.
    ''' </summary>
    Private Sub CalcAllPoly()
        Dim Lista As ListWelrevioCompressors
        Dim SingleComp As New Performance
        Dim _appunti As New LibreriaUtility.Appunti
        Dim tMin, tMax, pMin, pMax, t, p As Double
        Dim iz, op, ip As Integer

        ' The list is picked once, from the air-unit list when gbIsAirCondUnit is set and from the
        ' main list otherwise. Every later Lista(k, "index") reads from that same list.
        If frmMainScreen.gbIsAirCondUnit Then Lista = frmMainScreen.gbUnitàCondensantiAria.Compressori Else Lista = frmMainScreen.Compressori
        ud_TeStart.Focus()
        pbar_poly.Value = 0
        ' Value is set to the 0-based k, so the maximum is Count - 1. Math.Max keeps it at 0 for
        ' an empty list, where the loop body never runs.
        pbar_poly.Maximum = Math.Max(Lista.Count - 1, 0)
        pbar_poly.Visible = True
        ' Conditions and supply are read into SingleComp once, before the loop. Inside the loop
        ' only per-compressor fields are replaced, so the same conditions hold for every
        ' compressor.
        AcquisizioneDatiSelezione(1, SingleComp, False)
        AcquisizioneDatiAlContorno(SingleComp)
        _appunti.Clear()

        With frmMainScreen
            For k As Integer = 0 To Lista.Count - 1
                pbar_poly.Value = k
                SingleComp.Compressor = k
                SingleComp.CName = Lista(k, "index").CName
                SingleComp.StepValue = Lista(k, "index").StepValue(0)
                ' Motor data and automatic connection of this compressor.
                AcquisizioneDatiSelezione(1, SingleComp, True)
                ' The four limits are filled by this call and then overwritten below in the
                ' polynomial unit, so they must be fetched again for each compressor.
                Lista(k, "index").CalcLimEstremi(tMin, tMax, pMin, pMax)

                Dim Xdata As New List(Of Double)
                Dim Ydata As New List(Of Double)
                ' 0 cooling capacity, 1 evaporator capacity, 2 power input, 3 mass flow, 4 current,
                ' 5 discharge temperature.
                Dim Zdata(5) As List(Of Double)
                For iz = 0 To 5
                    Zdata(iz) = New List(Of Double)
                Next
                ' The non-SK branch forces TransMode to 1 on each point. The saved mode is put
                ' back after the grid, so the next compressor starts from the stored mode.
                Dim TransModeSave As Integer = SingleComp.TransMode
                ' Declared with an initializer inside the loop, so it restarts at 0 for each
                ' compressor. It stays 0 for SK compressors and becomes 1 at the first non-SK grid
                ' point.
                Dim igc As Integer = 0
                Dim isSK As Boolean = Lista(k, "index").Type = "SK"

                tMin = .gbUM(5).CustomUMPoly(tMin)
                ' The upper bound is raised to SingleComp.Tasp when that is higher, so the grid
                ' always reaches it.
                tMax = .gbUM(5).CustomUMPoly(Math.Max(tMax, SingleComp.Tasp))
                ' SK compressors use the same unit entry as t for the second axis, and others use
                ' gbUM(7). This matches the branch below that assigns Tc or Pgc.
                pMin = .gbUM(If(isSK, 5, 7)).CustomUMPoly(pMin)
                pMax = .gbUM(If(isSK, 5, 7)).CustomUMPoly(pMax)

                ' Each step is a twentieth of the span. Example: tMin -20 and tMax 20 give a step
                ' of 2 and the values -20, -18 up to 20, which is 21 values per axis.
                For t = tMin To tMax Step Math.Abs((tMax - tMin) / 20)
                    For p = pMin To pMax Step Math.Abs((pMax - pMin) / 20)
                        ' DoEvents lets the progress bar repaint during up to 441 evaluations per
                        ' compressor. It also lets other UI events run in the middle of the scan.
                        Application.DoEvents()
                        SingleComp.Te = .gbUM(5).ReverseCustomUM(t)
                        If isSK Then
                            SingleComp.Tc = .gbUM(5).ReverseCustomUM(p)
                        Else
                            SingleComp.TransMode = 1
                            SingleComp.Pgc = .gbUM(7).ReverseCustomUM(p)
                            igc = 1
                        End If
                        If SingleComp.PerformanceLimitCk(Lista) = 0 Then
                            SingleComp.DefineWorkingPoints(Lista, igc)
                            ' For non-SK points igc is 1, so they are kept even when ErrorCode is
                            ' set. SK points need an empty ErrorCode.
                            If SingleComp.ErrorCode = "" Or igc = 1 Then
                                ' Xdata, Ydata and each Zdata list grow together, so index n in
                                ' all of them is the same grid point. The fit depends on that
                                ' alignment.
                                Xdata.Add(t)
                                Ydata.Add(p)
                                ' Transcritical points record no capacity, as in CalcAllPolyHeatcraft.
                                If ck_freq.Checked Then
                                    ' Capacities and power are divided by 1000 and mass flow by
                                    ' 3600 before the unit conversion. The VS and FS branches
                                    ' differ only in which results they read.
                                    Zdata(0).Add(If(igc = 0, .gbUM(0).CustomUMPoly(SingleComp.CoolingCapacity_VS / 1000), 0))
                                    Zdata(1).Add(If(igc = 0, .gbUM(0).CustomUMPoly(SingleComp.EvaporatorCapacity_VS / 1000), 0))
                                    Zdata(2).Add(.gbUM(1).CustomUMPoly(SingleComp.PowerInput_VS / 1000))
                                    Zdata(3).Add(.gbUM(2).CustomUMPoly(SingleComp.MassFlow_Asp_VS / 3600))
                                    Zdata(4).Add(.gbUM(10).CustomUMPoly(SingleComp.Current_VS))
                                    Zdata(5).Add(.gbUM(5).CustomUMPoly(SingleComp.Tdis_VS))
                                Else
                                    Zdata(0).Add(If(igc = 0, .gbUM(0).CustomUMPoly(SingleComp.CoolingCapacity_FS / 1000), 0))
                                    Zdata(1).Add(If(igc = 0, .gbUM(0).CustomUMPoly(SingleComp.EvaporatorCapacity_FS / 1000), 0))
                                    Zdata(2).Add(.gbUM(1).CustomUMPoly(SingleComp.PowerInput_FS / 1000))
                                    Zdata(3).Add(.gbUM(2).CustomUMPoly(SingleComp.MassFlow_Asp_FS / 3600))
                                    Zdata(4).Add(.gbUM(10).CustomUMPoly(SingleComp.Current_FS))
                                    Zdata(5).Add(.gbUM(5).CustomUMPoly(SingleComp.Tdis_FS))
                                End If
                            End If
                        End If
                    Next
                Next
                SingleComp.TransMode = TransModeSave
                ' Fewer points than coefficients cannot be fitted.
                If Xdata.Count < 10 Then Continue For

                ' Least squares by Newton steps on the normal equations (A^T A)^-1, as CalcPoly.
                Dim theta(9), gk(9), Sk(9) As Double
                ' VA and LA depend only on the grid coordinates. They are filled once here and
                ' shared by all six outputs.
                Dim VA(Xdata.Count - 1, 9) As Double
                Dim LA(9, Xdata.Count - 1) As Double
                Dim HA(9, 9), HAINV(9, 9) As Double
                ' All six outputs are fitted, but only rows 0, 2, 4 and 3 are written to the
                ' clipboard.
                Dim coeffz(5, 9) As Double
                LibreriaInterpolazione.Jacobiano(VA, LA, Xdata, Ydata)
                ' The matrix and its inverse are built once per compressor and reused in every
                ' iteration of every output.
                LibreriaInterpolazione.HessianoS(VA, LA, HA, Xdata.Count - 1)
                LibreriaInterpolazione.Inversione(HA, HAINV)
                For iz = 0 To 5
                    ' theta is shared across outputs, so it is set up again here. Each output then
                    ' starts from the same initial values, not from the previous output's result.
                    LibreriaInterpolazione.InitCoef(theta)
                    ' The loop runs a fixed 200 iterations with no stopping test. Each one adds
                    ' the step built from the gradient and HAINV.
                    For ip = 1 To 200
                        LibreriaInterpolazione.GradienteS(Xdata, Ydata, Zdata(iz), LA, gk, theta)
                        LibreriaInterpolazione.CalcolaSk(gk, HAINV, Sk)
                        For op = 0 To 9
                            theta(op) = theta(op) + Sk(op)
                        Next
                    Next
                    For op = 0 To 9
                        coeffz(iz, op) = theta(op)
                    Next
                Next

                _appunti.AddText(Lista(k, "index").CName & vbTab)
                ' Blocks are written in the order capacity, power input, current, mass flow, which
                ' gives 40 coefficients after the name.
                For Each iz In {0, 2, 4, 3}
                    For op = 0 To 9
                        _appunti.AddText(coeffz(iz, op) & vbTab)
                    Next
                Next
                ' The row ends with the motor text, or an empty field when there is no motor, then
                ' a tab and a line break. A skipped compressor leaves no row.
                _appunti.AddText(If(Lista(k, "index").MotorCount > 0, Lista(k, "index").MotorDescription, "") & vbTab & vbCrLf)
            Next
        End With

        ' The clipboard is written once, after every compressor, and its previous content is
        ' replaced.
        My.Computer.Clipboard.SetText(_appunti.GetText())
        pbar_poly.Visible = False
    End Sub

    ''' <summary>
    ''' Loads the technical sheet of the compressor (bs) and fills the Technical Data, Sound,
    ''' Drawing and Coupling tabs. Figures are read from figures\drawings and
    ''' figures\connections beside the program; a missing figure gives a blank image.
    ''' </summary>
    Private Sub GestisciDatiTecnici()
        Dim oComp As Compressor
        Dim tabella As String
        With frmMainScreen
            If Not .gbIsAirCondUnit Then
                ' gbComp indexes whichever list gbIsAirCondUnit selects. For air units the family
                ' comes from ModelDef by key, otherwise from the selected family by index.
                oComp = .Compressori(gbComp, "index")
                tabella = .Famiglie(.gbFamigliaSelezionata, "index").table
            Else
                oComp = .gbUnitàCondensantiAria.Compressori(gbComp, "index")
                tabella = .Famiglie(.gbUnitàCondensantiAria.Compressori.ModelDef, "key").table
            End If

            ' bs is replaced on each call. GestisciDocumentazione and the print routine read it,
            ' so they show the sheet from the latest call here.
            bs = New TechnicalData
            bs.CreateData(Application.StartupPath & "\DB\", oComp.Key, tabella)

            '-------- Technical data (row 0, the model, is the title and is not printed)
            tblTec.Columns.Clear()
            ' Column 0 holds the label and column 1 the value. The print routine reads them as
            ' tblTec(0, i) and tblTec(1, i).
            tblTec.Columns.Add("", "")
            tblTec.Columns.Add("", "")
            AddRow(tblTec, .gbDizionario.Desc2(191), bs.Name, "1_Bold")
            ' A second value is added after " / " only when it is positive. Example: 10 and 0 show
            ' only 10, while 10 and 12 show "10 / 12".
            AddRow(tblTec, .gbDizionario.Desc2(80), .gbUM(4).CustomUMs(bs.Displacement(0)) & If(bs.Displacement(1) > 0, " / " & .gbUM(4).CustomUMs(bs.Displacement(1)), ""))
            If bs.Piston(0) > 0 Then AddRow(tblTec, .gbDizionario.Desc2(2300), bs.Piston(0) & If(bs.Piston(1) > 0, " / " & bs.Piston(1), ""))
            AddRow(tblTec, .gbDizionario.Desc2(2126), .gbUM(8).CustomUMs(bs.RPM) & If(bs.RPM_60Hz > 0, " / " & .gbUM(8).CustomUMs(bs.RPM_60Hz) & " (60 Hz)", ""))
            If bs.HP > 0 Then AddRow(tblTec, .gbDizionario.Desc2(2301), bs.HP & " HP")
            AddRow(tblTec, .gbDizionario.Desc2(140), .gbUM(11).CustomUMs(bs.Weight))
            AddRow(tblTec, .gbDizionario.Desc2(2302), .gbUM(7).CustomUMs(bs.PSS(0)) & " / " & .gbUM(7).CustomUMs(bs.PSS(1)))
            If bs.IsUL Then AddRow(tblTec, .gbDizionario.Desc2(2303), .gbUM(7).CustomUMs(bs.PSS_UL(0)) & " / " & .gbUM(7).CustomUMs(bs.PSS_UL(1)))
            AddRow(tblTec, .gbDizionario.Desc2(2304), bs.OilName)
            AddRow(tblTec, .gbDizionario.Desc2(2305), bs.OilCharge & " dm3")
            AddRow(tblTec, .gbDizionario.Desc2(2306), bs.Val_suc_mm & " mm - " & bs.Val_suc_inch & """")
            AddRow(tblTec, .gbDizionario.Desc2(2307), bs.Val_dis_mm & " mm - " & bs.Val_dis_inch & """")
            If bs.Val_liq_mm > 0 Then AddRow(tblTec, .gbDizionario.Desc2(2308), bs.Val_liq_mm & " mm - " & bs.Val_liq_inch & """")
            If oComp.MotorCount > 0 Then
                AddRow(tblTec, .gbDizionario.Desc2(83), oComp.MotorDescription)
                AddRow(tblTec, .gbDizionario.Desc2(2309), .gbUM(10).CustomUMs(oComp.MRA))
                AddRow(tblTec, .gbDizionario.Desc2(2310), .gbUM(10).CustomUMs(oComp.LRA(0)) & " / " & .gbUM(10).CustomUMs(oComp.LRA(1)))
                ' The connection figure is loaded only for compressors with a motor. Otherwise
                ' gbConn is Nothing and the box shows no image.
                gbConn = LeggiFigura("connections\" & oComp.ConnectionDraw)
            Else
                gbConn = Nothing
            End If
            pbox_Connect.Image = gbConn
            pbox_Connect.SizeMode = PictureBoxSizeMode.Zoom
            cmd_ConnectionPDF.Visible = oComp.MotorCount > 0

            '-------- Sound level: the distance is in m when the length unit is cm or mm (see SoundPressureLevel)
            If .gbUM(13).Unità = "cm" Or .gbUM(13).Unità = "mm" Then lbl_Distance_UM.Text = "m" Else lbl_Distance_UM.Text = .gbUM(13).Unità
            ' The handler runs with gbConsenso True, and the old value is put back afterward, so
            ' the flag is unchanged once this returns.
            Dim consenso As Boolean = gbConsenso
            gbConsenso = True
            ud_Distance_ValueChanged(ud_Distance, EventArgs.Empty)
            gbConsenso = consenso

            '-------- Drawing and legend (air units: Img1 standard, Img2 package)
            If Not .gbIsAirCondUnit Then
                ImgHigh = LeggiFigura("drawings\" & bs.Drawing2D)
                ' For compressors both images are the same figure, so either choice in the print
                ' routine gives the same drawing.
                ImgHigh2 = ImgHigh
            Else
                With .gbUnitàCondensantiAria(.box_Unit.SelectedIndex)
                    ImgHigh = LeggiFigura("drawings\" & .Img1)
                    ' An air unit with an empty Img2 reuses Img1.
                    ImgHigh2 = If(.Img2 = "", ImgHigh, LeggiFigura("drawings\" & .Img2))
                End With
            End If
            ' The zoom handler is called only after ImgHigh and ImgHigh2 have been set.
            cmd_Zoom_std_Click(cmd_Zoom_std, EventArgs.Empty)

            tblLegend.Columns.Clear()
            tblLegend.Columns.Add("", "")
            tblLegend.Columns.Add("", "")
            ' Label n pairs with slot n of Drawing_Attacchi and dictionary entry 2330 + n.
            ' Example: n 2 is ASV with entry 2332. Extra legend entries use slots from 8 on.
            Dim Attacchi() As String = {"SL", "DL", "ASV", "ASL", "V1", "V2", "V3", "V4"}
            For n As Integer = 0 To Attacchi.Length - 1
                If bs.Drawing_Attacchi(n) <> "" Then AddRow(tblLegend, Attacchi(n) & ": " & .gbDizionario.Desc2(2330 + n), bs.Drawing_Attacchi(n))
            Next
            For n As Integer = 0 To bs.LegendCount - 1
                ' Legend entry n reads slot 8 + n, so entry 0 uses slot 8, just after the eight
                ' fixed labels.
                If bs.LegendDesc(n) <> "" Then AddRow(tblLegend, bs.LegendDesc(n) & ": " & .gbDizionario.Desc2(bs.LegendCode(n)), bs.Drawing_Attacchi(8 + n))
            Next
        End With
    End Sub

    ''' <summary>
    ''' One link per document of the family's list (DocKey: document numbers separated by commas,
    ''' the slots of bs), opening the file on the documentation site as GestisciEcodesign does.
    ''' </summary>
    Private Sub GestisciDocumentazione()
        ' Each link sits 25 below the previous one, at 25, 50, 75 and so on.
        Dim y As Integer = 25
        ' Disposing a control removes it from its parent's Controls, which shifts later indices.
        ' Walking from the end keeps each index valid.
        For k As Integer = TabDocumentation.Controls.Count - 1 To 0 Step -1
            TabDocumentation.Controls(k).Dispose()
        Next
        For Each s As String In frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").Doc_list.Split(","c)
            ' Val returns 0 for text that is not a number, and the range test below rejects 0.
            Dim n As Integer = Val(s)
            ' A rejected number does not advance y, so the links that remain leave no gaps.
            If n < 1 OrElse n > frmMainScreen.numDoc OrElse bs.DocumentName(n) = "" Then Continue For
            Dim MyLink As New LinkLabel
            MyLink.AutoSize = True
            MyLink.LinkColor = Color.SteelBlue
            MyLink.Location = New Point(25, y)
            MyLink.Name = "lbl_Doc_" & n
            MyLink.Text = bs.DocumentName(n) & " (" & bs.DocumentLanguage(n) & ") - " & bs.DocumentDesc(n) & " - " & bs.DocumentData(n)
            ' Only the document name, from 0 to its length, is clickable. The link data is the
            ' address built from DocumentData and FileName, which LinkLabel1_LinkClicked receives.
            MyLink.Links.Add(0, bs.DocumentName(n).Length, "https://www.manufacturer.example/sites/default/files/" & bs.DocumentData(n) & "/" & bs.FileName(n))
            AddHandler MyLink.LinkClicked, AddressOf LinkLabel1_LinkClicked
            TabDocumentation.Controls.Add(MyLink)
            y += 25
        Next
    End Sub

    ''' <summary>
    ''' Resolves nome under figures beside the program. Callers always get an Image, either the file
    ''' or a blank 800x600 bitmap. Image.FromFile keeps the file open for as long as the image
    ''' lives.
    ''' </summary>
    Private Function LeggiFigura(ByVal nome As String) As Image
        Dim f As String = Application.StartupPath & "\figures\" & nome
        ' An empty name after the folder prefix ends with a backslash. Example: "drawings\" & ""
        ' gives the blank bitmap without touching the disk.
        If nome.EndsWith("\") OrElse Not IO.File.Exists(f) Then Return New Bitmap(800, 600)
        Return Image.FromFile(f)
    End Function

End Class
