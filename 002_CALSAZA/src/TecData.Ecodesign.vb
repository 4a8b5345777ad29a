Partial Public Class TecData
    Inherits System.Windows.Forms.Form

    ''' <summary>GESTISCI INSERIMENTO DATI PER CALCOLO ED ESPORTAZIONE ECODESIGN</summary>
    Private Sub GestisciEcodesign()
        ' Rebuilds the ecodesign tab from scratch for the unit selected in box_Unit. The tab is a
        ' grid plus labels laid over its cells to join columns and to draw subscripts. Column 2 is
        ' filled while the rows are laid out; column 3 is filled afterwards by walking the same
        ' row indices.
        Dim ActualUnit As Integer = frmMainScreen.box_Unit.SelectedIndex
        Dim ActualFamilyUnit As Integer = frmMainScreen.gbFamigliaSelezionata
        ' The labels declared here are set up once and added at the end, except lblEcodesignTemp.
        ' That variable is pointed at a new Label for each merged caption, spacer and value
        ' overlay, and each one is added to the tab as soon as it is placed.
        Dim lblEcodesignTitle As New Label
        Dim lblEcodesignRectangle As New Rectangle
        Dim lblEcodesignTemp As New Label
        Dim lblEcodesignUnit As New Label
        Dim lblEcodesignRef As New Label
        ' Holds the conformity document link. It is positioned twice: first at the top, then below
        ' the grid once the grid height is known.
        Dim MyLink As New LinkLabel
        Dim lblChangeSheet As New Label
        ' Reassigned to a new PowerLabel for every symbol cell that needs a subscript, so each row
        ' gets its own overlay control.
        Dim PowerLabelEcodesign As New LibreriaGrafica.PowerLabel
        ' Shows the logo image in the top-right corner. It is loaded on every build, but its
        ' visibility depends on EcoDesignCert.
        Dim pBox_Erp As New PictureBox

        ' These values and flags are passed into CalcSepr and read afterwards. This method never
        ' assigns them itself, so whatever they hold comes from those calls or is the type's
        ' default.
        Dim VPEper4 As Double
        Dim VPElt1 As Boolean
        Dim VPEgt2 As Boolean
        Dim VPEgt4 As Double
        Dim VPEgt5 As Double

        ' Variabili di controllo new regolmaneot
        Dim VP_tAvg As Boolean
        Dim VPat30 As Boolean
        Dim VP_sEPR As Boolean

        ' Each array has five slots, 0 to 4, one per rating point in display order: A, B (or 2),
        ' C, D and 3.
        Dim Pdesignat35(4) As Double
        Dim Pdesignat30(4) As Double
        Dim Pdesignat20(4) As Double
        Dim Pdesignat15(4) As Double

        ' These hold the display strings for columns 2 and 3. Each is a rounded number or "-", and
        ' both columns are built from the same three arrays in turn.
        Dim Pdesignat35Pas(4) As String
        Dim Pdesignat30Pas(4) As String
        Dim SEPRPas(4) As String

        ' Index first picks the conformity document. From the first row onward it tracks the grid
        ' row being written.
        Dim Index As Integer
        Dim i As Integer

        Dim VPEgt3 As Boolean

        ' These are the display strings for Q and SEPR. A Double assigned here becomes text in the
        ' current culture's format.
        Dim VPEper4Pas As String
        Dim SEPACTIVE As Double
        Dim SEPACTIVEPas As String

        ' Removes the controls of a previous build, so repeated calls do not stack overlays on the
        ' tab.
        For ctlIndex As Integer = tabEcoDesign.Controls.Count - 1 To 0 Step -1
            ' Dispose also takes the control out of tabEcoDesign.Controls. Counting down from the
            ' last index keeps the remaining indices valid, whereas counting up would skip every
            ' other control.
            Dim oldCtl As Control = tabEcoDesign.Controls(ctlIndex)
            Dim oldFont As Font = Nothing
            ' A control with no font of its own returns its parent's Font object. A font identical
            ' to the tab's is kept, because disposing it would take the tab's own font with it.
            If oldCtl.Font IsNot tabEcoDesign.Font Then oldFont = oldCtl.Font
            ' The image and font are read before Dispose, so nothing is read from the control
            ' after it is gone. In this method only the logo picture box sets a BackgroundImage.
            Dim oldImage As Image = oldCtl.BackgroundImage
            oldCtl.Dispose()
            If oldImage IsNot Nothing Then oldImage.Dispose()
            If oldFont IsNot Nothing Then oldFont.Dispose()
        Next
        ' After the loop the collection is normally already empty. Clear guarantees the rebuild
        ' starts from an empty tab either way.
        tabEcoDesign.Controls.Clear()

        ' Gestion Titolo EcoDesign

        If frmMainScreen.gbFamiglieUnità(frmMainScreen.box_FamilyUnits.SelectedIndex).isEC = True Then

            ' The conformity document depends on the family: index 64 for EC families, 92
            ' otherwise. The same index picks the dictionary caption (30000 + Index) and the
            ' DocumentName, DocumentData and FileName entries used in the link.
            Index = 64
            ' AutoSize lets the link grow to the width of the caption plus document name, so the
            ' Size set below is replaced by the text size.
            MyLink.AutoSize = True
            ' This position only holds until the link is moved below the table at the end.
            MyLink.Location = New System.Drawing.Point(47, 16)
            MyLink.Name = "lbl_EcoDConfDec"
            MyLink.Size = New System.Drawing.Size(572, 20)
            ' The text is the caption, then ": ", then the document name. Only the name part
            ' becomes clickable.
            MyLink.Text = frmMainScreen.gbDizionario(30000 + Index) & ": " & bs.DocumentName(Index)

            ' The link area starts just past the caption and the two characters ": ". For example,
            ' a 20-character caption puts the start at 22, and the area runs for the length of the
            ' document name. The third argument is stored as the link's LinkData.
            MyLink.Links.Add(frmMainScreen.gbDizionario(30000 + Index).Length + 2, bs.DocumentName(Index).ToString.Length, "https://www.manufacturer.example/sites/default/files/" & bs.DocumentData(Index) & "/" & bs.FileName(Index))
            ' The handler is attached to this newly created LinkLabel. The previous build's link
            ' was disposed in the loop above, so repeated rebuilds do not stack handlers on one
            ' control.
            AddHandler MyLink.LinkClicked, AddressOf LinkLabel1_LinkClicked

        Else

            ' Non-EC families use document 92. The rest of this branch repeats the EC setup with
            ' that index.
            Index = 92
            MyLink.AutoSize = True
            MyLink.Location = New Point(47, 16)
            MyLink.Name = "lbl_EcoDConfDec"
            MyLink.Size = New Size(572, 20)
            MyLink.Text = frmMainScreen.gbDizionario(30000 + Index) & ": " & bs.DocumentName(Index)

            MyLink.Links.Add(frmMainScreen.gbDizionario(30000 + Index).Length + 2, bs.DocumentName(Index).ToString.Length, "https://www.manufacturer.example/sites/default/files/" & bs.DocumentData(Index) & "/" & bs.FileName(Index))
            AddHandler MyLink.LinkClicked, AddressOf LinkLabel1_LinkClicked

        End If

        ' AutoSize stays off so the width remains 500. The right-alignment sum at the end
        ' subtracts exactly that width.
        lblChangeSheet.AutoSize = False
        lblChangeSheet.Font = New Font("Microsoft Sans Serif", 8.0!, FontStyle.Italic, GraphicsUnit.Point, CType(0, Byte))
        ' This position only holds until the note is moved below the table once the grid height is
        ' known.
        lblChangeSheet.Location = New Point(47, 16)
        lblChangeSheet.Name = "lbl_EcoDChange"
        lblChangeSheet.Size = New Size(500, 20)
        ' With right-to-left text, the note ends at the label's right edge, which is placed on the
        ' table's right edge at the end.
        lblChangeSheet.RightToLeft = Windows.Forms.RightToLeft.Yes
        ' The note text comes from dictionary entry 721.
        lblChangeSheet.Text = frmMainScreen.gbDizionario(721)

        ' The title is auto-sized, so the 572 x 20 size below only holds until the text size takes
        ' over.
        lblEcodesignTitle.AutoSize = True
        lblEcodesignTitle.Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lblEcodesignTitle.Location = New Point(47, 16)
        lblEcodesignTitle.Name = "lbl_EcoDTitle"
        lblEcodesignTitle.Size = New Size(572, 20)
        lblEcodesignTitle.TabIndex = 3
        ' The tab title comes from dictionary entry 718.
        lblEcodesignTitle.Text = frmMainScreen.gbDizionario(718)

        lblEcodesignRef.AutoSize = True
        ' The header labels stack above the grid: title at y 16, unit at 41, refrigerant at 63.
        ' The grid starts at 90.
        lblEcodesignRef.Location = New Point(47, 63)
        lblEcodesignRef.Name = "lbl_EcoDRef"
        lblEcodesignRef.Size = New Size(62, 13)
        lblEcodesignRef.TabIndex = 2
        ' Only the caption and colon are set here. The selected refrigerant is appended once the
        ' grid settings are done.
        lblEcodesignRef.Text = frmMainScreen.gbDizionario.Desc2(44) & ":"

        lblEcodesignUnit.AutoSize = True
        lblEcodesignUnit.Font = New Font("Microsoft Sans Serif", 10.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblEcodesignUnit.Location = New Point(47, 41)
        lblEcodesignUnit.Name = "lbl_EcoDUnit"
        lblEcodesignUnit.Size = New Size(50, 17)
        lblEcodesignUnit.TabIndex = 1
        ' As with the refrigerant label, the selected unit name is appended further down.
        lblEcodesignUnit.Text = frmMainScreen.gbDizionario.Desc2(191) & ":"

        ' Each build uses a new grid in place of the one from the previous call.
        tblEcodesign = New DataGridView

        ' Style 30 becomes the alternating-row style, 31 the column header style and 32 the
        ' default cell style.
        Dim dataGridViewCellStyle30 As DataGridViewCellStyle = New DataGridViewCellStyle()

        Dim dataGridViewCellStyle31 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim dataGridViewCellStyle32 As DataGridViewCellStyle = New DataGridViewCellStyle()

        ' The user cannot add, delete or resize anything. The overlay labels are placed once from
        ' the cell positions at build time, so any change to row count or column widths would
        ' leave them misaligned.
        Me.tblEcodesign.AllowUserToAddRows = False
        Me.tblEcodesign.AllowUserToDeleteRows = False
        Me.tblEcodesign.AllowUserToResizeColumns = False
        Me.tblEcodesign.AllowUserToResizeRows = False
        dataGridViewCellStyle30.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewCellStyle30.BackColor = Color.WhiteSmoke
        dataGridViewCellStyle30.ForeColor = Color.Black
        dataGridViewCellStyle30.SelectionBackColor = Color.WhiteSmoke
        dataGridViewCellStyle30.SelectionForeColor = Color.Black
        ' Odd rows take this WhiteSmoke style and even rows the white default. The Index Mod 2
        ' colour choice for overlays mirrors this split.
        Me.tblEcodesign.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle30
        Me.tblEcodesign.BackgroundColor = Color.WhiteSmoke
        Me.tblEcodesign.BorderStyle = BorderStyle.None
        dataGridViewCellStyle31.Alignment = DataGridViewContentAlignment.MiddleLeft
        dataGridViewCellStyle31.BackColor = Color.SteelBlue
        dataGridViewCellStyle31.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        dataGridViewCellStyle31.ForeColor = Color.White
        dataGridViewCellStyle31.SelectionBackColor = Color.SteelBlue
        dataGridViewCellStyle31.SelectionForeColor = Color.White
        ' The bold SteelBlue header look defined here is copied by hand onto row 0 and the caption
        ' labels, since the real headers are hidden.
        dataGridViewCellStyle31.WrapMode = DataGridViewTriState.[True]
        Me.tblEcodesign.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle31
        Me.tblEcodesign.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' Column headers are hidden and row 0 is styled as the header instead. The first data row
        ' is therefore row 1.
        Me.tblEcodesign.ColumnHeadersVisible = False
        dataGridViewCellStyle32.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewCellStyle32.BackColor = Color.White
        dataGridViewCellStyle32.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        dataGridViewCellStyle32.ForeColor = Color.Black
        dataGridViewCellStyle32.SelectionBackColor = Color.White
        dataGridViewCellStyle32.SelectionForeColor = Color.Black
        dataGridViewCellStyle32.WrapMode = DataGridViewTriState.[False]
        ' By default cells are centred, regular and unwrapped. Column 0 cells are set to
        ' MiddleLeft one row at a time.
        Me.tblEcodesign.DefaultCellStyle = dataGridViewCellStyle32
        ' Turned off so the custom header colours apply instead of the system theme.
        Me.tblEcodesign.EnableHeadersVisualStyles = False
        Me.tblEcodesign.GridColor = Color.SteelBlue
        ' The x of 47 matches the left margin of the labels above and of the link below.
        Me.tblEcodesign.Location = New Point(47, 90)
        Me.tblEcodesign.Name = "tblEcoDesign"
        ' Read-only together with the disabled add, delete and resize options leaves the grid a
        ' pure display.
        Me.tblEcodesign.ReadOnly = True
        Me.tblEcodesign.RowHeadersVisible = False
        Me.tblEcodesign.ScrollBars = ScrollBars.None
        ' Whole rows are selected, but every selection colour equals the normal colour, so
        ' clicking a row shows no highlight.
        Me.tblEcodesign.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.tblEcodesign.ShowCellErrors = False
        ' Width 901 is the column widths 400 + 4 x 125 plus 1. Scroll bars are off, so the grid
        ' has to be tall enough to show every row. The height here only holds until it is set from
        ' RowCount at the end.
        Me.tblEcodesign.Size = New Size(901, 2000)

        Me.tblEcodesign.ColumnHeadersHeight = 22
        tblEcodesign.Columns.Clear()
        ' Columns are addressed by index only: 0 item text, 1 symbol, 2 the -10 °C (MT) values, 3
        ' the -35 °C (LT) values, 4 unit. Two columns share the name "Value", so a lookup by name
        ' cannot tell them apart.
        tblEcodesign.Columns.Add("Item", "Item")
        tblEcodesign.Columns.Add("Symbol", "Symbol")
        tblEcodesign.Columns.Add("Value", "Value")
        tblEcodesign.Columns.Add("Value", "Value")
        tblEcodesign.Columns.Add("Unit", "Unit")

        ' The column widths add up to 900, which with the extra pixel gives the grid width of 901.
        tblEcodesign.Columns(0).Width = 400
        tblEcodesign.Columns(1).Width = 125
        tblEcodesign.Columns(2).Width = 125
        tblEcodesign.Columns(3).Width = 125
        tblEcodesign.Columns(4).Width = 125

        ' SelectedItem is an Object. With & an empty selection adds nothing after the space.
        lblEcodesignUnit.Text = lblEcodesignUnit.Text & " " & frmMainScreen.box_Unit.SelectedItem
        lblEcodesignRef.Text = lblEcodesignRef.Text & " " & frmMainScreen.box_Refrigerant.SelectedItem

        ' New calculation
        ' Recalcaulte ecodesign 
        SEPACTIVE = frmMainScreen.gbUnitàCondensantiAria.CalcSepr(ActualUnit, VPElt1, VPEper4, VPEgt2, VPEgt4, VPEgt5, Pdesignat35, Pdesignat30, Pdesignat20, Pdesignat15, "LT", frmMainScreen.gbUnitàCondensantiAria(ActualUnit).velRatedKey - 1)
        ' Column 2 (-10 °C) shows the results of this MT call. Its SEPACTIVE decides VP_sEPR for
        ' that column.
        SEPACTIVE = frmMainScreen.gbUnitàCondensantiAria.CalcSepr(ActualUnit, VPEgt3, VPEper4, VPEgt2, VPEgt4, VPEgt5, Pdesignat35, Pdesignat30, Pdesignat20, Pdesignat15, "MT", frmMainScreen.gbUnitàCondensantiAria(ActualUnit).velRatedKey - 1)

        If SEPACTIVE >= VPEgt4 Then VPat30 = True Else VPat30 = False
        ' Assigning Nothing to a Boolean gives False, so VP_sEPR is False whenever SEPACTIVE is
        ' below VPEgt5.
        If SEPACTIVE >= VPEgt5 Then VP_sEPR = True Else VP_sEPR = Nothing

        ' VP_tAvg is True when either the LT or the MT run set its flag. It decides whether the Q
        ' and SEPR rows, the point C and D blocks and the Cdc row exist. It also decides whether
        ' the second point is labelled B or 2.
        VP_tAvg = VPEgt3 Or VPElt1
        ' Comparison binds tighter than And, so this reads as VPEgt2 And (VP_sEPR = True). Unless
        ' both hold, every value in the column becomes "-".
        If VPEgt2 And VP_sEPR = True Then

            For i = 0 To 4
                ' The slots shift names here: the capacity shown comes from Pdesignat30, the power
                ' input from Pdesignat20 and the COP from Pdesignat15. Slot 0 to 4 is the rating
                ' point in row order: A, B (or 2), C, D, 3. Math.Round rounds halves to even, so a
                ' COP of 0.125 shows 0.12. The number becomes text in the current culture's
                ' format.
                Pdesignat35Pas(i) = System.Math.Round(Pdesignat30(i), 3)
                ' The power input is rounded to three decimals, e.g. 1.23456 shows 1.235.
                Pdesignat30Pas(i) = System.Math.Round(Pdesignat20(i), 3)
                SEPRPas(i) = System.Math.Round(Pdesignat15(i), 2)
            Next

            ' SEPR is rounded to two decimals, e.g. 3.14159 shows 3.14.
            SEPACTIVEPas = System.Math.Round(SEPACTIVE, 2)
            ' Q is shown as whole kWh/a, e.g. 12345.6 shows 12346.
            VPEper4Pas = System.Math.Round(VPEper4, 0)
            ' A zero Q means no seasonal figure. SEPR, Q and points C and D (slots 2 and 3) show
            ' "-", while points A, B and 3 keep their values.
            If VPEper4 = 0 Then
                SEPACTIVEPas = "-"
                VPEper4Pas = "-"
                ' Only slots 2 and 3, points C and D, are blanked. Slot 4, point 3, has its own
                ' check next.
                For i = 2 To 3
                    Pdesignat35Pas(i) = "-"
                    Pdesignat30Pas(i) = "-"
                    SEPRPas(i) = "-"
                Next
            End If
            ' A negative power input at point 3 blanks all three point 3 values: capacity, power
            ' input and COP.
            If Pdesignat20(4) < 0 Then
                Pdesignat35Pas(4) = "-"
                Pdesignat30Pas(4) = "-"
                SEPRPas(4) = "-"
            End If

        Else
            'VSB C-10- 0-10
            For i = 0 To 4
                ' Every value in the column becomes "-", but the rows are still laid out. VP_tAvg
                ' alone still decides which rows exist.
                Pdesignat35Pas(i) = "-"
                Pdesignat30Pas(i) = "-"
                SEPRPas(i) = "-"
            Next
            SEPACTIVEPas = "-"
            VPEper4Pas = "-"
        End If

        tblEcodesign.Rows.Add()

        ' From here Index always equals the index of the row just added, because Rows.Add only
        ' appends. Every Item(column, Index) call and every overlay rectangle depends on this.
        Index = 0

        ' Column 0 text is left-aligned, overriding the centred default. Every later item cell
        ' repeats this setting.
        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Dictionary entries 717, 716 and 715 caption the item, symbol and unit columns. Columns 2
        ' and 3 of this row get the label below instead.
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(717)
        tblEcodesign.Item(1, Index).Value = frmMainScreen.gbDizionario(716)
        tblEcodesign.Item(4, Index).Value = frmMainScreen.gbDizionario(715)

        ' Columns 2 and 3 of the header row are covered by one label carrying the temperature
        ' caption.
        Dim rectangleTitle As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 2, 3, Index)

        With lblEcodesignTemp
            ' The caption over both value columns comes from dictionary entry 714.
            .Text = frmMainScreen.gbDizionario(714)
            .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            ' Size and position come straight from the merged rectangle, so the label covers
            ' exactly columns 2 to 3 of row 0.
            .Size = rectangleTitle.Size
            .Location = rectangleTitle.Location
            .BackColor = Color.SteelBlue
            .ForeColor = Color.WhiteSmoke
            .TextAlign = ContentAlignment.MiddleCenter
        End With

        ' Overlays are added to the tab, not to the grid. The grid is added later so that it ends
        ' up behind them.
        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        ' Row 0 stands in for the hidden headers, so every cell in it gets the header colours. The
        ' selection colours match too, so clicking the row does not change its look.
        For colindex As Integer = 0 To tblEcodesign.ColumnCount - 1

            ' Per-cell styles override both the default and alternating styles, so row 0 stays
            ' SteelBlue even though its index is even.
            With tblEcodesign.Item(colindex, 0).Style
                .Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                .BackColor = Color.SteelBlue
                .ForeColor = Color.WhiteSmoke
                .SelectionBackColor = Color.SteelBlue
                .SelectionForeColor = Color.WhiteSmoke
            End With
        Next

        ' Row 1 holds the evaluation temperatures.
        tblEcodesign.Rows.Add()

        Index = Index + 1
        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Item captions of section rows such as t, Q and SEPR are bold. Plain P and D rows are
        ' not.
        tblEcodesign.Item(0, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario.Desc2(143)

        ' The symbol column shows the plain letter "t". No subscript overlay is needed here.
        tblEcodesign.Item(1, Index).Value = "t"
        tblEcodesign.Item(2, Index).Value = "-10"
        tblEcodesign.Item(3, Index).Value = "-35"
        tblEcodesign.Item(4, Index).Value = "[°C]"

        ' The Q and SEPR rows exist only when VP_tAvg is True. The column 3 pass further down
        ' skips them under the same condition.
        If VP_tAvg = True Then

            ' With VP_tAvg True this is row 2, the Q row.
            tblEcodesign.Rows.Add()

            Index = Index + 1

            tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            tblEcodesign.Item(0, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(713)
            tblEcodesign.Item(1, Index).Value = "Q"
            ' Only column 2 is filled now. Column 3 of this row is written in the later LT pass.
            tblEcodesign.Item(2, Index).Value = VPEper4Pas
            tblEcodesign.Item(4, Index).Value = "[kWh/a]"

            ' With VP_tAvg True this is row 3, the SEPR row.
            tblEcodesign.Rows.Add()

            Index = Index + 1

            tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            tblEcodesign.Item(0, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(712)
            tblEcodesign.Item(1, Index).Value = "SEPR"
            ' This shows the SEPR string from the MT result, or "-" under the blanking rules.
            tblEcodesign.Item(2, Index).Value = SEPACTIVEPas
            tblEcodesign.Item(4, Index).Value = "[-]"

        End If

        ' This spacer row is row 4 with VP_tAvg True and row 2 otherwise.
        tblEcodesign.Rows.Add()

        Index = Index + 1

        Dim rect As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 0, 4, Index)

        ' Spacer row: a white label over all five columns, widened by one pixel on each side so
        ' the grid lines at both ends of the row are covered too.
        rect.X = rect.X - 1
        rect.Width = rect.Width + 2

        ' Each overlay is a new Label. Pointing lblEcodesignTemp at it leaves the earlier labels
        ' on the tab.
        lblEcodesignTemp = New Label
        lblEcodesignTemp.Size = rect.Size
        lblEcodesignTemp.Location = rect.Location
        lblEcodesignTemp.BackColor = Color.White

        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        ' This is the caption row of point A.
        tblEcodesign.Rows.Add()

        Index = Index + 1

        Dim rectangle2 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 0, 4, Index)

        lblEcodesignTemp = New Label
        ' The caption is built as dictionary 709, then " 32°C (", then dictionary 711 and " A)".
        ' Points A and 3 use entry 709, while points B, C and D use 710.
        lblEcodesignTemp.Text = frmMainScreen.gbDizionario(709) & " 32°C (" & frmMainScreen.gbDizionario(711) & " A)"
        lblEcodesignTemp.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lblEcodesignTemp.Size = rectangle2.Size
        lblEcodesignTemp.Location = rectangle2.Location
        lblEcodesignTemp.BackColor = Color.SteelBlue
        lblEcodesignTemp.ForeColor = Color.WhiteSmoke
        lblEcodesignTemp.TextAlign = ContentAlignment.MiddleLeft

        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        ' This is the capacity row of point A: row 6 with VP_tAvg True, row 4 otherwise.
        tblEcodesign.Rows.Add()

        Index = Index + 1

        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(708)
        tblEcodesign.Item(1, Index).Value = "PA"

        ' The PowerLabel covers the symbol cell to draw a subscript. The plain "PA" text set in
        ' that cell stays underneath it.
        Dim rectangle3 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

        ' A new PowerLabel is created for this cell, so the label added earlier keeps its own text
        ' and position.
        PowerLabelEcodesign = New LibreriaGrafica.PowerLabel
        PowerLabelEcodesign.NormalText = "P"
        PowerLabelEcodesign.SubScriptText = "A"
        ' The rectangle spans column 1 to column 1, so the overlay covers only the symbol cell.
        PowerLabelEcodesign.Size = rectangle3.Size
        PowerLabelEcodesign.Location = rectangle3.Location
        ' Rows with an even index use the default White style and odd rows use the WhiteSmoke
        ' alternating style. Choosing the colour by Index Mod 2 makes the overlay blend with the
        ' row beneath it, which only works while Index is the real grid row index.
        If Index Mod 2 = 0 Then
            PowerLabelEcodesign.BackColor = Color.White
        Else
            PowerLabelEcodesign.BackColor = Color.WhiteSmoke
        End If
        PowerLabelEcodesign.ForeColor = Color.Black
        PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

        ' Column 2 of the P row gets slot 0 of the capacity strings.
        tblEcodesign.Item(2, Index).Value = Pdesignat35Pas(0)
        tblEcodesign.Item(4, Index).Value = "[kW]"

        ' This is the power input row of point A.
        tblEcodesign.Rows.Add()

        Index = Index + 1

        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Point A's power input row uses dictionary 707, while the later points use 704. The
        ' symbol cell gets no plain text, so only the overlay shows D with subscript A.
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(707)

        Dim rectangle4 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

        PowerLabelEcodesign = New LibreriaGrafica.PowerLabel
        PowerLabelEcodesign.NormalText = "D"
        PowerLabelEcodesign.SubScriptText = "A"
        PowerLabelEcodesign.Size = rectangle4.Size
        PowerLabelEcodesign.Location = rectangle4.Location
        If Index Mod 2 = 0 Then
            PowerLabelEcodesign.BackColor = Color.White
        Else
            PowerLabelEcodesign.BackColor = Color.WhiteSmoke
        End If
        PowerLabelEcodesign.ForeColor = Color.Black
        PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

        ' This is slot 0 of the power input strings.
        tblEcodesign.Item(2, Index).Value = Pdesignat30Pas(0)
        tblEcodesign.Item(4, Index).Value = "[kW]"
        ' This is the COP row of point A.
        tblEcodesign.Rows.Add()

        Index = Index + 1

        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        tblEcodesign.Item(0, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        ' The COP row of point A is captioned by entry 706, and the later COP rows by 703.
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(706)
        ' The symbol cell is bold to match the bold COP row, although the overlay covers it.
        tblEcodesign.Item(1, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        Dim rectangle5 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

        PowerLabelEcodesign = New LibreriaGrafica.PowerLabel()
        ' Only COP overlays set NormalFont and SubscriptFont. The P and D overlays leave them
        ' unset.
        PowerLabelEcodesign.NormalFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        ' COP rows are bold in the grid, so their overlay labels use bold fonts to match.
        PowerLabelEcodesign.SubscriptFont = New Font("Microsoft Sans Serif", 6.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        PowerLabelEcodesign.NormalText = "COP"
        PowerLabelEcodesign.SubScriptText = "A"
        PowerLabelEcodesign.Size = rectangle5.Size
        PowerLabelEcodesign.Location = rectangle5.Location
        If Index Mod 2 = 0 Then
            PowerLabelEcodesign.BackColor = Color.White
        Else
            PowerLabelEcodesign.BackColor = Color.WhiteSmoke
        End If
        PowerLabelEcodesign.ForeColor = Color.Black
        PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

        ' The value and unit cells are bold like the rest of the COP row.
        tblEcodesign.Item(2, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tblEcodesign.Item(2, Index).Value = SEPRPas(0)
        tblEcodesign.Item(4, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tblEcodesign.Item(4, Index).Value = "[-]"

        ' This spacer separates point A from the next point.
        tblEcodesign.Rows.Add()

        Index = Index + 1

        Dim rect1 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 0, 4, Index)

        rect1.X = rect1.X - 1
        rect1.Width = rect1.Width + 2

        lblEcodesignTemp = New Label
        lblEcodesignTemp.Size = rect1.Size
        lblEcodesignTemp.Location = rect1.Location
        lblEcodesignTemp.BackColor = Color.White

        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        ' This is the caption row of the second point, shown as B or 2.
        tblEcodesign.Rows.Add()

        Index = Index + 1

        Dim rectangle6 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 0, 4, Index)

        lblEcodesignTemp = New Label
        If VP_tAvg = True Then

            ' The second point is labelled B when points C and D are shown and 2 otherwise. The P,
            ' D and COP labels of that block follow the same rule.
            lblEcodesignTemp.Text = frmMainScreen.gbDizionario(710) & " 25°C (" & frmMainScreen.gbDizionario(711) & " B)"
        Else
            lblEcodesignTemp.Text = frmMainScreen.gbDizionario(710) & " 25°C (" & frmMainScreen.gbDizionario(711) & " 2)"
        End If

        lblEcodesignTemp.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lblEcodesignTemp.Size = rectangle6.Size
        lblEcodesignTemp.Location = rectangle6.Location
        lblEcodesignTemp.BackColor = Color.SteelBlue
        lblEcodesignTemp.ForeColor = Color.WhiteSmoke
        lblEcodesignTemp.TextAlign = ContentAlignment.MiddleLeft

        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        ' This is the capacity row of the second point. From here on every P row uses caption 705.
        tblEcodesign.Rows.Add()

        Index = Index + 1

        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(705)

        Dim rectangle7 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

        PowerLabelEcodesign = New LibreriaGrafica.PowerLabel
        PowerLabelEcodesign.NormalText = "P"
        If VP_tAvg = True Then
            PowerLabelEcodesign.SubScriptText = "B"
        Else
            PowerLabelEcodesign.SubScriptText = "2"
        End If

        PowerLabelEcodesign.Size = rectangle7.Size
        PowerLabelEcodesign.Location = rectangle7.Location
        If Index Mod 2 = 0 Then
            PowerLabelEcodesign.BackColor = Color.White
        Else
            PowerLabelEcodesign.BackColor = Color.WhiteSmoke
        End If
        PowerLabelEcodesign.ForeColor = Color.Black
        PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

        ' Slot 1 holds the second point's capacity.
        tblEcodesign.Item(2, Index).Value = Pdesignat35Pas(1)
        tblEcodesign.Item(4, Index).Value = "[kW]"

        tblEcodesign.Rows.Add()

        Index = Index + 1

        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(704)

        Dim rectangle8 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

        PowerLabelEcodesign = New LibreriaGrafica.PowerLabel
        PowerLabelEcodesign.NormalText = "D"

        If VP_tAvg = True Then
            PowerLabelEcodesign.SubScriptText = "B"
        Else
            PowerLabelEcodesign.SubScriptText = "2"
        End If

        PowerLabelEcodesign.Size = rectangle8.Size
        PowerLabelEcodesign.Location = rectangle8.Location
        If Index Mod 2 = 0 Then
            PowerLabelEcodesign.BackColor = Color.White
        Else
            PowerLabelEcodesign.BackColor = Color.WhiteSmoke
        End If
        PowerLabelEcodesign.ForeColor = Color.Black
        PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

        ' Slot 1 holds the second point's power input.
        tblEcodesign.Item(2, Index).Value = Pdesignat30Pas(1)
        tblEcodesign.Item(4, Index).Value = "[kW]"

        tblEcodesign.Rows.Add()

        Index = Index + 1

        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        tblEcodesign.Item(0, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(703)
        tblEcodesign.Item(1, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        Dim rectangle9 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

        PowerLabelEcodesign = New LibreriaGrafica.PowerLabel()
        PowerLabelEcodesign.NormalFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        PowerLabelEcodesign.SubscriptFont = New Font("Microsoft Sans Serif", 6.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        PowerLabelEcodesign.NormalText = "COP"
        If VP_tAvg = True Then
            PowerLabelEcodesign.SubScriptText = "B"
        Else
            PowerLabelEcodesign.SubScriptText = "2"
        End If

        PowerLabelEcodesign.Size = rectangle9.Size
        PowerLabelEcodesign.Location = rectangle9.Location
        If Index Mod 2 = 0 Then
            PowerLabelEcodesign.BackColor = Color.White
        Else
            PowerLabelEcodesign.BackColor = Color.WhiteSmoke
        End If
        PowerLabelEcodesign.ForeColor = Color.Black
        PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

        tblEcodesign.Item(2, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        ' Slot 1 holds the second point's COP.
        tblEcodesign.Item(2, Index).Value = SEPRPas(1)
        tblEcodesign.Item(4, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tblEcodesign.Item(4, Index).Value = "[-]"

        ' Points C and D take ten rows, 14 to 23 when present. Without them, point 3 moves up ten
        ' rows.
        If VP_tAvg = True Then

            tblEcodesign.Rows.Add()

            Index = Index + 1

            Dim rect3 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 0, 4, Index)

            rect3.X = rect3.X - 1
            rect3.Width = rect3.Width + 2

            lblEcodesignTemp = New Label
            lblEcodesignTemp.Size = rect3.Size
            lblEcodesignTemp.Location = rect3.Location
            lblEcodesignTemp.BackColor = Color.White

            Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

            tblEcodesign.Rows.Add()

            Index = Index + 1

            Dim rectangle10 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 0, 4, Index)

            lblEcodesignTemp = New Label
            ' Point C is evaluated at 15°C and captioned with dictionary 710.
            lblEcodesignTemp.Text = frmMainScreen.gbDizionario(710) & " 15°C (" & frmMainScreen.gbDizionario(711) & " C)"
            lblEcodesignTemp.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            lblEcodesignTemp.Size = rectangle10.Size
            lblEcodesignTemp.Location = rectangle10.Location
            lblEcodesignTemp.BackColor = Color.SteelBlue
            lblEcodesignTemp.ForeColor = Color.WhiteSmoke
            lblEcodesignTemp.TextAlign = ContentAlignment.MiddleLeft

            Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

            tblEcodesign.Rows.Add()

            Index = Index + 1
            tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(705)

            Dim rectangle11 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

            PowerLabelEcodesign = New LibreriaGrafica.PowerLabel
            PowerLabelEcodesign.NormalText = "P"
            PowerLabelEcodesign.SubScriptText = "C"

            PowerLabelEcodesign.Size = rectangle11.Size
            PowerLabelEcodesign.Location = rectangle11.Location
            If Index Mod 2 = 0 Then
                PowerLabelEcodesign.BackColor = Color.White
            Else
                PowerLabelEcodesign.BackColor = Color.WhiteSmoke
            End If
            PowerLabelEcodesign.ForeColor = Color.Black
            PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

            Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

            ' Slot 2 shows "-" when Q was zero.
            tblEcodesign.Item(2, Index).Value = Pdesignat35Pas(2)
            tblEcodesign.Item(4, Index).Value = "[kW]"

            tblEcodesign.Rows.Add()

            Index = Index + 1

            tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(704)

            Dim rectangle12 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

            PowerLabelEcodesign = New LibreriaGrafica.PowerLabel
            PowerLabelEcodesign.NormalText = "D"
            PowerLabelEcodesign.SubScriptText = "C"
            PowerLabelEcodesign.Size = rectangle12.Size
            PowerLabelEcodesign.Location = rectangle12.Location
            If Index Mod 2 = 0 Then
                PowerLabelEcodesign.BackColor = Color.White
            Else
                PowerLabelEcodesign.BackColor = Color.WhiteSmoke
            End If
            PowerLabelEcodesign.ForeColor = Color.Black
            PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

            Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

            tblEcodesign.Item(2, Index).Value = Pdesignat30Pas(2)
            tblEcodesign.Item(4, Index).Value = "[kW]"

            tblEcodesign.Rows.Add()

            Index = Index + 1

            tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            tblEcodesign.Item(0, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(703)

            tblEcodesign.Item(1, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

            Dim rectangle13 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

            PowerLabelEcodesign = New LibreriaGrafica.PowerLabel()
            PowerLabelEcodesign.NormalFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            PowerLabelEcodesign.SubscriptFont = New Font("Microsoft Sans Serif", 6.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

            PowerLabelEcodesign.NormalText = "COP"
            PowerLabelEcodesign.SubScriptText = "C"
            PowerLabelEcodesign.Size = rectangle13.Size
            PowerLabelEcodesign.Location = rectangle13.Location
            If Index Mod 2 = 0 Then
                PowerLabelEcodesign.BackColor = Color.White
            Else
                PowerLabelEcodesign.BackColor = Color.WhiteSmoke
            End If
            PowerLabelEcodesign.ForeColor = Color.Black
            PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

            Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

            tblEcodesign.Item(2, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            tblEcodesign.Item(2, Index).Value = SEPRPas(2)
            tblEcodesign.Item(4, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            tblEcodesign.Item(4, Index).Value = "[-]"

            tblEcodesign.Rows.Add()

            Index = Index + 1

            Dim rect5 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 0, 4, Index)

            rect5.X = rect5.X - 1
            rect5.Width = rect5.Width + 2

            lblEcodesignTemp = New Label
            lblEcodesignTemp.Size = rect5.Size
            lblEcodesignTemp.Location = rect5.Location
            lblEcodesignTemp.BackColor = Color.White

            Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

            tblEcodesign.Rows.Add()

            Index = Index + 1

            Dim rectangle14 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 0, 4, Index)

            lblEcodesignTemp = New Label
            ' Point D is evaluated at 5°C.
            lblEcodesignTemp.Text = frmMainScreen.gbDizionario(710) & " 5°C (" & frmMainScreen.gbDizionario(711) & " D)"
            lblEcodesignTemp.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            lblEcodesignTemp.Size = rectangle14.Size
            lblEcodesignTemp.Location = rectangle14.Location
            lblEcodesignTemp.BackColor = Color.SteelBlue
            lblEcodesignTemp.ForeColor = Color.WhiteSmoke
            lblEcodesignTemp.TextAlign = ContentAlignment.MiddleLeft

            Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

            tblEcodesign.Rows.Add()

            Index = Index + 1

            tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(705)

            Dim rectangle15 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

            PowerLabelEcodesign = New LibreriaGrafica.PowerLabel
            PowerLabelEcodesign.NormalText = "P"
            PowerLabelEcodesign.SubScriptText = "D"
            PowerLabelEcodesign.Size = rectangle15.Size
            PowerLabelEcodesign.Location = rectangle15.Location
            If Index Mod 2 = 0 Then
                PowerLabelEcodesign.BackColor = Color.White
            Else
                PowerLabelEcodesign.BackColor = Color.WhiteSmoke
            End If
            PowerLabelEcodesign.ForeColor = Color.Black
            PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

            Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

            ' Slot 3 shows "-" when Q was zero, the same as point C.
            tblEcodesign.Item(2, Index).Value = Pdesignat35Pas(3)
            tblEcodesign.Item(4, Index).Value = "[kW]"

            tblEcodesign.Rows.Add()

            Index = Index + 1

            tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(704)

            Dim rectangle16 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

            PowerLabelEcodesign = New LibreriaGrafica.PowerLabel
            PowerLabelEcodesign.NormalText = "D"
            PowerLabelEcodesign.SubScriptText = "D"
            PowerLabelEcodesign.Size = rectangle16.Size
            PowerLabelEcodesign.Location = rectangle16.Location
            If Index Mod 2 = 0 Then
                PowerLabelEcodesign.BackColor = Color.White
            Else
                PowerLabelEcodesign.BackColor = Color.WhiteSmoke
            End If
            PowerLabelEcodesign.ForeColor = Color.Black
            PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

            Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

            tblEcodesign.Item(2, Index).Value = Pdesignat30Pas(3)
            tblEcodesign.Item(4, Index).Value = "[kW]"

            tblEcodesign.Rows.Add()

            Index = Index + 1
            tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            tblEcodesign.Item(0, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(703)

            tblEcodesign.Item(1, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

            Dim rectangle17 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

            PowerLabelEcodesign = New LibreriaGrafica.PowerLabel
            PowerLabelEcodesign.NormalFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            PowerLabelEcodesign.SubscriptFont = New Font("Microsoft Sans Serif", 6.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

            PowerLabelEcodesign.NormalText = "COP"
            PowerLabelEcodesign.SubScriptText = "D"
            PowerLabelEcodesign.Size = rectangle17.Size
            PowerLabelEcodesign.Location = rectangle17.Location
            If Index Mod 2 = 0 Then
                PowerLabelEcodesign.BackColor = Color.White
            Else
                PowerLabelEcodesign.BackColor = Color.WhiteSmoke
            End If
            PowerLabelEcodesign.ForeColor = Color.Black
            PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

            Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

            tblEcodesign.Item(2, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            tblEcodesign.Item(2, Index).Value = SEPRPas(3)
            tblEcodesign.Item(4, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            tblEcodesign.Item(4, Index).Value = "[-]"

        End If

        ' This spacer before point 3 is row 24 with VP_tAvg True and row 12 otherwise.
        tblEcodesign.Rows.Add()

        Index = Index + 1

        Dim rect2 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 0, 4, Index)

        rect2.X = rect2.X - 1
        rect2.Width = rect2.Width + 2

        lblEcodesignTemp = New Label
        lblEcodesignTemp.Size = rect2.Size
        lblEcodesignTemp.Location = rect2.Location
        lblEcodesignTemp.BackColor = Color.White

        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        tblEcodesign.Rows.Add()
        Index = Index + 1

        Dim rectangle18 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 0, 4, Index)

        lblEcodesignTemp = New Label
        ' Point 3 is evaluated at 43°C and uses dictionary 709, like point A.
        lblEcodesignTemp.Text = frmMainScreen.gbDizionario(709) & " 43°C (" & frmMainScreen.gbDizionario(711) & " 3)"
        lblEcodesignTemp.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lblEcodesignTemp.Size = rectangle18.Size
        lblEcodesignTemp.Location = rectangle18.Location
        lblEcodesignTemp.BackColor = Color.SteelBlue
        lblEcodesignTemp.ForeColor = Color.WhiteSmoke
        lblEcodesignTemp.TextAlign = ContentAlignment.MiddleLeft

        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        tblEcodesign.Rows.Add()

        Index = Index + 1
        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(705)

        Dim rectangle19 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

        PowerLabelEcodesign = New LibreriaGrafica.PowerLabel
        PowerLabelEcodesign.NormalText = "P"
        PowerLabelEcodesign.SubScriptText = "3"

        PowerLabelEcodesign.Size = rectangle19.Size
        PowerLabelEcodesign.Location = rectangle19.Location
        If Index Mod 2 = 0 Then
            PowerLabelEcodesign.BackColor = Color.White
        Else
            PowerLabelEcodesign.BackColor = Color.WhiteSmoke
        End If
        PowerLabelEcodesign.ForeColor = Color.Black
        PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

        ' Slot 4 shows "-" when the point 3 power input was negative.
        tblEcodesign.Item(2, Index).Value = Pdesignat35Pas(4)
        tblEcodesign.Item(4, Index).Value = "[kW]"

        tblEcodesign.Rows.Add()

        Index = Index + 1

        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(704)

        Dim rectangle20 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

        PowerLabelEcodesign = New LibreriaGrafica.PowerLabel
        PowerLabelEcodesign.NormalText = "D"
        PowerLabelEcodesign.SubScriptText = "3"
        PowerLabelEcodesign.Size = rectangle20.Size
        PowerLabelEcodesign.Location = rectangle20.Location
        If Index Mod 2 = 0 Then
            PowerLabelEcodesign.BackColor = Color.White
        Else
            PowerLabelEcodesign.BackColor = Color.WhiteSmoke
        End If
        PowerLabelEcodesign.ForeColor = Color.Black
        PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

        tblEcodesign.Item(2, Index).Value = Pdesignat30Pas(4)
        tblEcodesign.Item(4, Index).Value = "[kW]"

        tblEcodesign.Rows.Add()

        Index = Index + 1

        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        tblEcodesign.Item(0, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(703)
        tblEcodesign.Item(1, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        Dim rectangle21 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 1, Index)

        PowerLabelEcodesign = New LibreriaGrafica.PowerLabel()
        PowerLabelEcodesign.NormalFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        PowerLabelEcodesign.SubscriptFont = New Font("Microsoft Sans Serif", 6.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        PowerLabelEcodesign.NormalText = "COP"
        PowerLabelEcodesign.SubScriptText = "3"
        PowerLabelEcodesign.Size = rectangle21.Size
        PowerLabelEcodesign.Location = rectangle21.Location
        If Index Mod 2 = 0 Then
            PowerLabelEcodesign.BackColor = Color.White
        Else
            PowerLabelEcodesign.BackColor = Color.WhiteSmoke
        End If
        PowerLabelEcodesign.ForeColor = Color.Black
        PowerLabelEcodesign.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(PowerLabelEcodesign)

        tblEcodesign.Item(2, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tblEcodesign.Item(2, Index).Value = SEPRPas(4)
        tblEcodesign.Item(4, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        ' This is the last column 2 value. Column 3 has been empty in every row so far.
        tblEcodesign.Item(4, Index).Value = "[-]"

        ' New calculation
        ' Recalcaulte ecodesign 
        SEPACTIVE = frmMainScreen.gbUnitàCondensantiAria.CalcSepr(ActualUnit, VP_tAvg, VPEper4, VPEgt2, VPEgt4, VPEgt5, Pdesignat35, Pdesignat30, Pdesignat20, Pdesignat15, "LT", frmMainScreen.gbUnitàCondensantiAria(ActualUnit).velRatedKey - 1)

        ' Only VP_sEPR is re-evaluated for the LT result. VPat30 is not evaluated again.
        If SEPACTIVE >= VPEgt5 Then VP_sEPR = True Else VP_sEPR = Nothing

        ' Rebuilt from the first-pass flags VPEgt3 and VPElt1, so the skips below follow the rows
        ' that already exist. Whatever the LT call just wrote into VP_tAvg is discarded.
        VP_tAvg = VPEgt3 Or VPElt1
        ' This is the same two-part test as for column 2, now with VP_sEPR taken from the LT
        ' result.
        If VPEgt2 And VP_sEPR = True Then

            ' The string arrays are overwritten with the LT values. Column 2 cells keep the
            ' strings they already hold, because a cell value does not follow later changes to an
            ' array element.
            For i = 0 To 4
                Pdesignat35Pas(i) = System.Math.Round(Pdesignat30(i), 3)
                Pdesignat30Pas(i) = System.Math.Round(Pdesignat20(i), 3)
                SEPRPas(i) = System.Math.Round(Pdesignat15(i), 2)
            Next

            SEPACTIVEPas = System.Math.Round(SEPACTIVE, 2)
            VPEper4Pas = System.Math.Round(VPEper4, 0)
            ' The blanking rules are the same as for column 2, so a zero Q or a negative point 3
            ' power input in the LT run dashes the same slots in column 3.
            If VPEper4 = 0 Then
                SEPACTIVEPas = "-"
                VPEper4Pas = "-"
                For i = 2 To 3
                    Pdesignat35Pas(i) = "-"
                    Pdesignat30Pas(i) = "-"
                    SEPRPas(i) = "-"
                Next
            End If
            If Pdesignat20(4) < 0 Then
                Pdesignat35Pas(4) = "-"
                Pdesignat30Pas(4) = "-"
                SEPRPas(4) = "-"
            End If

        Else
            'VSB C-10- 0-10
            For i = 0 To 4
                ' When the test fails, the whole column 3 becomes dashes, while column 2 keeps its
                ' MT values.
                Pdesignat35Pas(i) = "-"
                Pdesignat30Pas(i) = "-"
                SEPRPas(i) = "-"
            Next
            SEPACTIVEPas = "-"
            VPEper4Pas = "-"
        End If

        'mancano i dati della temperatura negativa
        Index = 1

        ' Index 1 is the t row. With VP_tAvg True, the Q and SEPR rows follow at 2 and 3.
        If VP_tAvg = True Then
            Index = Index + 1
            tblEcodesign.Item(3, Index).Value = VPEper4Pas
            Index = Index + 1
            tblEcodesign.Item(3, Index).Value = SEPACTIVEPas
        End If

        ' Three steps skip a spacer and a caption row to reach the P row of point A: 3 becomes 6
        ' with VP_tAvg, 1 becomes 4 without. These jumps must match the row layout above exactly.
        Index = Index + 1
        Index = Index + 1
        Index = Index + 1

        ' Column 3 gets the LT capacity of point A.
        tblEcodesign.Item(3, Index).Value = Pdesignat35Pas(0)

        Index = Index + 1

        tblEcodesign.Item(3, Index).Value = Pdesignat30Pas(0)

        Index = Index + 1
        ' Column 3 COP cells are set bold here to match the bold column 2 COP cells.
        tblEcodesign.Item(3, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tblEcodesign.Item(3, Index).Value = SEPRPas(0)

        ' This jumps from the COP row of point A to the P row of the second point: 8 becomes 11
        ' with VP_tAvg, 6 becomes 9 without.
        Index = Index + 1
        Index = Index + 1
        Index = Index + 1

        tblEcodesign.Item(3, Index).Value = Pdesignat35Pas(1)

        Index = Index + 1

        tblEcodesign.Item(3, Index).Value = Pdesignat30Pas(1)

        Index = Index + 1
        tblEcodesign.Item(3, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        tblEcodesign.Item(3, Index).Value = SEPRPas(1)

        ' The same condition that created the C and D rows decides whether they are filled here.
        If VP_tAvg = True Then

            ' This jumps from row 13 to row 16, the P row of point C.
            Index = Index + 1
            Index = Index + 1
            Index = Index + 1

            tblEcodesign.Item(3, Index).Value = Pdesignat35Pas(2)

            Index = Index + 1

            tblEcodesign.Item(3, Index).Value = Pdesignat30Pas(2)

            Index = Index + 1
            tblEcodesign.Item(3, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            tblEcodesign.Item(3, Index).Value = SEPRPas(2)

            ' This jumps from row 18 to row 21, the P row of point D.
            Index = Index + 1
            Index = Index + 1
            Index = Index + 1

            tblEcodesign.Item(3, Index).Value = Pdesignat35Pas(3)

            Index = Index + 1

            tblEcodesign.Item(3, Index).Value = Pdesignat30Pas(3)

            Index = Index + 1
            tblEcodesign.Item(3, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            tblEcodesign.Item(3, Index).Value = SEPRPas(3)

        End If

        ' This reaches the P row of point 3: 23 becomes 26 with VP_tAvg, 11 becomes 14 without.
        Index = Index + 1
        Index = Index + 1
        Index = Index + 1

        tblEcodesign.Item(3, Index).Value = Pdesignat35Pas(4)

        Index = Index + 1

        tblEcodesign.Item(3, Index).Value = Pdesignat30Pas(4)

        Index = Index + 1
        tblEcodesign.Item(3, Index).Style.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        ' Index now sits on the COP 3 row, 28 or 16, which is the last row added so far.
        tblEcodesign.Item(3, Index).Value = SEPRPas(4)

        ' Layout resumes from the last existing row. The column 3 pass therefore has to finish on
        ' exactly that row, or the next rows and overlays would be misplaced.
        tblEcodesign.Rows.Add()

        Index = Index + 1

        ' This spacer comes before the closing block: row 29 with VP_tAvg True, row 17 otherwise.
        Dim rect10 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 0, 4, Index)

        rect10.X = rect10.X - 1
        rect10.Width = rect10.Width + 2

        lblEcodesignTemp = New Label
        lblEcodesignTemp.Size = rect10.Size
        lblEcodesignTemp.Location = rect10.Location
        lblEcodesignTemp.BackColor = Color.White

        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        tblEcodesign.Rows.Add()

        Index = Index + 1

        Dim rectangle22 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 0, 4, Index)

        lblEcodesignTemp = New Label
        ' The closing block caption comes from dictionary entry 702.
        lblEcodesignTemp.Text = frmMainScreen.gbDizionario(702)
        lblEcodesignTemp.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        lblEcodesignTemp.Size = rectangle22.Size
        lblEcodesignTemp.Location = rectangle22.Location
        lblEcodesignTemp.BackColor = Color.SteelBlue
        lblEcodesignTemp.ForeColor = Color.WhiteSmoke
        lblEcodesignTemp.TextAlign = ContentAlignment.MiddleLeft

        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        tblEcodesign.Rows.Add()

        Index = Index + 1

        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' The row caption comes from entry 701.
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(701)

        ' One label spans columns 1 to 4, so this row has no separate symbol or unit cell.
        Dim rectangle23 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 4, Index)

        lblEcodesignTemp = New Label
        ' The text "Fixed" is a literal, not a dictionary entry, so it is not translated.
        lblEcodesignTemp.Text = "Fixed"
        lblEcodesignTemp.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblEcodesignTemp.Size = rectangle23.Size
        lblEcodesignTemp.Location = rectangle23.Location
        ' Plain labels follow the same Mod 2 colour rule as the subscript overlays.
        If Index Mod 2 = 0 Then
            lblEcodesignTemp.BackColor = Color.White
        Else
            lblEcodesignTemp.BackColor = Color.WhiteSmoke
        End If
        lblEcodesignTemp.ForeColor = Color.Black
        lblEcodesignTemp.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        ' The Cdc row exists only when VP_tAvg is True, so every row after it sits one index lower
        ' when it is absent.
        If VP_tAvg = True Then

            ' With VP_tAvg True this is row 32, the Cdc row.
            tblEcodesign.Rows.Add()

            Index = Index + 1

            tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(700)

            ' Capacità di controllo
            tblEcodesign.Item(1, Index).Value = "Cdc"

            ' The value spans both temperature columns, since one number applies to both.
            Dim rectangle24 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 2, 3, Index)

            lblEcodesignTemp = New Label
            ' The number becomes text in the current culture, so the decimal separator may show as
            ' a comma.
            lblEcodesignTemp.Text = 0.25
            lblEcodesignTemp.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            lblEcodesignTemp.Size = rectangle24.Size
            lblEcodesignTemp.Location = rectangle24.Location
            If Index Mod 2 = 0 Then
                lblEcodesignTemp.BackColor = Color.White
            Else
                lblEcodesignTemp.BackColor = Color.WhiteSmoke
            End If
            lblEcodesignTemp.ForeColor = Color.Black
            lblEcodesignTemp.TextAlign = ContentAlignment.MiddleCenter

            Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

            ' The unit sits in column 4, outside the merged value label.
            tblEcodesign.Item(4, Index).Value = "[-]"

        End If

        ' This row is 33 with VP_tAvg True and 20 otherwise.
        tblEcodesign.Rows.Add()

        Index = Index + 1

        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario.Desc2(83)

        Dim rectangle25 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 4, Index)

        lblEcodesignTemp = New Label
        ' Families with these keys get 230/1/50. The GoTo jumps over the 400/3/50 assignment
        ' below; without it every family would show 400/3/50.
        Select Case frmMainScreen.gbFamiglieUnità(frmMainScreen.box_FamilyUnits.SelectedIndex).Key.ToString
            ' The keys are compared as text after ToString, so a key only matches if its string
            ' form is exactly one of these.
            Case "3", "4", "120", "130", "121", "131"
                lblEcodesignTemp.Text = "230/1/50"
                GoTo Fine

            Case Else
                ' famiglie trifase
        End Select

        ' This line is reached only through Case Else, because the listed keys jump past it.
        lblEcodesignTemp.Text = "400/3/50"
' Both paths meet here, and the label is styled and placed the same way for either text.
Fine:
        lblEcodesignTemp.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblEcodesignTemp.Size = rectangle25.Size
        lblEcodesignTemp.Location = rectangle25.Location
        If Index Mod 2 = 0 Then
            lblEcodesignTemp.BackColor = Color.White
        Else
            lblEcodesignTemp.BackColor = Color.WhiteSmoke
        End If
        lblEcodesignTemp.ForeColor = Color.Black
        lblEcodesignTemp.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        tblEcodesign.Rows.Add()

        Index = Index + 1

        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' The literal " (Rated)" is added after the dictionary caption and is not translated.
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario(720) & " (Rated)"
        tblEcodesign.Item(1, Index).Value = "V"

        Dim rectangle26 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 2, 3, Index)

        lblEcodesignTemp = New Label

        ' This is the same isEC test that chose the conformity document at the top.
        If frmMainScreen.gbFamiglieUnità(frmMainScreen.box_FamilyUnits.SelectedIndex).isEC = True Then
            ' Rated fan voltage from velRatedKey: 4 gives 10, 3 gives 8, 2 gives 6, 1 gives 4. The
            ' same key minus one is passed to CalcSepr as the rated speed.
            lblEcodesignTemp.Text = 10 - 2 * (4 - frmMainScreen.gbUnitàCondensantiAria(ActualUnit).velRatedKey)
        Else

            ' Non-EC families show dictionary text Desc2(4001) in place of a computed voltage.
            lblEcodesignTemp.Text = frmMainScreen.gbDizionario.Desc2(4001)
        End If
        lblEcodesignTemp.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblEcodesignTemp.Size = rectangle26.Size
        lblEcodesignTemp.Location = rectangle26.Location
        If Index Mod 2 = 0 Then
            lblEcodesignTemp.BackColor = Color.White
        Else
            lblEcodesignTemp.BackColor = Color.WhiteSmoke
        End If
        lblEcodesignTemp.ForeColor = Color.Black
        lblEcodesignTemp.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        ' The unit cell stays visible next to the merged value label.
        tblEcodesign.Item(4, Index).Value = "[V]"

        tblEcodesign.Rows.Add()

        Index = Index + 1

        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' The caption comes from Desc2(45). Its value, from Desc2(46), spans columns 1 to 4.
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario.Desc2(45)

        Dim rectangle27 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 1, 4, Index)

        lblEcodesignTemp = New Label
        lblEcodesignTemp.Text = frmMainScreen.gbDizionario.Desc2(46)
        lblEcodesignTemp.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblEcodesignTemp.Size = rectangle27.Size
        lblEcodesignTemp.Location = rectangle27.Location
        If Index Mod 2 = 0 Then
            lblEcodesignTemp.BackColor = Color.White
        Else
            lblEcodesignTemp.BackColor = Color.WhiteSmoke
        End If
        lblEcodesignTemp.ForeColor = Color.Black
        lblEcodesignTemp.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        tblEcodesign.Rows.Add()

        Index = Index + 1

        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario.Desc2(96)
        ' The symbol "toh" is plain text. No subscript overlay is used.
        tblEcodesign.Item(1, Index).Value = "toh"

        Dim rectangle28 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 2, 3, Index)

        lblEcodesignTemp = New Label
        ' Fixed value, the same for every unit.
        lblEcodesignTemp.Text = 20
        lblEcodesignTemp.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblEcodesignTemp.Size = rectangle28.Size
        lblEcodesignTemp.Location = rectangle28.Location
        If Index Mod 2 = 0 Then
            lblEcodesignTemp.BackColor = Color.White
        Else
            lblEcodesignTemp.BackColor = Color.WhiteSmoke
        End If
        lblEcodesignTemp.ForeColor = Color.Black
        lblEcodesignTemp.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        tblEcodesign.Item(4, Index).Value = "[°C]"

        tblEcodesign.Rows.Add()

        Index = Index + 1

        tblEcodesign.Item(0, Index).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        tblEcodesign.Item(0, Index).Value = frmMainScreen.gbDizionario.Desc2(124)
        ' The symbol "SC" is plain text, like "toh".
        tblEcodesign.Item(1, Index).Value = "SC"

        Dim rectangle29 As Rectangle = HorizontalMerge_rectangle(tblEcodesign, 2, 3, Index)

        lblEcodesignTemp = New Label
        ' Fixed value, the same for every unit.
        lblEcodesignTemp.Text = 3
        lblEcodesignTemp.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        lblEcodesignTemp.Size = rectangle29.Size
        lblEcodesignTemp.Location = rectangle29.Location
        If Index Mod 2 = 0 Then
            lblEcodesignTemp.BackColor = Color.White
        Else
            lblEcodesignTemp.BackColor = Color.WhiteSmoke
        End If
        lblEcodesignTemp.ForeColor = Color.Black
        lblEcodesignTemp.TextAlign = ContentAlignment.MiddleCenter

        Me.tabEcoDesign.Controls.Add(lblEcodesignTemp)

        tblEcodesign.Item(4, Index).Value = "[K]"

        ' 22 px per row plus 1, e.g. 30 rows give 661 px. The link and the change note are placed
        ' from this height, so it must be set before them.
        tblEcodesign.Height = tblEcodesign.RowCount * 22 + 1

        ' The link goes 10 px below the bottom of the table, which is why the grid height is set
        ' first.
        MyLink.Location = New Point(MyLink.Location.X, tblEcodesign.Location.Y + tblEcodesign.Height + 10)
        ' Lines the right edge of the note up with the right edge of the table: 47 + 901 - 500 =
        ' 448.
        lblChangeSheet.Location = New Point(MyLink.Location.X + tblEcodesign.Width - lblChangeSheet.Width, tblEcodesign.Location.Y + tblEcodesign.Height + 10)

        ' The right edge is 860 + 88 = 948, the same as the table's 47 + 901. The top of 16
        ' matches the title.
        pBox_Erp.Location = New Point(860, 16)
        pBox_Erp.Name = "pBox_Erp"
        pBox_Erp.Size = New Size(88, 63)
        ' The picture box is not a tab stop, so it is left out of keyboard focus order.
        pBox_Erp.TabStop = False
        ' The image is read from the figures\logo folder under the start-up path. New Bitmap
        ' throws if the file is missing, and then none of the controls below are added to the tab.
        pBox_Erp.BackgroundImage = New Bitmap(Application.StartupPath & "\figures\logo\ERP.emf")
        ' Zoom scales the image to fit 88 x 63 while keeping its aspect ratio.
        pBox_Erp.BackgroundImageLayout = ImageLayout.Zoom
        ' The logo is always loaded but shown only when EcoDesignCert equals 3.
        pBox_Erp.Visible = (frmMainScreen.EcoDesignCert = 3)

        Me.tabEcoDesign.Controls.Add(pBox_Erp)
        Me.tabEcoDesign.Controls.Add(MyLink)
        ' The grid is added after every label laid over its cells, so it sits at the back of the
        ' z-order and those labels stay on top. Adding it earlier would hide the merged captions,
        ' subscripts and spacer rows behind the grid.
        Me.tabEcoDesign.Controls.Add(Me.tblEcodesign)
        ' The title, unit, refrigerant and note labels go behind the grid in z-order. They sit
        ' above or below the grid area, so the grid does not cover them.
        Me.tabEcoDesign.Controls.Add(lblEcodesignTitle)
        Me.tabEcoDesign.Controls.Add(lblEcodesignRef)
        Me.tabEcoDesign.Controls.Add(lblEcodesignUnit)
        Me.tabEcoDesign.Controls.Add(lblChangeSheet)

    End Sub


End Class
