' Builds the ecodesign table for the selected air-cooled condensing unit, and reloads the family,
' compressor and unit lists when the former-types checkbox changes. The table method adds rows and
' fills the first value column in one pass. It then walks the same row sequence again to fill the
' second value column, so both passes must keep an identical row order. Print setup bases its page
' count on the refrigerant list. The checkbox handler detaches change handlers while it clears and
' refills combo boxes, then restores earlier selections by name or position and reattaches the
' handlers.
Imports System.Drawing.Printing
Imports System.Math

Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form

#Region "Air Cooled condensing unit module"

    ''' <summary>
    ''' Rebuilds tblEcodesign from scratch on every call, using up to three CalcSepr results for the
    ''' unit selected in box_Unit.
    ''' </summary>
    Private Sub gestisciTabEcoDprint()
        Dim i As Integer
        Dim seprBe, seprCSt, seprStarted, seprBeOk, seprStOk As Boolean, PrBeST As Double, PrStST As Double
        Dim Pdc(4) As Double, Qdc(4) As Double, SeprLT(4) As Double, PrBeLT(4) As Double
        Dim csep As Double, csdee As Double
        Dim PdcLT(4), QdcLT(4), SeprLT2(4) As String, csep2, csdee2 As String
        Dim ind As Integer
        Dim seprDisplayed As Boolean
        Dim modNum As Integer = box_Unit.SelectedIndex
        Dim FamNum As Integer = box_FamilyUnits.SelectedIndex

        ' A new grid replaces the field each time, so any earlier grid object is no longer
        ' referenced by tblEcodesign; the 2000-pixel height with no scrollbars lets every row be
        ' laid out at full length.
        tblEcodesign = New DataGridView
        With tblEcodesign
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            Dim objDataGridViewCellStyle26 As New DataGridViewCellStyle
            Dim objDataGridViewCellStyle27 As New DataGridViewCellStyle
            Dim objDataGridViewCellStyle28 As New DataGridViewCellStyle
            objDataGridViewCellStyle26.Alignment = DataGridViewContentAlignment.MiddleCenter
            objDataGridViewCellStyle26.BackColor = Color.WhiteSmoke
            objDataGridViewCellStyle26.ForeColor = Color.Black
            objDataGridViewCellStyle26.SelectionBackColor = Color.WhiteSmoke
            objDataGridViewCellStyle26.SelectionForeColor = Color.Black
            .AlternatingRowsDefaultCellStyle = objDataGridViewCellStyle26
            .BackgroundColor = Color.WhiteSmoke
            .BorderStyle = BorderStyle.None
            objDataGridViewCellStyle27.Alignment = DataGridViewContentAlignment.MiddleLeft
            objDataGridViewCellStyle27.BackColor = Color.SteelBlue
            objDataGridViewCellStyle27.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            objDataGridViewCellStyle27.ForeColor = Color.White
            objDataGridViewCellStyle27.SelectionBackColor = Color.SteelBlue
            objDataGridViewCellStyle27.SelectionForeColor = Color.White
            objDataGridViewCellStyle27.WrapMode = DataGridViewTriState.True
            .ColumnHeadersDefaultCellStyle = objDataGridViewCellStyle27
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .ColumnHeadersVisible = False
            objDataGridViewCellStyle28.Alignment = DataGridViewContentAlignment.MiddleCenter
            objDataGridViewCellStyle28.BackColor = Color.White
            objDataGridViewCellStyle28.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            objDataGridViewCellStyle28.ForeColor = Color.Black
            objDataGridViewCellStyle28.SelectionBackColor = Color.White
            objDataGridViewCellStyle28.SelectionForeColor = Color.Black
            objDataGridViewCellStyle28.WrapMode = DataGridViewTriState.False
            .DefaultCellStyle = objDataGridViewCellStyle28
            .EnableHeadersVisualStyles = False
            .GridColor = Color.SteelBlue
            .Location = New Point(47, 90)
            .Name = "tblEcoDesign"
            .ReadOnly = True
            .RowHeadersVisible = False
            .ScrollBars = ScrollBars.None
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .ShowCellErrors = False
            .Size = New Size(901, 2000)
            .Columns.Clear()
            ' Columns 2 and 3 are both value columns; row 1 labels them -10 and -35, and each pass
            ' below fills one of them.
            .Columns.Add("Item", "Item")
            .Columns.Add("Symbol", "Symbol")
            .Columns.Add("Value", "Value")
            .Columns.Add("Value", "Value")
            .Columns.Add("Unit", "Unit")
        End With

        ' All three CalcSepr calls share the same output variables, and the arrays are only read
        ' after a call, so what a column shows is what the latest call left in them. This return
        ' value is overwritten by the next call before anything reads it.
        csep = gbUnitàCondensantiAria.CalcSepr(modNum, seprBe, csdee, seprCSt, PrBeST, PrStST, Pdc, Qdc, SeprLT, PrBeLT,
                                               "LT", (gbUnitàCondensantiAria(modNum).velRatedKey - 1))
        ' These "MT" results are the ones formatted below and written to column 2.
        csep = gbUnitàCondensantiAria.CalcSepr(modNum, seprStarted, csdee, seprCSt, PrBeST, PrStST, Pdc, Qdc, SeprLT, PrBeLT,
                                               "MT", (gbUnitàCondensantiAria(modNum).velRatedKey - 1))
        If (csep >= PrBeST) Then
            seprBeOk = True
        Else
            seprBeOk = False
        End If
        ' Only this comparison, together with seprCSt, decides whether real numbers or dashes are
        ' shown.
        If (csep >= PrStST) Then
            seprStOk = True
        Else
            seprStOk = False
        End If

        ' Decides whether the Q and SEPR rows and the blocks for points 2 and 3 exist; the second
        ' pass depends on it having the same value.
        seprDisplayed = seprStarted Or seprBe
        If (seprCSt And seprStOk) Then
            For i = 0 To 4
                ' Rounded doubles become text through implicit conversion: the first array takes
                ' Qdc and the second takes SeprLT, both to 3 decimals, and the third takes PrBeLT
                ' to 2 decimals. For example, 12.34567 becomes "12.346".
                PdcLT(i) = Math.Round(Qdc(i), 3)
                QdcLT(i) = Math.Round(SeprLT(i), 3)
                SeprLT2(i) = Math.Round(PrBeLT(i), 2)
            Next
            csep2 = Math.Round(csep, 2)
            csdee2 = Math.Round(csdee, 0)
            ' A zero csdee blanks the totals and points 2 and 3, but points 0, 1 and 4 keep their
            ' numbers.
            If csdee = 0 Then
                csep2 = "-"
                csdee2 = "-"
                For i = 2 To 3
                    PdcLT(i) = "-"
                    QdcLT(i) = "-"
                    SeprLT2(i) = "-"
                Next
            End If
            ' A negative SeprLT(4) dashes only point 4, so that check runs after the csdee rule.
            If SeprLT(4) < 0 Then
                PdcLT(4) = "-"
                QdcLT(4) = "-"
                SeprLT2(4) = "-"
            End If
        Else
            For i = 0 To 4
                PdcLT(i) = "-"
                QdcLT(i) = "-"
                SeprLT2(i) = "-"
            Next
            csep2 = "-"
            csdee2 = "-"
        End If

        ' Row 0 stays blank; ind always holds the index of the row just added, so cells are
        ' written to the newest row.
        tblEcodesign.Rows.Add()
        ind = 0
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario.Desc2(143)
        tblEcodesign.Item(1, ind).Value = "t"
        tblEcodesign.Item(2, ind).Value = "-10"
        tblEcodesign.Item(3, ind).Value = "-35"
        tblEcodesign.Item(4, ind).Value = "[°C]"
        ' When shown, Q and SEPR occupy rows 2 and 3, which moves every later row down by two.
        If (seprDisplayed) Then
            tblEcodesign.Rows.Add()
            ind = ind + 1
            tblEcodesign.Item(0, ind).Value = gbDizionario(713)
            tblEcodesign.Item(1, ind).Value = "Q"
            tblEcodesign.Item(2, ind).Value = csdee2
            tblEcodesign.Item(4, ind).Value = "[kWh/a]"
            tblEcodesign.Rows.Add()
            ind = ind + 1
            tblEcodesign.Item(0, ind).Value = gbDizionario(712)
            tblEcodesign.Item(1, ind).Value = "SEPR"
            tblEcodesign.Item(2, ind).Value = csep2
            tblEcodesign.Item(4, ind).Value = "[-]"
        End If
        ' Each point block is two blank rows followed by three rows with [kW], [kW] and [-] units;
        ' only point 0 carries a symbol (PA).
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario(708)
        tblEcodesign.Item(1, ind).Value = "PA"
        tblEcodesign.Item(2, ind).Value = PdcLT(0)
        tblEcodesign.Item(4, ind).Value = "[kW]"
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario(707)
        tblEcodesign.Item(2, ind).Value = QdcLT(0)
        tblEcodesign.Item(4, ind).Value = "[kW]"
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario(706)
        tblEcodesign.Item(2, ind).Value = SeprLT2(0)
        tblEcodesign.Item(4, ind).Value = "[-]"
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario(705)
        tblEcodesign.Item(2, ind).Value = PdcLT(1)
        tblEcodesign.Item(4, ind).Value = "[kW]"
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario(704)
        tblEcodesign.Item(2, ind).Value = QdcLT(1)
        tblEcodesign.Item(4, ind).Value = "[kW]"
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario(703)
        tblEcodesign.Item(2, ind).Value = SeprLT2(1)
        tblEcodesign.Item(4, ind).Value = "[-]"
        ' Points 2 and 3 reuse the labels of point 1 and appear only with seprDisplayed.
        If (seprDisplayed) Then
            tblEcodesign.Rows.Add()
            ind = ind + 1
            tblEcodesign.Rows.Add()
            ind = ind + 1
            tblEcodesign.Rows.Add()
            ind = ind + 1
            tblEcodesign.Item(0, ind).Value = gbDizionario(705)
            tblEcodesign.Item(2, ind).Value = PdcLT(2)
            tblEcodesign.Item(4, ind).Value = "[kW]"
            tblEcodesign.Rows.Add()
            ind = ind + 1
            tblEcodesign.Item(0, ind).Value = gbDizionario(704)
            tblEcodesign.Item(2, ind).Value = QdcLT(2)
            tblEcodesign.Item(4, ind).Value = "[kW]"
            tblEcodesign.Rows.Add()
            ind = ind + 1
            tblEcodesign.Item(0, ind).Value = gbDizionario(703)
            tblEcodesign.Item(2, ind).Value = SeprLT2(2)
            tblEcodesign.Item(4, ind).Value = "[-]"
            tblEcodesign.Rows.Add()
            ind = ind + 1
            tblEcodesign.Rows.Add()
            ind = ind + 1
            tblEcodesign.Rows.Add()
            ind = ind + 1
            tblEcodesign.Item(0, ind).Value = gbDizionario(705)
            tblEcodesign.Item(2, ind).Value = PdcLT(3)
            tblEcodesign.Item(4, ind).Value = "[kW]"
            tblEcodesign.Rows.Add()
            ind = ind + 1
            tblEcodesign.Item(0, ind).Value = gbDizionario(704)
            tblEcodesign.Item(2, ind).Value = QdcLT(3)
            tblEcodesign.Item(4, ind).Value = "[kW]"
            tblEcodesign.Rows.Add()
            ind = ind + 1
            tblEcodesign.Item(0, ind).Value = gbDizionario(703)
            tblEcodesign.Item(2, ind).Value = SeprLT2(3)
            tblEcodesign.Item(4, ind).Value = "[-]"
        End If
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario(705)
        tblEcodesign.Item(2, ind).Value = PdcLT(4)
        tblEcodesign.Item(4, ind).Value = "[kW]"
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario(704)
        tblEcodesign.Item(2, ind).Value = QdcLT(4)
        tblEcodesign.Item(4, ind).Value = "[kW]"
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario(703)
        ' The Symbol cell of the last point row is bolded although no value is written to it here.
        tblEcodesign.Item(1, ind).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tblEcodesign.Item(2, ind).Value = SeprLT2(4)
        tblEcodesign.Item(4, ind).Value = "[-]"

        ' The third call repeats "LT", and its results go to column 3. It receives seprDisplayed
        ' as an argument, but the flag is recomputed just below from seprStarted and seprBe, which
        ' this call does not receive, so the row walk matches the first pass.
        csep = gbUnitàCondensantiAria.CalcSepr(modNum, seprDisplayed, csdee, seprCSt, PrBeST, PrStST, Pdc, Qdc, SeprLT, PrBeLT,
                                               "LT", (gbUnitàCondensantiAria(modNum).velRatedKey - 1))
        If (csep >= PrStST) Then
            seprStOk = True
        Else
            seprStOk = False
        End If
        seprDisplayed = seprStarted Or seprBe
        If (seprCSt And seprStOk) Then
            For i = 0 To 4
                PdcLT(i) = Math.Round(Qdc(i), 3)
                QdcLT(i) = Math.Round(SeprLT(i), 3)
                SeprLT2(i) = Math.Round(PrBeLT(i), 2)
            Next
            csep2 = Math.Round(csep, 2)
            csdee2 = Math.Round(csdee, 0)
            If csdee = 0 Then
                csep2 = "-"
                csdee2 = "-"
                For i = 2 To 3
                    PdcLT(i) = "-"
                    QdcLT(i) = "-"
                    SeprLT2(i) = "-"
                Next
            End If
            If SeprLT(4) < 0 Then
                PdcLT(4) = "-"
                QdcLT(4) = "-"
                SeprLT2(4) = "-"
            End If
        Else
            For i = 0 To 4
                PdcLT(i) = "-"
                QdcLT(i) = "-"
                SeprLT2(i) = "-"
            Next
            csep2 = "-"
            csdee2 = "-"
        End If

        ' Steps through the rows in the same order as the first pass without adding any. For
        ' example, with seprDisplayed true the walk goes from row 1 to rows 2 and 3, then three
        ' steps to row 6 for PdcLT(0). Without it the walk goes from row 1 straight to row 4,
        ' matching the rows added earlier.
        ind = 1
        If (seprDisplayed) Then
            ind = ind + 1
            tblEcodesign.Item(3, ind).Value = csdee2
            ind = ind + 1
            tblEcodesign.Item(3, ind).Value = csep2
        End If
        ind = ind + 1
        ind = ind + 1
        ind = ind + 1
        tblEcodesign.Item(3, ind).Value = PdcLT(0)
        ind = ind + 1
        tblEcodesign.Item(3, ind).Value = QdcLT(0)
        ind = ind + 1
        tblEcodesign.Item(3, ind).Value = SeprLT2(0)
        ind = ind + 1
        ind = ind + 1
        ind = ind + 1
        tblEcodesign.Item(3, ind).Value = PdcLT(1)
        ind = ind + 1
        tblEcodesign.Item(3, ind).Value = QdcLT(1)
        ind = ind + 1
        tblEcodesign.Item(3, ind).Value = SeprLT2(1)
        If (seprDisplayed) Then
            ind = ind + 1
            ind = ind + 1
            ind = ind + 1
            tblEcodesign.Item(3, ind).Value = PdcLT(2)
            ind = ind + 1
            tblEcodesign.Item(3, ind).Value = QdcLT(2)
            ind = ind + 1
            tblEcodesign.Item(3, ind).Value = SeprLT2(2)
            ind = ind + 1
            ind = ind + 1
            ind = ind + 1
            tblEcodesign.Item(3, ind).Value = PdcLT(3)
            ind = ind + 1
            tblEcodesign.Item(3, ind).Value = QdcLT(3)
            ind = ind + 1
            tblEcodesign.Item(3, ind).Value = SeprLT2(3)
        End If
        ind = ind + 1
        ind = ind + 1
        ind = ind + 1
        tblEcodesign.Item(3, ind).Value = PdcLT(4)
        ind = ind + 1
        tblEcodesign.Item(3, ind).Value = QdcLT(4)
        ind = ind + 1
        tblEcodesign.Item(3, ind).Value = SeprLT2(4)

        ' The closing label rows come after the point rows and get no values here; the Cdc row
        ' exists only with seprDisplayed.
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario(701)
        If (seprDisplayed) Then
            tblEcodesign.Rows.Add()
            ind = ind + 1
            tblEcodesign.Item(0, ind).Value = gbDizionario(700)
            tblEcodesign.Item(1, ind).Value = "Cdc"
            tblEcodesign.Item(4, ind).Value = "[-]"
        End If
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario.Desc2(83)
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario(720) & " (Rated)"
        tblEcodesign.Item(1, ind).Value = "V"
        tblEcodesign.Item(4, ind).Value = "[V]"
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario.Desc2(45)
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario.Desc2(96)
        tblEcodesign.Item(1, ind).Value = "toh"
        tblEcodesign.Item(4, ind).Value = "[°C]"
        tblEcodesign.Rows.Add()
        ind = ind + 1
        tblEcodesign.Item(0, ind).Value = gbDizionario.Desc2(124)
        tblEcodesign.Item(1, ind).Value = "SC"
        tblEcodesign.Item(4, ind).Value = "[K]"
    End Sub

    ''' <summary>
    ''' Sets the page total to the number of refrigerant entries and restarts the page counter at 1
    ''' for each print job.
    ''' </summary>
    Private Sub PrintDocument2_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument2.BeginPrint
        gbTotPage = box_Refrigerant.Items.Count
        gbIndexPage = 1
    End Sub
