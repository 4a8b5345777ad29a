' Builds compressor performance data for the TecData form from a grid of operating points.
' CalcAllPolyHeatcraft works through a fixed list of compressor names for three supply voltages.
' For each compressor it samples a 21×21 grid, keeps the points that pass the limit and error
' checks, and fits 10 coefficients to each of six result series. It then puts tab-separated rows
' of coefficients on the clipboard. CalcTab fills a display table instead: AddData evaluates one
' point into ten parallel lists, and Calc_NTE_NTC counts the rows and columns the table needs.
Partial Public Class TecData
    Inherits System.Windows.Forms.Form

    'variabili globali modulo

    Private Sub CalcAllPolyHeatcraft()
        ' Only names found in box_Comp_1 are processed, and output rows follow the order of this
        ' array, not the order of the box.
        Dim CompList As String() = New String() {"S15-52Y", "S20-56Y", "V15-59Y", "V20-59Y", "V15-71Y", "V25-71Y", "V20-84Y", "V30-84Y", "V25-93Y", "V25-103Y", "V35-103Y", "Z25-106Y", "Z35-106Y", "Z30-126Y", "Z40-126Y", "Z40-154Y", "Z50-154Y"}
        Dim k As Integer = 0

        ' This is the outer loop. Each supply gets its own block of clipboard rows, and the blocks
        ' are separated by blank lines.
        Dim volt As String() = New String() {"208-230/3/60", "460/3/60", "575/3/60"}
        Dim conn As String = "DOL UL"
        Dim tev, tek, pdis_min, pdis_max As Double
        ' Collects all the output text. It is cleared once before the loops and copied to the
        ' system clipboard only at the end.
        Dim _appunti As New LibreriaUtility.Appunti
        Dim SingleComp As New Performance
        ' Passed as the selection index to AcquisizioneDatiSelezione. The same SingleComp object
        ' is then reused for every voltage and compressor, so any field not reset in the loops
        ' carries over from the previous compressor.
        Dim n_poly As Integer = 1

        ud_TeStart.Focus()
        pbar_poly.Value = 0
        pbar_poly.Visible = True

        ' The progress bar maximum comes from the size of the active compressor list, but inside
        ' the loop Value is set to the position in CompList.
        If frmMainScreen.gbIsAirCondUnit = False Then
            pbar_poly.Maximum = frmMainScreen.Compressori.Count - 1
        Else
            pbar_poly.Maximum = frmMainScreen.gbUnitàCondensantiAria.Count - 1
        End If


        ' Selection data is read once, before any voltage or compressor is set, with False as the
        ' third argument.
        AcquisizioneDatiSelezione(n_poly, SingleComp, False)

        _appunti.Clear()

        With frmMainScreen
            For vo = 0 To volt.Count - 1

                '-------- NO OIL --------
                SingleComp.MotorDescription = volt(vo) & "/" & conn
                ' Motor description, supply and connection are rewritten for each voltage, before
                ' AcquisizioneDatiAlContorno reads the boundary data for it.
                SingleComp.MotorAlimentazione = volt(vo)
                SingleComp.MotorConnessione = conn
                ' The OH combo index and the 65 value are forced each time, ahead of the
                ' boundary-data call below.
                box_OH.SelectedIndex = 1
                ud_OH.Value = 65 'imposto oh al 65% di efficacia
                AcquisizioneDatiAlContorno(SingleComp)
                'valuto se il compressore selezionato è amdessibile o no
                For CompIndex = 0 To CompList.Count - 1
                    pbar_poly.Value = CompIndex
                    ' FindString returns the index of the first box item that starts with the
                    ' name. That index is used both as SingleComp.Compressor and as the key into
                    ' Compressori(k, "index").
                    If .box_Comp_1.Items.Contains(CompList(CompIndex)) Then
                        k = .box_Comp_1.FindString(CompList(CompIndex))
                        SingleComp.Compressor = k
                        ' The first entry of box_Step_1 is always used as the step value.
                        SingleComp.StepValue = .box_Step_1.Items(0)

                        'se ad una data alimentazione corrisponde il compressore allora:

                        '1- determino i limiti estremi Te e Tc (max e min)
                        Call .Compressori(k, "index").CalcLimEstremi(pdis_min, tev, tek, pdis_max)

                        ' Xdata and Ydata hold the grid coordinates of each accepted point. Each
                        ' of the six Zdata lists gets exactly one value per accepted point, so all
                        ' eight lists stay aligned by index.
                        Dim Xdata As New List(Of Double)
                        Dim Ydata As New List(Of Double)
                        Dim Zdata(5) As List(Of Double)

                        Dim t As Double
                        Dim p As Double

                        ' Saved because the grid loop sets TransMode to 1 for non-SK compressors.
                        ' It is restored after the grid.
                        Dim TransModeSave As Integer = SingleComp.TransMode

                        ' Starts at 0 for each compressor and becomes 1 on the first grid point of
                        ' a non-SK compressor. It is passed to DefineWorkingPoints and also zeroes
                        ' the two capacity series.
                        Dim igc As Integer = 0

                        'inizializzazione dati necessaria all'inizio di ogni ciclo
                        For t = 0 To Zdata.Count - 1
                            ' Zdata was declared with upper bound 5, so this creates the six lists
                            ' that receive values.
                            Zdata(t) = New List(Of Double)
                        Next

                        With frmMainScreen

                            ' The t axis is converted with gbUM(5). Its upper end is first raised
                            ' to at least SingleComp.Tasp. The p axis uses gbUM(5) for SK
                            ' compressors and gbUM(7) otherwise, matching the reverse conversion
                            ' applied inside the loop.
                            pdis_min = .gbUM(5).CustomUMPoly(pdis_min)
                            tev = .gbUM(5).CustomUMPoly(Math.Max(tev, SingleComp.Tasp))

                            If .Compressori(k, "index").Type = "SK" Then
                                tek = .gbUM(5).CustomUMPoly(tek)
                                pdis_max = .gbUM(5).CustomUMPoly(pdis_max)
                            Else
                                tek = .gbUM(7).CustomUMPoly(tek)
                                pdis_max = .gbUM(7).CustomUMPoly(pdis_max)
                            End If

                        End With

                        ' Each axis uses a step of one twentieth of its range, giving about 21
                        ' values per axis and up to 441 points. Example: from -40 to 10 the step
                        ' is 2.5, so t runs -40, -37.5, … 10. Floating-point accumulation can drop
                        ' the last value.
                        For t = pdis_min To tev Step Math.Abs((tev - pdis_min) / 20)
                            For p = tek To pdis_max Step Math.Abs((pdis_max - tek) / 20)
                                ' DoEvents keeps the form and the progress bar repainting during
                                ' the long double loop.
                                Application.DoEvents()

                                'assegnazione valori VAR1 - var2
                                SingleComp.Te = .gbUM(5).ReverseCustomUM(t)

                                ' SK compressors take p as Tc. All other types switch to TransMode
                                ' 1 and take p as Pgc.
                                If .Compressori(k, "index").Type = "SK" Then
                                    SingleComp.Tc = .gbUM(5).ReverseCustomUM(p)
                                Else
                                    SingleComp.TransMode = 1
                                    SingleComp.Pgc = .gbUM(7).ReverseCustomUM(p)
                                    igc = 1
                                End If

                                'calcolo macchina invarianza
                                If SingleComp.PerformanceLimitCk(.Compressori) = 0 Then
                                    SingleComp.DefineWorkingPoints(.Compressori, igc)

                                    'verificato si vede se la macchina opera
                                    If SingleComp.ErrorCode = "" Or igc = 1 Then

                                        ' The coordinates are stored in display units (t, p), not
                                        ' the reverse-converted values, so the fitted polynomial
                                        ' takes display-unit inputs.
                                        Xdata.Add(t)
                                        Ydata.Add(p)

                                        'Performance PRIBEVIO --------------------------------------------------------------
                                        If ck_freq.Checked Then

                                            ' For non-SK compressors both capacity series get 0 at
                                            ' every point, so their fitted coefficients come from
                                            ' zeros.
                                            If igc = 0 Then
                                                Zdata(0).Add(.gbUM(0).CustomUMPoly(SingleComp.CoolingCapacity_VS / 1000))
                                            Else
                                                Zdata(0).Add(0)
                                            End If
                                            If igc = 0 Then
                                                Zdata(1).Add(.gbUM(0).CustomUMPoly(SingleComp.EvaporatorCapacity_VS / 1000))
                                            Else
                                                Zdata(1).Add(0)
                                            End If
                                            ' Power is divided by 1000 and mass flow by 3600
                                            ' before the display-unit conversion, the same scaling
                                            ' used in both branches.
                                            Zdata(2).Add(.gbUM(1).CustomUMPoly(SingleComp.PowerInput_VS / 1000))
                                            Zdata(3).Add(.gbUM(2).CustomUMPoly(SingleComp.MassFlow_Asp_VS / 3600))
                                            Zdata(4).Add(.gbUM(10).CustomUMPoly(SingleComp.Current_VS))
                                            Zdata(5).Add(.gbUM(5).CustomUMPoly(SingleComp.Tdis_VS))

                                            'Performance FS --------------------------------------------------------------
                                        Else

                                            If igc = 0 Then
                                                Zdata(0).Add(.gbUM(0).CustomUMPoly(SingleComp.CoolingCapacity_FS / 1000))
                                            Else
                                                Zdata(0).Add(0)

                                            End If
                                            If igc = 0 Then
                                                Zdata(1).Add(.gbUM(0).CustomUMPoly(SingleComp.EvaporatorCapacity_FS / 1000))
                                            Else
                                                Zdata(1).Add(0)
                                            End If
                                            Zdata(2).Add(.gbUM(1).CustomUMPoly(SingleComp.PowerInput_FS / 1000))
                                            Zdata(3).Add(.gbUM(2).CustomUMPoly(SingleComp.MassFlow_Asp_FS / 3600))
                                            Zdata(4).Add(.gbUM(10).CustomUMPoly(SingleComp.Current_FS))
                                            Zdata(5).Add(.gbUM(5).CustomUMPoly(SingleComp.Tdis_FS))

                                        End If


                                    End If

                                End If

                            Next
                        Next

                        'ripristino il transient mode della macchina da analizzare per evitare di entrare in sk quando non deve
                        SingleComp.TransMode = TransModeSave

                        'FASE DI INTERPOLAZIONE DELLA MATRICE -----------------

                        'creazione nuova curva Solo COP/Qe e Pa
                        Dim theta As Double() = New Double(9) {}
                        ' theta holds the 10 polynomial coefficients.
                        LibreriaInterpolazione.InitCoef(theta)

                        'calcolo coefficienti del Polinomio
                        'variabili temporanee
                        Dim VA(Xdata.Count - 1, 9) As Double
                        ' VA is N×10 and LA is its 10×N counterpart, where N is the number of
                        ' accepted points. Both depend only on Xdata and Ydata.
                        Dim LA(9, Xdata.Count - 1) As Double

                        'Calcolo coefficienti della matrice A^T x A
                        LibreriaInterpolazione.Jacobiano(VA, LA, Xdata, Ydata)

                        ' HA receives the 10×10 product that HessianoS builds from VA and LA.
                        Dim HA(9, 9) As Double

                        'calcolo valore matrice A^T*A
                        LibreriaInterpolazione.HessianoS(VA, LA, HA, Xdata.Count - 1)

                        ' The inverse is computed once per compressor and shared by all six
                        ' series, because it depends only on the grid coordinates.
                        Dim HAINV(9, 9) As Double

                        'invertitura della matrice A^T*A
                        LibreriaInterpolazione.Inversione(HA, HAINV)

                        Dim gk(9) As Double
                        Dim Sk(9) As Double

                        ' One row of 10 coefficients for each of the six Zdata series.
                        Dim coeffz(Zdata.Count - 1, 9) As Double

                        Dim iz As Integer
                        Dim op As Integer
                        Dim eps As Double
                        Dim ip As Double = 0
                        'ciclo per il calcolo dei coefficenti

                        For iz = 0 To Zdata.Count - 1
                            ' A full step is applied each iteration.
                            eps = 1
                            ' Each series restarts from the InitCoef state, so no series inherits
                            ' coefficients from the previous one.
                            LibreriaInterpolazione.InitCoef(theta)
                            ip = 1
                            ' Runs exactly 200 times: ip starts at 1, increments after the body,
                            ' and the loop exits at 201. With no convergence test, the count stays
                            ' fixed.
                            Do
                                ' GradienteS computes gk from the current theta against this
                                ' series. CalcolaSk combines gk with the fixed inverse HAINV into
                                ' the correction Sk, which is added to theta.
                                LibreriaInterpolazione.GradienteS(Xdata, Ydata, Zdata(iz), LA, gk, theta)
                                LibreriaInterpolazione.CalcolaSk(gk, HAINV, Sk)
                                For op = 0 To 9
                                    theta(op) = theta(op) + eps * Sk(op)
                                Next
                                ip = ip + 1
                            Loop Until ip > 200
                            For op = 0 To 9
                                ' The final theta after the 200 iterations becomes the stored
                                ' coefficients for series iz.
                                coeffz(iz, op) = theta(op)
                            Next
                        Next

                        ' Each row holds the compressor name, then ten coefficients each from
                        ' series 0, 2, 4 and 3 in that order (40 numbers), then the motor
                        ' description. Every append rereads the whole text with GetText. Doubles
                        ' are converted with the current culture.
                        _appunti.SetText(_appunti.GetText() & .Compressori(k, "index").CName & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(0, 0) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(0, 1) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(0, 2) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(0, 3) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(0, 4) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(0, 5) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(0, 6) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(0, 7) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(0, 8) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(0, 9) & vbTab)
                        ' Series 2 holds the power-input fit.
                        _appunti.SetText(_appunti.GetText() & coeffz(2, 0) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(2, 1) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(2, 2) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(2, 3) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(2, 4) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(2, 5) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(2, 6) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(2, 7) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(2, 8) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(2, 9) & vbTab)
                        ' Series 4 holds the current fit. It is written before series 3.
                        _appunti.SetText(_appunti.GetText() & coeffz(4, 0) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(4, 1) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(4, 2) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(4, 3) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(4, 4) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(4, 5) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(4, 6) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(4, 7) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(4, 8) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(4, 9) & vbTab)
                        ' Series 3 holds the mass-flow fit.
                        _appunti.SetText(_appunti.GetText() & coeffz(3, 0) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(3, 1) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(3, 2) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(3, 3) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(3, 4) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(3, 5) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(3, 6) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(3, 7) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(3, 8) & vbTab)
                        _appunti.SetText(_appunti.GetText() & coeffz(3, 9) & vbTab)
                        ' The description comes from the Compressori entry, not from the
                        ' SingleComp fields set for this voltage.
                        _appunti.SetText(_appunti.GetText() & .Compressori(k, "index").MotorDescription & vbTab)
                        _appunti.SetText(_appunti.GetText() & vbCrLf)

                    End If
                Next
                ' After each voltage block, six line breaks in all separate it from the next
                ' block.
                _appunti.SetText(_appunti.GetText() & vbCrLf & vbCrLf & vbCrLf)
                _appunti.SetText(_appunti.GetText() & vbCrLf & vbCrLf & vbCrLf)


            Next

        End With

        ' The whole result is put on the clipboard in one call, so nothing reaches the clipboard
        ' if the loops stop early.
        My.Computer.Clipboard.SetText(_appunti.GetText())
        pbar_poly.Visible = False

    End Sub

    ''' <summary>
    ''' Fills tblPerformanceDetails for selection n. The grid is set by the Te/Tc start, end and
    ''' increment controls. Each point is evaluated through AddData, and the table is then written
    ''' by columns or by parameters depending on opt_1 and opt_2.
    ''' </summary>
    Private Sub CalcTab(ByVal n As Integer, ByRef SingleComp As Performance)

        'ricavo tte le informaizoni dalle tabelle e da eventuali input 
        'scelti dall'utente nel form 

        Call AcquisizioneDatiSelezione(n, SingleComp, False)

        'definizione variabili locali modulo
        Dim tev As Double
        Dim tek As Double
        Dim TeEnd As Double
        Dim TcEnd As Double
        Dim stepW As Double
        Dim stepP As Double
        Dim TdisMax As Double

        'definisco le variabili necessarie per la creazione della tabella
        Dim MemoryA, MemoryB As New List(Of String)
        ' Ten result lists filled by AddData. MemoryA and MemoryB hold the Te and Tc value of each
        ' point at the same index.
        Dim Tabella(9) As List(Of String)

        Dim var As String() = New String() {"T.Evap", "T.Cond", "Q0", "P", "COP/EER", "Current", "M.flow", "Tdis", "Tdis (Oil cool)", "Q.Evap", "Q.Cond", "Q.Cond (Oil cool)"}
        ' One integer per label in var. It is passed unchanged to both table writers.
        Dim ArrD As Integer() = New Integer() {0,
                                               0,
                                               2,
                                               2,
                                               2,
                                               2,
                                               2,
                                               2,
                                               0,
                                               0,
                                               0,
                                               0}
        ' Ten on/off flags taken from the checkboxes ck_v1 to ck_v10. Their sum sets how many
        ' quantity blocks the parameter view allocates.
        Dim col(9) As Integer

        Dim i, j As Double
        Dim ck As CheckBox

        For j = 1 To col.Count()
            'aggiunto "ck_v" altrimet non funziona
            ck = (CType(panelOutput.Controls("ck_v" & j), CheckBox))
            If ck.Checked = True Then
                col(j - 1) = 1
            Else
                col(j - 1) = 0
            End If
        Next


        For j = 0 To Tabella.Count - 1
            Tabella(j) = New List(Of String)
        Next

        ' The range values are read in display units. AddData reverse-converts each point.
        tev = ud_TeStart.Value
        TeEnd = ud_TeEnd.Value
        tek = ud_TcStart.Value
        TcEnd = ud_TcEnd.Value
        stepW = ud_TeInc.Value
        stepP = ud_TcInc.Value
        TdisMax = frmMainScreen.ud_maxTdis.Value
        Call AcquisizioneDatiAlContorno(SingleComp)

        'se è una unità condensante ad aria allora

        Dim NoOil As Performance

        Dim ohSave As Double
        Dim tasp As Double
        Dim Flag_OHSave As Integer
        Dim Flag_EvOH As Integer

        Dim Te As Double
        Dim Tc As Double
        Dim FS As Integer 'macchina configurata o meno a freq. variabile (0=no; 1=si)
        Dim VS As Integer 'gradino di VS sul quale si è fissata la macchina
        Dim Frequency As Double
        Dim EvOH As Double
        Dim EvOH_Perc As Double

        ' For an air-cooled unit, eleven fields of Prestazioni(1) are saved here and written back
        ' at the end, because AddData and the performance calls change them (AddData sets Te
        ' directly).
        If frmMainScreen.gbIsAirCondUnit Then

            With frmMainScreen.gbUnitàCondensantiAria.Prestazioni(1)
                ohSave = .OH
                tasp = .Tasp
                Flag_OHSave = .Flag_OH
                Flag_EvOH = .Flag_EvOH
                Te = .Te
                Tc = .Tc
                FS = .FS
                VS = .VS
                Frequency = .Frequency
                EvOH = .EvOH
                EvOH_Perc = .EvOH_Perc

                ' StepValue is copied to the unit performance object and is not among the restored
                ' fields.
                .StepValue = SingleComp.StepValue

                NoOil = frmMainScreen.gbUnitàCondensantiAria.Prestazioni(1)
                Call AcquisizioneDatiAlContorno(NoOil)
            End With
        End If

        'calcolo dei numeri di elementi per le colonne e le righe
        Dim NTe As Integer
        Dim NTc As Integer

        'calcolo dei parametri intero utili allo sviluppo della tabella
        Call Calc_NTE_NTC(tev, TeEnd, tek, TcEnd, stepW, stepP, NTe, NTc)

        ' Te rises from tev, and for each Te, Tc falls from TcEnd toward tek. Example: tek 30,
        ' TcEnd 55, step 10 gives 55, 45, 35. Because 25 Mod 10 = 5, the next check adds 30 as
        ' well.
        For i = tev To TeEnd Step stepW
            For j = TcEnd To tek Step -stepP
                Application.DoEvents()
                Call AddData(MemoryA, MemoryB, Tabella, SingleComp, i, j, ck_freq.Checked)
            Next
            ' Appends tek when the step does not land on it, so every Te row ends at the lowest
            ' Tc.
            If Not ((TcEnd - tek) Mod stepP = 0) Then
                Call AddData(MemoryA, MemoryB, Tabella, SingleComp, i, tek, ck_freq.Checked)
            End If
        Next


        ' Adds a final Te row at TeEnd when the step overshoots it. Example: tev -10, TeEnd 5,
        ' step 10 gives rows -10 and 0, plus this row at 5.
        If Not ((TeEnd - tev) Mod stepW = 0) Then
            i = TeEnd
            For j = TcEnd To tek Step -stepP
                Application.DoEvents()
                Call AddData(MemoryA, MemoryB, Tabella, SingleComp, i, j, ck_freq.Checked)
            Next
            If Not ((TcEnd - tek) Mod stepP = 0) Then
                Call AddData(MemoryA, MemoryB, Tabella, SingleComp, i, tek, ck_freq.Checked)
            End If

        End If

        'visione per grandezze


        If opt_1.Checked Then
            'scrittura dei dati con visione per colonne 
            Call AddDataToTable_Colonne(MemoryA, MemoryB, Tabella, SingleComp, ArrD, col)
        End If


        ' Sizes come from the checked quantities and the grid counts. Example: 3 checked, NTc 4,
        ' NTe 3 gives 3 × 5 + 1 = 16 and 2 + 3 = 5. opt_1 and opt_2 are tested independently, so
        ' both views run if both are checked.
        If opt_2.Checked Then
            'serve per fare reset della tabella e ristabilire le dimensioni iniziali
            'calcolo numero di colonne da assegnare
            InitTable(tblPerformanceDetails, (col.Sum() * (NTc + 1) + 1), (2 + NTe), 0)
            'assegnazione dei parametri
            Call AddDataToTable_Parametri(tblPerformanceDetails, tev, TeEnd, tek, TcEnd, stepW, stepP, Tabella, SingleComp, ArrD, col)
        End If


        ' Writes back the eleven saved fields so later calculations on the unit start from the
        ' pre-table state.
        If frmMainScreen.gbIsAirCondUnit Then
            With frmMainScreen.gbUnitàCondensantiAria.Prestazioni(1)
                .OH = ohSave
                .Tasp = tasp
                .Flag_OH = Flag_OHSave
                .Flag_EvOH = Flag_EvOH
                .Te = Te
                .Tc = Tc
                .FS = FS
                .VS = VS
                .Frequency = Frequency
                .EvOH = EvOH
                .EvOH_Perc = EvOH_Perc
            End With
        End If

    End Sub

    ''' <summary>
    ''' Counts grid points per axis, with one extra point when the range is not an exact multiple of
    ''' the step.
    ''' </summary>
    Private Sub Calc_NTE_NTC(ByVal minTe As Double, ByVal maxTe As Double, ByVal minTc As Double, ByVal maxTc As Double, ByVal stepTe As Double, ByVal stepTc As Double, ByRef nTe As Integer, ByRef nTc As Integer)

        ' Example: from 30 to 55 with step 10, 25 Mod 10 = 5, so nTc = Floor(2.5) + 2 = 4 (55, 45,
        ' 35, 30). From 30 to 50, 20 Mod 10 = 0, so the count is 2 + 1 = 3.
        If (maxTe - minTe) Mod stepTe = 0 Then
            nTe = Math.Floor((maxTe - minTe) / (stepTe)) + 1
        Else
            nTe = Math.Floor((maxTe - minTe) / (stepTe)) + 2
        End If


        If (maxTc - minTc) Mod stepTc = 0 Then
            nTc = Math.Floor((maxTc - minTc) / (stepTc)) + 1
        Else
            nTc = Math.Floor((maxTc - minTc) / (stepTc)) + 2
        End If

    End Sub

    ''' <summary>
    ''' Evaluates one grid point (i as Te, j as Tc or Pgc, both in display units). It appends i and
    ''' j to gbx and gby, and exactly one entry to each of the ten gbz lists, so every list stays
    ''' aligned by point index. A rejected point gets "-" in every gbz list.
    ''' </summary>
    Private Sub AddData(ByRef gbx As List(Of String), ByRef gby As List(Of String), ByRef gbz As List(Of String)(), ByRef SingleComp As Performance, ByVal i As Double, ByVal j As Double, Optional ByVal isVS As Boolean = False)

        With frmMainScreen
            Dim Compressori As ListWelrevioCompressors

            ' Air-cooled units use the unit's own compressor list for both the type lookup and the
            ' performance calls.
            If .gbIsAirCondUnit = False Then
                Compressori = .Compressori
            Else
                Compressori = .gbUnitàCondensantiAria.Compressori
            End If


            'la condizione di aggiunta del dato selezionato deve verificare alcune prerogative:
            '1- il dato deve avere risultato opportuno
            '2- il dato deve essere consono all'applicaizone

            'settaggio dei parametri che fissano la macchina imputata,
            'in particolare nelle colonne origine

            SingleComp.Te = Math.Round(.gbUM(5).ReverseCustomUM(i), 5)


            ' SingleComp.Compressor is used as the key into the chosen list, so it must be valid
            ' for that list.
            If Compressori(SingleComp.Compressor, "index").Type = "SK" Then

                If Not .gbIsAirCondUnit Then
                    SingleComp.Tc = Math.Round(.gbUM(5).ReverseCustomUM(j), 5)
                Else
                    'scorciatoia per non far sballare la macchina in fasse di controllo del limite di Poil max
                    .gbUnitàCondensantiAria.Prestazioni(1).Te = Math.Round(.gbUM(5).ReverseCustomUM(i), 5)
                    ' For air-cooled units, Prestazioni(1).Te is set first. Tc is then computed by
                    ' CalcTc from j, the selected unit and velRatedKey - 1, rather than taken from
                    ' j directly.
                    SingleComp.Tc = Math.Round(.gbUnitàCondensantiAria.CalcTc(Me.gbBoxUnitIndex, .gbUM(5).ReverseCustomUM(j), .gbUnitàCondensantiAria.Item(Me.gbBoxUnitIndex).velRatedKey - 1), 5)

                End If

            Else

                ' Non-SK compressors in TransMode 1 take j as Pgc. Otherwise j is Tc and SetPgc
                ' derives Pgc from it.
                If SingleComp.TransMode = 1 Then
                    SingleComp.Pgc = Math.Round(.gbUM(7).ReverseCustomUM(j), 5)
                Else

                    SingleComp.Tc = Math.Round(.gbUM(5).ReverseCustomUM(j), 5)
                    SingleComp.SetPgc()
                End If

            End If

            ' The coordinates are recorded before any check, so rejected points still keep their
            ' place in the grid.
            gbx.Add(i)
            gby.Add(j)

            ' And binds tighter than Or, so a point passes when the check returns 0, or when it
            ' returns 1 and gbSbloccaCampo is set.
            If SingleComp.PerformanceLimitCk(Compressori) = 0 Or SingleComp.PerformanceLimitCk(Compressori) = "1" And .gbSbloccaCampo Then
                SingleComp.DefineWorkingPoints(Compressori, 0)
                ' Oil performance is computed right after the working points, and before the error
                ' code is tested.
                Call SingleComp.CalcOilPerformance(Compressori)

                ' The same rule as the limit check applies: an empty code passes, and code "1"
                ' passes only with gbSbloccaCampo.
                If SingleComp.ErrorCode = "" Or SingleComp.ErrorCode = "1" And .gbSbloccaCampo Then

                    ' isVS selects the _VS results; otherwise the _FS results are used. Both
                    ' branches fill the lists in the same order.
                    If Not isVS Then

                        gbz(0).Add(.gbUM(0).CustomUM(SingleComp.CoolingCapacity_FS / 1000))

                        If Not .gbIsAirCondUnit Then
                            gbz(1).Add(.gbUM(1).CustomUM(SingleComp.PowerInput_FS / 1000))
                            gbz(2).Add(.gbUM(15).CustomUM(SingleComp.COP_FS))
                        Else
                            ' For air-cooled units, power and COP come from the unit's
                            ' Prestazioni(1). The remaining values come from SingleComp.
                            gbz(1).Add(.gbUM(1).CustomUM(.gbUnitàCondensantiAria.Prestazioni(1).PowerInput_FS / 1000))
                            gbz(2).Add(.gbUM(15).CustomUM(.gbUnitàCondensantiAria.Prestazioni(1).COP_FS))
                            ' In complete-catalog mode for air-cooled units, list 8 holds the
                            ' computed Tc instead of the oil-cooled discharge value.
                            If gbIsCatalogCompleto Then
                                gbz(8).Add(.gbUM(5).CustomUM(SingleComp.Tc))
                            End If
                        End If

                        gbz(3).Add(.gbUM(10).CustomUM(SingleComp.Current_FS))
                        gbz(4).Add(.gbUM(2).CustomUM(SingleComp.MassFlow_Asp_FS / 3600))
                        gbz(5).Add(.gbUM(5).CustomUM(SingleComp.Tdis_FS))
                        ' List 6 holds condenser plus oil-cooling capacity, and list 9 holds
                        ' condenser capacity alone when an oil cooler is present.
                        gbz(6).Add(.gbUM(0).CustomUM((SingleComp.CondenserCapacity_FS + SingleComp.OilCoolingCapacity_FS) / 1000))
                        gbz(7).Add(.gbUM(0).CustomUM(SingleComp.EvaporatorCapacity_FS / 1000))
                        If SingleComp.Flag_OilCooler <> 0 Then
                            ' The guard stops list 8 from getting a second entry when the catalog
                            ' branch above has already filled it.
                            If Not (.gbIsAirCondUnit AndAlso gbIsCatalogCompleto) Then gbz(8).Add(.gbUM(5).CustomUM(Math.Min(SingleComp.Tdis_FS, SingleComp.OilMaxTemp)))
                            gbz(9).Add(.gbUM(0).CustomUM(SingleComp.CondenserCapacity_FS / 1000))
                        Else
                            ' Without an oil cooler, lists 8 and 9 get "-" so they stay aligned
                            ' with the other lists.
                            If Not (.gbIsAirCondUnit AndAlso gbIsCatalogCompleto) Then gbz(8).Add("-")
                            gbz(9).Add("-")
                        End If


                        'performance 

                    Else

                        gbz(0).Add(.gbUM(0).CustomUM(SingleComp.CoolingCapacity_VS / 1000))

                        If Not .gbIsAirCondUnit Then
                            gbz(1).Add(.gbUM(1).CustomUM(SingleComp.PowerInput_VS / 1000))
                            gbz(2).Add(.gbUM(15).CustomUM(SingleComp.COP_VS))
                        Else
                            gbz(1).Add(.gbUM(1).CustomUM(.gbUnitàCondensantiAria.Prestazioni(1).PowerInput_VS / 1000))
                            gbz(2).Add(.gbUM(15).CustomUM(.gbUnitàCondensantiAria.Prestazioni(1).COP_VS))
                            If gbIsCatalogCompleto Then
                                gbz(8).Add(.gbUM(5).CustomUM(SingleComp.Tc))
                            End If
                        End If

                        gbz(3).Add(.gbUM(10).CustomUM(SingleComp.Current_VS))
                        gbz(4).Add(.gbUM(2).CustomUM(SingleComp.MassFlow_Asp_VS / 3600))

                        ' A NaN discharge value is shown as "-" instead of a number. The FS branch
                        ' has no such check.
                        If Double.IsNaN(SingleComp.Tdis_VS) Then
                            gbz(5).Add("-")
                        Else
                            gbz(5).Add(.gbUM(5).CustomUM(SingleComp.Tdis_VS))
                        End If



                        gbz(6).Add(.gbUM(0).CustomUM((SingleComp.CondenserCapacity_VS + SingleComp.OilCoolingCapacity_VS) / 1000))
                        gbz(7).Add(.gbUM(0).CustomUM(SingleComp.EvaporatorCapacity_VS / 1000))

                        If SingleComp.Flag_OilCooler <> 0 Then
                            If Not (.gbIsAirCondUnit AndAlso gbIsCatalogCompleto) Then gbz(8).Add(.gbUM(5).CustomUM(Math.Min(SingleComp.Tdis_VS, SingleComp.OilMaxTemp)))
                            gbz(9).Add(.gbUM(0).CustomUM(SingleComp.CondenserCapacity_VS / 1000))
                        Else
                            If Not (.gbIsAirCondUnit AndAlso gbIsCatalogCompleto) Then gbz(8).Add("-")
                            gbz(9).Add("-")
                        End If

                    End If

                Else
                    ' A point that fails the error check fills all ten lists with "-".
                    For z = 0 To gbz.Count - 1
                        gbz(z).Add("-")
                    Next
                End If

            Else
                ' A point that fails the limit check fills all ten lists with "-".
                For z = 0 To gbz.Count - 1
                    gbz(z).Add("-")
                Next

            End If

        End With

    End Sub

End Class
