' Builds an Excel performance catalogue. For each compressor, or each air-cooled condensing unit,
' it computes a grid of operating points over the evaporating and condensing ranges set on the
' form and writes them to a new worksheet, one section per machine. AddData fills the shared lists
' cat_TC_Compr and Tab_Var for every grid point, and the writing stage reads them back by index to
' build one row per condensing temperature and one column block per output variable. The lists are
' cleared after each machine, while the sheet row counter v carries on between sections. For air
' units, the first performance record and the box-unit index are saved before the run and restored
' after it.
Imports System.Drawing.Drawing2D
Imports MathNet.Numerics
Imports MathNet.Numerics.Interpolation

Partial Public Class TecData
    Inherits System.Windows.Forms.Form

#Region "CatalogoPolynomial"
    ''' <summary>
    ''' Order matters here: input and boundary data are acquired before the workbook is created, and
    ''' each machine's grid must be fully computed before the writing stage indexes into the lists.
    ''' </summary>
    Private Sub cmd_CatalogoPoly_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_catalog_excel.Click

        Dim newPerf As New Performance
        Dim CatalogFrameWork As New LibreriaUtility.Appunti

        'Catalogo PoC
        ud_TeStart.Focus()
        ' The maximum is the machine count minus one because Value is later set to the zero-based
        ' loop index l.
        pbar_performance.Value = 0
        pbar_performance.Visible = True
        If frmMainScreen.gbIsAirCondUnit = False Then
            pbar_performance.Maximum = frmMainScreen.Compressori.Count - 1
        Else
            pbar_performance.Maximum = frmMainScreen.gbUnitàCondensantiAria.Count - 1
        End If

        ' Stays True for the whole generation and is cleared at the end of this handler.
        gbIsCatalogCompleto = True

        AcquisizioneSingleInput_Catalog(newPerf)

        Dim end_interp As Double
        Dim j, l, c, v As Integer
        Dim i, k As Double
        Dim Ta, Tb, Tdis, Tcond, Teva, Tliq As Double
        Dim cat_Tem_Compr As New List(Of String)
        Dim cat_TC_Compr As New List(Of String)
        Dim num_var As Integer
        If frmMainScreen.gbIsAirCondUnit = True Then
            num_var = 8
        Else
            num_var = 7
        End If
        ' The upper bound is num_var, so there are 8 lists for compressors and 9 for air units,
        ' where the last one holds T cond.
        ' AddData also fills lists 8 and 9 (the oil-cooler columns of the performance export), so there
        ' are as many lists as there; only blocks 0 to num_var are written.
        Dim Tab_Var(num_var + 2) As List(Of String)
        Dim vett_var_disp(7) As Integer
        Dim dummy_check As CheckBox
        Dim FS, VS, FlagOH, FlagEvOH, BoxUnitIndex As Integer
        Dim TeC, TcC, FreqC, EvaC, OC, OC_EvaC, OC_EvaC_Perc As Double
        Dim TeN, TcN As Integer


        ' vett_var_disp has upper bound 7, so Count is 8 and ck_v1 to ck_v8 are read into slots 0
        ' to 7 as 1 when checked, else 0.
        For v = 1 To vett_var_disp.Count()
            dummy_check = CType(panelOutput.Controls("ck_v" & v), CheckBox)
            If dummy_check.Checked = True Then
                vett_var_disp(v - 1) = 1
            Else
                vett_var_disp(v - 1) = 0
            End If
        Next

        ' Tab_Var has num_var + 3 slots, 10 for compressors and 11 for air units, and each gets a
        ' fresh empty list.
        For c = 0 To Tab_Var.Count() - 1
            Tab_Var(c) = New List(Of String)
        Next

        Ta = CType(ud_TeStart.Value, Double) 'Tevaporazione iniziale catalogo
        Tb = CType(ud_TeEnd.Value, Double) 'Tevaporazione finale catalogo
        Tdis = CType(ud_TcStart.Value, Double) 'Tcondensazione iniziale catalogo
        Tcond = CType(ud_TcEnd.Value, Double) 'Tcondensazione finale catalogo
        Teva = CType(ud_TeInc.Value, Double) 'incremento evaporazione
        Tliq = CType(ud_TcInc.Value, Double) 'incremento condensazione

        'empty matrices                    
        AcquisizioneDatiAlContorno(newPerf)

        If frmMainScreen.gbIsAirCondUnit = True Then
            ' Snapshot of the unit's first performance record and of gbBoxUnitIndex; the loop
            ' changes gbBoxUnitIndex per unit, and everything is written back after the export.
            With frmMainScreen.gbUnitàCondensantiAria.Prestazioni(1)
                OC = .OH
                EvaC = .Tasp
                FlagOH = .Flag_OH
                FlagEvOH = .Flag_EvOH
                TeC = .Te
                TcC = .Tc
                FS = .FS
                VS = .VS
                FreqC = .Frequency
                OC_EvaC = .EvOH
                OC_EvaC_Perc = .EvOH_Perc
                BoxUnitIndex = gbBoxUnitIndex
                AcquisizioneDatiAlContorno(frmMainScreen.gbUnitàCondensantiAria.Prestazioni(1))
            End With
        End If

        'crezione nuovo libro Excel
        Dim objApp_Catalog As Object = CreateObject("Excel.Application")
        Dim objBook_Catalog As Object = objApp_Catalog.Workbooks.Add
        ' Deleting sheet 3 before sheet 2 keeps the second index valid; this expects the new
        ' workbook to open with at least three sheets.
        objBook_Catalog.Sheets(3).Delete()
        objBook_Catalog.Sheets(2).Delete()

        Dim objSheet_Catalog As Object = objBook_Catalog.WorkSheets.Add()
        objSheet_Catalog.Name = "Performance Data"

        'variabili di controllo cicli
        v = 1                           'incremento delle righe del foglio elettronico
        c = 1                            'incremento delle colonne del foglio elettronico
        Dim limiteCompr As Integer
        Dim listawelrevio_catalog As New ListWelrevioCompressors
        'Calcolo Numero degli Step
        If frmMainScreen.gbIsAirCondUnit = False Then
            ' limiteCompr is the number of catalogue sections, and listawelrevio_catalog is the
            ' list used for the TdisMax lookups of air units.
            limiteCompr = frmMainScreen.Compressori.Count
            listawelrevio_catalog = frmMainScreen.Compressori
        Else
            limiteCompr = frmMainScreen.gbUnitàCondensantiAria.Count
            listawelrevio_catalog = frmMainScreen.gbUnitàCondensantiAria.Compressori
        End If


        'COSTRUISCO IL CATALOGO DI OGNI SINGOLO COMPRESSORE
        For l = 0 To limiteCompr - 1
            'PROGESS BAR UPDATE
            pbar_performance.Value = l
            If frmMainScreen.gbIsAirCondUnit = False Then
                newPerf.Compressor = l
            Else
                ' The compressor index is found by looking up the unit's keyComp in the unit
                ' compressor list, not taken from l.
                newPerf.Compressor = listawelrevio_catalog.index(frmMainScreen.gbUnitàCondensantiAria.Item(l).keyComp)
                gbBoxUnitIndex = l
            End If

            'Verifica coerenza dati Te e Tc affinchè il massimo valore di Te sia nell'intervallo definito
            Calc_NTE_NTC(Ta, Tb, Tdis, Tcond, Teva, Tliq, TeN, TcN)

            ' Condensing values run downward from the end value, and each pass covers the whole
            ' evaporating range, so points come out grouped by condensing temperature and rise in
            ' evaporating temperature within a group.
            For i = Tcond To Tdis Step -Tliq 'scorro tutti i valori di Tcond
                If ((Tb - Ta) Mod Teva <> 0) Then
                    ' Last grid point not beyond Tb, e.g. Ta=-10, Tb=5, Teva=4: 15 Mod 4 = 3,
                    ' end_interp = 2, so k = -10, -6, -2, 2 and then Tb = 5 is added separately.
                    end_interp = (Tb - ((Tb - Ta) Mod Teva))
                    'scrivo il valore della Tcond
                    For k = Ta To end_interp Step Teva 'scorro tutti i valori di Teva
                        System.Windows.Forms.Application.DoEvents()
                        AddData(cat_Tem_Compr, cat_TC_Compr, Tab_Var, newPerf, k, i, ck_freq.Checked)
                    Next
                    'Valore finale del Intervallo non compatibile con l'Increm Teva selezionato
                    AddData(cat_Tem_Compr, cat_TC_Compr, Tab_Var, newPerf, Tb, i, ck_freq.Checked)
                Else
                    For k = Ta To Tb Step Teva       'scorro tutti i valori di Teva
                        System.Windows.Forms.Application.DoEvents()
                        AddData(cat_Tem_Compr, cat_TC_Compr, Tab_Var, newPerf, k, i, ck_freq.Checked)
                    Next
                End If
            Next

            ' The downward loop misses Tdis when the range is not a multiple of the step, e.g.
            ' Tcond=50, Tdis=35, Tliq=10 gives 50 and 40, and 15 Mod 10 = 5 adds a final group at
            ' 35.
            If ((Tcond - Tdis) Mod Tliq <> 0) Then
                i = Tdis
                If ((Tb - Ta) Mod Teva <> 0) Then
                    end_interp = (Tb - ((Tb - Ta) Mod Teva))
                    'scrivo il valore della Tcond
                    For k = Ta To end_interp Step Teva 'scorro tutti i valori di Teva
                        System.Windows.Forms.Application.DoEvents()
                        AddData(cat_Tem_Compr, cat_TC_Compr, Tab_Var, newPerf, k, i, ck_freq.Checked)
                    Next
                    'Valore finale del Intervallo non compatibile con l'Increm Teva selezionato
                    AddData(cat_Tem_Compr, cat_TC_Compr, Tab_Var, newPerf, Tb, i, ck_freq.Checked)
                Else
                    For k = Ta To Tb Step Teva       'scorro tutti i valori di Teva
                        System.Windows.Forms.Application.DoEvents()
                        AddData(cat_Tem_Compr, cat_TC_Compr, Tab_Var, newPerf, k, i, ck_freq.Checked)
                    Next
                End If
            End If
            ' COMOSIZIONE FILE EXCEL
            With frmMainScreen
                ' Section header rows: machine name, motor description and refrigerant, each on
                ' its own row in column 1.
                If .gbIsAirCondUnit = False Then
                    objSheet_Catalog.Cells(v, c).Value = .Compressori.Item(l, "index").CName
                    v = v + 1
                Else
                    objSheet_Catalog.Cells(v, c).Value = .gbUnitàCondensantiAria.Item(l).Name
                    v = v + 1
                End If
                objSheet_Catalog.Cells(v, c).Value = newPerf.MotorDescription_VPFS
                v = v + 1
                objSheet_Catalog.Cells(v, c).Value = newPerf.Refrigerant
                v = v + 1

                'SUBCOOLING
                If newPerf.Flag_SC = 0 Then
                    objSheet_Catalog.Cells(v, c).Value = "Subcooling"
                    c = c + 1
                    objSheet_Catalog.Cells(v, c).Value = .gbUM.Item(6).CustomUMs(newPerf.SC)
                Else
                    objSheet_Catalog.Cells(v, c).Value = "Liquid temperature"
                    c = c + 1
                    objSheet_Catalog.Cells(v, c).Value = .gbUM.Item(5).CustomUMs(newPerf.Tliq)
                End If
                c = 1
                v = v + 1

                'OVERHEATING
                If newPerf.Flag_OH = 0 Then
                    objSheet_Catalog.Cells(v, c).Value = "Overheating"
                    c = c + 1
                    objSheet_Catalog.Cells(v, c).Value = .gbUM.Item(6).CustomUMs(newPerf.OH)
                Else
                    objSheet_Catalog.Cells(v, c).Value = "Suction gas temperature"
                    c = c + 1
                    objSheet_Catalog.Cells(v, c).Value = .gbUM.Item(5).CustomUMs(newPerf.Tasp)
                End If
                c = 1
                v = v + 1
                'FREQUENCY
                If ck_freq.Checked = True Then
                    objSheet_Catalog.Cells(v, c).value = "Frequency with inverter"
                    c = c + 1
                    objSheet_Catalog.Cells(v, c).Value = CStr(newPerf.Frequency & " Hz")
                    c = 1
                    v = v + 1
                End If
                ' Header row: each block is its label, then the evaporating temperatures, then one
                ' blank column. With n temperatures, block j's label sits in column 1 + j*(n+2),
                ' e.g. n=5 gives columns 1, 8, 15.
                objSheet_Catalog.Cells(v, c).Value = "Cooling Capacity [" & .gbUM.Item(0).Unità & "]"
                c = c + 1

                For j = 0 To num_var
                    ' When the range fits the step exactly, the Mod is 0 and end_interp equals Tb,
                    ' so Tb is not written twice.
                    end_interp = (Tb - ((Tb - Ta) Mod Teva))
                    For k = Ta To end_interp Step Teva
                        objSheet_Catalog.Cells(v, c).Value = k
                        c = c + 1
                    Next
                    If ((Tb - Ta) Mod Teva <> 0) Then
                        objSheet_Catalog.Cells(v, c).Value = Tb
                        c = c + 1
                    End If

                    ' Skips the blank separator column between blocks.
                    c = c + 1

                    ' The label written here belongs to the next block (block j+1); in the last
                    ' pass (j = num_var) no case writes anything, so the final slot stays empty.
                    Select Case j
                        Case 0
                            objSheet_Catalog.Cells(v, c).Value = "Power Input [" & .gbUM.Item(1).Unità & "]"

                        Case 1
                            objSheet_Catalog.Cells(v, c).Value = "COP [" & .gbUM.Item(15).Unità & "]"

                        Case 2
                            objSheet_Catalog.Cells(v, c).Value = "Current [" & .gbUM.Item(10).Unità & "]"

                        Case 3
                            objSheet_Catalog.Cells(v, c).Value = "Mass flow [" & .gbUM.Item(2).Unità & "]"

                        Case 4
                            objSheet_Catalog.Cells(v, c).Value = "T disch [" & .gbUM.Item(5).Unità & "]"

                        Case 5
                            objSheet_Catalog.Cells(v, c).Value = "Q cond [" & .gbUM.Item(0).Unità & "]"

                        Case 6
                            objSheet_Catalog.Cells(v, c).Value = "Q evap [" & .gbUM.Item(0).Unità & "]"

                        Case 7 'BOX UNITA' CONDENSANTI

                            If frmMainScreen.gbIsAirCondUnit = True Then
                                objSheet_Catalog.Cells(v, c).Value = "T cond [" & .gbUM.Item(5).Unità & "]"
                            End If

                    End Select
                    c = c + 1
                Next
                c = 1
                v = v + 1

                ' j counts the points in the current condensing group, and dummy_TC holds that
                ' group's label.
                j = 0
                ' At least one point must have been added; an empty list makes index 0 raise an
                ' exception.
                Dim dummy_TC As String = cat_TC_Compr(0)
                objSheet_Catalog.Cells(v, c).Value = cat_TC_Compr(0)
                For i = 0 To cat_TC_Compr.Count() - 1

                    ' Same condensing value: advance one column for the block 0 value written
                    ' below.
                    If cat_TC_Compr(i) = dummy_TC Then
                        c = c + 1
                        j = j + 1
                    Else
                        ' The group has ended at index i, so blocks 1 to num_var are written for
                        ' the previous group, whose points are at i-j to i-1. Each block starts
                        ' with the condensing value placed in the label column of that header
                        ' block.
                        c = c + 1
                        For w = 1 To num_var
                            c = c + 1

                            objSheet_Catalog.Cells(v, c).Value = (dummy_TC)
                            c = c + 1

                            For k = 0 To j - 1

                                ' Only numeric entries are checked against the discharge limit;
                                ' other text is written as it is.
                                If IsNumeric(Tab_Var(w).Item(i - j + k)) = True Then

                                    objSheet_Catalog.Cells(v, c).Value = Tab_Var(w).Item(i - j + k)
                                    c = c + 1

                                    If .gbIsAirCondUnit = False Then
                                        ' Tab_Var(5) is the T disch block (block 0 is cooling
                                        ' capacity and case 4 labels block 5). Any cell of a point
                                        ' whose discharge temperature is above the compressor's
                                        ' TdisMax, converted through unit entry 5, gets colour
                                        ' index 37.
                                        If CDbl(Tab_Var(5).Item(i - j + k)) > (.gbUM.Item(5).CustomUM(frmMainScreen.Compressori.Item(l, "index").TdisMax)) Then
                                            objSheet_Catalog.Cells(v, c - 1).Interior.ColorIndex = 37
                                        End If
                                    Else
                                        If CDbl(Tab_Var(5).Item(i - j + k)) > (.gbUM.Item(5).CustomUM(listawelrevio_catalog.Item(newPerf.Compressor, "index").TdisMax)) Then
                                            objSheet_Catalog.Cells(v, c - 1).Interior.ColorIndex = 37
                                        End If
                                    End If

                                Else
                                    objSheet_Catalog.Cells(v, c).Value = Tab_Var(w).Item(i - j + k)
                                    c = c + 1
                                End If
                            Next
                        Next
                        ' j restarts at 1, not 0, because point i is the first of the new group
                        ' and its block 0 value is written just below.
                        j = 1
                        c = 1
                        v = v + 1
                        objSheet_Catalog.Cells(v, c).Value = (cat_TC_Compr(i))
                        c = c + 1
                    End If
                    dummy_TC = cat_TC_Compr(i)
                    ' Block 0 (cooling capacity) is written point by point while scanning; the
                    ' other blocks are written only when a group ends.
                    If IsNumeric(Tab_Var(0).Item(i)) = True Then
                        objSheet_Catalog.Cells(v, c).Value = Tab_Var(0).Item(i)

                        If .gbIsAirCondUnit = False Then
                            If CDbl(Tab_Var(5).Item(i)) > (.gbUM.Item(5).CustomUM(frmMainScreen.Compressori.Item(l, "index").TdisMax)) Then
                                objSheet_Catalog.Cells(v, c).Interior.ColorIndex = 37
                            End If
                        Else
                            If CDbl(Tab_Var(5).Item(i)) > (.gbUM.Item(5).CustomUM(listawelrevio_catalog.Item(newPerf.Compressor, "index").TdisMax)) Then
                                objSheet_Catalog.Cells(v, c).Interior.ColorIndex = 37
                            End If
                        End If

                    Else
                        objSheet_Catalog.Cells(v, c).Value = Tab_Var(0).Item(i)
                    End If

                Next

                ' The last group never meets a change of value, so its blocks are written here.
                ' After the completed For loop i equals cat_TC_Compr.Count, so i-j+k again covers
                ' that group's last j points.
                c = c + 1
                For w = 1 To num_var
                    c = c + 1
                    objSheet_Catalog.Cells(v, c).Value = dummy_TC
                    c = c + 1

                    For k = 0 To j - 1
                        If IsNumeric(Tab_Var(w).Item(i - j + k)) = True Then
                            objSheet_Catalog.Cells(v, c).Value = Tab_Var(w).Item(i - j + k)
                            c = c + 1

                            If .gbIsAirCondUnit = False Then
                                If CDbl(Tab_Var(5).Item(i - j + k)) > (.gbUM.Item(5).CustomUM(frmMainScreen.Compressori.Item(l, "index").TdisMax)) Then
                                    objSheet_Catalog.Cells(v, c - 1).Interior.ColorIndex = 37
                                End If
                            Else

                            End If
                        Else
                            objSheet_Catalog.Cells(v, c).Value = Tab_Var(w).Item(i - j + k)
                            c = c + 1
                        End If
                    Next
                Next
            End With

            ' Leaves two blank rows before the next machine's section.
            c = 1
            v = v + 3
            ' The same lists are reused for every machine, so they must be emptied or the next
            ' section would index into old points.
            cat_Tem_Compr.Clear()
            cat_TC_Compr.Clear()
            For i = 0 To Tab_Var.Count() - 1
                Tab_Var(i).Clear()
            Next

        Next            'scorro i compressori
        ' The message shows before Excel is made visible, so the workbook appears only after it is
        ' dismissed.
        MsgBox("Data Saved into Excel file!", MsgBoxStyle.Information)

        objApp_Catalog.Visible = True


        pbar_performance.Visible = False

        ' Restores the snapshot; Frequency is written back with CInt because it was saved as a
        ' Double.
        If frmMainScreen.gbIsAirCondUnit = True Then
            With frmMainScreen.gbUnitàCondensantiAria.Prestazioni(1)
                .OH = OC
                .Tasp = EvaC
                .Flag_OH = FlagOH
                .Flag_EvOH = FlagEvOH
                .Te = TeC
                .Tc = TcC
                .FS = FS
                .VS = VS
                .Frequency = CInt(FreqC)
                .EvOH = OC_EvaC
                .EvOH_Perc = OC_EvaC_Perc
                gbBoxUnitIndex = BoxUnitIndex
            End With
        End If


        ' Cleared only on this normal path, after all sections are written and the state is
        ' restored.
        gbIsCatalogCompleto = False

    End Sub
#End Region

End Class
