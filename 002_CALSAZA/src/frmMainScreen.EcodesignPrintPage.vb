' Draws one page of a print job as a data sheet: a logo and version header, a footer, then a stack
' of bordered tables whose cells are read from the tblEcodesign grid. Each call maps the shared
' page counter gbIndexPage to a refrigerant index. It selects that refrigerant and the unit named
' by the document on the form, and runs CalcSepr for an "LT" and an "MT" pass. If neither pass
' qualifies, it moves forward through later refrigerants and counts each one it skips. For a
' qualifying page it fills the grid and prints its rows strictly in order through the running
' ECORow index, adding two extra sections when the grid marks the unit as EEV. Finally it sets
' HasMorePages by comparing gbIndexPage with gbTotPage, so those two globals carry all the state
' between successive PrintPage calls.
Imports CALSAZA.ClsUnità
Imports CALSAZA.ClsTubi
Imports System.Math
Imports MathNet.Numerics
Imports MathNet.Numerics.RootFinding
Imports CALSAZA.ClsBrine
Imports CALSAZA.ClsGas

Partial Public Class frmMainScreen
    Inherits Form


    ''' <summary>
    ''' Raised by PrintDocument2 once per page; everything is drawn in page units on e.Graphics, and
    ''' nothing but gbIndexPage and the form's combo-box selections survives from one call to the
    ''' next.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(sender As Object,
                                         e As Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage

        ' Every font is created fresh per page and disposed at the end of the handler; TxtFont2
        ' and TxtFontSm are replaced inside the table loops, so the names disposed at the end may
        ' refer to different objects than the ones created here.
        Dim TxtFont As New Font("Arial", 7, FontStyle.Regular) 'Font testo tabelle
        Dim TxtFontB As New Font("Arial", 8, FontStyle.Regular) 'Font testo tabelle
        Dim TitleBFont As New Font("Arial", 8, FontStyle.Bold) 'Font titoli tabelle
        Dim TitleFont As New Font("Arial", 8, FontStyle.Italic)  'Font titolo pagina
        Dim Txt5Font As New Font("Arial", 7, FontStyle.Bold)  'Font testo small tabelle

        Dim TxtFontITitle As New Font("Arial", 10, FontStyle.Regular) 'Font testo tabelle intestazione
        Dim TxtFontTitle As New Font("Arial", 10, FontStyle.Bold) 'Font titolo intestazione pagina
        Dim TxtFont2 As New Font("Arial", 8, FontStyle.Regular) 'Font testo tabella prestazioni
        Dim TxtFontSm As New Font("Arial", 5, FontStyle.Regular) 'Font testo small tabella prestazioni (2)
        Dim TxtFontSmB As New Font("Arial", 5, FontStyle.Bold) 'Font testo small tabella prestazioni (2)
        Dim TxtFontR As New Font("Arial", 7.5, FontStyle.Regular) 'Font testo Azienda titolo tabella
        Dim TxtFont6Title As New Font("Arial", 8, FontStyle.Bold) 'Font titoli tabella azienda


        Dim myPen As Pen = New Pen(Drawing.Brushes.Black)
        Dim AzAligner As New StringFormat 'Allineatore testi nelle tabelle
        Dim RAligner As New StringFormat

        Dim CenterAligner As New StringFormat 'Allineatore testi nelle tabelle
        CenterAligner.LineAlignment = StringAlignment.Center
        CenterAligner.Alignment = StringAlignment.Center


        Dim tmpstring As String
        Dim tmpChar As String

        Dim tmpY As Integer
        Dim tmpYS As Integer

        ' CellBase is the height of a header band and the offset from a band's top to the start of
        ' its vertical borders, while HCellBase is the step tmpY takes per printed row; both are
        ' 14, and changing only one leaves borders and rows out of line.
        Dim CellBase As Integer = 14

        Dim HCellBase As Integer = 14
        Dim ColSpacer As Integer = 5

        '=================================================================
        'Dichiarazione e definizione valori aree di stampa
        Dim ContBoxes As Rectangle


        ' RightMargin is the right edge of the printable area; every table spans leftMargin to
        ' RightMargin, and all column positions are measured from leftMargin.
        Dim leftMargin As Integer = e.MarginBounds.Left
        Dim RightMargin As Integer = e.MarginBounds.Left + e.MarginBounds.Width
        'CONTENUTO 
        Dim ECOCOL1R1 As Integer = 0
        ' Column grid for every table: with leftMargin = 100 the dividers fall at 427, 502, 577
        ' and 652, so the first value column is centred at (427 + 502) / 2 = 464.5 and the last at
        ' the midpoint of 652 and RightMargin.
        Dim ECOCOL1R2 As Integer = leftMargin + 327
        Dim ECOCOL2R2 As Integer = ECOCOL1R2 + 75
        Dim ECOCOL3R2 As Integer = ECOCOL2R2 + 75
        Dim ECOCOL4R2 As Integer = ECOCOL3R2 + 75
        Dim ECORow As Integer = 0
        ' Becomes true only when the grid has a non-empty first cell in row 2, and then changes
        ' the row count of the first table, the labels of the 25 °C section, whether the two extra
        ' sections print and which InfoTable3 entries are used.
        Dim UnitIsEEV As Boolean = False

        ' Added to 30000 to form the dictionary key 30092 used for the last label on the page.
        Dim UnitNameAddON As Integer = 92
        Dim srch As Integer
        Dim tmpPage As Integer
        Dim PageName As String
        Dim ECODATAR3 As Boolean = False
        Dim NULLDATA As Integer = 114 - CellBase
        Dim NotesLabels() As String = {gbDizionario.Desc2(2111) & ": ", gbDizionario.Desc2(2112) & ": ", gbDizionario.Desc2(250) & ": "}
        Dim TempCOND As [Double]
        Dim LT, mT, mTmaxOK, TmaxOK As Boolean
        Dim durSys As Double
        Dim wfr(4) As Double
        Dim wfc(4) As Double
        Dim S1(4) As Double
        Dim S2(4) As Double

        ' AzAligner is shared by almost every DrawString below and its Alignment is switched
        ' between Far, Near and Center just before each group of calls, because the call reads the
        ' setting current at that moment; here Far makes the version string end at RightMargin.
        AzAligner.Alignment = StringAlignment.Far
        AzAligner.LineAlignment = StringAlignment.Center
        'RETTANGOLO SUPERIORE: INTESTAZIONE
        Using logoImg As Image = Image.FromFile(Application.StartupPath & "\figures\logo\Logo_welrevio.emf")
            e.Graphics.DrawImage(logoImg, leftMargin, 50, 157, 64)
        End Using
        tmpY = 134
        ' The header line combines the running assembly's major, minor and revision numbers with
        ' today's date and is right-aligned against RightMargin.
        e.Graphics.DrawString("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " - " & Date.Today,
                              TitleFont,
                              Drawing.Brushes.SteelBlue,
                              RightMargin,
                              tmpY, AzAligner)
        tmpY += 8
        ' Header rule across the full margin width, 8 units below the version line (tmpY = 142);
        ' every later section is positioned by adding to tmpY from here.
        e.Graphics.DrawLine(Drawing.Pens.SteelBlue, e.MarginBounds.Left, tmpY, e.MarginBounds.Left + e.MarginBounds.Width, tmpY)
        AzAligner.LineAlignment = StringAlignment.Near
        ' Footer rule one CellBase below the bottom margin; the label drawn next is right-aligned
        ' with its top at the bottom margin, so it sits just above this rule.
        e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, e.MarginBounds.Bottom + CellBase, RightMargin, e.MarginBounds.Bottom + CellBase)

        RAligner.Alignment = StringAlignment.Far
        e.Graphics.DrawString(gbDizionario(721), TitleFont, System.Drawing.Brushes.Black, RightMargin, e.MarginBounds.Bottom, RAligner)
        Dim Tr, kc As Double
        Dim MTOK, LTOK As Boolean
        Dim tmpSizeString As Size

        tmpstring = "WELREVIO SPA "
        ' The company line is placed relative to PageBounds rather than MarginBounds, 5 * CellBase
        ' = 70 units above the physical page bottom, in two runs: a bold name, then regular text.
        e.Graphics.DrawString(tmpstring, TxtFont6Title, System.Drawing.Brushes.Black, leftMargin, e.PageBounds.Bottom - CellBase * 5)
        ' Measured with GenericTypographic, which adds no padding, so the second run drawn at
        ' leftMargin plus this width starts straight after the bold name.
        tmpSizeString = Size.Round(e.Graphics.MeasureString(tmpstring, TxtFont6Title, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
        tmpstring = "   - 1 Example Street, 00000 Sampletown - +00-0000-000000 - info@company.example - www.company.example"
        e.Graphics.DrawString(tmpstring, TxtFontR, System.Drawing.Brushes.Black, leftMargin + tmpSizeString.Width, e.PageBounds.Bottom - CellBase * 5)

        'RETTANGOLI CENTRALI: CONTENUTI

        '**************************************************************************************
        PageName = PrintDocument2.DocumentName
        ' Page n of the job maps to refrigerant index n - 1, so selecting it on the form is what
        ' makes the checks and the grid below refer to this page's refrigerant.
        box_Refrigerant.SelectedIndex = gbIndexPage - 1
        ' Zero-based index of the refrigerant for this page; the forward searches below start
        ' here.
        tmpPage = gbIndexPage - 1
        ' A refrigerant is considered for this page only when the document's unit name is in the
        ' current unit list and the refrigerant is not "R22"; both operands of And are always
        ' evaluated.
        If box_Unit.Items.Contains(PageName) And (box_Refrigerant.SelectedItem <> "R22") Then
            srch = box_Unit.Items.IndexOf(PageName)

            box_Unit.SelectedItem = PageName
            ' LT pass: TempCOND is compared with kc right after the call, and the pass counts only
            ' together with TmaxOK.
            TempCOND = gbUnitàCondensantiAria.CalcSepr(srch, LT, durSys, TmaxOK, Tr, kc, wfr, wfc, S1, S2, "LT", gbUnitàCondensantiAria(srch).velRatedKey - 1)
            If TempCOND >= kc Then LTOK = True Else LTOK = False
            ' MT pass reuses the same Tr, kc and array variables, so after this call they hold MT
            ' values; only the LT verdict saved in LTOK survives.
            TempCOND = gbUnitàCondensantiAria.CalcSepr(srch, mT, durSys, mTmaxOK, Tr, kc, wfr, wfc, S1, S2, "MT", gbUnitàCondensantiAria(srch).velRatedKey - 1)
            If TempCOND >= kc Then MTOK = True Else MTOK = False
            ' The page qualifies when either pass holds: LT with TmaxOK, or MT with mTmaxOK; the
            ' velRatedKey of the unit, minus one, selects the rating in both calls.
            If (LTOK And TmaxOK) Or (MTOK And mTmaxOK) Then
                ECODATAR3 = True
            Else

                ' The search restarts at tmpPage, so the refrigerant that has just failed is
                ' evaluated once more, fails again and adds one to gbIndexPage before the later
                ' indices are tried.
                For j = tmpPage To gbTotPage - 1

                    box_Refrigerant.SelectedIndex = j
                    If box_Unit.Items.Contains(PageName) And (box_Refrigerant.SelectedItem <> "R22") Then
                        srch = box_Unit.Items.IndexOf(PageName)
                        box_Unit.SelectedItem = PageName
                        TempCOND = gbUnitàCondensantiAria.CalcSepr(srch, LT, durSys, TmaxOK, Tr, kc, wfr, wfc, S1, S2, "LT", gbUnitàCondensantiAria(srch).velRatedKey - 1)
                        If TempCOND >= kc Then LTOK = True Else LTOK = False
                        TempCOND = gbUnitàCondensantiAria.CalcSepr(srch, mT, durSys, mTmaxOK, Tr, kc, wfr, wfc, S1, S2, "MT", gbUnitàCondensantiAria(srch).velRatedKey - 1)
                        If TempCOND >= kc Then MTOK = True Else MTOK = False
                        If (LTOK And TmaxOK) Or (MTOK And mTmaxOK) Then
                            ECODATAR3 = True
                            Exit For
                        Else
                            ' Each rejected refrigerant moves gbIndexPage one step, keeping
                            ' gbIndexPage - 1 equal to the refrigerant index of the page finally
                            ' drawn; with gbIndexPage = 2 and gbTotPage = 3, index 1 fails
                            ' (counter becomes 3) and index 2 passes, so the page drawn is page 3.
                            gbIndexPage += 1
                            ECODATAR3 = False
                        End If

                    Else
                        gbIndexPage += 1
                        ECODATAR3 = False
                    End If
                Next
            End If
        Else
            ' Same forward search, used when the starting refrigerant is not even eligible; if
            ' every remaining index fails, ECODATAR3 stays False and only the header and footer
            ' are printed.
            For j = tmpPage To gbTotPage - 1
                box_Refrigerant.SelectedIndex = j
                If box_Unit.Items.Contains(PageName) And (box_Refrigerant.SelectedItem <> "R22") Then
                    srch = box_Unit.Items.IndexOf(PageName)

                    box_Unit.SelectedItem = PageName
                    TempCOND = gbUnitàCondensantiAria.CalcSepr(srch, LT, durSys, TmaxOK, Tr, kc, wfr, wfc, S1, S2, "LT", gbUnitàCondensantiAria(srch).velRatedKey - 1)
                    If TempCOND >= kc Then LTOK = True Else LTOK = False
                    TempCOND = gbUnitàCondensantiAria.CalcSepr(srch, mT, durSys, mTmaxOK, Tr, kc, wfr, wfc, S1, S2, "MT", gbUnitàCondensantiAria(srch).velRatedKey - 1)
                    If TempCOND >= kc Then MTOK = True Else MTOK = False
                    If (LTOK And TmaxOK) Or (MTOK And mTmaxOK) Then
                        ECODATAR3 = True
                        Exit For
                    Else
                        gbIndexPage += 1
                        ECODATAR3 = False
                    End If

                Else
                    gbIndexPage += 1
                    ECODATAR3 = False
                End If
            Next
        End If


        ' All table output is conditional on a qualifying refrigerant having been found, with the
        ' unit and refrigerant selections on the form pointing at it.
        If ECODATAR3 Then

            ' Runs before any read of tblEcodesign, and the rest of this block prints that grid
            ' cell by cell in fixed row order.
            gestisciTabEcoDprint()
            ' Main symbols of the three rows of every performance table, in row order; each is
            ' printed with a subscript that matches its section letter or digit.
            Dim PowerUnitsArr() As String = {"P", "D", "COP"}
            ' Fixed and computed texts for the third column of the last table, indexed by
            ' SndSimpLine there; entry 1 is used only for EEV units.
            Dim InfoTable3(6) As String
            InfoTable3(0) = gbDizionario(719)
            InfoTable3(1) = "0.25"
            InfoTable3(2) = "400/3/50"
            ' Integer arithmetic on velRatedKey before conversion to text: key 4 gives 10, key 3
            ' gives 8, key 1 gives 4.
            InfoTable3(3) = 10 - 2 * (4 - gbUnitàCondensantiAria(Me.box_Unit.SelectedIndex).velRatedKey)
            InfoTable3(4) = gbDizionario.Desc2(46)
            InfoTable3(5) = "20"
            InfoTable3(6) = "3"

            ' The listed family keys replace only entry 2 of the table; every other family keeps
            ' the default text.
            Select Case gbFamiglieUnità(Me.box_FamilyUnits.SelectedIndex).Key.ToString
                Case "3", "4", "120", "130", "121", "131"
                    InfoTable3(2) = "230/1/50"
            End Select

            ' For families whose isEC flag is false, entry 3 becomes a dictionary text instead of
            ' the computed number.
            If Not gbFamiglieUnità(Me.box_FamilyUnits.SelectedIndex).isEC Then InfoTable3(3) = gbDizionario.Desc2(4001)


            ' tmpYS marks the top of the title block so the image drawn later can be sized to its
            ' height.
            tmpY += CellBase
            tmpYS = tmpY
            e.Graphics.DrawString(gbDizionario(718), TxtFontTitle, System.Drawing.Brushes.Black, leftMargin, tmpY)

            tmpY += CellBase * 2

            e.Graphics.DrawString(gbDizionario.Desc2(191) & ": " & Me.box_Unit.SelectedItem, TxtFontITitle, System.Drawing.Brushes.Black, leftMargin, tmpY)

            ' The Double step 14 * 1.5 = 21 is added to the Integer tmpY, so the refrigerant line
            ' sits 21 units below the unit line.
            tmpY += CellBase * 1.5

            e.Graphics.DrawString(gbDizionario.Desc2(44) & ": " & Me.box_Refrigerant.SelectedItem, TxtFontITitle, System.Drawing.Brushes.Black, leftMargin, tmpY)
            ' 3 * 6 = 18 units of extra space below the refrigerant line, followed by one row
            ' step; the title block then spans tmpYS to tmpY.
            tmpY += 3 * 6
            tmpY += HCellBase

            '****************** Affix the image to the right position on the Page
            Dim ERPimg As Image
            ERPimg = New Bitmap(5, 5)
            ERPimg.Dispose()
            ERPimg = Image.FromFile(Application.StartupPath & "\figures\logo\ERP.emf")
            ' The image is scaled to the title block height and kept in proportion with integer
            ' division: from tmpYS = 156 to tmpY = 237 the height is 81, so a 200 by 100 image
            ' would be drawn 162 wide, ending exactly at RightMargin.
            e.Graphics.DrawImage(ERPimg, RightMargin - (tmpY - tmpYS) * ERPimg.Width \ ERPimg.Height, tmpYS, (tmpY - tmpYS) * ERPimg.Width \ ERPimg.Height, tmpY - tmpYS)
            ERPimg.Dispose()

            ' Half a row step, 7 units, separates the title block from the first table.
            tmpY += HCellBase * 0.5

            'RETTANGOLO INFERIORE: TABELLA 1

            tmpYS = tmpY + CellBase
            ' Each section begins with a filled band one CellBase tall carrying white titles;
            ' tmpYS, set just above to the band's bottom, is where the section's vertical borders
            ' start.
            e.Graphics.FillRectangle(Drawing.Brushes.SteelBlue, leftMargin, tmpY, RightMargin - leftMargin, CellBase)
            e.Graphics.DrawRectangle(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin - leftMargin, CellBase)
            AzAligner.Alignment = StringAlignment.Near
            e.Graphics.DrawString(gbDizionario(717), TitleBFont, System.Drawing.Brushes.White, leftMargin + ColSpacer, tmpY, AzAligner)
            AzAligner.Alignment = StringAlignment.Center
            ' Header labels are centred on the first and last value columns, while the middle
            ' label is centred on ECOCOL3R2, so it spans the second and third columns.
            e.Graphics.DrawString(gbDizionario(716), TitleBFont, System.Drawing.Brushes.White, (ECOCOL2R2 + ECOCOL1R2) / 2, tmpY, AzAligner)
            e.Graphics.DrawString(gbDizionario(714), TitleBFont, System.Drawing.Brushes.White, ECOCOL3R2, tmpY, AzAligner)
            e.Graphics.DrawString(gbDizionario(715), TitleBFont, System.Drawing.Brushes.White, (ECOCOL4R2 + RightMargin) / 2, tmpY, AzAligner)
            ' Grid row 0 is never printed; the header above comes from the dictionary, and the
            ' data reads start at row 1.
            ECORow += 1


            tmpY += HCellBase
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)

            AzAligner.Alignment = StringAlignment.Near
            ' Row labels use the bold title font in this table, while the values use the regular
            ' 8-point font.
            e.Graphics.DrawString(tblEcodesign(0, ECORow).Value, TitleBFont, System.Drawing.Brushes.Black, leftMargin + ColSpacer, tmpY, AzAligner)

            AzAligner.Alignment = StringAlignment.Center
            e.Graphics.DrawString(tblEcodesign(1, ECORow).Value, TxtFontB, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL1R2) / 2, tmpY, AzAligner)
            e.Graphics.DrawString(tblEcodesign(2, ECORow).Value, TxtFontB, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL3R2) / 2, tmpY, AzAligner)
            e.Graphics.DrawString(tblEcodesign(3, ECORow).Value, TxtFontB, System.Drawing.Brushes.Black, (ECOCOL3R2 + ECOCOL4R2) / 2, tmpY, AzAligner)
            e.Graphics.DrawString(tblEcodesign(4, ECORow).Value, TxtFontB, System.Drawing.Brushes.Black, (ECOCOL4R2 + RightMargin) / 2, tmpY, AzAligner)
            ECORow += 1

            ' A non-empty label in grid row 2 is the only test for an EEV unit; in that case rows
            ' 2 and 3 are printed as well, otherwise both are passed over.
            If tblEcodesign(0, ECORow).Value <> "" Then

                UnitIsEEV = True

                ' Exactly two extra rows are printed, so the first table has either one or three
                ' data rows.
                For i As Integer = 0 To 1

                    tmpY += HCellBase

                    e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)

                    AzAligner.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(tblEcodesign(0, ECORow).Value, TitleBFont, System.Drawing.Brushes.Black, leftMargin + ColSpacer, tmpY, AzAligner)

                    AzAligner.Alignment = StringAlignment.Center
                    e.Graphics.DrawString(tblEcodesign(1, ECORow).Value, TxtFontB, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL1R2) / 2, tmpY, AzAligner)
                    e.Graphics.DrawString(tblEcodesign(2, ECORow).Value, TxtFontB, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL3R2) / 2, tmpY, AzAligner)
                    e.Graphics.DrawString(tblEcodesign(3, ECORow).Value, TxtFontB, System.Drawing.Brushes.Black, (ECOCOL3R2 + ECOCOL4R2) / 2, tmpY, AzAligner)
                    e.Graphics.DrawString(tblEcodesign(4, ECORow).Value, TxtFontB, System.Drawing.Brushes.Black, (ECOCOL4R2 + RightMargin) / 2, tmpY, AzAligner)
                    ECORow += 1

                Next

            End If

            tmpY += HCellBase

            ' Vertical borders are drawn after the rows, from the bottom of the last row up to
            ' tmpYS, so they cover however many rows were printed.
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, leftMargin, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL1R2, tmpY, ECOCOL1R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL2R2, tmpY, ECOCOL2R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL3R2, tmpY, ECOCOL3R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL4R2, tmpY, ECOCOL4R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, RightMargin, tmpY, RightMargin, tmpYS)

            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)

            ' Two grid rows are passed over between sections; for a non-EEV unit the sections
            ' start at rows 4, 9 and 14 and the last table at row 19, and for an EEV unit at rows
            ' 6, 11, 16, 21 and 26, with the last table at row 31.
            ECORow += 1
            ECORow += 1

            'RETTANGOLO INFERIORE: TABELLA 2
            tmpY += HCellBase
            tmpYS = tmpY + CellBase

            e.Graphics.FillRectangle(Drawing.Brushes.SteelBlue, leftMargin, tmpY, RightMargin - leftMargin, CellBase)
            e.Graphics.DrawRectangle(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin - leftMargin, CellBase)

            AzAligner.Alignment = StringAlignment.Near
            ' Section titles combine two dictionary texts with a fixed temperature and a suffix
            ' letter or digit; Chr(176) is the degree sign.
            e.Graphics.DrawString(gbDizionario(709) & " 32" & Chr(176) & "C (" & gbDizionario(711) & " A)", TitleBFont, System.Drawing.Brushes.White, leftMargin + ColSpacer, tmpY, AzAligner)

            For i As Integer = 0 To 2

                ' The small subscript font is recreated for every row: regular for the P and D
                ' rows, bold for the COP row.
                TxtFontSm.Dispose()
                If i = 2 Then
                    TxtFont2.Dispose()
                    ' From the third row onward TxtFont2 refers to the same object as TitleBFont,
                    ' so the later sections assign TxtFont2 explicitly for every row.
                    TxtFont2 = TitleBFont
                    TxtFontSm = New Font("Arial", 5, FontStyle.Bold)
                Else
                    TxtFontSm = New Font("Arial", 5, FontStyle.Regular)
                End If

                tmpY += HCellBase

                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)

                AzAligner.Alignment = StringAlignment.Near
                e.Graphics.DrawString(tblEcodesign(0, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, leftMargin + ColSpacer, tmpY, AzAligner)

                AzAligner.Alignment = StringAlignment.Center

                ' Each middle cell is built from the main symbol and a smaller section character,
                ' and both widths are measured without padding so the pair can be centred
                ' together.
                tmpstring = PowerUnitsArr(i)
                tmpChar = "A"

                tmpSizeString = Size.Round(e.Graphics.MeasureString(tmpstring, TxtFont2, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))

                Dim tmpSizeSm As Size = Size.Round(e.Graphics.MeasureString(tmpChar, TxtFontSm, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))

                ' The symbol is shifted left by half the subscript width and the subscript is
                ' centred at the symbol's right edge; for example, with a centre at 464.5, a
                ' symbol 6 wide and a subscript 3 wide, the symbol is centred at 463 and the
                ' subscript at 467.5.
                e.Graphics.DrawString(tmpstring, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL1R2) / 2 - tmpSizeSm.Width / 2, tmpY, AzAligner)
                ' Dropping the subscript by half the symbol's rounded height places it low, like a
                ' subscript.
                e.Graphics.DrawString(tmpChar, TxtFontSm, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL1R2) / 2 + tmpSizeString.Width / 2, tmpY + tmpSizeString.Height \ 2, AzAligner)

                ' In these sections the second grid column is never printed; the middle cell shows
                ' the symbol and subscript instead.
                e.Graphics.DrawString(tblEcodesign(2, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL3R2) / 2, tmpY, AzAligner)
                e.Graphics.DrawString(tblEcodesign(3, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL3R2 + ECOCOL4R2) / 2, tmpY, AzAligner)
                e.Graphics.DrawString(tblEcodesign(4, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL4R2 + RightMargin) / 2, tmpY, AzAligner)
                ECORow += 1

            Next

            tmpY += HCellBase

            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, leftMargin, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL1R2, tmpY, ECOCOL1R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL2R2, tmpY, ECOCOL2R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL3R2, tmpY, ECOCOL3R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL4R2, tmpY, ECOCOL4R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, RightMargin, tmpY, RightMargin, tmpYS)

            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)

            ECORow += 1
            ECORow += 1

            'RETTANGOLO INFERIORE: TABELLA X-25
            tmpY += HCellBase
            tmpYS = tmpY + CellBase

            e.Graphics.FillRectangle(Drawing.Brushes.SteelBlue, leftMargin, tmpY, RightMargin - leftMargin, CellBase)
            e.Graphics.DrawRectangle(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin - leftMargin, CellBase)

            AzAligner.Alignment = StringAlignment.Near
            ' The suffix in the title and the subscript character in this section change together:
            ' "B" for EEV units, "2" otherwise.
            If UnitIsEEV Then
                e.Graphics.DrawString(gbDizionario(710) & " 25" & Chr(176) & "C (" & gbDizionario(711) & " B)", TitleBFont, System.Drawing.Brushes.White, leftMargin + ColSpacer, tmpY, AzAligner)
                tmpChar = "B"
            Else
                e.Graphics.DrawString(gbDizionario(710) & " 25" & Chr(176) & "C (" & gbDizionario(711) & " 2)", TitleBFont, System.Drawing.Brushes.White, leftMargin + ColSpacer, tmpY, AzAligner)
                tmpChar = "2"
            End If

            For i As Integer = 0 To 2

                TxtFontSm.Dispose()

                If i = 2 Then
                    ' The COP row uses the bold title font; the other two rows switch TxtFont2
                    ' back to the regular 8-point font.
                    TxtFont2 = TitleBFont
                    TxtFontSm = New Font("Arial", 5, FontStyle.Bold)
                Else
                    TxtFontSm = New Font("Arial", 5, FontStyle.Regular)
                    TxtFont2 = TxtFontB
                End If

                tmpY += HCellBase

                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)

                AzAligner.Alignment = StringAlignment.Near
                e.Graphics.DrawString(tblEcodesign(0, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, leftMargin + ColSpacer, tmpY, AzAligner)

                AzAligner.Alignment = StringAlignment.Center

                tmpstring = PowerUnitsArr(i)

                tmpSizeString = Size.Round(e.Graphics.MeasureString(tmpstring, TxtFont2, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))

                Dim tmpSizeSm As Size = Size.Round(e.Graphics.MeasureString(tmpChar, TxtFontSm, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))

                e.Graphics.DrawString(tmpstring, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL1R2) / 2 - tmpSizeSm.Width / 2, tmpY, AzAligner)
                e.Graphics.DrawString(tmpChar, TxtFontSm, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL1R2) / 2 + tmpSizeString.Width / 2, tmpY + tmpSizeString.Height \ 2, AzAligner)

                e.Graphics.DrawString(tblEcodesign(2, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL3R2) / 2, tmpY, AzAligner)
                e.Graphics.DrawString(tblEcodesign(3, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL3R2 + ECOCOL4R2) / 2, tmpY, AzAligner)
                e.Graphics.DrawString(tblEcodesign(4, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL4R2 + RightMargin) / 2, tmpY, AzAligner)
                ECORow += 1

            Next

            tmpY += HCellBase

            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, leftMargin, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL1R2, tmpY, ECOCOL1R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL2R2, tmpY, ECOCOL2R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL3R2, tmpY, ECOCOL3R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL4R2, tmpY, ECOCOL4R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, RightMargin, tmpY, RightMargin, tmpYS)

            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)

            ECORow += 1
            ECORow += 1

            ' The 15 °C and 5 °C sections, with suffixes C and D, exist only for EEV units and use
            ' five more grid rows, which is why the row counts differ between the two layouts.
            If UnitIsEEV Then

                'RETTANGOLO INFERIORE: TABELLA X-LT
                tmpY += HCellBase
                tmpYS = tmpY + CellBase

                e.Graphics.FillRectangle(Drawing.Brushes.SteelBlue, leftMargin, tmpY, RightMargin - leftMargin, CellBase)
                e.Graphics.DrawRectangle(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin - leftMargin, CellBase)

                AzAligner.Alignment = StringAlignment.Near
                e.Graphics.DrawString(gbDizionario(710) & " 15" & Chr(176) & "C (" & gbDizionario(711) & " C)", TitleBFont, System.Drawing.Brushes.White, leftMargin + ColSpacer, tmpY, AzAligner)

                For i As Integer = 0 To 2

                    TxtFontSm.Dispose()

                    If i = 2 Then
                        TxtFont2 = TitleBFont
                        TxtFontSm = New Font("Arial", 5, FontStyle.Bold)
                    Else
                        TxtFontSm = New Font("Arial", 5, FontStyle.Regular)
                        TxtFont2 = TxtFontB
                    End If

                    tmpY += HCellBase

                    e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)

                    AzAligner.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(tblEcodesign(0, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, leftMargin + ColSpacer, tmpY, AzAligner)

                    AzAligner.Alignment = StringAlignment.Center

                    tmpstring = PowerUnitsArr(i)
                    tmpChar = "C"

                    tmpSizeString = Size.Round(e.Graphics.MeasureString(tmpstring, TxtFont2, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))

                    Dim tmpSizeSm As Size = Size.Round(e.Graphics.MeasureString(tmpChar, TxtFontSm, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))

                    e.Graphics.DrawString(tmpstring, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL1R2) / 2 - tmpSizeSm.Width / 2, tmpY, AzAligner)
                    e.Graphics.DrawString(tmpChar, TxtFontSm, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL1R2) / 2 + tmpSizeString.Width / 2, tmpY + tmpSizeString.Height \ 2, AzAligner)

                    e.Graphics.DrawString(tblEcodesign(2, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL3R2) / 2, tmpY, AzAligner)
                    e.Graphics.DrawString(tblEcodesign(3, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL3R2 + ECOCOL4R2) / 2, tmpY, AzAligner)
                    e.Graphics.DrawString(tblEcodesign(4, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL4R2 + RightMargin) / 2, tmpY, AzAligner)
                    ECORow += 1

                Next

                tmpY += HCellBase

                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, leftMargin, tmpYS)
                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL1R2, tmpY, ECOCOL1R2, tmpYS)
                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL2R2, tmpY, ECOCOL2R2, tmpYS)
                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL3R2, tmpY, ECOCOL3R2, tmpYS)
                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL4R2, tmpY, ECOCOL4R2, tmpYS)
                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, RightMargin, tmpY, RightMargin, tmpYS)

                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)

                ECORow += 1
                ECORow += 1

                'RETTANGOLO INFERIORE: TABELLA X-MT
                tmpY += HCellBase
                tmpYS = tmpY + CellBase

                e.Graphics.FillRectangle(Drawing.Brushes.SteelBlue, leftMargin, tmpY, RightMargin - leftMargin, CellBase)
                e.Graphics.DrawRectangle(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin - leftMargin, CellBase)

                AzAligner.Alignment = StringAlignment.Near
                e.Graphics.DrawString(gbDizionario(710) & " 5" & Chr(176) & "C (" & gbDizionario(711) & " D)", TitleBFont, System.Drawing.Brushes.White, leftMargin + ColSpacer, tmpY, AzAligner)

                For i As Integer = 0 To 2

                    TxtFontSm.Dispose()

                    If i = 2 Then
                        TxtFont2 = TitleBFont
                        TxtFontSm = New Font("Arial", 5, FontStyle.Bold)
                    Else
                        TxtFontSm = New Font("Arial", 5, FontStyle.Regular)
                        TxtFont2 = TxtFontB
                    End If

                    tmpY += HCellBase

                    e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)

                    AzAligner.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(tblEcodesign(0, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, leftMargin + ColSpacer, tmpY, AzAligner)

                    AzAligner.Alignment = StringAlignment.Center
                    tmpstring = PowerUnitsArr(i)
                    tmpChar = "D"

                    tmpSizeString = Size.Round(e.Graphics.MeasureString(tmpstring, TxtFont2, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))

                    Dim tmpSizeSm As Size = Size.Round(e.Graphics.MeasureString(tmpChar, TxtFontSm, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))

                    e.Graphics.DrawString(tmpstring, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL1R2) / 2 - tmpSizeSm.Width / 2, tmpY, AzAligner)
                    e.Graphics.DrawString(tmpChar, TxtFontSm, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL1R2) / 2 + tmpSizeString.Width / 2, tmpY + tmpSizeString.Height \ 2, AzAligner)

                    e.Graphics.DrawString(tblEcodesign(2, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL3R2) / 2, tmpY, AzAligner)
                    e.Graphics.DrawString(tblEcodesign(3, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL3R2 + ECOCOL4R2) / 2, tmpY, AzAligner)
                    e.Graphics.DrawString(tblEcodesign(4, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL4R2 + RightMargin) / 2, tmpY, AzAligner)
                    ECORow += 1

                Next

                tmpY += HCellBase

                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, leftMargin, tmpYS)
                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL1R2, tmpY, ECOCOL1R2, tmpYS)
                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL2R2, tmpY, ECOCOL2R2, tmpYS)
                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL3R2, tmpY, ECOCOL3R2, tmpYS)
                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL4R2, tmpY, ECOCOL4R2, tmpYS)
                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, RightMargin, tmpY, RightMargin, tmpYS)

                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)

                ECORow += 1
                ECORow += 1

            End If

            'RETTANGOLO INFERIORE: TABELLA X-43
            tmpY += HCellBase
            tmpYS = tmpY + CellBase

            e.Graphics.FillRectangle(Drawing.Brushes.SteelBlue, leftMargin, tmpY, RightMargin - leftMargin, CellBase)
            e.Graphics.DrawRectangle(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin - leftMargin, CellBase)

            AzAligner.Alignment = StringAlignment.Near
            ' The 43 °C section, with suffix and subscript "3", is printed for every unit and uses
            ' the same three-row layout as the others.
            e.Graphics.DrawString(gbDizionario(709) & " 43" & Chr(176) & "C (" & gbDizionario(711) & " 3)", TitleBFont, System.Drawing.Brushes.White, leftMargin + ColSpacer, tmpY, AzAligner)

            For i As Integer = 0 To 2

                TxtFontSm.Dispose()

                If i = 2 Then
                    TxtFont2 = TitleBFont
                    TxtFontSm = New Font("Arial", 5, FontStyle.Bold)
                Else
                    TxtFontSm = New Font("Arial", 5, FontStyle.Regular)
                    TxtFont2 = TxtFontB
                End If

                tmpY += HCellBase

                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)

                AzAligner.Alignment = StringAlignment.Near
                e.Graphics.DrawString(tblEcodesign(0, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, leftMargin + ColSpacer, tmpY, AzAligner)

                AzAligner.Alignment = StringAlignment.Center
                tmpstring = PowerUnitsArr(i)
                tmpChar = "3"

                tmpSizeString = Size.Round(e.Graphics.MeasureString(tmpstring, TxtFont2, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))

                Dim tmpSizeSm As Size = Size.Round(e.Graphics.MeasureString(tmpChar, TxtFontSm, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))

                e.Graphics.DrawString(tmpstring, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL1R2) / 2 - tmpSizeSm.Width / 2, tmpY, AzAligner)
                e.Graphics.DrawString(tmpChar, TxtFontSm, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL1R2) / 2 + tmpSizeString.Width / 2, tmpY + tmpSizeString.Height \ 2, AzAligner)

                e.Graphics.DrawString(tblEcodesign(2, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL3R2) / 2, tmpY, AzAligner)
                e.Graphics.DrawString(tblEcodesign(3, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL3R2 + ECOCOL4R2) / 2, tmpY, AzAligner)
                e.Graphics.DrawString(tblEcodesign(4, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL4R2 + RightMargin) / 2, tmpY, AzAligner)
                ECORow += 1

            Next

            tmpY += HCellBase

            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, leftMargin, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL1R2, tmpY, ECOCOL1R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL2R2, tmpY, ECOCOL2R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL3R2, tmpY, ECOCOL3R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL4R2, tmpY, ECOCOL4R2, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, RightMargin, tmpY, RightMargin, tmpYS)

            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)

            ECORow += 1
            ECORow += 1

            'RETTANGOLO INFERIORE: TABELLA 3

            tmpY += HCellBase
            ' The last table has no fixed row count; it prints every remaining grid row under a
            ' single header band.
            tmpYS = tmpY + CellBase

            e.Graphics.FillRectangle(Drawing.Brushes.SteelBlue, leftMargin, tmpY, RightMargin - leftMargin, CellBase)
            e.Graphics.DrawRectangle(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin - leftMargin, CellBase)

            AzAligner.Alignment = StringAlignment.Near
            e.Graphics.DrawString(gbDizionario(702), TitleBFont, System.Drawing.Brushes.White, leftMargin + ColSpacer, tmpY, AzAligner)

            ' SndSimpLine counts the rows of this table and selects the InfoTable3 text for each
            ' one.
            Dim SndSimpLine As Integer = 0

            ' The loop variable only sets how many times the loop runs, and ECORow moves in step
            ' with it, so every row from the current position to the last grid row is printed.
            For i As Integer = ECORow To tblEcodesign.Rows.Count - 1

                ' For non-EEV units entry 1 is passed over, so the texts run 0, 2, 3 and onward;
                ' the table therefore holds at most seven rows for EEV units and at most six
                ' otherwise, or InfoTable3 runs out of entries.
                If SndSimpLine = 1 And Not UnitIsEEV Then SndSimpLine += 1

                ' And binds tighter than Or here, so the third-last row always gets dividers and
                ' the fifth-last gets them only for EEV units; the short dividers at ECOCOL2R2 and
                ' ECOCOL4R2 cover the row about to be printed.
                If ECORow = tblEcodesign.RowCount - 3 Or ECORow = tblEcodesign.RowCount - 5 And UnitIsEEV Then
                    e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL2R2, tmpY, ECOCOL2R2, tmpY + CellBase)
                    e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL4R2, tmpY, ECOCOL4R2, tmpY + CellBase)
                End If

                ' Every row of this table uses the regular 8-point font, whatever TxtFont2 held
                ' after the previous section.
                TxtFont2 = TxtFontB
                tmpY += HCellBase

                e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)

                AzAligner.Alignment = StringAlignment.Near
                e.Graphics.DrawString(tblEcodesign(0, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, leftMargin + ColSpacer, tmpY, AzAligner)

                AzAligner.Alignment = StringAlignment.Center
                e.Graphics.DrawString(tblEcodesign(1, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL2R2 + ECOCOL1R2) / 2, tmpY, AzAligner)
                ' The InfoTable3 text is centred on ECOCOL3R2, in place of grid columns 2 and 3,
                ' and takes up the two middle columns.
                e.Graphics.DrawString(InfoTable3(SndSimpLine), TxtFont2, System.Drawing.Brushes.Black, ECOCOL3R2, tmpY, AzAligner)
                e.Graphics.DrawString(tblEcodesign(4, ECORow).Value, TxtFont2, System.Drawing.Brushes.Black, (ECOCOL4R2 + RightMargin) / 2, tmpY, AzAligner)
                ECORow += 1
                SndSimpLine += 1
            Next
            tmpY += HCellBase

            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, leftMargin, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL1R2, tmpY, ECOCOL1R2, tmpYS)
            ' Only the last two rows get the inner dividers at ECOCOL2R2 and ECOCOL4R2, 2 *
            ' CellBase tall, which together with the dividers drawn in the loop splits those rows
            ' into four cells.
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL2R2, tmpY, ECOCOL2R2, tmpY - CellBase * 2)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, ECOCOL4R2, tmpY, ECOCOL4R2, tmpY - CellBase * 2)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, RightMargin, tmpY, RightMargin, tmpYS)
            e.Graphics.DrawLine(Drawing.Pens.SteelBlue, leftMargin, tmpY, RightMargin, tmpY)
            tmpY += CellBase

            AzAligner.Alignment = StringAlignment.Near
            ' Closing line with the dictionary label at key 30092 followed by a fixed code, one
            ' CellBase below the last table.
            e.Graphics.DrawString(gbDizionario(30000 + UnitNameAddON) & ": " & "FDEC151", TxtFontB, System.Drawing.Brushes.Black, leftMargin, tmpY, AzAligner)
        End If

        ' Pagination uses the same counter as the refrigerant search: in the example above
        ' gbIndexPage ends at 3 with gbTotPage = 3, so no more pages are requested; otherwise the
        ' counter moves on to the next page before the next call.
        If gbIndexPage < gbTotPage Then
            e.HasMorePages = True
            gbIndexPage += 1
        Else
            e.HasMorePages = False
        End If
        ' GDI+ fonts, the pen and the string format hold unmanaged resources, so they are released
        ' on every page instead of waiting for collection.
        TxtFont.Dispose()
        TxtFontB.Dispose()
        TitleBFont.Dispose()
        TitleFont.Dispose()
        Txt5Font.Dispose()
        TxtFontITitle.Dispose()
        TxtFontTitle.Dispose()
        TxtFont2.Dispose()
        TxtFontSm.Dispose()
        TxtFontSmB.Dispose()
        TxtFontR.Dispose()
        TxtFont6Title.Dispose()
        myPen.Dispose()
        AzAligner.Dispose()
    End Sub


End Class
