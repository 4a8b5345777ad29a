' Exports a performance table to a new Excel workbook for every compressor or, in air-cooled
' condensing unit mode, for every condensing unit, driving Excel through late-bound COM. For each
' item the click handler sweeps condensing temperature downward and evaporating temperature
' upward, and AddData fills three shared collections: Data_List, the algorithm codes in
' CodAlg_List, and the per-output lists in SHData_List. The codes and output lists are then
' written as a header block followed by one row per run of identical codes, with one column block
' per output, and are cleared before the next item. In condensing unit mode the shared settings of
' Prestazioni(1) and gbBoxUnitIndex are saved before the sweep and restored afterwards, and
' gbIsCatalogCompleto stays True for the whole export.
Partial Public Class TecData
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs entirely on the UI thread; the Application.DoEvents calls inside the sweep let the form
    ''' and progress bar repaint between points.
    ''' </summary>
    Private Sub cmd_performance_excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_performance_excel.Click
        Dim PerfToExcel As New Performance
        Dim appunti As New LibreriaUtility.Appunti

        ud_TeStart.Focus()
        pbar_performance.Value = 0
        pbar_performance.Visible = True

        If frmMainScreen.gbIsAirCondUnit = False Then
            ' Maximum is Count - 1 because Value is later set to the zero-based item index, so the
            ' bar is full on the last item.
            pbar_performance.Maximum = frmMainScreen.Compressori.Count - 1 'Unitá esterne hanno progressbar più grande
        Else
            pbar_performance.Maximum = frmMainScreen.gbUnitàCondensantiAria.Count - 1
        End If


        ' Set True for the whole export and reset to False only as the last step of this handler.
        gbIsCatalogCompleto = True
        AcquisizioneSingleInput_Catalog(PerfToExcel)

        Dim h As Double
        Dim i, idx, idx_b As Integer
        Dim Te_End, Te_Start, Te_Inc, Tc_Start, Tc_End, Tc_Inc As Double
        Dim Data_List As New List(Of String) ' cod compressor
        Dim CodAlg_List As New List(Of String) ' cod Alg: intermedi
        Dim NumOutput As Integer
        If frmMainScreen.gbIsAirCondUnit = True Then
            NumOutput = 10
        Else
            NumOutput = 9
        End If
        ' NumOutput is the upper bound, so the array holds NumOutput + 1 lists: 11 in condensing
        ' unit mode, 10 otherwise. List 0 holds cooling capacity and list 5 the discharge
        ' temperature checked against TdisMax further down.
        Dim SHData_List(NumOutput) As List(Of String)
        Dim k, j As Double
        Dim ValueArray(0 To 9) As Integer ' sono 10 come le possibili uscite in Excel
        Dim Excel_CkBox As CheckBox
        Dim CodAlg_Prev As String
        Dim idx_Out As Integer
        Dim flag_FondPerfToExcel, flag_FondPerfFromExcel As Integer
        Dim NumItems As Integer

        Dim DumpcIdxU As Integer
        'valori temp salvati
        Dim TeStart As Double
        Dim TcStart As Double


        Dim idx_vs, idx_fs, idx_flag_OH, idx_flag_EvOH As Integer 'salvo valori di OutPut prima di effettuare i calcoli
        Dim value_frequenza, value_Tasp, value_OH, value_EvOH, value_EvOH_Perc As Double

        ' Copies the states of checkboxes ck_v1 to ck_v10 into ValueArray as 1 or 0; k is a
        ' Double, but CStr(1.0) gives "1", so the control names match. DirectCast raises an
        ' exception if a named control is not a CheckBox.
        For k = 1 To ValueArray.Count
            Excel_CkBox = DirectCast(Me.panelOutput.Controls("ck_v" & CStr(k)), CheckBox)
            If Excel_CkBox.Checked = True Then
                ValueArray(k - 1) = 1
            Else
                ValueArray(k - 1) = 0
            End If
        Next


        For k = 0 To SHData_List.Count - 1
            SHData_List(k) = New List(Of String)
        Next

        'LIST per dati da inporare nel file excel
        Te_Start = CDbl(ud_TeStart.Value)
        Te_End = CDbl(ud_TeEnd.Value)
        Tc_Start = CDbl(ud_TcStart.Value)
        Tc_End = CDbl(ud_TcEnd.Value)
        Te_Inc = CDbl(ud_TeInc.Value)
        Tc_Inc = CDbl(ud_TcInc.Value)
        AcquisizioneDatiAlContorno(PerfToExcel)

        ' Keeps the shared performance settings of the first Prestazioni entry so they can be
        ' written back once the export has finished.
        If frmMainScreen.gbIsAirCondUnit = True Then
            With frmMainScreen.gbUnitàCondensantiAria.Prestazioni(1)
                'assegnazione delle grandezze prestazionali che sono condivise al compressore selezionato dall'utente 
                'nel for successivo lo andró a cercare
                value_OH = .OH
                value_Tasp = .Tasp
                idx_flag_OH = .Flag_OH
                idx_flag_EvOH = .Flag_EvOH
                TeStart = .Te
                TcStart = .Tc
                idx_fs = .FS
                idx_vs = .VS
                value_frequenza = .Frequency
                value_EvOH = .EvOH
                value_EvOH_Perc = .EvOH_Perc
                DumpcIdxU = gbBoxUnitIndex
                AcquisizioneDatiAlContorno(frmMainScreen.gbUnitàCondensantiAria.Prestazioni(1))
            End With
        End If
        Dim app_Exl As Object
        Dim wb As Object
        Dim ws As Object

        ' Requires Excel to be installed; Workbooks.Add opens a fresh workbook and a new sheet is
        ' added and named for the table.
        app_Exl = CreateObject("Excel.Application")
        wb = app_Exl.Workbooks.Add
        ws = wb.WorkSheets.Add
        ws.Name = "Performance Data"

        ' idx is the worksheet row and idx_b the column, both 1-based; idx is never reset, so each
        ' item's block lands below the previous one.
        idx = 1
        idx_b = 1
        Dim CompressorList As New ListWelrevioCompressors
        If frmMainScreen.gbIsAirCondUnit = False Then
            NumItems = frmMainScreen.Compressori.Count
            CompressorList = frmMainScreen.Compressori
        Else
            NumItems = frmMainScreen.gbUnitàCondensantiAria.Count
            CompressorList = frmMainScreen.gbUnitàCondensantiAria.Compressori
        End If
        For index As Integer = 0 To NumItems - 1
            pbar_performance.Value = index
            If frmMainScreen.gbIsAirCondUnit = False Then
                PerfToExcel.Compressor = index
            Else
                ' In condensing unit mode the compressor is found by the unit's keyComp, and
                ' gbBoxUnitIndex is pointed at the current unit for the calculations.
                PerfToExcel.Compressor = CompressorList.Index(frmMainScreen.gbUnitàCondensantiAria(index).keyComp)
                gbBoxUnitIndex = index
            End If

            Calc_NTE_NTC(Te_Start, Te_End, Tc_Start, Tc_End, Te_Inc, Tc_Inc, flag_FondPerfToExcel, flag_FondPerfFromExcel)

            ' Tc runs from the end value down. With Tc_End 50, Tc_Start 33 and Tc_Inc 5 the loop
            ' yields 50, 45, 40, 35; 33 is never reached here and is added by the block after this
            ' loop.
            For j = Tc_End To Tc_Start Step -Tc_Inc
                ' When the Te range is not a whole number of steps, the loop stops at h and Te_End
                ' is added separately. With Te_Start -10, Te_End 7 and Te_Inc 5: 17 Mod 5 = 2, h =
                ' 5, points -10, -5, 0, 5, then 7.
                If ((Te_End - Te_Start) Mod Te_Inc) <> 0 Then
                    h = Te_End - (Te_End - Te_Start) Mod Te_Inc
                    For k = Te_Start To h Step Te_Inc
                        Application.DoEvents()
                        AddData(Data_List, CodAlg_List, SHData_List, PerfToExcel, k, j, ck_freq.Checked)
                    Next

                    AddData(Data_List, CodAlg_List, SHData_List, PerfToExcel, Te_End, j, ck_freq.Checked)

                Else
                    For k = Te_Start To Te_End Step Te_Inc
                        Application.DoEvents()
                        AddData(Data_List, CodAlg_List, SHData_List, PerfToExcel, k, j, ck_freq.Checked)

                    Next
                End If
            Next

            ' Adds the Tc_Start row that the downward loop skips when the Tc range is not a whole
            ' number of steps, using the same Te handling.
            If ((Tc_End - Tc_Start) Mod Tc_Inc) <> 0 Then
                j = Tc_Start
                If ((Te_End - Te_Start) Mod Te_Inc) <> 0 Then
                    h = Te_End - (Te_End - Te_Start) Mod Te_Inc
                    For k = Te_Start To h Step Te_Inc
                        Application.DoEvents()
                        AddData(Data_List, CodAlg_List, SHData_List, PerfToExcel, k, j, ck_freq.Checked)
                    Next

                    AddData(Data_List, CodAlg_List, SHData_List, PerfToExcel, Te_End, j, ck_freq.Checked)

                Else
                    For k = Te_Start To Te_End Step Te_Inc
                        Application.DoEvents()
                        AddData(Data_List, CodAlg_List, SHData_List, PerfToExcel, k, j, ck_freq.Checked)

                    Next
                End If
            End If

            ' Header block for the item: name, motor description and refrigerant each on their own
            ' row in column 1, followed by label-and-value rows.
            With frmMainScreen
                If .gbIsAirCondUnit = False Then
                    ws.Cells(idx, idx_b).Value = .Compressori(index, "index").CName
                    idx += 1
                Else
                    ws.Cells(idx, idx_b).Value = .gbUnitàCondensantiAria(index).Name
                    idx += 1
                End If
                ws.Cells(idx, idx_b).Value = PerfToExcel.MotorDescription_VPFS
                idx += 1
                ws.Cells(idx, idx_b).Value = PerfToExcel.Refrigerant
                idx += 1

                ' Flag_SC picks whether subcooling or liquid temperature is shown; the value goes
                ' in column 2, converted to the user's display unit.
                If PerfToExcel.Flag_SC = 0 Then
                    ws.Cells(idx, idx_b).Value = "Subcooling"
                    idx_b += 1
                    ws.Cells(idx, idx_b).Value = .gbUM(6).CustomUMs(PerfToExcel.SC)
                Else
                    ws.Cells(idx, idx_b).Value = "Liquid temperature"
                    idx_b += 1
                    ws.Cells(idx, idx_b).Value = .gbUM(5).CustomUMs(PerfToExcel.Tliq)
                End If

                idx_b = 1
                idx += 1

                If PerfToExcel.Flag_OH = 0 Then
                    ws.Cells(idx, idx_b).Value = "Overheating"
                    idx_b += 1
                    ws.Cells(idx, idx_b).Value = .gbUM(6).CustomUMs(PerfToExcel.OH)
                Else
                    ws.Cells(idx, idx_b).Value = "Suction gas temperature"
                    idx_b += 1
                    ws.Cells(idx, idx_b).Value = .gbUM(5).CustomUMs(PerfToExcel.Tasp)
                End If

                idx_b = 1
                idx += 1

                ' Frequency row is written only when the inverter option is checked, so the header
                ' block is then one row taller.
                If ck_freq.Checked = True Then
                    ws.Cells(idx, idx_b).value = "Frequency with inverter"
                    idx_b += 1
                    ws.Cells(idx, idx_b).Value = CStr(PerfToExcel.Frequency) & " Hz"
                    idx_b = 1
                    idx += 1
                End If

                ' The column-heading row: each output block gets a label followed by one column
                ' per Te value, so data cells below line up under their Te.
                ws.Cells(idx, idx_b).Value = "Cooling Capacity [" & .gbUM(0).Unità & "]"
                idx_b += 1

                For i = 0 To SHData_List.Count - 1
                    ' h is the last Te on the step grid; Te_End gets its own extra column when it
                    ' falls between steps, as in the sweep.
                    h = Te_End - (Te_End - Te_Start) Mod Te_Inc 'se ultimo valore è multiplo di valore iniziale metto ultimo valore di Te all'interno di Te ciclo for
                    For k = Te_Start To h Step Te_Inc
                        ws.Cells(idx, idx_b).Value = k
                        idx_b += 1
                    Next
                    If ((Te_End - Te_Start) Mod Te_Inc) <> 0 Then
                        ws.Cells(idx, idx_b).Value = Te_End
                        idx_b += 1
                    End If
                    ' Skipping a column leaves a blank separator before the label of the next
                    ' output block.
                    idx_b += 1
                    ' Label i belongs to block i + 1: power, COP, current, mass flow, discharge
                    ' temperature, condenser and evaporator heat, then condensing temperature only
                    ' in condensing unit mode; any further block gets no label.
                    Select Case i
                        Case 0
                            ws.Cells(idx, idx_b).Value = "Power Input [" & .gbUM(1).Unità & "]"
                        Case 1
                            ws.Cells(idx, idx_b).Value = "COP" & " [" & .gbUM(15).Unità & "]"
                        Case 2
                            ws.Cells(idx, idx_b).Value = "Current" & " [" & .gbUM(10).Unità & "]"
                        Case 3
                            ws.Cells(idx, idx_b).Value = "Mass flow" & " [" & .gbUM(2).Unità & "]"
                        Case 4
                            ws.Cells(idx, idx_b).Value = "T disch" & " [" & .gbUM(5).Unità & "]"
                        Case 5
                            ws.Cells(idx, idx_b).Value = "Q cond" & " [" & .gbUM(0).Unità & "]"
                        Case 6
                            ws.Cells(idx, idx_b).Value = "Q evap" & " [" & .gbUM(0).Unità & "]"
                        Case 7
                            If frmMainScreen.gbIsAirCondUnit = True Then
                                ws.Cells(idx, idx_b).Value = "T cond" & " [" & .gbUM(5).Unità & "]"
                            End If
                        Case Else
                    End Select
                    idx_b += 1
                Next
                idx_b = 1
                idx += 1

                i = 0
                ' Entries with the same consecutive code form one row. CodAlg_List(0) needs at
                ' least one point from the sweep; an empty list raises an out-of-range exception
                ' here.
                CodAlg_Prev = CodAlg_List(0)
                ws.Cells(idx, idx_b).Value = CodAlg_List(0)
                For k = 0 To CodAlg_List.Count - 1
                    'prima conntrollo cheke verifico varie stringhe presenti qualre sono le possibili unita uscite e collego le celle

                    If CodAlg_List(k) = CodAlg_Prev Then
                        idx_b += 1 ' colonna successiva
                        i += 1 ' cod successivo 
                    Else
                        ' Code changed: the previous group's other outputs are written on the same
                        ' row. Each block gets a blank column, the code repeated, then the i
                        ' values at positions k - i to k - 1.
                        idx_b += 1
                        For idx_Out = 1 To SHData_List.Count - 1
                            idx_b += 1
                            ws.Cells(idx, idx_b).Value = CodAlg_Prev
                            idx_b += 1
                            For j = 0 To i - 1
                                If IsNumeric(SHData_List(idx_Out)(k - i + j)) Then
                                    ws.Cells(idx, idx_b).Value = SHData_List(idx_Out)(k - i + j)
                                    idx_b += 1
                                    If .gbIsAirCondUnit = False Then
                                        ' Cells are coloured with ColorIndex 37 when the discharge
                                        ' temperature exceeds the compressor's TdisMax converted
                                        ' to the display unit; in this flush this happens only in
                                        ' compressor mode.
                                        If CDbl(SHData_List(5)(k - i + j)) > .gbUM(5).CustomUM(frmMainScreen.Compressori(index, "index").TdisMax) Then
                                            ws.Cells(idx, idx_b - 1).Interior.ColorIndex = 37
                                        End If
                                    Else
                                    End If

                                Else
                                    ws.Cells(idx, idx_b).Value = SHData_List(idx_Out)(k - i + j)
                                    idx_b += 1
                                End If


                            Next

                        Next
                        ' i restarts at 1 because entry k already begins the new group.
                        i = 1
                        idx_b = 1
                        idx += 1
                        ws.Cells(idx, idx_b).Value = CodAlg_List(k)
                        idx_b += 1
                    End If
                    CodAlg_Prev = CodAlg_List(k)
                    'qaulora cea un multiploclearo della lista devo allungare la lista in orizontale di altre Tc
                    If IsNumeric(SHData_List(0)(k)) Then
                        ws.Cells(idx, idx_b).Value = SHData_List(0)(k)
                        If .gbIsAirCondUnit = False Then
                            If CDbl(SHData_List(5)(k)) > .gbUM(5).CustomUM(frmMainScreen.Compressori(index, "index").TdisMax) Then
                                ws.Cells(idx, idx_b).Interior.ColorIndex = 37
                            End If
                        Else
                            ' In condensing unit mode the TdisMax limit comes from the compressor
                            ' that PerfToExcel is currently set to.
                            If CDbl(SHData_List(5)(k)) > .gbUM(5).CustomUM(CompressorList(PerfToExcel.Compressor, "index").TdisMax) Then
                                ws.Cells(idx, idx_b).Interior.ColorIndex = 37
                            End If
                        End If
                    Else
                        ws.Cells(idx, idx_b).Value = SHData_List(0)(k)
                    End If
                Next
                ' Flushes the last group. After the For loop, k equals CodAlg_List.Count, so k - i
                ' + j addresses the final i entries.
                idx_b += 1
                For idx_Out = 1 To SHData_List.Count - 1

                    idx_b += 1
                    ws.Cells(idx, idx_b).Value = CodAlg_Prev
                    idx_b += 1
                    For j = 0 To i - 1

                        If IsNumeric(SHData_List(idx_Out)(k - i + j)) Then

                            ws.Cells(idx, idx_b).Value = SHData_List(idx_Out)(k - i + j)
                            idx_b += 1
                            If .gbIsAirCondUnit = False Then
                                If CDbl(SHData_List(5)(k - i + j)) > .gbUM(5).CustomUM(frmMainScreen.Compressori(index, "index").TdisMax) Then
                                    ws.Cells(idx, idx_b - 1).Interior.ColorIndex = 37
                                End If
                            Else
                            End If
                        Else
                            ws.Cells(idx, idx_b).Value = SHData_List(idx_Out)(k - i + j)
                            idx_b += 1
                        End If
                    Next
                Next
            End With
            idx_b = 1
            ' Adding 3 leaves two empty rows between one item's block and the next.
            idx += 3
            ' The lists are cleared so that the next item's entries start again at index 0, which
            ' the k - i + j arithmetic depends on.
            Data_List.Clear()
            CodAlg_List.Clear()
            For k = 0 To SHData_List.Count - 1
                SHData_List(k).Clear()
            Next

        Next index

        MsgBox("Data Saved into Excel file!", MsgBoxStyle.Information)
        ' Excel is made visible only after the whole table is written, so the user sees the
        ' finished sheet.
        app_Exl.Visible = True
        pbar_performance.Visible = False

        If frmMainScreen.gbIsAirCondUnit = True Then
            ' Writes the saved settings back so the user's selection for the condensing unit is as
            ' it was before the export, including gbBoxUnitIndex.
            With frmMainScreen.gbUnitàCondensantiAria.Prestazioni(1)
                'riassegnazione delle grandezze prestazionali che sono condivise al compressore selezionato dall'utente
                .OH = value_OH
                .Tasp = value_Tasp
                .Flag_OH = idx_flag_OH
                .Flag_EvOH = idx_flag_EvOH
                'se utente varia le grandezze alle condensate in AC i valocri (megli fissi) di aspirazione pssiamo essere gli stessi o inferiori a quelli impostati nei TecData
                .Te = TeStart
                .Tc = TcStart

                .FS = idx_fs
                .VS = idx_vs
                .Frequency = value_frequenza
                .EvOH = value_EvOH
                .EvOH_Perc = value_EvOH_Perc
                gbBoxUnitIndex = DumpcIdxU
            End With

        End If

        gbIsCatalogCompleto = False

    End Sub

End Class
