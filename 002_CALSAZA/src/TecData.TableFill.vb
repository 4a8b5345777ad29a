' Fills the form's grids with compressor performance results and polynomial coefficients. Results
' arrive as string lists: gbx and gby hold the two axis values, and gbz is an array of result
' series. The flag array ck_v picks which series are shown. AddDataToTable_Colonne writes one row
' per operating point, while AddDataToTable_Parametri builds a grid with one column per
' evaporating temperature and one block of rows per selected series. The cell helpers store
' numeric strings as Double and shade a cell light steel blue when the gbz(5) value for that point
' exceeds the compressor's TdisMax, converted to the user's unit. Whether the compressor comes
' from frmMainScreen.Compressori or gbUnitàCondensantiAria.Compressori depends on gbIsAirCondUnit.
Imports System.Windows.Forms
Imports System.Math
Imports MathNet.Numerics

Partial Public Class TecData
    Inherits System.Windows.Forms.Form

#Region "Caricamento Dati"
    ''' <summary>
    ''' Appends nothing itself. It writes into the row whose index is gbx.Count - 1, so the caller
    ''' must already have added that row and pushed the latest point onto gbx. Each gbz series
    ''' supplies its Last element, which places the newest values in columns 2 to 9.
    ''' </summary>
    Private Sub AddDataToTable(ByRef table As DataGridView, ByRef gbx As List(Of String), ByRef gby As List(Of String), ByRef gbz() As List(Of String), ByVal i As Double, ByVal j As Double)
        '--------------------------------------------
        'ogni variabile viene convertita dalla base delle ascisse ordinate alla base utilizzata dall'utenete 
        'x --> te
        AddItem(table, i, 0, gbx.Count - 1, 1)
        AddItem(table, j, 1, gbx.Count - 1, 1)
        'y --> tc
        AddItem(table, gbz(0).Last, 2, gbx.Count - 1)
        'y --> tc
        AddItem(table, gbz(1).Last, 3, gbx.Count - 1)
        'z --> perf
        AddItem(table, gbz(2).Last, 4, gbx.Count - 1, 2)
        ' Columns 2 to 9 map gbz(0) to gbz(7) in order, so a series added to gbz only appears here
        ' if it also gets its own column.
        AddItem(table, gbz(3).Last, 5, gbx.Count - 1, 2)
        AddItem(table, gbz(4).Last, 6, gbx.Count - 1, 2)
        AddItem(table, gbz(5).Last, 7, gbx.Count - 1, 1)
        AddItem(table, gbz(6).Last, 8, gbx.Count - 1)
        AddItem(table, gbz(7).Last, 9, gbx.Count - 1)
    End Sub

    ''' <summary>
    ''' Builds the whole tblPerformanceDetails grid in one pass, with one row per index r of gbx.
    ''' gby and every gbz series must hold at least gbx.Count entries, and ck_v must have at least
    ''' gbz.Count flags.
    ''' </summary>
    Private Sub AddDataToTable_Colonne(ByRef gbx As List(Of String), ByRef gby As List(Of String), ByRef gbz() As List(Of String), ByRef SingleComp As Performance, ByRef Precisione() As Integer, ByRef ck_v() As Integer)
        '-----------------------------------------------------------
        Dim EDP As Compressor
        ' The compressor record is needed only for its TdisMax, which decides the row shading
        ' further down.
        If Not frmMainScreen.gbIsAirCondUnit Then
            EDP = frmMainScreen.Compressori(gbComp, "index")
        Else
            EDP = frmMainScreen.gbUnitàCondensantiAria.Compressori(gbComp, "index")
        End If

        'scrittura intestazioni
        Dim LstIntestazioni() As String
        Dim i As Integer
        With frmMainScreen.gbUM
            ' The first two entries label the axis columns, and entries 2 onward line up with gbz
            ' indices, so entry i + 2 is the header for series i.
            LstIntestazioni = {"T.Evap" & " [" & .Item(5).Unità & "]",
                       "T.Cond" & " [" & .Item(5).Unità & "]",
                       frmMainScreen.gbDizionario.Desc2(72) & " [" & .Item(0).Unità & "]",
                       frmMainScreen.gbDizionario.Desc2(75) & " [" & .Item(1).Unità & "]",
                       frmMainScreen.gbDizionario.Desc2(78) & " [" & .Item(15).Unità & "]",
                       frmMainScreen.gbDizionario.Desc2(77) & " [" & .Item(10).Unità & "]",
                       frmMainScreen.gbDizionario.Desc2(79) & " [" & .Item(2).Unità & "]",
                       frmMainScreen.gbDizionario.Desc2(98) & " [" & .Item(5).Unità & "]",
                       frmMainScreen.gbDizionario.Desc2(76) & " [" & .Item(0).Unità & "]",
                       frmMainScreen.gbDizionario.Desc2(74) & " [" & .Item(0).Unità & "]",
                       frmMainScreen.gbDizionario.Desc2(285) & " [" & .Item(5).Unità & "]",
                       frmMainScreen.gbDizionario.Desc2(286) & " [" & .Item(0).Unità & "]"}
            ' The axis override for an air-cooled condensing unit is applied after the TransMode
            ' override, so T.Amb wins when both apply.
            If SingleComp.TransMode = 1 Then LstIntestazioni(1) = "p.GasCool" & " [" & .Item(7).Unità & "]"

            If frmMainScreen.gbIsAirCondUnit Then LstIntestazioni(1) = "T.Amb" & " [" & .Item(5).Unità & "]"
        End With
        'ridimensiono la tabella di uscita sulla base del numero di colonne che gli serviranno
        Dim pos As Integer = 0

        With tblPerformanceDetails
            .Columns.Clear()
            ' Column count is two axis columns plus one per selected series. For example, ck_v =
            ' {1,0,1,0,0,1,0,0,0,0} sums to 3 and gives 5 columns. This assumes every flag is 0 or
            ' 1.
            For i = 0 To ck_v.Sum() + 2 - 1
                .Columns.Add("", "")
                .Columns.Item(.ColumnCount - 1).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns.Item(.ColumnCount - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                .Columns.Item(.ColumnCount - 1).MinimumWidth = 100
            Next
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .ColumnHeadersHeight = 44
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AlternatingRowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(0).HeaderText = LstIntestazioni(0) 'T.evap
            .Columns(1).HeaderText = LstIntestazioni(1)
            ' pos is the next free column. It advances only on set flags, so the headers pack left
            ' with no gaps for unselected series.
            pos = 2
            'riempio la prima riga
            For i = 0 To ck_v.Count - 1
                If ck_v(i) = 1 Then
                    .Columns(pos).HeaderText = LstIntestazioni(i + 2)
                    pos += 1
                End If
            Next

            Dim r As Integer
            Dim rowdati As List(Of String)
            'scrivo righe
            For r = 0 To gbx.Count - 1
                rowdati = New List(Of String)
                rowdati.Add(gbx(r)) 'asc
                rowdati.Add(gby(r)) 'ord
                'riempio la prima riga
                For i = 0 To gbz.Count - 1
                    If ck_v(i) = 1 Then
                        If i <> 5 Then
                            rowdati.Add(gbz(i)(r))
                        Else
                            If IsNumeric(gbz(5)(r)) Then
                                ' AndAlso binds tighter than OrElse, so a "NaN" entry always shows
                                ' "-". A value above Tmax_lim shows "-" only while Show_dischTemp
                                ' is False.
                                If gbz(i)(r) = "NaN" OrElse CDbl(gbz(i)(r)) > frmMainScreen.Tmax_lim AndAlso frmMainScreen.Show_dischTemp = False Then
                                    rowdati.Add("-")
                                Else
                                    rowdati.Add(gbz(i)(r))
                                End If

                            Else
                                rowdati.Add(gbz(i)(r))
                            End If

                        End If

                    End If


                Next
                ' The row is added as a string array, so cells here keep their text and are not
                ' converted to Double as AddItem does.
                .Rows.Add(rowdati.ToArray)


                ' Shading uses r as the index of the row just added. That holds only when the grid
                ' held no rows before this loop. The whole row is shaded when the gbz(5) value is
                ' above TdisMax converted by gbUM(5).CustomUM, or is "NaN".
                If IsNumeric(gbz(5)(r)) AndAlso (CDbl(gbz(5)(r)) > frmMainScreen.gbUM(5).CustomUM(EDP.TdisMax) OrElse gbz(5)(r) = "NaN") Then

                    For i = 0 To .Columns.Count - 1
                        .Item(i, r).Style.BackColor = Color.LightSteelBlue
                    Next
                End If

            Next

        End With
    End Sub

    ''' <summary>
    ''' Lays the results out as a matrix. Each Te value gets a column from index 2 on, and each
    ''' selected series gets a block of NTc + 1 rows: one label row, then one row per Tc. The table
    ''' must already have enough columns and rows, because cells and headers are set by index.
    ''' </summary>
    Private Sub AddDataToTable_Parametri(ByRef table As DataGridView, ByVal minTe As Double, ByVal maxTe As Double, ByVal minTc As Double, ByVal maxTc As Double, ByVal stepTe As Double, ByVal stepTc As Double, ByRef gbz() As List(Of String), ByRef SingleComp As Performance, ByRef precisione() As Integer, ByRef ck_v() As Integer)
        Dim i, j As Double
        Dim NTe, NTc As Integer
        Dim kl As Integer
        '---------------------------------------------------
        Dim LstIntestazioni() As String
        With frmMainScreen.gbUM
            LstIntestazioni = {"T.Evap",
                               "T.Cond",
                               frmMainScreen.gbDizionario.Desc2(72) & " [" & .Item(0).Unità & "]",
                               frmMainScreen.gbDizionario.Desc2(75) & " [" & .Item(1).Unità & "]",
                               frmMainScreen.gbDizionario.Desc2(78) & " [" & .Item(15).Unità & "]",
                               frmMainScreen.gbDizionario.Desc2(77) & " [" & .Item(10).Unità & "]",
                               frmMainScreen.gbDizionario.Desc2(79) & " [" & .Item(2).Unità & "]",
                               frmMainScreen.gbDizionario.Desc2(98) & " [" & .Item(5).Unità & "]",
                               frmMainScreen.gbDizionario.Desc2(76) & " [" & .Item(0).Unità & "]",
                               frmMainScreen.gbDizionario.Desc2(74) & " [" & .Item(0).Unità & "]",
                               frmMainScreen.gbDizionario.Desc2(285) & " [" & .Item(5).Unità & "]",
                               frmMainScreen.gbDizionario.Desc2(286) & " [" & .Item(0).Unità & "]"}
        End With
        ' NTe and NTc come back through ByRef. They give the number of Te columns and Tc rows, and
        ' they drive the flat index i * NTc + j into each gbz series.
        Call Calc_NTE_NTC(minTe, maxTe, minTc, maxTc, stepTe, stepTc, NTe, NTc)
        'estraggo le intestazioni delle colonne 
        Dim c As Integer = 2
        Dim k As Integer
        'compilo le intestazioni
        AddHeader(table, "T.Evap", 0)
        AddHeader(table, frmMainScreen.gbUM(5).Unità, 1)
        'Aggiungo le intestazioni
        For i = minTe To maxTe Step stepTe
            AddHeader(table, i, c)
            c += 1
        Next
        ' Adds a final column for maxTe when the steps miss it. For example, minTe -10, maxTe 5
        ' and stepTe 10 visit -10 and 0, leave i at 10, and 10 - 10 = 0 is not 5, so a column for
        ' 5 is added. The comparison is exact Double equality.
        If Not (maxTe = i - stepTe) Then AddHeader(table, maxTe, c)


        '-----------------------------------------------------------------
        'compilo la tabella:
        'c=colonna delle intestazioni --> te misurate in °C
        'r=riga delle inizializzazioni --> tc misurate in °C

        For i = 0 To NTe - 1
            ' Within one Te, the gbz data is read NTc entries at a time. j = 0 lands on the first
            ' row of each block, which the label column below pairs with maxTc.
            For j = NTc - 1 To 0 Step -1
                ' kl counts the selected series seen so far, so it is the block number the current
                ' series writes into.
                kl = 0

                For k = 0 To gbz.Count - 1
                    If ck_v(k) = 1 Then
                        If k <> 5 Then
                            ' The row expression simplifies to j + 1 + kl * (NTc + 1). With NTc =
                            ' 4, block 0 uses rows 1 to 4 below label row 0, and block 1 uses rows
                            ' 6 to 9 below label row 5.
                            AddItem_New(table, gbz(k)(i * NTc + j), i + 2, j + 1 * (kl + 1) + NTc * kl, gbz(5)(i * NTc + j), precisione(k))
                        Else
                            ' Series 5 goes through the Tdisch variant, which can also blank the
                            ' value itself. Both calls pass the matching gbz(5) entry as Tdis for
                            ' shading.
                            AddItem_New_Tdisch(table, gbz(k)(i * NTc + j), i + 2, j + 1 * (kl + 1) + NTc * kl, gbz(5)(i * NTc + j), precisione(k))
                        End If

                        kl += 1
                    End If
                Next
            Next
            ' Lets the form repaint and handle input after each Te column while a large grid
            ' fills.
            Application.DoEvents()
        Next

        'compilo la prima colonna
        Dim r As Integer = 0
        Dim Intest(1) As String
        With frmMainScreen.gbUM
            ' Picks the Tc axis label and its unit. The air-cooled case replaces only the label
            ' text and keeps the unit chosen here.
            If SingleComp.TransMode = 0 Then
                Intest(0) = "T.Cond"
                Intest(1) = .Item(5).Unità
            Else
                Intest(0) = "p.GasCool"
                Intest(1) = .Item(7).Unità
            End If
            If frmMainScreen.gbIsAirCondUnit Then Intest(0) = "T.Amb"
        End With

        ' These label rows are written to tblPerformanceDetails whatever grid was passed as table.
        ' The row count per block must match the NTc + 1 layout used above, or labels and data
        ' drift apart.
        For i = 0 To gbz.Count - 1
            If ck_v(i) = 1 Then
                AddItem(tblPerformanceDetails, Intest(0), 0, r, 0)
                AddItem(tblPerformanceDetails, LstIntestazioni(i + 2), 1, r, 0)
                r += 1
                ' Lists Tc from maxTc downward. After the loop, j sits one step below the last
                ' value written.
                For j = maxTc To minTc Step -stepTc
                    AddItem(tblPerformanceDetails, j, 0, r, 0)
                    AddItem(tblPerformanceDetails, Intest(1), 1, r, 0)
                    r += 1
                Next
                ' Adds minTc when the steps miss it. For example, maxTc 50, minTc 25 and stepTc 10
                ' write 50, 40 and 30, leave j at 20, and 20 + 10 = 30 is not 25, so 25 gets its
                ' own row.
                If Not (minTc = j + stepTc) Then
                    AddItem(tblPerformanceDetails, minTc, 0, r, 0)
                    AddItem(tblPerformanceDetails, Intest(1), 1, r, 0)
                    r += 1
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the grid with col empty columns and row empty rows, ready for the index-based
    ''' writers in this file. When Dimensione is 0, columns auto-size to their content; otherwise
    ''' each gets that fixed width.
    ''' </summary>
    Private Sub InitTable(ByRef table As DataGridView, ByVal row As Integer, ByVal col As Integer, Optional Dimensione As Integer = 0)
        Dim c As Integer
        With table
            .Columns.Clear()
            For c = 0 To col - 1
                .Columns.Add("", "")
                If Dimensione = 0 Then
                    .Columns.Item(c).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Else
                    .Columns.Item(c).Width = Dimensione
                End If

                .Columns.Item(c).SortMode = DataGridViewColumnSortMode.NotSortable

            Next
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .ColumnHeadersHeight = 44
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AlternatingRowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' The Integer overload of Rows.Add appends that many blank rows.
            .Rows.Add(row)
        End With
    End Sub
    ''' <summary>
    ''' Writes dati into column Col from row 0 downward, so the grid needs at least dati.Count rows.
    ''' It yields to the message loop after each cell.
    ''' </summary>
    Private Sub AddColumn(ByRef table As DataGridView, ByRef dati As List(Of String), ByVal Intestazione As String, ByVal Col As Integer, Optional ByVal precisione As Integer = 0)
        Dim MyItem As New DataGridViewColumn
        With table
            .Columns(Col).HeaderText = Intestazione
            For i As Integer = 0 To dati.Count - 1
                .Item(Col, i).Value = dati(i)
                Application.DoEvents()
            Next
        End With

    End Sub
    ''' <summary>
    ''' Numeric text is stored as a Double so the cell holds a number rather than text. Anything
    ''' else is stored as the raw string.
    ''' </summary>
    Private Sub AddItem(ByRef table As DataGridView, ByVal dato As String, ByVal c As Integer, ByVal r As Integer, Optional precisione As Integer = 0)
        Dim appoggio As Double

        With table
            If IsNumeric(dato) Then
                appoggio = CDbl(dato)
                .Item(c, r).Value = appoggio
            Else
                .Item(c, r).Value = dato
            End If
        End With

    End Sub

    ''' <summary>
    ''' Writes one cell of a non-Tdis series. Shading depends only on Tdis: it applies when Tdis is
    ''' above TdisMax in the user's unit, and also when Tdis is "-" or "NaN". Non-numeric data is
    ''' written without shading.
    ''' </summary>
    Private Sub AddItem_New(ByRef table As DataGridView, ByVal dato As String, ByVal c As Integer, ByVal r As Integer, ByVal Tdis As String, Optional precisione As Integer = 0)
        Dim appoggio As Double
        Dim EDP As Compressor
        With frmMainScreen
            If Not .gbIsAirCondUnit Then
                EDP = .Compressori(gbComp, "index")
            Else
                EDP = .gbUnitàCondensantiAria.Compressori(gbComp, "index")
            End If
        End With

        With table
            If IsNumeric(dato) Then
                appoggio = CDbl(dato)
                .Item(c, r).Value = appoggio
                With frmMainScreen
                    If Tdis <> "-" AndAlso Tdis <> "NaN" Then
                        If CDbl(Tdis) > .gbUM(5).CustomUM(EDP.TdisMax) Then table.Item(c, r).Style.BackColor = Color.LightSteelBlue
                    Else
                        table.Item(c, r).Style.BackColor = Color.LightSteelBlue
                    End If
                End With
            Else
                .Item(c, r).Value = dato
            End If
        End With

    End Sub

    ''' <summary>
    ''' Writes one cell of series 5 itself. Here the caller passes the same entry as dato and Tdis.
    ''' </summary>
    Private Sub AddItem_New_Tdisch(ByRef table As DataGridView, ByVal dato As String, ByVal c As Integer, ByVal r As Integer, ByVal Tdis As String, Optional precisione As Integer = 0)
        Dim appoggio As Double
        Dim EDP As Compressor

        With frmMainScreen
            If Not .gbIsAirCondUnit Then
                EDP = .Compressori(gbComp, "index")
            Else
                EDP = .gbUnitàCondensantiAria.Compressori(gbComp, "index")
            End If
        End With

        With table
            If IsNumeric(dato) Then
                ' A "NaN" reaching this branch is shown as "-" and shaded, instead of being stored
                ' as a number.
                If dato <> "NaN" Then
                    appoggio = CDbl(dato)
                    .Item(c, r).Value = appoggio
                Else
                    .Item(c, r).Value = "-"
                    .Item(c, r).Style.BackColor = Color.LightSteelBlue
                End If

                With frmMainScreen
                    If Tdis <> "-" Then
                        If CDbl(Tdis) > .gbUM(5).CustomUM(EDP.TdisMax) Then
                            table.Item(c, r).Style.BackColor = Color.LightSteelBlue
                            ' The value is blanked only above both TdisMax and Tmax_lim, and only
                            ' while Show_dischTemp is False. Otherwise the shaded number stays
                            ' visible.
                            If CDbl(Tdis) > .Tmax_lim AndAlso .Show_dischTemp = False Then table.Item(c, r).Value = "-"
                        End If
                    Else
                        table.Item(c, r).Style.BackColor = Color.LightSteelBlue
                    End If
                End With

            Else
                .Item(c, r).Value = dato
            End If
        End With

    End Sub

    ''' <summary>
    ''' Stores numbers as scientific-notation text with precisione decimals. For example, 1234.5
    ''' with 6 becomes "1.234500E+003", so tiny polynomial coefficients stay readable.
    ''' </summary>
    Private Sub AddItemFormat(ByRef table As DataGridView, ByVal dato As String, ByVal c As Integer, ByVal r As Integer, Optional precisione As Integer = 6)
        Dim appoggio As Double

        With table
            If IsNumeric(dato) Then
                appoggio = CDbl(dato)

                .Item(c, r).Value = appoggio.ToString("E" & CStr(precisione))
            Else
                .Item(c, r).Value = dato
            End If
        End With

    End Sub

    ''' <summary>
    ''' The column at index c must already exist.
    ''' </summary>
    Private Sub AddHeader(ByRef table As DataGridView, ByVal dato As String, ByVal c As Integer)
        With table
            .Columns(c).HeaderText = dato
        End With
    End Sub

    ''' <summary>
    ''' Shows the selected compressor's ten polynomial coefficients in tblPoly_EN. Column 0 holds
    ''' the names C1 to C10, and columns 1 and 2 hold two series chosen by compressor Type. It also
    ''' sets the reference-condition and formula labels.
    ''' </summary>
    Private Sub RecuperaPolyEN(ByRef SingleComp As Performance)
        Dim Coeff As String() = {"C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8", "C9", "C10"}
        Dim i As Integer
        Dim CurrComp As Compressor

        ' Ten rows for C1 to C10 and three 90-pixel columns. This must run before the cells below
        ' are written by index.
        InitTable(tblPoly_EN, 10, 3, 90)

        With frmMainScreen
            If Not .gbIsAirCondUnit Then
                CurrComp = .Compressori(SingleComp.Compressor, "index")
            Else
                CurrComp = .gbUnitàCondensantiAria.Compressori(SingleComp.Compressor, "index")
            End If
            ' Type "SK" shows PolyQ next to PolyP. Any other type shows PolyM, with its header in
            ' kg/s, next to PolyP.
            If CurrComp.Type = "SK" Then
                Dim Title As String() = {.gbDizionario.Desc2(72) & " [W]",
                                         .gbDizionario.Desc2(75) & " [W]"}

                For i = 0 To 9
                    AddItemFormat(tblPoly_EN, CurrComp.PolyQ(i), 1, i, 6)
                    AddItemFormat(tblPoly_EN, CurrComp.PolyP(i), 2, i, 6)
                    AddItem(tblPoly_EN, Coeff(i), 0, i, 0)

                Next
                For i = 0 To Title.Count - 1
                    AddHeader(tblPoly_EN, Title(i), i + 1)
                Next

            Else
                Dim Title As String() = {.gbDizionario.Desc2(79) & " [kg/s]",
                                         .gbDizionario.Desc2(75) & " [W]"}
                For i = 0 To 9
                    AddItemFormat(tblPoly_EN, CurrComp.PolyM(i), 1, i, 6)
                    AddItemFormat(tblPoly_EN, CurrComp.PolyP(i), 2, i, 6)
                    AddItem(tblPoly_EN, Coeff(i), 0, i, 0)
                Next

                For i = 0 To Title.Count - 1
                    AddHeader(tblPoly_EN, Title(i), i + 1)
                Next


            End If


            ' When OH_Ref equals 999, the label shows Tasp_Ref with the unit of gbUM(5) instead of
            ' OH_Ref with the unit of gbUM(6).
            If Not CurrComp.OH_Ref = 999 Then
                lbl_Tasp.Text = .gbDizionario.Desc2(95) & " = " & .gbUM(6).CustomUM(CurrComp.OH_Ref) & " " & .gbUM(6).Unità
            Else
                lbl_Tasp.Text = .gbDizionario.Desc2(96) & " = " & .gbUM(5).CustomUM(CurrComp.Tasp_Ref) & " " & .gbUM(5).Unità
            End If
            If CurrComp.Type = "SK" Then
                If Not frmMainScreen.gbIsAirCondUnit Then
                    If Not CurrComp.SC_Ref = 999 Then
                        lbl_SC.Text = .gbDizionario.Desc2(102) & " = " & .gbUM(6).CustomUM(CurrComp.SC_Ref) & " " & .gbUM(6).Unità
                    Else
                        lbl_SC.Text = .gbDizionario.Desc2(103) & " = " & .gbUM(5).CustomUM(CurrComp.Tliq_Ref) & " " & .gbUM(5).Unità
                    End If
                Else
                    ' For air-cooled units the label shows the constant 3 converted through
                    ' gbUM(6), not a value from the compressor record.
                    lbl_SC.Text = .gbDizionario.Desc2(102) & " = " & .gbUM(6).CustomUM(3) & " " & .gbUM(6).Unità
                End If
                lbl_legendSD.Text = "*S = Tevap ; D = Tcond "
                ' The ten terms form a full cubic in S and D, in the same order as the C1 to C10
                ' rows of the table.
                lbl_formula_poly.Text = " Y = C1 + C2*S + C3*D + C4*S² + C5*S*D + C6*D² + C7*S³ + C8*D*S² + C9*S*D² + C10*D³                                         S=Tevap   ;   D=Tcond"

            Else
                lbl_SC.Text = ""
                lbl_legendSD.Text = "*S = Tevap ; D = pGasCool "
                lbl_formula_poly.Text = " Y = C1 + C2*S + C3*D + C4*S² + C5*S*D + C6*D² + C7*S³ + C8*D*S² + C9*S*D² + C10*D³                                         S=Tevap   ;   D=pGasCooler"
            End If

            ' With a motor the label shows a fixed 50 Hz. Otherwise it shows the compressor's
            ' NomSpeed in rpm.
            If SingleComp.WithMotor Then
                lbl_Freq1.Text = .gbDizionario.Desc2(138) & " = " & 50 & " Hz"
            Else
                lbl_Freq1.Text = .gbDizionario.Desc2(2126) & " = " & CurrComp.NomSpeed & " rpm"
            End If
        End With
    End Sub


#End Region

End Class