#End Region

#Region "Change model (Condensing units) "

    ''' <summary>
    ''' Reloads family, compressor or unit lists after the former-types choice changes, keeping
    ''' earlier selections where their names still exist.
    ''' </summary>
    Private Sub ck_FormerTypes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ck_FormerTypes.CheckedChanged

        Dim gbMboFT As CheckBox = CType(sender, CheckBox)

        Dim ModName As String = box_Family.SelectedItem
        ' For family keys 130, 150, 166 and 170 the box cannot be unchecked. It is re-checked with
        ' its own handler detached so the change does not re-enter this method, and the method
        ' returns before any list is touched.
        If (Famiglie(box_Family.SelectedIndex, "index").key = 130 Or Famiglie(box_Family.SelectedIndex, "index").key = 150 _
            Or Famiglie(box_Family.SelectedIndex, "index").key = 166 Or Famiglie(box_Family.SelectedIndex, "index").key = 170) And gbMboFT.Checked = False Then
            RemoveHandler ck_FormerTypes.CheckedChanged, AddressOf ck_FormerTypes_CheckedChanged
            gbMboFT.Checked = True
            AddHandler ck_FormerTypes.CheckedChanged, AddressOf ck_FormerTypes_CheckedChanged
            Return
        End If
        ' The family combo's handler stays detached while the list is refilled and is reattached
        ' at the end, so clearing and reselecting do not trigger it midway.
        Me.Cursor = Cursors.WaitCursor
        RemoveHandler box_Family.SelectedIndexChanged, AddressOf Me.box_Family_SelectedIndexChanged
        box_Family.Items.Clear()
        ' The family list is rebuilt from the checkbox state, and the old family is reselected by
        ' its description text.
        Famiglie.ModifyList(gbMboFT.Checked)
        For i = 0 To Famiglie.ModelsCount - 1
            box_Family.Items.Add(Famiglie(i, "index").description)
        Next
        box_Family.SelectedItem = ModName
        If Not gbIsAirCondUnit Then
            ' Records the names selected in the first contaCompName compressor boxes; unused slots
            ' get a placeholder and every remembered position starts at -1.
            Dim OldComp(5) As String, OldCompIndex(5) As Integer
            Dim gbMbo As ComboBox
            For i = 1 To 6
                If i <= contaCompName Then
                    gbMbo = CType(Panel2.Controls("box_Comp_" & i), ComboBox)
                    OldComp(i - 1) = gbMbo.SelectedItem
                Else
                    OldComp(i - 1) = " "
                End If
                OldCompIndex(i - 1) = -1
            Next
            ' The reference-temperature box is enabled according to the glide check for the
            ' current refrigerant and reset to its first entry.
            box_ReferenceT.Enabled = LibreriaRefrigerante.CheckGlide(box_Refrigerant.SelectedItem)
            box_ReferenceT.SelectedIndex = 0
            If Not gbIsAirCondUnit Then
                box_ReferenceT.Enabled = LibreriaRefrigerante.CheckGlide(box_Refrigerant.SelectedItem)
                box_ReferenceT.SelectedIndex = 0
                ' Loads the compressors for the selected family and refrigerant from the DB folder
                ' under the application path.
                Compressori.percorso = Application.StartupPath & "\DB\"
                Compressori.CreateList(Famiglie(box_Family.SelectedIndex, "index"), box_Refrigerant.SelectedItem)
                box_Comp_1.Items.Clear()
                box_Comp_2.Items.Clear()
                box_Comp_3.Items.Clear()
                box_Comp_4.Items.Clear()
                box_Comp_5.Items.Clear()
                box_Comp_6.Items.Clear()
                Dim j As Integer
                For i = 0 To Compressori.Count - 1
                    Dim shownName As String = Nothing
                    ' Names starting with "$" are listed only when Show_compTeko is set, and then
                    ' only the text after "$-" is shown.
                    If Compressori(i, "index").CName.Chars(0) <> "$" Then
                        shownName = Compressori(i, "index").CName
                    ElseIf Me.Show_compTeko Then
                        shownName = Split(Compressori(i, "index").CName, "$-")(1)
                    End If
                    For j = 0 To 5
                        ' Matches on the name as listed in the boxes, so OldCompIndex is a
                        ' position in the boxes.
                        If (shownName IsNot Nothing AndAlso OldComp(j) = shownName) Then
                            OldCompIndex(j) = box_Comp_1.Items.Count
                        End If
                    Next
                    ' This listing must follow the same rule as shownName above; otherwise the
                    ' remembered positions would point at the wrong entries.
                    If Compressori(i, "index").CName.Chars(0) <> "$" Then
                        box_Comp_1.Items.Add(Compressori(i, "index").CName)
                        box_Comp_2.Items.Add(Compressori(i, "index").CName)
                        box_Comp_3.Items.Add(Compressori(i, "index").CName)
                        box_Comp_4.Items.Add(Compressori(i, "index").CName)
                        box_Comp_5.Items.Add(Compressori(i, "index").CName)
                        box_Comp_6.Items.Add(Compressori(i, "index").CName)
                    Else
                        If Me.Show_compTeko Then
                            box_Comp_1.Items.Add(Split(Compressori(i, "index").CName, "$-")(1))
                            box_Comp_2.Items.Add(Split(Compressori(i, "index").CName, "$-")(1))
                            box_Comp_3.Items.Add(Split(Compressori(i, "index").CName, "$-")(1))
                            box_Comp_4.Items.Add(Split(Compressori(i, "index").CName, "$-")(1))
                            box_Comp_5.Items.Add(Split(Compressori(i, "index").CName, "$-")(1))
                            box_Comp_6.Items.Add(Split(Compressori(i, "index").CName, "$-")(1))
                        End If
                    End If

                Next
                ' Both flags stay false while boxes are assigned, and are set true only before the
                ' last assignment to box 1.
                gbConsenso = False
                gbConsensoPopola = False
                Try
                    ' The pre-selection is always different from the final index chosen for box 1
                    ' below: with -1 or 0 it picks 1, and with 1 it picks 0. The final assignment
                    ' is therefore a real change, and SelectedIndexChanged is raised. If the list
                    ' has only one entry, the exception from index 1 is ignored.
                    If (OldCompIndex(0) = 1) Then
                        box_Comp_1.SelectedIndex = 0
                    Else
                        box_Comp_1.SelectedIndex = 1
                    End If
                Catch
                End Try
                ' Boxes 2 to 6 are found by name in Panel2 and get their remembered position or 0;
                ' an index beyond the list is ignored.
                For i = 2 To 6
                    Dim temp As ComboBox = CType(Panel2.Controls("box_Comp_" & i), ComboBox)
                    Try
                        If OldCompIndex(i - 1) <> -1 Then
                            temp.SelectedIndex = OldCompIndex(i - 1)
                        Else
                            temp.SelectedIndex = 0
                        End If
                    Catch ex As Exception
                    End Try
                Next

                gbConsensoPopola = True
                gbConsenso = True
                If OldCompIndex(0) <> -1 Then
                    box_Comp_1.SelectedIndex = OldCompIndex(0)
                Else
                    box_Comp_1.SelectedIndex = 0
                End If
            Else
                box_Refrigerant_Unit_SelectedIndexChanged()
                gbConsenso = True
            End If
        Else
            ' For air-cooled units, the unit family list is rebuilt and reselected by its "Name -
            ' Type" text.
            Dim oldMem As String = box_FamilyUnits.SelectedItem
            RemoveHandler box_FamilyUnits.SelectedIndexChanged, AddressOf box_FamilyUnits_SelectedIndexChanged
            box_FamilyUnits.Items.Clear()
            gbFamiglieUnità.CreateList()
            For r = 0 To gbFamiglieUnità.Count - 1
                box_FamilyUnits.Items.Add(gbFamiglieUnità(r).Name & " - " & gbFamiglieUnità(r).Type)
            Next
            ' When the old text is found it is selected before the handler is reattached, so that
            ' handler does not run. Otherwise the handler is attached first and then sees index 0
            ' selected.
            If box_FamilyUnits.Items.Contains(oldMem) Then
                box_FamilyUnits.SelectedItem = oldMem
                AddHandler box_FamilyUnits.SelectedIndexChanged, AddressOf box_FamilyUnits_SelectedIndexChanged
            Else
                AddHandler box_FamilyUnits.SelectedIndexChanged, AddressOf box_FamilyUnits_SelectedIndexChanged
                box_FamilyUnits.SelectedIndex = 0
            End If
            ' extSearch keeps the last unit whose name equals the previous selection; -1 means no
            ' match.
            Dim extSearch As Integer = -1
            Dim oldUnit As Object = box_Unit.SelectedItem
            box_Unit.Items.Clear()
            gbUnitàCondensantiAria.Percorso = Application.StartupPath & "\DB\"
            gbUnitàCondensantiAria.CreateList(gbFamiglieUnità(box_FamilyUnits.SelectedIndex), CStr(box_Refrigerant.SelectedItem), Famiglie)
            ' Compressor limits are recalculated after the unit list is built and before any unit
            ' is selected.
            gbUnitàCondensantiAria.Compressori.CalcolaNuoviLimiti()
            For j = 0 To gbUnitàCondensantiAria.Count - 1
                If gbUnitàCondensantiAria(j).Name = oldUnit Then
                    extSearch = j
                End If
                box_Unit.Items.Add(gbUnitàCondensantiAria(j).Name)
            Next
            ' Here box_Comp_1 lists the compressors of the unit collection with no "$" filtering.
            box_Comp_1.Items.Clear()
            For i = 0 To gbUnitàCondensantiAria.Compressori.Count - 1
                box_Comp_1.Items.Add(gbUnitàCondensantiAria.Compressori(i, "index").CName)
            Next
            If extSearch <> -1 Then
                box_Unit.SelectedIndex = extSearch
            Else
                box_Unit.SelectedIndex = 0
            End If


        End If
        ' Reattaches the family handler removed near the start; the early return happens before
        ' the removal, so each detach is matched once.
        AddHandler box_Family.SelectedIndexChanged, AddressOf Me.box_Family_SelectedIndexChanged
        Me.Cursor = Cursors.Default
    End Sub

#End Region

End Class
