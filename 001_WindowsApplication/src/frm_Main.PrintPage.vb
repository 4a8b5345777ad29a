Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D
Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Sizes are in points. Every font, pen and string format made here is created anew on each
        ' call and disposed at the end of the method, so no drawing object outlives a single
        ' sheet.
        Dim fontSmallestFont As New Font("Arial", 7, FontStyle.Regular)
        Dim fontSmallFont As New Font("Arial", 8, FontStyle.Regular)
        Dim fontTitle As New Font("Arial", 10, FontStyle.Bold)
        Dim fontTitleSmall As New Font("Arial", 8, FontStyle.Italic)
        Dim fontSmallBold As New Font("Arial", 8, FontStyle.Bold)
        Dim fontFirstPageTitle As New Font("Arial", 7, FontStyle.Bold Or FontStyle.Italic)
        Dim fontFirstPagePar As New Font("Arial", 7.5, FontStyle.Regular)
        Dim fontSmallAndBold As New Font("Arial", 8, FontStyle.Bold)
        Dim fontTicks As New Font("Arial", 4, FontStyle.Regular)
        ' Used only for the envelope diagram on page 1. Its colour, width and dash style are
        ' changed in place between the grid, field and point paths, so each group sets what it
        ' needs before drawing.
        Dim myPen As Pen = New Pen(Brushes.Black)
        ' Despite its name, its Alignment is set to Far below, so text drawn with it ends at the
        ' given X. The thermodynamics table switches it to Center, and because a new instance is
        ' made on each call, that change never reaches another sheet.
        Dim centerStringFormat As StringFormat = New StringFormat()
        Dim centerStringFormat2 As StringFormat = New StringFormat()
        ' Running top of the next text row, in the page's drawing units. Blocks advance it by
        ' yInterval per row and by yInterSection around rules. Several blocks save it and later
        ' reset it so that columns are laid side by side.
        Dim yPos As Integer
        ' Row height shared by every table on the sheet. Titles, rule spacing and many offsets
        ' below are multiples of it, for example a title bar 1.5 rows or 21 units tall.
        Dim yInterval As Integer = 14
        ' Gap placed above and below each rule. A rule between two gaps therefore takes 10 units,
        ' which the value columns add as 2 * yInterSection to stay level with their labels.
        Dim yInterSection As Integer = 5
        Dim s As String = ""
        ' Counts the value columns on page 1. It starts at 1 for MT, booster and Eco/parallel add
        ' one each, 2MT adds one and 3MT adds two, for at most 5.
        Dim nCycles As Integer = 1
        ' Slot number of the value column being drawn. The configuration table starts it at 0 and
        ' increments it before drawing, while the performance table resets it to 1 and increments
        ' it afterwards.
        Dim nSeries As Integer = 0
        ' SteelBlue, 2 wide: the heavier rule that opens and closes each block, as opposed to the
        ' thin LightSteelBlue separators between rows.
        Dim myPen1 As Pen = New Pen(Brushes.SteelBlue, 2)
        ' The 3-wide pens below colour the legend samples of the seasonal charts and match the
        ' series colours set there. myPen4 is used for Tamb, myPen2 DodgerBlue for QMT, myPen5
        ' RoyalBlue for MTreq, myPen7 and myPen8 for the MT2 pair, myPen3 and myPen6 for the LT
        ' pair, myPen12 black for Pads and myPen13 gold for COP. Changing a series colour means
        ' changing its pen here too.
        Dim myPen2 As Pen = New Pen(Brushes.DodgerBlue, 3)
        Dim myPen7 As Pen = New Pen(Brushes.CornflowerBlue, 3)
        Dim myPen3 As Pen = New Pen(Brushes.PaleVioletRed, 3)
        Dim myPen4 As Pen = New Pen(Brushes.CornflowerBlue, 3)
        Dim myPen12 As Pen = New Pen(Brushes.Black, 3)
        Dim myPen13 As Pen = New Pen(Brushes.Gold, 3)
        Dim myPen14 As Pen = New Pen(Brushes.Goldenrod, 3)
        Dim myPen5 As Pen = New Pen(Brushes.RoyalBlue, 3)
        Dim myPen8 As Pen = New Pen(Brushes.CadetBlue, 3)

        Dim myPen6 As Pen = New Pen(Brushes.MediumVioletRed, 3)
        Dim myPen9 As Pen = New Pen(Brushes.DarkGreen, 3)
        Dim myPen10 As Pen = New Pen(Brushes.LawnGreen, 3)
        Dim myPen15 As Pen = New Pen(Brushes.DarkRed, 3)
        Dim myPen16 As Pen = New Pen(Brushes.Red, 3)
        Dim myPen17 As Pen = New Pen(Brushes.Sienna, 3)
        Dim myPen18 As Pen = New Pen(Brushes.Orange, 3)

        'coordinate
        Dim Left As Integer = e.MarginBounds.Left - 25
        ' The content area reaches 25 units beyond both print margins. For example,
        ' MarginBounds.Left 100 and Width 650 give Left 75, Right 775 and MidPage 425.
        Dim Right As Integer = e.MarginBounds.Left + e.MarginBounds.Width + 25
        ' Integer division keeps MidPage whole. Page 1 and the seasonal page split into a left and
        ' a right half at this X, and each half stops FixedV / 2 short of it.
        Dim MidPage As Integer = (Right + Left) \ 2

        'table columns
        Dim FixedV As Integer = 15
        ' Indexed by nCycles - 1, so nCycles must stay between 1 and 5. Wider layouts get a
        ' smaller inset: 15, 15, 15, 7, 2.
        Dim ColWidth() As Integer = {FixedV, FixedV, FixedV, FixedV \ 2, FixedV \ 6}
        Dim n2MT As Integer = 0
        ' Top Y saved twice on page 1. First it is the top of the performance columns, and then
        ' the top of the lower area, where it also anchors the envelope square and the note layout
        ' test.
        Dim y0a As Integer
        Dim DataLine As String()
        ' DataLine is indexed by circuit: 0 to 2 MT, 3 LT booster, 4 Eco.
        If CicloStampato.Eco.isAC = True Then
            ' The A/C heading goes with the isAC flag, which later also decides whether the Eco
            ' column prints evaporating temperature, target and capacity.
            DataLine = {"MT", "MT2", "MT3", "LT", "ECO A/C"}

        Else
            DataLine = {"MT", "MT2", "MT3", "LT", "ECO"}
        End If
        ' Two-element arrays indexed by compressor group n, 0 for the first and 1 for the second.
        ' The column loop loads them from the circuit being drawn, so their contents change from
        ' one pass to the next.
        Dim FS(1) As Integer
        Dim VS(1) As Integer
        Dim Capa(1) As Integer
        Dim StepParz(1) As Integer
        Dim DataCompLine(1) As String
        Dim isVS(1) As Boolean
        Dim isFS(1) As Boolean
        Dim Fm(1) As Integer
        ' Set by the circuit scan when any circuit, printed or not, has a second compressor group.
        ' It decides whether the group-2 label rows exist and whether columns without such a group
        ' skip over them.
        Dim isVM As Boolean
        Dim twoMT As Boolean
        ' Whether group n may be drawn for the current column. Group 0 always may, and group 1
        ' only when the circuit's C2 flag is set.
        Dim isCapa As Boolean
        ' Whether the current circuit uses variable-capacity compressors. It decides between a
        ' value and a dash in the capacity and ratio rows, and the booster pass forces it to
        ' False.
        Dim isVariableCapacity As Boolean
        ' True when the current circuit's column is drawn in this pass. All per-column drawing
        ' below depends on it.
        Dim isConfig As Boolean
        ' Whether the current column prints its own piping superheat across an internal heat
        ' exchanger. It is taken from IHEOH for MT and booster, and from isECOIHE for Eco.
        Dim isHEOH As Boolean
        ' Booster desuperheater flag. The scan and the booster pass both copy it, and the
        ' desuperheater row, its label and the Desuperheater block all test it, so they appear or
        ' vanish together.
        Dim isDOT As Boolean
        ' Assigned only in the Eco pass of the configuration loop. The performance loop that
        ' follows reads this same value to decide the Eco target and capacity cells.
        Dim isAC As Boolean
        ' Second-group flag (C2) of the circuit being drawn, copied into isCapa for group 1.
        Dim Tch As Boolean
        Dim Qtarget As Integer
        Dim DesuperheaterOT As Integer
        ' Per-column values. Te, OH, POH, EvOH and pipeSH feed the configuration table, while Qy,
        ' Py, COPy and Iy feed the performance table.
        Dim Te As Double
        Dim OH As Double
        Dim POH As Double
        Dim EvOH As Double
        Dim pipeSH As Double
        Dim Qy As Double
        Dim Py As Double
        Dim COPy As Double
        Dim Iy As Double
        'select symbols
        Dim ColWidth2 As Integer = (Right - Left) \ 9
        Dim xcol2 As Integer = Left + ColWidth2 \ 2
        ' Customer lines are drawn bottom-up from this Y, with the note lowest. Blank entries are
        ' skipped so the remaining lines close up without gaps.
        Dim yCustomer As Integer = 114 - yInterval
        ' Indexed together with CustomerLines: 0 customer, 1 project, 2 note.
        Dim tDescription() As String = {"Customer: ", "Project: ", "Note: "}
        ' Two parallel arrays with the same five colours, one as brushes and one as colours. Both
        ' are indexed by values taken from contaColori_print, which must therefore stay between 0
        ' and 4.
        Dim selColorBrushes() As Brush = {Brushes.LightBlue,
                    Brushes.OliveDrab, Brushes.Purple,
                    Brushes.Gold, Brushes.SteelBlue}
        Dim selColor() As Color = {Color.LightBlue,
                    Color.OliveDrab, Color.Purple,
                    Color.Gold, Color.SteelBlue}

        ' Far alignment right-justifies text at the X given, so the date, the customer lines and
        ' the value columns all end at their X. Center line alignment is used only for the header
        ' date and is changed to Near before anything else is drawn.
        centerStringFormat.Alignment = StringAlignment.Far
        centerStringFormat.LineAlignment = StringAlignment.Center
        ' Both logos are loaded from the figures\logo folder under the startup path on every page.
        ' A missing file makes Image.FromFile throw.
        Using imgLogo As Image = Image.FromFile(Application.StartupPath & "\figures\logo\logo_welrevio.emf")
            ' The larger logo starts 70 right of Left, and the square logo below sits at Left and
            ' is 64 wide. The two are separated by a 6-unit gap on the same band from 50 to 114.
            e.Graphics.DrawImage(imgLogo, Left + 70, 50, 157, 64)
        End Using
        Using imgLogo As Image = Image.FromFile(Application.StartupPath & "\figures\logo\Logo CO2 48x48 pixel.gif")
            e.Graphics.DrawImage(imgLogo, Left, 50, 64, 64)
        End Using

        ' First line under the logo band, which ends at 50 + 64 = 114.
        yPos = 134
        ' Right-aligned at Right, with the date appended to the form title in the current
        ' culture's format.
        e.Graphics.DrawString(lbl_form_title.Text & " - " & DateTime.Today, fontTitleSmall, Brushes.SteelBlue, Right, yPos, centerStringFormat)

        yPos = yPos + yInterSection
        ' Header rule 5 below the title line. The page sections all continue from this yPos.
        e.Graphics.DrawLine(Pens.SteelBlue, Left, yPos, Right, yPos)

        ' From here on, a text's Y marks its top. The customer lines use Near together with Far
        ' alignment, so each line ends at Right and hangs down from yCustomer.
        centerStringFormat.LineAlignment = StringAlignment.Near
        For i = 2 To 0 Step -1
            ' Lines holding only spaces count as blank, so they take no row and do not move
            ' yCustomer.
            If Trim(CustomerLines(i)) <> "" Then
                e.Graphics.DrawString(tDescription(i) & CustomerLines(i), fontSmallFont, Brushes.Black, Right, yCustomer, centerStringFormat)
                yCustomer -= yInterval
            End If
        Next

        e.Graphics.DrawLine(Pens.SteelBlue, Left, e.MarginBounds.Bottom + yInterval, Right, e.MarginBounds.Bottom + yInterval)

        centerStringFormat2.Alignment = StringAlignment.Far
        ' centerStringFormat2 keeps Near line alignment, so the disclaimer's top sits at the
        ' bottom margin, just above the footer rule.
        e.Graphics.DrawString("All data subject to change without notice", fontTitleSmall, Brushes.Black, Right, e.MarginBounds.Bottom, centerStringFormat2)

        Dim np As Integer
        ' In VB a True Boolean counts as -1 in arithmetic, so the negated sum is the number of
        ' checked sections. For example, three checked boxes give -(-3) = 3 pages.
        np = -(frm_print.ck_Diagrams.Checked + frm_print.ck_IO.Checked + frm_print.ck_tdnTable.Checked + frm_print.ck_printSeas.Checked)
        ' Drawn 2.5 rows (35 units) above the page bottom, before any section moves IndexPage
        ' forward, so it shows the value the call started with. For example, with only page 1 and
        ' the seasonal page checked, the second sheet reads 2 / 2 and only afterwards jumps
        ' IndexPage to 4 to draw the seasonal page.
        e.Graphics.DrawString(IndexPage & " / " & np, fontSmallAndBold, Brushes.Black, Right, e.PageBounds.Bottom - 2.5 * yInterval, centerStringFormat2)

        ' Bold first part of the footer line, drawn 70 units above the page bottom at Left + 25.
        Dim comanyName As String = "WELREVIO SPA "
        ' The address line starts right after the measured width of the bold name, so the two read
        ' as one line in two fonts. GenericTypographic measurement leaves out GDI+ padding.
        e.Graphics.DrawString(comanyName, fontSmallAndBold, Brushes.Black, Left + 25, e.PageBounds.Bottom - (5 * yInterval))
        Dim companixelSize As Size = Size.Round(e.Graphics.MeasureString(comanyName, fontSmallAndBold, New SizeF(Int32.MaxValue, Int32.MaxValue), StringFormat.GenericTypographic))
        ' The variable is reused for the second, regular-weight part, so the bold name must be
        ' measured before this assignment.
        comanyName = "   - via Example 1, IT 00000 Sample Town - +39-000-0000000 - info@company.example - www.company.example"
        e.Graphics.DrawString(comanyName, fontFirstPagePar, Brushes.Black, Left + companixelSize.Width + 25, e.PageBounds.Bottom - (5 * yInterval))

        'PAGE 1-------------------------------------------------------------------------------------------------------------
        If frm_print.ck_IO.Checked Then
            twoMT = False

            ' With Config(4) False, the outline names a standard cycle and only one column is
            ' printed.
            If CicloStampato.Config(4) Then
                ' Read from the outline texts, Config(5) is the only-LT load, Config(2) booster,
                ' Config(3) parallel compression, Config(0) 2MT and Config(1) 3MT. Config(5)
                ' replaces all the others and adds one column.
                If CicloStampato.Config(5) Then
                    s = "Only LT Load cycle"
                    nCycles += 1
                Else

                    ' A booster adds one column and a prefix to the outline. For example, booster,
                    ' Eco and 2MT give "Booster + Eco + FGB (2MT)" and nCycles 4, so the columns
                    ' use the inset ColWidth(3) = 7.
                    If CicloStampato.Config(2) Then
                        s = "Booster + "
                        nCycles += 1
                    End If

                    ' EcoConfig is tested before Config(3), so when both hold only the Eco text is
                    ' written. Either adds one column.
                    If CicloStampato.EcoConfig Then
                        s = s & "Eco + FGB"
                        If CicloStampato.Eco.isAC = True Then
                            s = s & " + A/C"
                        End If
                        nCycles += 1
                        twoMT = True

                    ElseIf CicloStampato.Config(3) Then
                        s = s & "Parallel compression"
                        nCycles += 1
                        twoMT = True
                    Else
                        ' Plain flash gas bypass has no column of its own.
                        s = s & "Flash Gas Bypass"
                    End If
                    ' Config(1) is tested before Config(0), so 3MT wins and adds two columns.
                    If CicloStampato.Config(1) Then '3 compressori in parallelo
                        s = s & " (3MT)"
                        nCycles += 2
                    ElseIf CicloStampato.Config(0) Then
                        s = s & " (2MT)"
                        nCycles += 1
                    End If

                    ' The ejector changes only the outline text, not the column count.
                    If CicloStampato.Ejector Then
                        s = s & " + Ejector"
                    End If

                End If
            Else 'standard / cascade config
                ' nCycles stays 1 here, and every circuit beyond MT1 also needs Config(4), so only
                ' the MT column and the System column are printed.
                If CicloStampato.TK_Application = True Then
                    s = "Standard transcritical cycle"
                Else
                    s = "Standard subcritical cycle"
                End If
            End If

            ' The page-1 parts are split into several blocks, each guarded by IndexPage = 1. They
            ' run in order and pass yPos from one to the next.
            If IndexPage = 1 Then
                'title 1
                yPos = yPos + yInterval

                ' Title bar pattern used for every section. The filled band starts 0.2 row above
                ' the text and is 1.5 rows tall, that is 2.8 above and 21 tall with yInterval 14,
                ' so the white title sits inside it.
                e.Graphics.FillRectangle(Brushes.SteelBlue, Left, CSng(yPos - 0.2 * yInterval), Right - Left, CSng(yInterval * 1.5))
                e.Graphics.DrawString("System Configuration", fontTitle, Brushes.White, Left, yPos)

                yPos = yPos + yInterval
                yPos = yPos + yInterSection

                ' Overwritten before it is read, where it marks the top of the value columns.
                Dim yPosTmp As Integer = yPos   'internal memory of Y
                yPos = yPos + yInterSection

                ' The scan only ever switches these flags on, so they must start False.
                isVS(0) = False
                isVS(1) = False
                isFS(0) = False
                isFS(1) = False
                isVM = False
                ' Scans all five circuits (MT, MT2, MT3, LT booster, Eco) before anything is
                ' drawn. This decides which optional rows exist: variable capacity, VS frequency
                ' and the second compressor. The row labels and every value column use these same
                ' flags, so they stay on the same lines.
                For i = 0 To 4
                    ' The scan reads every circuit regardless of Config, so values left in a
                    ' circuit that is switched off still add rows to the table.
                    Select Case i
                        Case 0 To 2
                            ' A variable-capacity circuit counts toward the variable-capacity rows
                            ' through Capa, and its VS values are not checked. Other circuits
                            ' count toward the frequency rows through VS.
                            If CicloStampato.MT(i).isCapaFlex = True Then
                                If CicloStampato.MT(i).Capa(0) > 0 Then
                                    isFS(0) = True
                                End If
                                If CicloStampato.MT(i).Capa(1) > 0 Then
                                    isFS(1) = True
                                End If
                            Else
                                If CicloStampato.MT(i).VS(0) > 0 Then
                                    isVS(0) = True
                                End If
                                If CicloStampato.MT(i).VS(1) > 0 Then
                                    isVS(1) = True
                                End If
                            End If

                            If CicloStampato.MT(i).C2 Then
                                isVM = True
                            End If

                        Case 3
                            If CicloStampato.Boost.VS(0) > 0 Then
                                isVS(0) = True
                            End If
                            If CicloStampato.Boost.VS(1) > 0 Then
                                isVS(1) = True
                            End If
                            If CicloStampato.Boost.C2 Then
                                isVM = True
                            End If
                            ' Overwrites any earlier value, so isDOT follows the booster alone.
                            isDOT = CicloStampato.Boost.isDOT

                        Case 4
                            If CicloStampato.Eco.isCapaFlex = True Then
                                If CicloStampato.Eco.Capa(0) > 0 Then
                                    isFS(0) = True
                                End If
                                If CicloStampato.Eco.Capa(1) > 0 Then
                                    isFS(1) = True
                                End If
                            Else
                                If CicloStampato.Eco.VS(0) > 0 Then
                                    isVS(0) = True
                                End If
                                If CicloStampato.Eco.VS(1) > 0 Then
                                    isVS(1) = True
                                End If
                            End If
                            If CicloStampato.Eco.C2 Then
                                isVM = True
                            End If

                    End Select

                Next

                ' Outline sits on the left half, and Power Supply on the same line in the right
                ' half.
                e.Graphics.DrawString("Outline", fontSmallBold, Brushes.Black, Left + FixedV, yPos)
                yPos = yPos + yInterval
                ' Left-half rules end at MidPage - FixedV / 2 and right-half rules start at
                ' MidPage + FixedV / 2, leaving a 15-unit gutter. For example, MidPage 425 gives
                ' 417.5 and 432.5.
                e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, CSng(MidPage - FixedV / 2), yPos)
                ' Drawn on the row below the heading with four leading spaces as indent, like
                ' every value label on the page.
                e.Graphics.DrawString("    " & s, fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                ' Steps back one row so "Power Supply" shares the line with "Outline".
                yPos = yPos - yInterval

                ' yPos was moved back one row, so this heading lines up with Outline.
                e.Graphics.DrawString("Power Supply", fontSmallBold, Brushes.Black, MidPage + FixedV, yPos)
                yPos = yPos + yInterval
                e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)

                ' Its value is right-aligned at Right - FixedV, the right edge used for every
                ' right-half value.
                e.Graphics.DrawString("    Voltage / Frequency:", fontSmallFont, Brushes.Black, MidPage + FixedV, yPos)
                ' PowerSupply must be a valid index into box_PS.Items.
                e.Graphics.DrawString(box_PS.Items(CicloStampato.PowerSupply).ToString, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)

                ' One row plus a section gap, then the two half-width rules close Outline and
                ' Power Supply together.
                yPos = yPos + yInterval
                yPos = yPos + yInterSection

                e.Graphics.DrawLine(myPen1, Left, yPos, CSng(MidPage - FixedV / 2), yPos) 'LINEA SOTTO RESULTS OUTLINE 
                e.Graphics.DrawLine(myPen1, CSng(MidPage + FixedV / 2), yPos, Right, yPos)

                yPos = yPos + yInterSection

                ' TK_Application chooses the high-pressure block: gas cooler outlet temperature
                ' and pressure, or condensing temperature and subcooling. Both take two rows,
                ' which the flash gas tank block relies on when it steps back.
                If CicloStampato.TK_Application Then
                    e.Graphics.DrawString("Gas cooler", fontSmallBold, Brushes.Black, Left + FixedV, yPos)

                    yPos = yPos + yInterval
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, CSng(MidPage - FixedV / 2), yPos)

                    e.Graphics.DrawString("    Outlet Temperature:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                    ' The gbUM index selects the quantity, matching the unit row of the
                    ' thermodynamics table: 5 temperature, 7 pressure, 17 enthalpy, 18 entropy, 20
                    ' density, 2 mass flow, 3 volume flow. CustomUM converts a value into the
                    ' user's unit and Unità is its label.
                    e.Graphics.DrawString(gbUM(5).CustomUM(CicloStampato.THD) & " " & gbUM(5).Unità, fontSmallFont, Brushes.Black, MidPage - FixedV, yPos, centerStringFormat)
                    yPos = yPos + yInterval
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, CSng(MidPage - FixedV / 2), yPos)
                    e.Graphics.DrawString("    Pressure:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                    ' Left-half values end at MidPage - FixedV.
                    e.Graphics.DrawString(gbUM(7).CustomUM(CicloStampato.pHD) & " " & gbUM(7).Unità, fontSmallFont, Brushes.Black, MidPage - FixedV, yPos, centerStringFormat)
                Else
                    e.Graphics.DrawString("Condenser", fontSmallBold, Brushes.Black, Left + FixedV, yPos)

                    yPos = yPos + yInterval
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, CSng(MidPage - FixedV / 2), yPos)

                    e.Graphics.DrawString("    Condensing Temperature:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                    e.Graphics.DrawString(gbUM(5).CustomUM(CicloStampato.Tc) & " " & gbUM(5).Unità, fontSmallFont, Brushes.Black, MidPage - FixedV, yPos, centerStringFormat)
                    yPos = yPos + yInterval
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, CSng(MidPage - FixedV / 2), yPos)
                    e.Graphics.DrawString("    Subcooling:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                    ' gbUM(6) is applied to every subcooling and superheat value on this page,
                    ' while gbUM(5) is kept for absolute temperatures.
                    e.Graphics.DrawString(gbUM(6).CustomUM(CicloStampato.Subcooling) & " " & gbUM(6).Unità, fontSmallFont, Brushes.Black, MidPage - FixedV, yPos, centerStringFormat)

                End If
                ' The flash gas tank block exists only in non-standard layouts.
                If CicloStampato.Config(4) Then

                    ' Moves back up the two rows used by the gas cooler or condenser block, so the
                    ' flash gas tank block sits beside it on the right half.
                    yPos -= 2 * yInterval

                    ' Placed beside the gas cooler or condenser heading, at the top of the right
                    ' half.
                    e.Graphics.DrawString("Flash Gas Tank", fontSmallBold, Brushes.Black, MidPage + FixedV, yPos)

                    yPos = yPos + yInterval
                    e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)

                    e.Graphics.DrawString("    Pressure:", fontSmallFont, Brushes.Black, MidPage + FixedV, yPos)
                    e.Graphics.DrawString(gbUM(7).CustomUM(CicloStampato.pMD) & " " & gbUM(7).Unità, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)

                    yPos = yPos + yInterval
                    ' Optional rows below the pressure. The external subcooling row advances yPos
                    ' itself, while the flash gas bypass row does not and relies on the advance
                    ' after the block.
                    If CicloStampato.isExtLiqSC Then
                        e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)
                        e.Graphics.DrawString("    External Liquid Subcooling:", fontSmallFont, Brushes.Black, MidPage + FixedV, yPos)
                        e.Graphics.DrawString(gbUM(6).CustomUM(CicloStampato.extLiqSC) & " " & gbUM(6).Unità, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)
                        yPos = yPos + yInterval
                    End If

                    ' Without the subcooling row, this row lands on the same line as the left
                    ' block's second value. Only the subcooling row pushes the closing rules
                    ' lower: with neither row or only this one, the next row starts 42 below the
                    ' heading, and with the subcooling row it starts 56 below.
                    If CicloStampato.FGBOHConfig > 0 Then
                        e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)
                        e.Graphics.DrawString("    Flash Gas Bypass Superheating:", fontSmallFont, Brushes.Black, MidPage + FixedV, yPos)
                        e.Graphics.DrawString(gbUM(6).CustomUM(CicloStampato.FGBOH) & " " & gbUM(6).Unità, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)
                    End If

                End If


                ' Both halves close on one line. The right-half rule is drawn only when the flash
                ' gas tank block exists.
                yPos = yPos + yInterval
                yPos = yPos + yInterSection
                e.Graphics.DrawLine(myPen1, Left, yPos, CSng(MidPage - FixedV / 2), yPos)
                If CicloStampato.Config(4) = True Then
                    e.Graphics.DrawLine(myPen1, CSng(MidPage + FixedV / 2), yPos, Right, yPos)
                End If
                yPos = yPos + yInterSection

                n2MT = 0
                If CicloStampato.Config(4) Then
                    If CicloStampato.Config(0) Then
                        n2MT = 1
                    End If
                    If CicloStampato.Config(1) Then
                        n2MT = 2
                    End If
                End If

                ' The value columns and their labels start from this full-width rule, which
                ' separates the compressor table from the blocks above.
                yPos = yPos + yInterSection
                ' Top of the configuration value columns. Every column pass ends by resetting yPos
                ' to this plus yInterSection.
                yPosTmp = yPos   'internal memory of Y
                e.Graphics.DrawLine(myPen1, Left, yPos, Right, yPos)
                yPos = yPos + yInterSection
                ' One pass per circuit in DataLine order. A pass loads the circuit's values and
                ' draws its column only when isConfig is set.
                For i = 0 To 4

                    Select Case i
                        Case 0 To 2
                            For k As Integer = 0 To 1
                                FS(k) = CicloStampato.MT(i).FS(k)
                                VS(k) = CicloStampato.MT(i).VS(k)
                                Capa(k) = CicloStampato.MT(i).Capa(k)
                                StepParz(k) = CicloStampato.MT(i).StepParz(k)
                                Fm(k) = CicloStampato.MT(i).F(k)
                                ' The name is looked up for both groups, so Comp(k) must be a
                                ' valid index into Compressors even for a group with no
                                ' compressors.
                                DataCompLine(k) = Compressors(CicloStampato.MT(i).Comp(k)).CName
                            Next
                            isVariableCapacity = CicloStampato.MT(i).isCapaFlex
                            Tch = CicloStampato.MT(i).C2
                            Qtarget = CicloStampato.MT(i).Qtarget
                            Te = CicloStampato.MT(i).t0
                            OH = CicloStampato.MT(i).OH
                            POH = CicloStampato.MT(i).POH
                            EvOH = CicloStampato.MT(i).EvOH

                            If CicloStampato.MT(0).IHEOH > 0 Then
                                isHEOH = True
                            Else
                                isHEOH = False
                            End If
                            If isHEOH Then
                                ' CicloStampato.id turns a point name into an index into WPs, and
                                ' the superheat is the temperature difference between the two
                                ' named cycle points.
                                pipeSH = WPs(CicloStampato.id(WPs, "1")).T - WPs(CicloStampato.id(WPs, "7'")).T
                            Else
                                pipeSH = 0
                            End If

                            ' POH is recomputed as total superheat minus evaporator superheat,
                            ' which replaces the value read just above. For example, OH 10 and
                            ' EvOH 4 give piping superheat 6.
                            POH = OH - EvOH

                            ' MT1 is always listed. MT2 and MT3 appear only when their Config flag
                            ' and Config(4) are both set, and only on their own page.
                            If i = 0 Then
                                ' This loop runs only while IndexPage is 1, so a column is drawn
                                ' only when its circuit's Page entry is also 1.
                                If IndexPage = Page(i) Then
                                    isConfig = True
                                Else
                                    isConfig = False

                                End If
                            Else
                                If IndexPage = Page(i) Then
                                    isConfig = CicloStampato.Config(i - 1) And CicloStampato.Config(4)
                                Else
                                    isConfig = False
                                End If
                            End If
                        Case 3
                            For k As Integer = 0 To 1
                                FS(k) = CicloStampato.Boost.FS(k)
                                VS(k) = CicloStampato.Boost.VS(k)
                                StepParz(k) = CicloStampato.MT(0).StepParz(k)
                                Fm(k) = CicloStampato.Boost.F(k)
                                ' Booster compressors come from SK_Compressors, while MT and Eco
                                ' ones come from Compressors.
                                DataCompLine(k) = SK_Compressors(CicloStampato.Boost.Comp(k)).CName
                            Next
                            isVariableCapacity = False
                            Tch = CicloStampato.Boost.C2
                            Qtarget = CicloStampato.Boost.Qtarget
                            Te = CicloStampato.Boost.t0
                            OH = CicloStampato.Boost.OH
                            EvOH = CicloStampato.Boost.EvOH
                            If CicloStampato.Boost.IHEOH > 0 Then
                                isHEOH = True
                            Else
                                isHEOH = False
                            End If
                            If isHEOH Then
                                pipeSH = WPs(CicloStampato.id(WPs, "LT1")).T - WPs(CicloStampato.id(WPs, "LT1'")).T
                            Else
                                pipeSH = 0
                            End If
                            ' The booster keeps its stored POH. Only the MT passes recompute it
                            ' from OH and EvOH.
                            POH = CicloStampato.Boost.POH

                            isDOT = CicloStampato.Boost.isDOT
                            ' Printed as an absolute temperature with gbUM(5) in the desuperheater
                            ' row.
                            DesuperheaterOT = CicloStampato.Boost.DesuperheaterOT

                            ' The booster column needs both Config(2) and Config(4).
                            isConfig = CicloStampato.Config(2) And CicloStampato.Config(4) And IndexPage = Page(i)


                        Case 4
                            For k As Integer = 0 To 1
                                FS(k) = CicloStampato.Eco.FS(k)
                                VS(k) = CicloStampato.Eco.VS(k)
                                Capa(k) = CicloStampato.Eco.Capa(k)
                                StepParz(k) = CicloStampato.Eco.StepParz(k)
                                Fm(k) = CicloStampato.Eco.F(k)
                                DataCompLine(k) = Compressors(CicloStampato.Eco.Comp(k)).CName
                            Next
                            isVariableCapacity = CicloStampato.Eco.isCapaFlex
                            Qtarget = CicloStampato.Eco.Qtarget
                            Te = CicloStampato.Eco.t0
                            Tch = CicloStampato.Eco.C2
                            ' Eco does not load EvOH, and its evaporator superheat row is left
                            ' blank, so a value left from an earlier pass is never printed.
                            OH = CicloStampato.Eco.OH
                            POH = CicloStampato.Eco.POH
                            ' Eco's heat exchanger flag decides whether the row is printed. Its
                            ' temperature difference is read only when Config(3) also holds, and
                            ' otherwise the row shows the converted zero.
                            isHEOH = CicloStampato.Eco.isECOIHE
                            If isHEOH AndAlso CicloStampato.Config(3) Then
                                pipeSH = WPs(CicloStampato.id(WPs, "8'")).T - WPs(CicloStampato.id(WPs, "8s")).T
                            Else
                                pipeSH = 0

                            End If
                            isAC = CicloStampato.Eco.isAC
                            isConfig = CicloStampato.Config(3) And CicloStampato.Config(4) And IndexPage = Page(i)

                    End Select

                    ' nSeries moves to the next slot only for drawn columns, so switched-off
                    ' circuits leave no gaps.
                    If isConfig Then
                        nSeries += 1
                        ' Right-aligned x of this circuit's column: the right half is split into
                        ' nCycles equal slots, and the text ends ColWidth(nCycles - 1) before the
                        ' slot's edge. For example, Right - MidPage = 360 and nCycles = 3 give
                        ' 120-wide slots, so the second series ends at MidPage + 240 - 15.
                        e.Graphics.DrawString(DataLine(i), fontSmallBold, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)

                        ' Heading plus one rule's spacing: 14 + 10 = 24. The label side reaches
                        ' its first row by the same 24 after Compressors Data, so values and
                        ' labels share lines.
                        yPos = yPos + (yInterval + 2 * yInterSection)
                        ' n = 0 is the first compressor group and n = 1 the second, which is
                        ' printed only when the circuit has C2 set. When a column has no
                        ' compressors for n but some circuit does (isVM), the Else branch skips
                        ' exactly as many rows as would have been drawn. That count is 2 + isFS +
                        ' 1 + isFS + isVS, which keeps the lower rows aligned with the labels.
                        For n As Integer = 0 To 1
                            If n = 0 Then
                                isCapa = True
                            Else
                                isCapa = Tch
                            End If
                            ' A group is drawn when it has any fixed-speed, variable-speed or
                            ' variable-capacity compressors and isCapa allows it.
                            If (FS(n) > 0 OrElse VS(n) > 0 OrElse Capa(n) > 0) AndAlso isCapa Then
                                e.Graphics.DrawString(DataCompLine(n), fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)
                                yPos = yPos + yInterval
                                e.Graphics.DrawString(FS(n), fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)

                                yPos = yPos + yInterval
                                If isFS(n) Then
                                    ' The capacity row exists when any circuit has
                                    ' variable-capacity compressors in group n. This column shows
                                    ' its count only if it is variable-capacity itself, and a dash
                                    ' otherwise.
                                    If isVariableCapacity Then
                                        e.Graphics.DrawString(Capa(n), fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)
                                    Else
                                        e.Graphics.DrawString("-", fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)
                                    End If
                                    yPos = yPos + yInterval
                                End If
                                e.Graphics.DrawString(VS(n), fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)

                                yPos = yPos + yInterval
                                ' StepParz is printed with a percent sign as the capacity ratio. A
                                ' column without one prints a dash when the row exists and nothing
                                ' when it does not.
                                If isVariableCapacity AndAlso Capa(n) > 0 Then
                                    e.Graphics.DrawString(StepParz(n) & " %", fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)

                                    yPos = yPos + yInterval
                                Else
                                    If isFS(n) Then
                                        e.Graphics.DrawString("-", fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)

                                        yPos = yPos + yInterval
                                    End If
                                End If
                                ' Frequency Fm is converted with gbUM(9). Columns without
                                ' variable-speed compressors print a dash when another circuit
                                ' created the row.
                                If VS(n) > 0 Then
                                    e.Graphics.DrawString(gbUM(9).CustomUM(Fm(n)) & " " & gbUM(9).Unità, fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)

                                    yPos = yPos + yInterval
                                Else
                                    If isVS(n) Then
                                        e.Graphics.DrawString("-", fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)

                                        yPos = yPos + yInterval
                                    End If
                                End If

                            Else
                                If isVM Then  'C1 

                                    yPos = yPos + yInterval
                                    yPos = yPos + yInterval
                                    If isFS(n) Then
                                        yPos = yPos + yInterval
                                    End If
                                    yPos = yPos + yInterval

                                    If isFS(n) Then
                                        yPos = yPos + yInterval
                                    End If

                                    If isVS(n) Then
                                        yPos = yPos + yInterval
                                    End If
                                End If
                            End If

                        Next
                        ' Evaporating temperature is printed for MT and LT columns, and for the
                        ' Eco column only in A/C mode. The row is advanced in every case so later
                        ' rows keep their line.
                        If i < 4 OrElse (i = 4 AndAlso isAC) Then
                            e.Graphics.DrawString(gbUM(5).CustomUM(Te) & " " & gbUM(5).Unità, fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)
                        End If

                        yPos = yPos + yInterval

                        ' Evaporator superheat is printed for MT and booster columns only, and the
                        ' Eco column advances past the row blank.
                        If i < 4 Then

                            e.Graphics.DrawString(gbUM(6).CustomUM(EvOH) & " " & gbUM(6).Unità, fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)
                        End If

                        yPos = yPos + yInterval
                        ' Piping superheat POH appears in every drawn column.
                        e.Graphics.DrawString(gbUM(6).CustomUM(POH) & " " & gbUM(6).Unità, fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)

                        yPos = yPos + yInterval
                        ' A column with its own heat exchanger prints the temperature difference
                        ' and advances one row.
                        If isHEOH Then
                            e.Graphics.DrawString(gbUM(6).CustomUM(pipeSH) & " " & gbUM(6).Unità, fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)
                            yPos = yPos + yInterval
                        Else
                            ' Same condition as the "Internal Heat Exchanger Superheating" label
                            ' below. A column without its own IHE still skips the row when any
                            ' circuit has one, so rows stay aligned.
                            If (CicloStampato.Config(2) AndAlso CicloStampato.Boost.IHEOH > 0) OrElse CicloStampato.Eco.isECOIHE OrElse CicloStampato.MT(0).IHEOH > 0 Then 'IntHeatExchOH
                                yPos = yPos + yInterval
                            End If
                        End If

                        ' The desuperheater temperature belongs to the booster column only. The
                        ' other columns skip the row when isDOT is set so they match the label row
                        ' printed under the same flag.
                        If isDOT AndAlso i = 3 Then
                            e.Graphics.DrawString(gbUM(5).CustomUM(DesuperheaterOT) & " " & gbUM(5).Unità, fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)
                            yPos = yPos + yInterval
                        Else
                            If isDOT Then
                                yPos = yPos + yInterval
                            End If
                        End If

                        ' This last row matches the Flash Gas delivered label printed under the
                        ' same EcoConfig flag. No other column needs to skip it, because nothing
                        ' follows it.
                        If CicloStampato.EcoConfig AndAlso i = 4 Then
                            ' Prints m of point E1 divided by (m of point 2 times Q of point 4) as
                            ' a percentage with two decimals. For example, 0.123456 × 10000 =
                            ' 1234.56, which rounds to 1235 and prints as 12.35 %.
                            e.Graphics.DrawString(Math.Round((WPs(CicloStampato.id(WPs, "E1")).m / (WPs(CicloStampato.id(WPs, "2")).m * WPs(CicloStampato.id(WPs, "4")).Q)) * 10000) / 100 & "%", fontSmallFont, Brushes.Black, MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1), yPos, centerStringFormat)
                            yPos = yPos + yInterval

                        End If
                    End If
                    ' Each circuit column restarts at the same top line saved in yPosTmp, so
                    ' columns are laid side by side rather than stacked.
                    yPos = yPosTmp + yInterSection
                Next
            End If

            ' Labels start at the heading line the columns were drawn from, because the loop
            ' leaves yPos at yPosTmp + yInterSection.
            If IndexPage = 1 Then
                e.Graphics.DrawString("Compressors Data", fontSmallBold, Brushes.Black, Left + FixedV, yPos)

                yPos = yPos + yInterval
                yPos = yPos + yInterSection

                e.Graphics.DrawLine(myPen1, Left, yPos, Right, yPos)   'LINEA SOTTO RESULTS OUTLINE 
                yPos = yPos + yInterSection

                ' Group-2 labels appear only when isVM is set, with a thin rule separating them
                ' from group 1.
                For n As Integer = 0 To 1
                    If isVM OrElse n = 0 Then
                        If n = 1 Then
                            e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)
                        End If
                        e.Graphics.DrawString("    Compressor Name (" & n + 1 & "):", fontSmallFont, Brushes.Black, Left + FixedV, yPos)

                        yPos = yPos + yInterval


                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)
                        e.Graphics.DrawString("        # of Fixed Speed Compressors:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                        yPos = yPos + yInterval
                        ' Label rows mirror the value column rows: name, fixed speed, variable
                        ' capacity if isFS, variable speed, capacity ratio if isFS, then frequency
                        ' if isVS.
                        If isFS(n) Then

                            e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)
                            e.Graphics.DrawString("        # of Variable Capacity Compressors:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                            yPos = yPos + yInterval
                        End If

                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)
                        e.Graphics.DrawString("        # of Variable Speed Compressors:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                        yPos = yPos + yInterval
                        If isFS(n) Then

                            e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)
                            e.Graphics.DrawString("        Capacity ratio of VC Compressors:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                            yPos = yPos + yInterval

                        End If
                        If isVS(n) Then
                            e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)
                            e.Graphics.DrawString("        Frequency of VS Compressors:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                            yPos = yPos + yInterval
                        End If

                    End If
                Next

                ' These rows exist in every layout. The heat exchanger, desuperheater and flash
                ' gas rows below depend on the same flags the columns test.
                e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)
                e.Graphics.DrawString("    Evaporating Temperature (Dew Point):", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                yPos = yPos + yInterval

                e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)
                e.Graphics.DrawString("    Evaporator Superheating:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                yPos = yPos + yInterval
                e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)
                e.Graphics.DrawString("    Piping Superheating:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                yPos = yPos + yInterval
                ' Same condition the value columns use to skip a row, so both sides change
                ' together.
                If (CicloStampato.Config(2) AndAlso CicloStampato.Boost.IHEOH > 0) OrElse CicloStampato.Eco.isECOIHE OrElse CicloStampato.MT(0).IHEOH > 0 Then
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)
                    e.Graphics.DrawString("    Internal Heat Exchanger Superheating:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                    yPos = yPos + yInterval
                End If


                If isDOT Then
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)
                    e.Graphics.DrawString("    Desuperheater Outlet Temperature (Booster):", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                    yPos = yPos + yInterval
                End If

                ' Its value is the flash gas percentage printed only in the Eco column.
                If CicloStampato.EcoConfig Then
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)
                    e.Graphics.DrawString("    Flash Gas delivered by Parallel Compressors:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                    yPos = yPos + yInterval
                End If

                yPos = yPos + yInterSection

                ' Closing rule of the configuration table.
                e.Graphics.DrawLine(myPen1, Left, yPos, Right, yPos)   'LINEA SOTTO RESULTS OUTLINE 

            End If

            If IndexPage = 1 Then
                'title 2

                yPos = yPos + yInterval
                e.Graphics.FillRectangle(Brushes.SteelBlue, Left, CSng(yPos - 0.2 * yInterval), Right - Left, CSng(yInterval * 1.5))
                e.Graphics.DrawString("System Performance", fontTitle, Brushes.White, Left, yPos)

                'CALCULATIONS'------------------------------------------------------------------
                yPos = yPos + yInterval

                yPos = yPos + yInterSection
                ' Top of the performance columns. Every pass of the loop below resets yPos to y0a
                ' + yInterSection.
                y0a = yPos
                yPos = yPos + yInterSection

                ' The performance table counts series from 1 and increments after drawing, while
                ' the configuration table counted from 0 and incremented before drawing. Both put
                ' the first circuit in slot 1.
                nSeries = 1

                centerStringFormat.Alignment = StringAlignment.Far

                ' Passes 0 to 4 are the circuits in DataLine order and pass 5 is the System
                ' column. isConfig decides which are drawn.
                For i = 0 To 5
                    Dim TextOut As Single
                    Select Case i
                        Case 0 To 2
                            isVariableCapacity = CicloStampato.MT(i).isCapaFlex
                            Tch = CicloStampato.MT(i).C2
                            Qtarget = CicloStampato.MT(i).Qtarget
                            Qy = CicloStampato.Q_MT(i)
                            Py = CicloStampato.P_MT(i)
                            COPy = CicloStampato.COP_MT(i)
                            Iy = CicloStampato.I_MT(i)
                            If i = 0 Then
                                If IndexPage = 1 Then
                                    isConfig = True
                                Else
                                    isConfig = False
                                End If
                            Else
                                If IndexPage = 1 Then
                                    isConfig = CicloStampato.Config(i - 1) And CicloStampato.Config(4)
                                Else
                                    isConfig = False
                                End If
                            End If

                        Case 3
                            isVariableCapacity = False
                            Tch = CicloStampato.Boost.C2
                            Qtarget = CicloStampato.Boost.Qtarget
                            Qy = CicloStampato.Q_LT
                            Py = CicloStampato.P_LT
                            COPy = CicloStampato.COP_LT
                            Iy = CicloStampato.I_LT
                            isConfig = CicloStampato.Config(2) And CicloStampato.Config(4) And IndexPage = 1
                        Case 4
                            isVariableCapacity = CicloStampato.Eco.isCapaFlex
                            Tch = CicloStampato.Eco.C2
                            Qtarget = CicloStampato.Eco.Qtarget
                            Qy = CicloStampato.Q_Eco
                            Py = CicloStampato.P_Eco
                            Iy = CicloStampato.I_Eco
                            isConfig = CicloStampato.Config(3) And CicloStampato.Config(4) And IndexPage = 1
                        ' System totals. On page 1 this pass sets isConfig to True and draws at
                        ' MidPage, left of all circuit columns.
                        Case 5
                            Qy = CicloStampato.Q_tot
                            Py = CicloStampato.P_tot
                            COPy = CicloStampato.COP_tot
                            Iy = CicloStampato.I_tot
                            If IndexPage = 1 Then
                                isConfig = True
                            End If
                    End Select

                    If isConfig Then
                        If i < 5 Then
                            ' Same slot formula as the configuration table, so each circuit's
                            ' performance column lines up with its configuration column. For
                            ' example, nCycles 2 and Right - MidPage = 360 give 180-wide slots,
                            ' and the first column ends at MidPage + 180 - 15.
                            TextOut = MidPage + ((Right - MidPage) \ nCycles) * nSeries - ColWidth(nCycles - 1)
                            e.Graphics.DrawString(DataLine(i), fontSmallBold, Brushes.Black, TextOut, yPos, centerStringFormat)
                        Else
                            ' The System column is right-aligned just left of MidPage, beside the
                            ' label text. For example, with nCycles = 1 it ends at MidPage - 15
                            ' and the only circuit column ends at Right - 15.
                            TextOut = MidPage - ColWidth(nCycles - 1)
                            e.Graphics.DrawString("System", fontSmallBold, Brushes.Black, TextOut, yPos, centerStringFormat)

                        End If
                        ' Heading, then one row plus rule spacing: the same 24 the label side adds
                        ' before Refrigerating Capacity.
                        yPos = yPos + yInterval


                        yPos = yPos + 2 * yInterSection


                        ' The target row appears only when gbSel > 0, the same condition as its
                        ' label below.
                        If gbSel > 0 Then
                            ' Targets are printed for the MT and booster columns and the A/C Eco
                            ' column. The System column and a non-A/C Eco column leave the row
                            ' blank but still advance.
                            If i < 4 OrElse (i = 4 AndAlso isAC) Then
                                ' Config(5) is the "Only LT Load cycle" layout, where the MT
                                ' column shows a dash instead of a capacity.
                                If i = 0 And CicloStampato.Config(5) Then
                                    e.Graphics.DrawString("- " & gbUM(0).Unità, fontSmallFont, Brushes.Black, TextOut, yPos, centerStringFormat)

                                Else
                                    e.Graphics.DrawString(gbUM(0).CustomUM(Qtarget) & " " & gbUM(0).Unità, fontSmallFont, Brushes.Black, TextOut, yPos, centerStringFormat)
                                End If


                            End If
                            yPos = yPos + yInterval
                        End If

                        ' The Eco column shows capacity only in A/C mode. The row is still
                        ' advanced below so the power and COP rows stay aligned.
                        If i <> 4 OrElse isAC Then
                            If i = 0 And CicloStampato.Config(5) Then
                                e.Graphics.DrawString("- " & gbUM(0).Unità, fontSmallFont, Brushes.Black, TextOut, yPos, centerStringFormat)

                            Else
                                e.Graphics.DrawString(gbUM(0).CustomUM(Qy) & " " & gbUM(0).Unità, fontSmallFont, Brushes.Black, TextOut, yPos, centerStringFormat)

                            End If
                        End If
                        yPos = yPos + yInterval


                        ' Power input is printed in every drawn column, Eco and System included.
                        e.Graphics.DrawString(gbUM(1).CustomUM(Py) & " " & gbUM(1).Unità, fontSmallFont, Brushes.Black, TextOut, yPos, centerStringFormat)
                        yPos = yPos + yInterval


                        ' Case 4 never assigns COPy, so the Eco column leaves the COP row blank
                        ' and only advances past it.
                        If i <> 4 Then
                            If i = 0 And CicloStampato.Config(5) Then
                                e.Graphics.DrawString("-", fontSmallFont, Brushes.Black, TextOut, yPos, centerStringFormat)

                            Else
                                ' COP goes through gbUM(15) but is printed without a unit label.
                                e.Graphics.DrawString(gbUM(15).CustomUM(COPy), fontSmallFont, Brushes.Black, TextOut, yPos, centerStringFormat)

                            End If
                        End If

                        yPos = yPos + yInterval

                        ' A second heat recovery row means real heat recovery exists, because the
                        ' last row is always the gas cooler or condenser itself. Only the System
                        ' column prints the COP-with-recovery value, taken from the second-to-last
                        ' column of the last tblResult row. The circuit columns skip the line.
                        If tblHeatRecovery.RowCount > 1 Then
                            If i < 5 Then
                                yPos = yPos + yInterval
                            Else
                                e.Graphics.DrawString(tblResult(tblResult.ColumnCount - 2, tblResult.RowCount - 1).Value, fontSmallFont, Brushes.Black, TextOut, yPos, centerStringFormat)

                                yPos = yPos + yInterval
                            End If
                        End If

                        ' Current uses gbUM(10) and is the last row of each column.
                        e.Graphics.DrawString(gbUM(10).CustomUM(Iy) & " " & gbUM(10).Unità, fontSmallFont, Brushes.Black, TextOut, yPos, centerStringFormat)
                        yPos = yPos + yInterval

                        ' Only drawn columns move to the next slot. The System pass increments
                        ' too, but no column follows it.
                        nSeries += 1
                    End If
                    ' After the last pass yPos is back at the heading line, which is where the
                    ' label side below starts counting rows.
                    yPos = y0a + yInterSection
                Next

                yPos = yPos + yInterval
                yPos = yPos + yInterSection
                e.Graphics.DrawLine(myPen1, Left, yPos, Right, yPos)   'LINEA SOTTO RESULTS OUTLINE 
                yPos = yPos + yInterSection

                ' The target label follows the same gbSel test as the target cells.
                If gbSel > 0 Then
                    e.Graphics.DrawString("    Refrigerating Capacity Target:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                    yPos = yPos + yInterval
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)

                End If
                e.Graphics.DrawString("    Refrigerating Capacity:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)

                yPos = yPos + yInterval
                e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)

                e.Graphics.DrawString("    Power Input:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)

                yPos = yPos + yInterval
                e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)

                e.Graphics.DrawString("    COP:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)

                yPos = yPos + yInterval
                ' Same test as the COP-with-recovery cell in the System column.
                If tblHeatRecovery.RowCount > 1 Then

                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)

                    e.Graphics.DrawString("    COP + Heat Recovery:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                    yPos = yPos + yInterval
                End If
                e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)

                e.Graphics.DrawString("    Current:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                yPos = yPos + yInterval

                yPos = yPos + yInterSection

                e.Graphics.DrawLine(myPen1, Left, yPos, Right, yPos)   'LINEA SOTTO RESULTS OUTLINE 

            End If

            If IndexPage = 1 Then

                'left side
                yPos = yPos + yInterval
                ' Top of the area below the performance table. The left half stacks its blocks
                ' from here, while the envelope square is drawn at this Y on the right.
                y0a = yPos
                ' From here on, the rules on page 1 span only the left half.
                e.Graphics.DrawLine(myPen1, Left, yPos, MidPage, yPos)

                yPos = yPos + yInterSection

                e.Graphics.DrawString("High Pressure Side", fontSmallBold, Brushes.Black, Left + FixedV, yPos)
                yPos = yPos + yInterval

                ' The last row of tblHeatRecovery is the gas cooler or condenser. The earlier rows
                ' are heat recovery stages numbered from 1.
                For i = 0 To tblHeatRecovery.RowCount - 1
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, MidPage, yPos)

                    ' Every row but the last is a heat recovery stage. For example, three rows
                    ' give Heating Capacity 1, Heating Capacity 2 and then the gas cooler or
                    ' condenser row.
                    If i < tblHeatRecovery.RowCount - 1 Then
                        ' Columns 1 and 2 hold the inlet and outlet temperatures and column 3
                        ' holds the capacity. Cells are printed as stored, with only the unit
                        ' labels appended and no CustomUM conversion.
                        e.Graphics.DrawString("    Heating Capacity " & i + 1 & " (" & tblHeatRecovery(1, i).Value & " " & gbUM(5).Unità & " to " & tblHeatRecovery(2, i).Value & " " & gbUM(5).Unità & "):", fontSmallFont, Brushes.Black, Left + FixedV, yPos)

                    Else
                        If CicloStampato.TK_Application Then
                            e.Graphics.DrawString("    Gas Cooler Capacity " & "(" & tblHeatRecovery(1, i).Value & " " & gbUM(5).Unità & " to " & tblHeatRecovery(2, i).Value & " " & gbUM(5).Unità & "):", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                        Else
                            e.Graphics.DrawString("    Condenser Capacity " & "(" & tblHeatRecovery(1, i).Value & " " & gbUM(5).Unità & " to " & tblHeatRecovery(2, i).Value & " " & gbUM(5).Unità & "):", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                        End If
                    End If


                    e.Graphics.DrawString(tblHeatRecovery(3, i).Value & " " & gbUM(0).Unità, fontSmallFont, Brushes.Black, MidPage - FixedV, yPos, centerStringFormat)
                    yPos = yPos + yInterval

                Next

                yPos = yPos + yInterSection
                e.Graphics.DrawLine(myPen1, Left, yPos, MidPage, yPos)   'LINEA SOTTO RESULTS OUTLINE 

            End If

            ' Each left-half block below has the same shape: a gap, a bold heading, one value row
            ' and a closing rule, stacked from the current yPos.
            If isDOT AndAlso IndexPage = 1 Then
                yPos = yPos + yInterSection
                e.Graphics.DrawString("Desuperheater", fontSmallBold, Brushes.Black, Left + FixedV, yPos)
                yPos = yPos + yInterval

                e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, MidPage, yPos)

                e.Graphics.DrawString("    Cooling Capacity Required:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)

                ' Capacities in these blocks are converted with gbUM(0) and right-aligned at
                ' MidPage - FixedV.
                e.Graphics.DrawString(gbUM(0).CustomUM(CicloStampato.Q_DOT) & " " & gbUM(0).Unità, fontSmallFont, Brushes.Black, MidPage - FixedV, yPos, centerStringFormat)

                yPos = yPos + yInterval

                yPos = yPos + yInterSection
                e.Graphics.DrawLine(myPen1, Left, yPos, MidPage, yPos)
            End If

            If CicloStampato.isExtLiqSC AndAlso IndexPage = 1 Then
                yPos = yPos + yInterSection
                e.Graphics.DrawString("External Liquid Subcooler (ESC)", fontSmallBold, Brushes.Black, Left + FixedV, yPos)
                yPos = yPos + yInterval
                e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, MidPage, yPos)
                e.Graphics.DrawString("    Cooling Capacity Required:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                e.Graphics.DrawString(gbUM(0).CustomUM(CicloStampato.Q_ESC) & " " & gbUM(0).Unità, fontSmallFont, Brushes.Black, MidPage - FixedV, yPos, centerStringFormat)
                yPos = yPos + yInterval
                yPos = yPos + yInterSection
                e.Graphics.DrawLine(myPen1, Left, yPos, MidPage, yPos)
            End If

            ' The MT and booster exchanger blocks follow the same IHEOH > 0 tests that add the
            ' heat exchanger label row above.
            If CicloStampato.MT(0).IHEOH > 0 AndAlso IndexPage = 1 Then
                yPos = yPos + yInterSection
                e.Graphics.DrawString("MT Internal Heat Exchanger (MIHE)", fontSmallBold, Brushes.Black, Left + FixedV, yPos)
                yPos = yPos + yInterval
                e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, MidPage, yPos)

                e.Graphics.DrawString("    Capacity Required:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                e.Graphics.DrawString(gbUM(0).CustomUM(CicloStampato.Q_IHEMT) & " " & gbUM(0).Unità, fontSmallFont, Brushes.Black, MidPage - FixedV, yPos, centerStringFormat)
                yPos = yPos + yInterval
                yPos = yPos + yInterSection
                e.Graphics.DrawLine(myPen1, Left, yPos, MidPage, yPos)
            End If

            If CicloStampato.Boost.IHEOH > 0 AndAlso IndexPage = 1 Then
                yPos = yPos + yInterSection
                e.Graphics.DrawString("Booster Internal Heat Exchanger (BIHE)", fontSmallBold, Brushes.Black, Left + FixedV, yPos)
                yPos = yPos + yInterval
                e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, MidPage, yPos)

                e.Graphics.DrawString("    Capacity Required:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                e.Graphics.DrawString(gbUM(0).CustomUM(CicloStampato.Q_IHELT) & " " & gbUM(0).Unità, fontSmallFont, Brushes.Black, MidPage - FixedV, yPos, centerStringFormat)
                yPos = yPos + yInterval
                yPos = yPos + yInterSection
                e.Graphics.DrawLine(myPen1, Left, yPos, MidPage, yPos)
            End If

            ' Flash gas heat exchanger with parallel compression: FGBOHConfig 1 names it FGSH, and
            ' otherwise the Eco exchanger names it ESH.
            If ((CicloStampato.Eco.isECOIHE AndAlso CicloStampato.Config(3)) OrElse (CicloStampato.FGBOHConfig = 1 AndAlso CicloStampato.Config(3))) AndAlso IndexPage = 1 Then
                yPos = yPos + yInterSection
                If CicloStampato.FGBOHConfig = 1 Then

                    e.Graphics.DrawString("FG Internal Heat Exchanger (FGSH)", fontSmallBold, Brushes.Black, Left + FixedV, yPos)
                Else
                    e.Graphics.DrawString("FG Internal Heat Exchanger (ESH)", fontSmallBold, Brushes.Black, Left + FixedV, yPos)
                End If

                yPos = yPos + yInterval
                e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, MidPage, yPos)

                e.Graphics.DrawString("    Capacity Required:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                e.Graphics.DrawString(gbUM(0).CustomUM(CicloStampato.Q_ESH) & " " & gbUM(0).Unità, fontSmallFont, Brushes.Black, MidPage - FixedV, yPos, centerStringFormat)
                yPos = yPos + yInterval
                yPos = yPos + yInterSection
                e.Graphics.DrawLine(myPen1, Left, yPos, MidPage, yPos)
            End If

            ' FGBOHConfig 1 belongs here only without Config(3), so for that value exactly one of
            ' this block and the one above is printed. Values above 1 print this block regardless
            ' of Config(3).
            If (CicloStampato.FGBOHConfig > 1 OrElse (CicloStampato.FGBOHConfig = 1 AndAlso CicloStampato.Config(3) = False)) AndAlso IndexPage = 1 Then
                yPos = yPos + yInterSection
                e.Graphics.DrawString("FGB Internal Heat Exchanger (FGBSH)", fontSmallBold, Brushes.Black, Left + FixedV, yPos)

                yPos = yPos + yInterval
                e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, MidPage, yPos)

                e.Graphics.DrawString("    Capacity Required:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                e.Graphics.DrawString(gbUM(0).CustomUM(CicloStampato.Q_FGB) & " " & gbUM(0).Unità, fontSmallFont, Brushes.Black, MidPage - FixedV, yPos, centerStringFormat)
                yPos = yPos + yInterval
                yPos = yPos + yInterSection
                e.Graphics.DrawLine(myPen1, Left, yPos, MidPage, yPos)
            End If

            If CicloStampato.Ejector Then
                yPos = yPos + yInterSection
                e.Graphics.DrawString("Ejector", fontSmallBold, Brushes.Black, Left + FixedV, yPos)

                yPos = yPos + yInterval
                e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, MidPage, yPos)

                e.Graphics.DrawString("    Entrainment ratio:", fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                ' Math.Round to two places rounds halves to even, so 2.125 prints as 2.12.
                e.Graphics.DrawString(Math.Round(CicloStampato.EntrRatio, 2).ToString, fontSmallFont, Brushes.Black, MidPage - FixedV, yPos, centerStringFormat)
                yPos = yPos + yInterval
                yPos = yPos + yInterSection
                e.Graphics.DrawLine(myPen1, Left, yPos, MidPage, yPos)
            End If


            If IndexPage = 1 Then
                'NOTE 
                If Note <> "" Then

                    ' The envelope square sits on the right half of page 1, starting at y0a. Its
                    ' height is two FixedV less than its width less FixedV.
                    Dim destRect As New System.Drawing.Rectangle(MidPage + FixedV, y0a, Right - MidPage - FixedV, Right - MidPage - 2 * FixedV)
                    ' "$" separates note paragraphs, and each "Warning:" prefix is printed as " -
                    ' ".
                    Dim txtsplitted() As String = Split(Note.Replace("Warning:", " - "), "$")
                    ' Two empty rows separate the notes title from the blocks above.
                    yPos += 2 * yInterval

                    ' The title text comes from the notes title label on the form.
                    e.Graphics.DrawString(lbl_titleNote.Text, fontTitle, Brushes.SteelBlue, Left, yPos)

                    yPos = yPos + yInterval

                    ' If the left-hand blocks already reach below the envelope square, the notes
                    ' have the full width and wrap at 140 characters. Otherwise they share the
                    ' line with the envelope and wrap at 60.
                    If yPos + 2 * yInterval > y0a + destRect.Height Then
                        ' Wide layout: each paragraph is wrapped at 140 characters and drawn at
                        ' Left across the full width.
                        For i = 0 To txtsplitted.Length - 1

                            Dim pos As Integer = 0
                            Dim count As Integer = 140
                            Dim minPos As Integer = 0

                            Dim nLines = 1
                            If count < txtsplitted(i).Length Then
                                ' For example, a 200-character paragraph with a space at index 130
                                ' is cut at 140, walked back to 130, and gets a break inserted
                                ' after it. pos + count is then 270, beyond the new length of 206,
                                ' so the loop ends with nLines 2.
                                While pos + count < txtsplitted(i).Length
                                    Dim cut As Integer = pos + count
                                    pos = cut
                                    ' Walks back from the cut to the nearest space so words are
                                    ' not split, unless the line has no space, where it cuts hard. The inserted newline is followed by a four-space
                                    ' indent, and nLines counts the added lines so yPos moves past
                                    ' all of them.
                                    While pos > minPos AndAlso txtsplitted(i).Substring(pos, 1) <> " "
                                        pos = pos - 1
                                    End While
                                    ' With no space between minPos and the cut, the break goes
                                    ' straight after character cut - 1, splitting the word at the
                                    ' limit.
                                    If pos = minPos Then pos = cut - 1
                                    txtsplitted(i) = txtsplitted(i).Insert(pos + 1, System.Environment.NewLine & "    ")
                                    ' minPos is the first character after the inserted break and
                                    ' indent, so the next walk back can never cross into an
                                    ' earlier line. With a two-character NewLine, that is pos + 6.
                                    minPos = pos + System.Environment.NewLine.Length + 4
                                    nLines += 1
                                End While
                            End If

                            e.Graphics.DrawString(txtsplitted(i).ToString, fontSmallFont, Brushes.Black, Left, yPos)
                            ' Each paragraph takes as many rows as it has lines, so three lines
                            ' move yPos by 42.
                            yPos += yInterval * nLines

                        Next
                    Else
                        ' Narrow layout beside the envelope square: the same wrapping with a
                        ' 60-character limit.
                        For i = 0 To txtsplitted.Length - 1

                            Dim pos As Integer = 0
                            Dim count As Integer = 60
                            Dim minPos As Integer = 0

                            Dim nLines = 1
                            If count < txtsplitted(i).Length Then
                                While pos + count < txtsplitted(i).Length
                                    Dim cut As Integer = pos + count
                                    pos = cut
                                    While pos > minPos AndAlso txtsplitted(i).Substring(pos, 1) <> " "
                                        pos = pos - 1
                                    End While
                                    If pos = minPos Then pos = cut - 1
                                    txtsplitted(i) = txtsplitted(i).Insert(pos + 1, System.Environment.NewLine & "    ")
                                    minPos = pos + System.Environment.NewLine.Length + 4
                                    nLines += 1
                                End While
                            End If

                            e.Graphics.DrawString(txtsplitted(i).ToString, fontSmallFont, Brushes.Black, Left, yPos)
                            yPos += yInterval * nLines

                        Next
                    End If
                End If

                ' Same square as destRect, computed again because the envelope is drawn even
                ' without notes. For example, Right - MidPage = 360 gives a square 345 wide and
                ' 330 high.
                Dim destRect2 As New System.Drawing.Rectangle(MidPage + FixedV, y0a, Right - MidPage - FixedV, Right - MidPage - 2 * FixedV)

                ' Maps picture-box coordinates of pBox_AppEnvelope into the square on the right of
                ' page 1. The envelope paths are stored in picture-box pixels. For example, a
                ' 400-wide box drawn into 345 is scaled by 0.8625.
                e.Graphics.TranslateTransform(destRect2.Location.X, destRect2.Location.Y)
                e.Graphics.ScaleTransform(destRect2.Width / pBox_AppEnvelope.Width, destRect2.Height / pBox_AppEnvelope.Height)

                myPen.Color = Color.Black
                GestisciPuntoSelezione()
                ' High-quality smoothing applies to every path drawn below.
                e.Graphics.SmoothingMode = SmoothingMode.HighQuality


                myPen.DashStyle = DashStyle.Solid
                myPen.Width = 2
                If Not IsNothing(gbCampo_print) Then

                    e.Graphics.SetClip(gbCampo_print(0))
                    e.Graphics.ResetClip()


                    ' Grid paths are drawn first, thin, dashed and light grey, so the field
                    ' outlines drawn afterwards lie on top.
                    myPen.Color = Color.LightGray
                    myPen.Width = 1
                    myPen.DashStyle = Drawing2D.DashStyle.Dash
                    If Not IsNothing(gbGriglia_print) Then
                        For i = 0 To gbGriglia_print.Count - 1
                            e.Graphics.DrawPath(myPen, gbGriglia_print.Item(i))

                        Next
                    End If

                    ' Field outlines are solid and 3 wide, coloured per path from
                    ' contaColori_print(i), so contaColori_print needs at least as many entries as
                    ' gbCampo_print.
                    myPen.Width = 3
                    myPen.DashStyle = Drawing2D.DashStyle.Solid
                    For i = 0 To gbCampo_print.Count - 1
                        'aggiorno il colore
                        myPen.Color = selColor(contaColori_print(i))
                        e.Graphics.DrawPath(myPen, gbCampo_print(i))

                    Next

                End If
                myPen.DashStyle = Drawing2D.DashStyle.Solid
                Dim pBox_DiagPBL As PictureBox
                pBox_DiagPBL = pBox_AppEnvelope
                If Not IsNothing(gbStringhe_print) Then
                    myPen.Width = 1
                    ' All string paths except the last two are filled without rotation.
                    For i = 0 To gbStringhe_print.Count - 3
                        e.Graphics.FillPath(Brushes.Black, gbStringhe_print(i))
                    Next

                    ' The last two string paths are drawn rotated 270 degrees. ResetTransform
                    ' clears the page mapping too, so after each one the translate and scale must
                    ' be rebuilt exactly as above.
                    For i = gbStringhe_print.Count - 2 To gbStringhe_print.Count - 1

                        ' This loop needs at least two string paths. Both transform calls prepend
                        ' to the current matrix, so a path point is first shifted, then rotated,
                        ' then mapped by the page scale and offset.
                        e.Graphics.RotateTransform(270)

                        ' For example, a picture box 300 high gives an X shift of -135. With five
                        ' string paths, the rotated ones are i = 3 and 4 and get Y shifts of 39
                        ' and 9.
                        e.Graphics.TranslateTransform((0 - pBox_DiagPBL.Bounds.Height) / 2 + 15, 39 - 30 * (i - 3))

                        'riscrivo i gradi
                        e.Graphics.FillPath(Brushes.Black, gbStringhe_print(i))

                        e.Graphics.ResetTransform()

                        e.Graphics.TranslateTransform(destRect2.Location.X, destRect2.Location.Y)
                        e.Graphics.ScaleTransform(destRect2.Width / pBox_AppEnvelope.Width, destRect2.Height / pBox_AppEnvelope.Height)
                    Next
                End If
                pBox_DiagPBL = Nothing


                'disegno i punti
                Dim ContaPunto As Integer = 0
                If Not IsNothing(gbPuntiSelezionati_print) Then
                    For i = 0 To gbPuntiSelezionati_print.Count - 1

                        ' When two consecutive colour entries are equal, one entry is skipped.
                        ' ContaPunto can therefore run ahead of i, and contaColori_print must be
                        ' long enough for the extra steps.
                        If ContaPunto <> 0 Then
                            If contaColori_print(ContaPunto) = contaColori_print(ContaPunto - 1) Then
                                'se nell'array è presente un solo ciclo colorato, inizializzo i colori necessari
                                ContaPunto += 1

                            End If

                        End If

                        ' Outline and fill share the colour index, so a point's border and body
                        ' match.
                        myPen.Color = selColor(contaColori_print(ContaPunto))
                        e.Graphics.DrawPath(myPen, gbPuntiSelezionati_print(i))
                        ' gbLabelPunti_print is indexed by the same i, so it needs at least as
                        ' many entries as gbPuntiSelezionati_print.
                        e.Graphics.FillPath(selColorBrushes(contaColori_print(ContaPunto)), gbPuntiSelezionati_print(i))

                        'stampa la label dei punti selezionati
                        e.Graphics.FillPath(Brushes.Black, gbLabelPunti_print(i))
                        ContaPunto += 1


                    Next
                End If

            End If
            'END PAGE 1-------------------------------------------------------------------------------------------------------------
        Else

            ' When page 1 is not wanted, the first call moves straight to page 2. The next checked
            ' section then prints on this physical sheet.
            If IndexPage = 1 Then
                IndexPage += 1

            End If
        End If

        If frm_print.ck_Diagrams.Checked Then

            'PAGE 3-------------------------------------------------------------------------------------------------------------

            If IndexPage = 2 Then

                yPos = yPos + yInterval
                e.Graphics.FillRectangle(Brushes.SteelBlue, Left, CSng(yPos - 0.2 * yInterval), Right - Left, CSng(yInterval * 1.5))
                e.Graphics.DrawString("p-h Diagram", fontTitle, Brushes.White, Left, yPos)
                yPos = yPos + yInterval
                yPos = yPos + yInterSection
                yPos = yPos + 3 'void pixels
                ' The p-h chart keeps a 9:5 width-to-height ratio. For example, 720 wide gives 400
                ' high.
                Dim MyRectangleDestinazione As New System.Drawing.Rectangle(Left, yPos, Right - Left, (Right - Left) * 5 \ 9)
                If EvidenziaPunto Then

                    ' The highlighted point is cleared before the chart state is saved, so the
                    ' Load in the Finally block does not bring it back.
                    ph_Chart.Series("puntoSelezionato").Points.Clear()
                End If
                ' The chart's whole state is saved to memory and loaded back in the Finally block.
                ' The axis limits, labels, legend layout and DPI-scaled line widths set for
                ' printing therefore never remain on the on-screen chart, even if printing throws.
                Using MemStream = New System.IO.MemoryStream
                    ph_Chart.Serializer.Save(MemStream)
                    Dim MyGraphicsState As GraphicsState = e.Graphics.Save()

                    ' Chart positions are percentages, so the plot takes 80 percent of the chart
                    ' area's height.
                    ph_Chart.ChartAreas("ChartArea1").InnerPlotPosition.Height = 80.0!
                    'get Ticks
                    Dim xTicks As Integer = gbUM(17).CustomUM(50)

                    ' X limits snap to whole multiples of xTicks one tick beyond the cycle points,
                    ' but never widen the chart's existing range. For example, with xTicks 50 and
                    ' a largest X of 468: 468 / 50 rounds to 9, so the limit is 450 + 50 = 500.
                    ph_Chart.ChartAreas("ChartArea1").AxisX.Maximum = Math.Min(ph_Chart.ChartAreas("ChartArea1").AxisX.Maximum, Math.Round(ph_Chart.Series("puntiCiclo").Points.FindMaxByValue("X").XValue / xTicks) * xTicks + xTicks)
                    ' Same snapping for the minimum, one tick below the smallest X without going
                    ' under the existing minimum. For example, a smallest X of 212 gives 212 / 50
                    ' = 4.24, which rounds to 4, so the limit is 200 - 50 = 150.
                    ph_Chart.ChartAreas("ChartArea1").AxisX.Minimum = Math.Max(ph_Chart.ChartAreas("ChartArea1").AxisX.Minimum, Math.Round(ph_Chart.Series("puntiCiclo").Points.FindMinByValue("X").XValue / xTicks) * xTicks - xTicks)

                    ' The pressure axis top is pHD rounded up to the next 10, plus 10, capped at
                    ' 150, before unit conversion. For example, pHD 92 gives 110.
                    ph_Chart.ChartAreas("ChartArea1").AxisY.Maximum = gbUM(7).CustomUM(Math.Min(150, Math.Ceiling(CicloStampato.pHD / 10) * 10 + 10))

                    ' Each series "Isotherms (t)" for t from -50 to 210 in steps of 20 must have a
                    ' point whose value equals the computed axis maximum exactly. FindByValue
                    ' returns Nothing when no point matches. Labels of isotherms below 140 are
                    ' orange-red and the rest are black.
                    For t As Integer = -50 To 210 Step 20
                        ph_Chart.Series("Isotherms (" & t & ")").Points.FindByValue(ph_Chart.ChartAreas("ChartArea1").AxisY.Maximum).Label = gbUM(5).CustomUM(t)
                        ph_Chart.Series("Isotherms (" & t & ")").Points.FindByValue(ph_Chart.ChartAreas("ChartArea1").AxisY.Maximum).CustomProperties = "LabelStyle=Top"
                        If t < 140 Then
                            ph_Chart.Series("Isotherms (" & t & ")").Points.FindByValue(ph_Chart.ChartAreas("ChartArea1").AxisY.Maximum).LabelForeColor = Color.OrangeRed

                        Else
                            ph_Chart.Series("Isotherms (" & t & ")").Points.FindByValue(ph_Chart.ChartAreas("ChartArea1").AxisY.Maximum).LabelForeColor = Color.Black

                        End If
                    Next

                    ' The legend is moved out of the chart area into a single row. Its position
                    ' values are percentages of the chart.
                    ph_Chart.Legends("Legend1").IsDockedInsideChartArea = False
                    ph_Chart.Legends("Legend1").LegendStyle = DataVisualization.Charting.LegendStyle.Row
                    ph_Chart.Legends("Legend1").Position.Y = 100
                    ph_Chart.Legends("Legend1").Position.X = 8
                    ph_Chart.Legends("Legend1").Position.Height = 6
                    ph_Chart.Legends("Legend1").Position.Width = 90
                    ph_Chart.Legends("Legend1").BorderColor = Color.Transparent

                    ' The legend must already hold at least four custom items.
                    ph_Chart.Legends("Legend1").CustomItems(2).BorderWidth = 40
                    ph_Chart.Legends("Legend1").CustomItems(3).BorderWidth = 40

                    Try

                        ' A copy, so the DPI scaling below leaves MyRectangleDestinazione in page
                        ' units for the yPos advance after printing.
                        Dim myRectangle As New Rectangle(MyRectangleDestinazione.X, MyRectangleDestinazione.Y, MyRectangleDestinazione.Width, MyRectangleDestinazione.Height)

                        ' Printer graphics default to Display units, which are 1/100 inch.
                        ' Switching to Pixel and multiplying by CInt(DPI / 100) keeps the chart's
                        ' size and line widths. For example, 600 dpi gives a factor of 6. The
                        ' factor is a whole number, so 96 dpi gives 1 and 150 dpi gives 2.
                        If e.Graphics.PageUnit = GraphicsUnit.Display Then
                            e.Graphics.PageUnit = GraphicsUnit.Pixel
                            'proporzioni orizzontali e verticali: evita stiramenti 
                            myRectangle.Width = myRectangle.Width * CInt(e.Graphics.DpiX / 100)
                            myRectangle.Height = myRectangle.Height * CInt(e.Graphics.DpiY / 100)
                            myRectangle.X = myRectangle.X * CInt(e.Graphics.DpiX / 100)
                            myRectangle.Y = myRectangle.Y * CInt(e.Graphics.DpiY / 100)
                            'correggi le larghezze delle linee
                            For Each curSer As DataVisualization.Charting.Series In ph_Chart.Series
                                ' Line widths are scaled by the same factor, so lines keep their
                                ' thickness in pixels. The Load in Finally puts the original
                                ' widths back.
                                curSer.BorderWidth = curSer.BorderWidth * CInt(e.Graphics.DpiX / 100)
                            Next

                        End If

                        ' Renders the chart onto the printer graphics inside the given rectangle.
                        ph_Chart.Printing.PrintPaint(e.Graphics, myRectangle)


                    Finally
                        ' The graphics state is restored first, so the page unit is back before
                        ' anything else is drawn, and then the saved chart state is loaded.
                        e.Graphics.Restore(MyGraphicsState)
                        ph_Chart.Serializer.Load(MemStream)
                    End Try

                End Using
                ' Advances by the unscaled chart height in page units.
                yPos = yPos + MyRectangleDestinazione.Height

                yPos = yPos + 3 * yInterSection

                e.Graphics.FillRectangle(Brushes.SteelBlue, Left, CSng(yPos - 0.2 * yInterval), Right - Left, CSng(yInterval * 1.5))
                e.Graphics.DrawString("P&I Diagram", fontTitle, Brushes.White, Left, yPos)
                yPos = yPos + yInterval
                yPos = yPos + yInterSection
                yPos = yPos + 3 'void pixels

                Dim imageSistema = ImgSystem
                ' The image fills the height left down to the footer rule and keeps its aspect
                ' ratio. For example, an 800 by 600 image with 300 units left is drawn 400 wide.
                MyRectangleDestinazione = New System.Drawing.Rectangle(Left, yPos, imageSistema.Width * (e.MarginBounds.Bottom + yInterval - yPos) \ imageSistema.Height, e.MarginBounds.Bottom + yInterval - yPos)
                e.Graphics.DrawImage(imageSistema, MyRectangleDestinazione)

                ' Legend text starts 60 right of the image, and each coloured sample runs from 30
                ' to 45 right of it.
                Dim MarginPressure As Integer = 30
                Dim MarginX As Integer = Left + MyRectangleDestinazione.Width
                yPos = yPos + 2 * yInterval
                ' With opt_Calc_4 checked, the maximum gas cooler pressure is shown in place of
                ' the working high pressure.
                If opt_Calc_4.Checked Then
                    e.Graphics.DrawString("Max Gas Cooler Pressure: " & gbUM(7).CustomUM(CicloStampato.pMax) & " " & gbUM(7).Unità, fontSmallFont, Brushes.Black, MarginX + MarginPressure * 2, yPos)
                Else
                    ' Here isSK chooses the condenser wording, while page 1 chooses it with
                    ' TK_Application.
                    If isSK Then
                        e.Graphics.DrawString("Condenser Pressure: " & gbUM(7).CustomUM(CicloStampato.pHD) & " " & gbUM(7).Unità, fontSmallFont, Brushes.Black, MarginX + MarginPressure * 2, yPos)
                    Else
                        e.Graphics.DrawString("Gas Cooler Pressure: " & gbUM(7).CustomUM(CicloStampato.pHD) & " " & gbUM(7).Unità, fontSmallFont, Brushes.Black, MarginX + MarginPressure * 2, yPos)
                    End If
                End If
                yPos = yPos + yInterSection


                ' Each sample line is drawn one section gap below the text top, with another gap
                ' before the next entry, so each entry takes 14 + 10 = 24 units.
                Using legendPen As New Pen(Color.Red, 3)
                    e.Graphics.DrawLine(legendPen, MarginX + MarginPressure, yPos, MarginX + CInt(MarginPressure * 1.5), yPos)
                End Using
                yPos = yPos + yInterSection

                ' Intermediate pressure pMD appears only in non-standard layouts.
                If CicloStampato.Config(4) Then
                    yPos = yPos + yInterval
                    e.Graphics.DrawString("Intermediate Pressure: " & gbUM(7).CustomUM(CicloStampato.pMD) & " " & gbUM(7).Unità, fontSmallFont, Brushes.Black, MarginX + MarginPressure * 2, yPos)
                    yPos = yPos + yInterSection
                    Using legendPen As New Pen(Color.Gold, 3)
                        e.Graphics.DrawLine(legendPen, MarginX + MarginPressure, yPos, MarginX + CInt(MarginPressure * 1.5), yPos)
                    End Using
                    yPos = yPos + yInterSection
                End If

                ' Omitted in the only-LT layout.
                If Not CicloStampato.Config(5) Then
                    yPos = yPos + yInterval
                    ' t0 plus 273.15 gives kelvin for the R744 saturation pressure, and the result
                    ' is divided by 100000 before unit conversion.
                    e.Graphics.DrawString("MT Pressure: " & gbUM(7).CustomUM(LibreriaRefrigerante.p_D("R744", CicloStampato.MT(0).t0 + 273.15) / 100000) & " " & gbUM(7).Unità, fontSmallFont, Brushes.Black, MarginX + MarginPressure * 2, yPos)
                    yPos = yPos + yInterSection
                    Using legendPen As New Pen(Color.LightBlue, 3)
                        e.Graphics.DrawLine(legendPen, MarginX + MarginPressure, yPos, MarginX + CInt(MarginPressure * 1.5), yPos)
                    End Using
                    yPos = yPos + yInterSection
                End If

                ' Config(2), Config(0) and Config(1) add the LT, MT2 and MT3 pressures, each
                ' computed from that circuit's t0 in the same way as the MT one.
                If CicloStampato.Config(2) Then
                    yPos = yPos + yInterval
                    e.Graphics.DrawString("LT Pressure: " & gbUM(7).CustomUM(LibreriaRefrigerante.p_D("R744", CicloStampato.Boost.t0 + 273.15) / 100000) & " " & gbUM(7).Unità, fontSmallFont, Brushes.Black, MarginX + MarginPressure * 2, yPos)
                    yPos = yPos + yInterSection
                    Using legendPen As New Pen(Color.SteelBlue, 3)
                        e.Graphics.DrawLine(legendPen, MarginX + MarginPressure, yPos, MarginX + CInt(MarginPressure * 1.5), yPos)
                    End Using
                    yPos = yPos + yInterSection
                End If

                If CicloStampato.Config(0) Then
                    yPos = yPos + yInterval
                    e.Graphics.DrawString("MT2 Pressure: " & gbUM(7).CustomUM(LibreriaRefrigerante.p_D("R744", CicloStampato.MT(1).t0 + 273.15) / 100000) & " " & gbUM(7).Unità, fontSmallFont, Brushes.Black, MarginX + MarginPressure * 2, yPos)
                    yPos = yPos + yInterSection
                    Using legendPen As New Pen(Color.OliveDrab, 3)
                        e.Graphics.DrawLine(legendPen, MarginX + MarginPressure, yPos, MarginX + CInt(MarginPressure * 1.5), yPos)
                    End Using
                    yPos = yPos + yInterSection
                End If

                If CicloStampato.Config(1) Then
                    yPos = yPos + yInterval
                    e.Graphics.DrawString("MT3 Pressure: " & gbUM(7).CustomUM(LibreriaRefrigerante.p_D("R744", CicloStampato.MT(2).t0 + 273.15) / 100000) & " " & gbUM(7).Unità, fontSmallFont, Brushes.Black, MarginX + MarginPressure * 2, yPos)
                    yPos = yPos + yInterSection
                    Using legendPen As New Pen(Color.Purple, 3)
                        e.Graphics.DrawLine(legendPen, MarginX + MarginPressure, yPos, MarginX + CInt(MarginPressure * 1.5), yPos)
                    End Using
                    yPos = yPos + yInterSection
                End If

            End If

        Else

            ' With diagrams off but a table or seasonal page still to come, IndexPage jumps to 3
            ' inside this same call, so no empty sheet is emitted. Otherwise TotPage is reduced:
            ' by one when this call drew page 1 or only the seasonal section remains, and by two
            ' otherwise.
            If (frm_print.ck_tdnTable.Checked OrElse frm_print.ck_printSeas.Checked) AndAlso IndexPage = 2 Then
                IndexPage += 1
            Else
                If IndexPage = 1 Then
                    ' For example, with page 1 and the table checked, the first call lowers
                    ' TotPage by one, and the second call jumps from 2 to 3 and draws the table.
                    TotPage -= 1
                Else
                    If frm_print.ck_printSeas.Checked Then  'solo seasonal results
                        TotPage -= 1
                    Else
                        TotPage -= 2
                    End If
                End If
            End If
        End If

        'PAGE 4-------------------------------------------------------------------------------------------------------------
        If frm_print.ck_tdnTable.Checked Then
            If IndexPage = 3 Then
                'titolo tabella
                yPos = yPos + yInterval
                e.Graphics.FillRectangle(Brushes.SteelBlue, Left, CSng(yPos - 0.2 * yInterval), Right - Left, CSng(yInterval * 1.5))
                e.Graphics.DrawString("Thermodynamics Table", fontTitle, Brushes.White, Left, yPos)

                yPos = yPos + yInterval
                yPos = yPos + yInterSection
                yPos = yPos + yInterSection

                ' Nine equal columns, matching the nine headings. tblCycle must not have more than
                ' nine columns.
                xcol2 = Left + ColWidth2 / 2
                ' Headings and cells are centred on xcol2 from here on.
                centerStringFormat.Alignment = StringAlignment.Center
                Dim titlecell() As String = {"#", "Pressure", "Temperature", "Enthalpy", "Entropy", "Density", "Quality", "MassFlow", "VolumeFlow"}
                For i = 0 To tblCycle.ColumnCount - 1
                    ' titlecell is indexed by tblCycle column, so tblCycle's columns must follow
                    ' the heading order.
                    e.Graphics.DrawString(titlecell(i), fontSmallBold, Brushes.Black, xcol2, yPos, centerStringFormat)

                    xcol2 = xcol2 + ColWidth2
                Next

                yPos = yPos + yInterval

                xcol2 = Left + ColWidth2 / 2
                ' Unit row, in which the # and Quality columns have no unit.
                titlecell = {"", "[" & gbUM(7).Unità & "]", "[" & gbUM(5).Unità & "]", "[" & gbUM(17).Unità & "]", "[" & gbUM(18).Unità & "]", "[" & gbUM(20).Unità & "]", "", "[" & gbUM(2).Unità & "]", "[" & gbUM(3).Unità & "]"}
                For i = 0 To tblCycle.ColumnCount - 1
                    e.Graphics.DrawString(titlecell(i), fontSmallBold, Brushes.Black, xcol2, yPos, centerStringFormat)

                    xcol2 = xcol2 + ColWidth2
                Next
                yPos = yPos + yInterval
                yPos = yPos + yInterSection
                e.Graphics.DrawLine(myPen1, Left, yPos, Right, yPos)

                yPos = yPos + yInterSection

                ' Cells are printed as stored in tblCycle, without unit conversion.
                For i = 0 To tblCycle.RowCount - 1

                    xcol2 = Left + ColWidth2 \ 2
                    For j As Integer = 0 To tblCycle.ColumnCount - 1
                        e.Graphics.DrawString(tblCycle(j, i).Value, fontSmallFont, Brushes.Black, xcol2, yPos, centerStringFormat)

                        xcol2 = xcol2 + ColWidth2
                    Next

                    yPos = yPos + yInterval
                    ' Thin rules are drawn only between rows. The last row is closed by the
                    ' heavier rule below instead.
                    If i < tblCycle.RowCount - 1 Then
                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, Right, yPos)
                    End If

                Next

                yPos = yPos + yInterSection
                e.Graphics.DrawLine(myPen1, Left, yPos, Right, yPos)   'LINEA SOTTO RESULTS OUTLINE 

                yPos = yPos + yInterSection
            End If
        Else
            ' With the table off and the seasonal page wanted, IndexPage moves on to 4 within this
            ' call so the seasonal page is drawn now.
            If frm_print.ck_printSeas.Checked AndAlso IndexPage > 2 Then 'solo seasonal
                IndexPage += 1
            Else
                If IndexPage <= 2 Then
                    TotPage -= 1
                End If
            End If
        End If
        'END PAGE 4-------------------------------------------------------------------------------------------------------------

        'PAGE 5-------------------------------------------------------------------------------------------------------------

        'tabella seasonal e capacity
        If frm_print.ck_printSeas.Checked Then
            If IndexPage = 4 Then

                ' The outline text is rebuilt from CicloStampatoSeas, the seasonal cycle, which is
                ' read instead of CicloStampato throughout this page. Unlike page 1, there is no
                ' only-LT case here.
                s = ""
                If CicloStampatoSeas.Config(4) Then
                    If CicloStampatoSeas.Config(2) Then
                        s = "Booster + "
                        nCycles += 1
                    End If

                    If CicloStampatoSeas.EcoConfig = True Then
                        s = s & "Eco + FGB"
                        If CicloStampatoSeas.Eco.isAC = True Then
                            s = s & " + A/C"
                        End If
                        nCycles += 1
                        twoMT = True
                    ElseIf CicloStampatoSeas.Config(3) Then
                        s = s & "Parallel compression"
                        If CicloStampatoSeas.Eco.isAC = True Then
                            s = s & " + A/C"
                        End If
                        nCycles += 1
                        twoMT = True
                    Else
                        s = s & "Flash Gas Bypass"
                    End If
                    If CicloStampatoSeas.Config(1) Then '3 compressori in parallelo
                        s = s & " (3MT)"
                        nCycles += 2
                    ElseIf CicloStampatoSeas.Config(0) Then
                        s = s & " (2MT)"
                        nCycles += 1
                    End If

                    If CicloStampatoSeas.Ejector Then
                        s = s & " + Ejector"
                    End If
                Else 'standard / cascade config
                    If CicloStampatoSeas.TK_Application = True Then
                        s = "Standard transcritical cycle"

                    Else
                        s = "Standard subcritical cycle"

                    End If
                End If

                ' titolo risultati stagionali
                Dim posOld As Integer = yPos
                yPos = yPos + yInterval
                ' Left-half title bar, ending at the gutter.
                e.Graphics.FillRectangle(Brushes.SteelBlue, Left, CSng(yPos - 0.2 * yInterval), CSng((MidPage - Left) - FixedV / 2), CSng(yInterval * 1.5))
                e.Graphics.DrawString("Seasonal Results", fontTitle, Brushes.White, Left, yPos)

                yPos = yPos + yInterval
                yPos = yPos + yInterSection
                yPos = yPos + 3 'void pixels

                ' A reference city must be selected, otherwise SelectedItem.ToString throws.
                Dim titleW As String = "Weather Data: " & box_refCity.SelectedItem.ToString
                ' The footnote mark (1) is placed 5 past the title's measured width, in the
                ' 4-point font. Footnote (1) at the bottom prints the source text fonte.
                Dim titleiWSize As Size = Size.Round(e.Graphics.MeasureString(titleW, fontSmallBold, New SizeF(Int32.MaxValue, Int32.MaxValue), StringFormat.GenericTypographic))
                e.Graphics.DrawString("(1)", fontTicks, Brushes.Black, Left + FixedV + titleiWSize.Width + 5, yPos)
                e.Graphics.DrawString(titleW, fontSmallBold, Brushes.Black, Left + FixedV, yPos)

                yPos = yPos + yInterval
                e.Graphics.DrawLine(myPen1, Left, yPos, CSng(MidPage - FixedV / 2), yPos)

                yPos = yPos + yInterSection

                ' Starts at 2 because (1) belongs to the weather data. For example, rows ending in
                ' COP, COP, ref and system get (2), (3), (4) and (3) and leave the counter at 6,
                ' so the HR rows on the right show (4).
                Dim noteCounter As Integer = 2
                ' The last two rows are the error and warning counts checked below, so they are
                ' not listed. The unit comes from the header's last word without brackets and with
                ' "-" shown as a space. The description is the text before "[".
                For i = 0 To tbl_seasYearResults.RowCount - 3
                    ' Values end at MidPage - FixedV, the value edge of the left half.
                    xcol2 = MidPage - FixedV
                    ' For example, the header "Seasonal COP [-]" gives a space as its unit and
                    ' "Seasonal COP " as its description, whose last word then earns a footnote
                    ' mark.
                    Dim unit As String = tbl_seasYearResults.Rows(i).HeaderCell.Value.ToString.Split(" "c).Last.Replace("[", "").Replace("]", "").Replace("-", " ")

                    'prende solo la prima parte della riga prima del segno [
                    Dim description = tbl_seasYearResults.Rows(i).HeaderCell.Value.ToString.Split("["c)(0)

                    e.Graphics.DrawString(description, fontSmallFont, Brushes.Black, Left + FixedV, yPos)
                    ' COP and "ref" rows get running footnote marks starting at (2). A "system"
                    ' row reuses the mark two below the counter. The HR temperature marks on the
                    ' right also read this counter, so adding or reordering rows changes them.
                    If description.TrimEnd(" "c).Split(" "c).Last = "COP" OrElse description.TrimEnd(" "c).Split(" "c).Last = "ref" Then
                        Dim CopSize As Size = Size.Round(e.Graphics.MeasureString(description, fontSmallFont, New SizeF(Int32.MaxValue, Int32.MaxValue), StringFormat.GenericTypographic))
                        e.Graphics.DrawString("(" & noteCounter & ")", fontTicks, Brushes.Black, Left + FixedV + CopSize.Width + 5, yPos)
                        noteCounter += 1
                    ElseIf description.TrimEnd(" "c).Split(" "c).Last = "system" Then
                        Dim CopSize As Size = Size.Round(e.Graphics.MeasureString(description, fontSmallFont, New SizeF(Int32.MaxValue, Int32.MaxValue), StringFormat.GenericTypographic))
                        e.Graphics.DrawString("(" & noteCounter - 2 & ")", fontTicks, Brushes.Black, Left + FixedV + CopSize.Width + 5, yPos)
                        noteCounter += 1
                    End If
                    ' Values come from the SeasRes column as stored, followed by the parsed unit.
                    e.Graphics.DrawString(tbl_seasYearResults("SeasRes", i).Value & " " & unit, fontSmallFont, Brushes.Black, xcol2, yPos, centerStringFormat)

                    yPos = yPos + yInterval
                    If i < tbl_seasYearResults.RowCount - 3 Then
                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left, yPos, CSng(MidPage - FixedV / 2), yPos)
                    End If

                Next
                ' Bottom of the left half, compared later with the bottom of the right half to
                ' place the closing rules.
                Dim yPosLeft As Integer = yPos
                ' The right half starts at the same top as the left one.
                yPos = posOld
                yPos = yPos + yInterval
                e.Graphics.FillRectangle(Brushes.SteelBlue, CSng(MidPage + FixedV / 2), CSng(yPos - 0.2 * yInterval), CSng(Right - MidPage - FixedV / 2), CSng(yInterval * 1.5))
                e.Graphics.DrawString("System Configuration", fontTitle, Brushes.White, MidPage + FixedV / 2, yPos)

                yPos = yPos + yInterval
                yPos = yPos + yInterSection
                yPos = yPos + 3 'void pixels
                ' Outline text built above from the seasonal cycle.
                e.Graphics.DrawString(s.ToString, fontSmallBold, Brushes.Black, MidPage + FixedV, yPos)

                yPos = yPos + yInterval
                e.Graphics.DrawLine(myPen1, CSng(MidPage + FixedV / 2), yPos, Right, yPos)

                yPos = yPos + yInterSection

                ' Column headings end at Right - 60, Right - 37.5 and Right - 15, and the
                ' compressor rows below use the same three X values.
                e.Graphics.DrawString("Comp. Name", fontSmallFont, Brushes.Black, Right - 4 * FixedV, yPos, centerStringFormat)
                e.Graphics.DrawString("FS", fontSmallFont, Brushes.Black, Right - 2.5 * FixedV, yPos, centerStringFormat)
                e.Graphics.DrawString("VS", fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)

                yPos = yPos + yInterval
                e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)

                ' The circuit label shares the row with the first group. A second group, if any,
                ' goes on the next row without a label.
                e.Graphics.DrawString("First Medium Temperature", fontSmallFont, Brushes.Black, MidPage + FixedV, yPos)
                e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)

                e.Graphics.DrawString(Compressors(CicloStampatoSeas.MT(0).Comp(0)).CName.ToString, fontSmallFont, Brushes.Black, Right - 4 * FixedV, yPos, centerStringFormat)
                e.Graphics.DrawString(CicloStampatoSeas.MT(0).FS(0).ToString, fontSmallFont, Brushes.Black, Right - 2.5 * FixedV, yPos, centerStringFormat)
                e.Graphics.DrawString(CicloStampatoSeas.MT(0).VS(0).ToString, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)

                If CicloStampatoSeas.MT(0).C2 Then
                    yPos = yPos + yInterval

                    e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)
                    e.Graphics.DrawString(Compressors(CicloStampatoSeas.MT(0).Comp(1)).CName.ToString, fontSmallFont, Brushes.Black, Right - 4 * FixedV, yPos, centerStringFormat)
                    e.Graphics.DrawString(CicloStampatoSeas.MT(0).FS(1).ToString, fontSmallFont, Brushes.Black, Right - 2.5 * FixedV, yPos, centerStringFormat)
                    e.Graphics.DrawString(CicloStampatoSeas.MT(0).VS(1).ToString, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)
                End If

                ' Booster names come from SK_Compressors, as on page 1.
                If CicloStampatoSeas.Config(2) Then
                    yPos = yPos + yInterval

                    e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)
                    e.Graphics.DrawString("Low Temperature (Booster)", fontSmallFont, Brushes.Black, MidPage + FixedV, yPos)
                    e.Graphics.DrawString(SK_Compressors(CicloStampatoSeas.Boost.Comp(0)).CName.ToString, fontSmallFont, Brushes.Black, Right - 4 * FixedV, yPos, centerStringFormat)
                    e.Graphics.DrawString(CicloStampatoSeas.Boost.FS(0).ToString, fontSmallFont, Brushes.Black, Right - 2.5 * FixedV, yPos, centerStringFormat)
                    e.Graphics.DrawString(CicloStampatoSeas.Boost.VS(0).ToString, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)

                    If CicloStampatoSeas.Boost.C2 Then
                        yPos = yPos + yInterval

                        e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)
                        e.Graphics.DrawString(SK_Compressors(CicloStampatoSeas.Boost.Comp(1)).CName.ToString, fontSmallFont, Brushes.Black, Right - 4 * FixedV, yPos, centerStringFormat)
                        e.Graphics.DrawString(CicloStampatoSeas.Boost.FS(1).ToString, fontSmallFont, Brushes.Black, Right - 2.5 * FixedV, yPos, centerStringFormat)
                        e.Graphics.DrawString(CicloStampatoSeas.Boost.VS(1).ToString, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)

                    End If

                End If
                If CicloStampatoSeas.Config(3) Then
                    yPos = yPos + yInterval

                    e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)
                    e.Graphics.DrawString("Eco (Parallel compressors)", fontSmallFont, Brushes.Black, MidPage + FixedV, yPos)
                    e.Graphics.DrawString(Compressors(CicloStampatoSeas.Eco.Comp(0)).CName.ToString, fontSmallFont, Brushes.Black, Right - 4 * FixedV, yPos, centerStringFormat)
                    e.Graphics.DrawString(CicloStampatoSeas.Eco.FS(0).ToString, fontSmallFont, Brushes.Black, Right - 2.5 * FixedV, yPos, centerStringFormat)
                    e.Graphics.DrawString(CicloStampatoSeas.Eco.VS(0).ToString, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)

                    If CicloStampatoSeas.Eco.C2 Then
                        yPos = yPos + yInterval

                        e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)
                        e.Graphics.DrawString(Compressors(CicloStampatoSeas.Eco.Comp(1)).CName.ToString, fontSmallFont, Brushes.Black, Right - 4 * FixedV, yPos, centerStringFormat)
                        e.Graphics.DrawString(CicloStampatoSeas.Eco.FS(1).ToString, fontSmallFont, Brushes.Black, Right - 2.5 * FixedV, yPos, centerStringFormat)
                        e.Graphics.DrawString(CicloStampatoSeas.Eco.VS(1).ToString, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)
                    End If

                End If
                ' Two row advances leave one empty ruled row between the compressor list and the
                ' temperatures.
                yPos = yPos + yInterval
                e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)
                yPos = yPos + yInterval
                e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)

                e.Graphics.DrawString("MT Evaporating Temperature", fontSmallFont, Brushes.Black, MidPage + FixedV, yPos)

                e.Graphics.DrawString(gbUM(5).CustomUM(CicloStampatoSeas.MT(0).t0).ToString & " " & gbUM(5).Unità, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)

                yPos = yPos + yInterval

                e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)

                ' The LT temperature is listed only with a booster.
                If CicloStampatoSeas.Config(2) Then
                    e.Graphics.DrawString("LT Evaporating Temperature", fontSmallFont, Brushes.Black, MidPage + FixedV, yPos)
                    e.Graphics.DrawString(gbUM(5).CustomUM(CicloStampatoSeas.Boost.t0).ToString & " " & gbUM(5).Unità, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)
                    yPos = yPos + yInterval
                End If

                ' The A/C temperature is listed only when Eco is configured and actually has load.
                If CicloStampatoSeas.Config(3) AndAlso CicloStampatoSeas.Q_Eco > 0 Then
                    e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)
                    e.Graphics.DrawString("A/C Evaporating Temperature", fontSmallFont, Brushes.Black, MidPage + FixedV, yPos)
                    e.Graphics.DrawString(gbUM(5).CustomUM(CicloStampatoSeas.Eco.t0).ToString & " " & gbUM(5).Unità, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)
                    yPos = yPos + yInterval
                End If

                ' The HR rows follow column visibility in tbl_Seasonal, the same test that prints
                ' footnote (4).
                If tbl_Seasonal.Columns("QHR1").Visible Then
                    e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)
                    Dim HR1in As String = "HR1 Inlet Temperature"
                    e.Graphics.DrawString(HR1in, fontSmallFont, Brushes.Black, MidPage + FixedV, yPos)
                    Dim HR1inSize As Size = Size.Round(e.Graphics.MeasureString(HR1in, fontSmallFont, New SizeF(Int32.MaxValue, Int32.MaxValue), StringFormat.GenericTypographic))
                    e.Graphics.DrawString("(" & noteCounter - 2 & ")", fontTicks, Brushes.Black, MidPage + FixedV + HR1inSize.Width + 5, yPos)
                    e.Graphics.DrawString(gbUM(5).CustomUM(CicloStampatoSeas.T_HR1_Target(0)).ToString & " " & gbUM(5).Unità, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)

                    yPos = yPos + yInterval

                    e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)
                    Dim HR1out As String = "HR1 Outlet Temperature"
                    e.Graphics.DrawString(HR1out, fontSmallFont, Brushes.Black, MidPage + FixedV, yPos)
                    Dim HR1outSize As Size = Size.Round(e.Graphics.MeasureString(HR1out, fontSmallFont, New SizeF(Int32.MaxValue, Int32.MaxValue), StringFormat.GenericTypographic))
                    e.Graphics.DrawString("(" & noteCounter - 2 & ")", fontTicks, Brushes.Black, MidPage + FixedV + HR1outSize.Width + 5, yPos)
                    e.Graphics.DrawString(gbUM(5).CustomUM(CicloStampatoSeas.T_HR1_Target(1)).ToString & " " & gbUM(5).Unità, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)

                    yPos = yPos + yInterval

                    ' HR2 rows are nested under HR1, so they never print without HR1.
                    If tbl_Seasonal.Columns("QHR2").Visible Then
                        e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)
                        Dim HR2in As String = "HR2 Inlet Temperature"
                        e.Graphics.DrawString(HR2in, fontSmallFont, Brushes.Black, MidPage + FixedV, yPos)
                        Dim HR2inSize As Size = Size.Round(e.Graphics.MeasureString(HR2in, fontSmallFont, New SizeF(Int32.MaxValue, Int32.MaxValue), StringFormat.GenericTypographic))
                        e.Graphics.DrawString("(" & noteCounter - 2 & ")", fontTicks, Brushes.Black, MidPage + FixedV + HR2inSize.Width + 5, yPos)
                        e.Graphics.DrawString(gbUM(5).CustomUM(CicloStampatoSeas.T_HR2_Target(0)).ToString & " " & gbUM(5).Unità, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)

                        yPos = yPos + yInterval
                        e.Graphics.DrawLine(Pens.LightSteelBlue, CSng(MidPage + FixedV / 2), yPos, Right, yPos)
                        Dim HR2out As String = "HR2 Outlet Temperature"
                        e.Graphics.DrawString(HR2out, fontSmallFont, Brushes.Black, MidPage + FixedV, yPos)
                        Dim HR2outSize As Size = Size.Round(e.Graphics.MeasureString(HR2out, fontSmallFont, New SizeF(Int32.MaxValue, Int32.MaxValue), StringFormat.GenericTypographic))
                        e.Graphics.DrawString("(" & noteCounter - 2 & ")", fontTicks, Brushes.Black, MidPage + FixedV + HR2outSize.Width + 5, yPos)
                        e.Graphics.DrawString(gbUM(5).CustomUM(CicloStampatoSeas.T_HR2_Target(1)).ToString & " " & gbUM(5).Unità, fontSmallFont, Brushes.Black, Right - FixedV, yPos, centerStringFormat)

                        yPos = yPos + yInterval
                    End If
                End If



                ' Both halves are closed with one rule at the lower of the two column bottoms, so
                ' the footnotes start below everything.
                If yPos > yPosLeft Then   'terminate the left side panel
                    yPos = yPos + yInterSection
                    e.Graphics.DrawLine(myPen1, Left, yPos, CSng(MidPage - FixedV / 2), yPos)
                    e.Graphics.DrawLine(myPen1, CSng(MidPage + FixedV / 2), yPos, Right, yPos)   'LINEA SOTTO RESULTS OUTLINE 
                Else
                    yPos = yPosLeft
                    yPos = yPos + yInterSection
                    e.Graphics.DrawLine(myPen1, Left, yPos, CSng(MidPage - FixedV / 2), yPos)
                    e.Graphics.DrawLine(myPen1, CSng(MidPage + FixedV / 2), yPos, Right, yPos)   'LINEA SOTTO RESULTS OUTLINE 
                End If

                yPos = yPos + yInterSection
                ' The footnotes start below both halves.
                e.Graphics.DrawString("(1)", fontTicks, Brushes.Black, Left, yPos)
                e.Graphics.DrawString(CicloStampatoSeas.fonte, fontSmallestFont, Brushes.Black, Left + (FixedV / 2), yPos)
                ' The last two rows of tbl_seasYearResults hold the error count and the warning
                ' count as padded text. Zero is recognised only by an exact match with "  0" for
                ' errors and " 0" for warnings.
                If tbl_seasYearResults("SeasRes", tbl_seasYearResults.RowCount - 2).Value <> "  0" Then
                    If tbl_seasYearResults("SeasRes", tbl_seasYearResults.RowCount - 1).Value <> " 0" Then
                        ' The error count is printed with its padding stripped by LTrim.
                        e.Graphics.DrawString("Attention: some errors (" & LTrim(tbl_seasYearResults("SeasRes", tbl_seasYearResults.RowCount - 2).Value) & ") and warnings have occurred", fontFirstPageTitle, Brushes.Black, MidPage + FixedV / 2, yPos)

                    Else
                        e.Graphics.DrawString("Attention: some errors (" & LTrim(tbl_seasYearResults("SeasRes", tbl_seasYearResults.RowCount - 2).Value) & ") have occurred", fontFirstPageTitle, Brushes.Black, MidPage + FixedV / 2, yPos)
                    End If
                    ' The second line goes one row lower without moving yPos, on the same line
                    ' that footnote (2) uses on the left.
                    e.Graphics.DrawString("Seasonal Results may be affected by errors", fontFirstPageTitle, Brushes.Black, MidPage + FixedV / 2, yPos + yInterval)
                Else
                    If tbl_seasYearResults("SeasRes", tbl_seasYearResults.RowCount - 1).Value <> " 0" Then
                        e.Graphics.DrawString("Attention: some warnings have occurred", fontFirstPageTitle, Brushes.Black, MidPage + FixedV / 2, yPos)

                    End If

                End If
                yPos = yPos + yInterval
                e.Graphics.DrawString("(2)", fontTicks, Brushes.Black, Left, yPos)

                e.Graphics.DrawString("Average COP is the average of hourly COP", fontSmallestFont, Brushes.Black, Left + (FixedV / 2), yPos)
                yPos = yPos + yInterval
                e.Graphics.DrawString("(3)", fontTicks, Brushes.Black, Left, yPos)

                e.Graphics.DrawString("Seasonal COP is the ratio between refrigerating energy and input energy", fontSmallestFont, Brushes.Black, Left + (FixedV / 2), yPos)

                ' Footnote (4) is printed only when the HR temperature rows that refer to it are
                ' present.
                If tbl_Seasonal.Columns("QHR1").Visible Then
                    yPos = yPos + yInterval
                    e.Graphics.DrawString("(4)", fontTicks, Brushes.Black, Left, yPos)
                    e.Graphics.DrawString("Secondary fluid", fontSmallestFont, Brushes.Black, Left + (FixedV / 2), yPos)


                End If

                yPos = yPos + yInterSection
                ' Two rows of space before the charts title.
                yPos = yPos + 2 * yInterval
                e.Graphics.FillRectangle(Brushes.SteelBlue, Left, CSng(yPos - 0.2 * yInterval), Right - Left, CSng(yInterval * 1.5))
                e.Graphics.DrawString("Seasonal graphics", fontTitle, Brushes.White, Left, yPos)

                yPos = yPos + yInterval
                yPos = yPos + yInterSection

                ' The three seasonal charts share the remaining height equally. The first takes a
                ' third, the second half of what is left, and the third the rest. For example, 600
                ' available gives 200, 200 and 200.
                Dim rectChartDim = New System.Drawing.Rectangle(Left - 25, yPos, Right - Left + 20 + 5, (e.MarginBounds.Bottom - yInterval - yPos) / 3)

                ' Each chart follows the p-h pattern: save its state, change series and axes for
                ' printing, print into a DPI-scaled copy of the rectangle, then restore the
                ' graphics and the chart in Finally.
                With Tseas_chart
                    Using MemStream = New System.IO.MemoryStream
                        .Serializer.Save(MemStream)
                        Dim MyGraphicsState As GraphicsState = e.Graphics.Save()
                        ' SERIE-------------------------------------------------------------------------------------------
                        .Series("T1").Points.Clear()
                        ' T1 to T4 and puntiTemperature are emptied for printing only. ambTemp
                        ' keeps its points and supplies the axis limits below.
                        .Series("T2").Points.Clear()
                        .Series("T3").Points.Clear()
                        .Series("T4").Points.Clear()

                        .Series("puntiTemperature").Points.Clear()

                        ' ASSI--------------------------------------------------------------------------------------------
                        .ChartAreas("ChartArea1").AxisY.Title = "Tamb [" & gbUM(5).Unità & "]"


                        ' The axis fonts are the local fonts, which are disposed at the end of the
                        ' call. The Load in Finally restores the chart's saved fonts before then.
                        .ChartAreas("ChartArea1").AxisX.TitleAlignment = StringAlignment.Center
                        .ChartAreas("ChartArea1").AxisX.TitleFont = fontSmallFont
                        .ChartAreas("ChartArea1").AxisX.LabelStyle.Font = fontSmallestFont
                        .ChartAreas("ChartArea1").AxisY.TitleFont = fontSmallFont
                        .ChartAreas("ChartArea1").AxisY.LabelStyle.Font = fontSmallestFont
                        .ChartAreas("ChartArea1").AxisY.LabelStyle.Font = fontSmallestFont

                        ' The temperature axis is widened only when the data go beyond 40 or below
                        ' -20, converted to the user's unit, and then by a margin of 5.
                        Dim ambTTempMax As Double = .Series("ambTemp").Points.FindMaxByValue("Y").YValues.Max
                        Dim ambTTempMin As Double = .Series("ambTemp").Points.FindMinByValue("Y").YValues.Min
                        ' For example, in a unit that leaves values unchanged, a peak of 43 sets
                        ' the maximum to 48 and a low of -25 sets the minimum to -30.
                        If ambTTempMax > gbUM(5).CustomUM(40) Then .ChartAreas("ChartArea1").AxisY.Maximum = ambTTempMax + gbUM(5).CustomUM(5)
                        If ambTTempMin < gbUM(5).CustomUM(-20) Then .ChartAreas("ChartArea1").AxisY.Minimum = ambTTempMin - gbUM(5).CustomUM(5)

                        Try
                            Dim myRectangle As New Rectangle(rectChartDim.X, rectChartDim.Y, rectChartDim.Width, rectChartDim.Height)

                            If e.Graphics.PageUnit = GraphicsUnit.Display Then
                                e.Graphics.PageUnit = GraphicsUnit.Pixel
                                'proporzioni orizzontali e verticali: evita stiramenti 
                                myRectangle.Width = myRectangle.Width * CInt(e.Graphics.DpiX / 100)
                                myRectangle.Height = myRectangle.Height * CInt(e.Graphics.DpiY / 100)
                                myRectangle.X = myRectangle.X * CInt(e.Graphics.DpiX / 100)
                                myRectangle.Y = myRectangle.Y * CInt(e.Graphics.DpiY / 100)
                                'correggi le larghezze delle linee
                                For Each curSer As DataVisualization.Charting.Series In .Series
                                    curSer.BorderWidth = curSer.BorderWidth * CInt(e.Graphics.DpiX / 100)
                                Next

                            End If
                            .Printing.PrintPaint(e.Graphics, myRectangle)
                        Finally
                            e.Graphics.Restore(MyGraphicsState)
                            .Serializer.Load(MemStream)
                        End Try

                    End Using
                End With
                yPos = yPos + rectChartDim.Height

                rectChartDim = New System.Drawing.Rectangle(Left - 25, yPos, Right - Left + 5, (e.MarginBounds.Bottom - yInterval - yPos) / 2)

                ' The Tseas state was loaded back, so this chart starts from its on-screen state,
                ' and the series it shows are emptied and refilled from tbl_Seasonal.
                With ResSeas_chart
                    Using MemStream = New System.IO.MemoryStream
                        .Serializer.Save(MemStream)
                        Dim MyGraphicsState As GraphicsState = e.Graphics.Save()
                        ' SERIE-------------------------------------------------------------------------------------------
                        .Series("resQGC").Points.Clear()

                        .Series("reqQMT").Points.Clear()
                        .Series("resQMT").Points.Clear()

                        .Series("reqQMT2").Points.Clear()
                        .Series("resQMT2").Points.Clear()

                        .Series("reqQLT").Points.Clear()
                        .Series("resQLT").Points.Clear()

                        .Series("reqQAC").Points.Clear()
                        .Series("resQAC").Points.Clear()

                        .Series("resPads").Points.Clear()
                        .Series("resCOP").Points.Clear()
                        .Series("resCOPsys").Points.Clear()

                        .Series("reqQHR1").Points.Clear()
                        .Series("resQHR1").Points.Clear()

                        .Series("reqQHR2").Points.Clear()
                        .Series("resQHR2").Points.Clear()

                        .Series("EVA_aux").Points.Clear()

                        .Series("EVA_aux").Points.Clear()
                        For h As Integer = 0 To 24 * 365 - 1

                            ' A "-" cell is an hour without a value and is plotted as zero. Each
                            ' series therefore keeps one point per hour of the 8760-hour year.
                            ' tbl_Seasonal must have at least 8760 rows, and its other cells must
                            ' parse with CDbl in the current culture.
                            If tbl_Seasonal("QMT", h).Value = "-" Then
                                ' An empty hour is plotted as the converted zero,
                                ' gbUM(0).CustomUM(0), while other cells are plotted as stored
                                ' without conversion.
                                .Series("resQMT").Points.AddXY(h, gbUM(0).CustomUM(0))
                            Else
                                .Series("resQMT").Points.AddXY(h, CDbl(tbl_Seasonal("QMT", h).Value))
                            End If

                            If tbl_Seasonal("QMT2", h).Value = "-" Then
                                .Series("resQMT2").Points.AddXY(h, gbUM(0).CustomUM(0))
                            Else
                                .Series("resQMT2").Points.AddXY(h, CDbl(tbl_Seasonal("QMT2", h).Value))
                            End If


                            If tbl_Seasonal("QLT", h).Value = "-" Then
                                .Series("resQLT").Points.AddXY(h, gbUM(0).CustomUM(0))
                            Else
                                .Series("resQLT").Points.AddXY(h, CDbl(tbl_Seasonal("QLT", h).Value))
                            End If


                            If tbl_Seasonal("QMTtarget", h).Value = "-" Then
                                .Series("reqQMT").Points.AddXY(h, gbUM(0).CustomUM(0))
                            Else
                                .Series("reqQMT").Points.AddXY(h, CDbl(tbl_Seasonal("QMTtarget", h).Value))
                            End If

                            If tbl_Seasonal("QMT2target", h).Value = "-" Then
                                .Series("reqQMT2").Points.AddXY(h, gbUM(0).CustomUM(0))
                            Else
                                .Series("reqQMT2").Points.AddXY(h, CDbl(tbl_Seasonal("QMT2target", h).Value))
                            End If


                            If tbl_Seasonal("QLTtarget", h).Value = "-" Then
                                .Series("reqQLT").Points.AddXY(h, gbUM(0).CustomUM(0))
                            Else
                                .Series("reqQLT").Points.AddXY(h, CDbl(tbl_Seasonal("QLTtarget", h).Value))
                            End If

                        Next
                        ' These colours match the legend pens drawn below.
                        .Series("reqQLT").Color = Color.MediumVioletRed
                        .Series("reqQMT").Color = Color.RoyalBlue
                        .Series("reqQMT2").Color = Color.CadetBlue
                        .Series("resQLT").Color = Color.PaleVioletRed

                        .Series("resQMT").Color = Color.DodgerBlue
                        .Series("resQMT2").Color = Color.CornflowerBlue

                        ' MT capacity and target are always shown, MT2 with Config(0) and LT with
                        ' Config(2), the same flags that add their entries to the hand-drawn
                        ' legend. Everything else is hidden, and the chart's own legend is turned
                        ' off.
                        .Series("resQGC").Enabled = False
                        .Series("reqQMT").Enabled = True
                        .Series("resQMT").Enabled = True
                        .Series("reqQMT2").Enabled = CicloStampatoSeas.Config(0)
                        .Series("resQMT2").Enabled = CicloStampatoSeas.Config(0)

                        .Series("reqQLT").Enabled = CicloStampatoSeas.Config(2)
                        .Series("resQLT").Enabled = CicloStampatoSeas.Config(2)
                        .Series("reqQAC").Enabled = False

                        .Series("resQAC").Enabled = False

                        .Series("resPads").Enabled = False
                        .Series("resCOP").Enabled = False
                        .Series("resCOPsys").Enabled = False
                        .Series("reqQHR1").Enabled = False
                        .Series("resQHR1").Enabled = False

                        .Series("reqQHR2").Enabled = False
                        .Series("resQHR2").Enabled = False

                        .Series("EVA_aux").Enabled = False
                        .Series("EVA_aux").Enabled = False

                        'LEGEND-------------------------------------------------------------------------------------------
                        .Legends("Legend1").Enabled = False

                        ' ASSI--------------------------------------------------------------------------------------------

                        .ChartAreas("ChartArea1").AxisX.TitleAlignment = StringAlignment.Center
                        .ChartAreas("ChartArea1").AxisX.TitleFont = fontSmallFont
                        .ChartAreas("ChartArea1").AxisX.LabelStyle.Font = fontSmallestFont
                        .ChartAreas("ChartArea1").AxisY.TitleFont = fontSmallFont
                        .ChartAreas("ChartArea1").AxisY.Title = "Ref. Capacity [" & gbUM(0).Unità & "]"
                        .ChartAreas("ChartArea1").AxisY.LabelStyle.Font = fontSmallestFont
                        Try
                            Dim myRectangle As New Rectangle(rectChartDim.X, rectChartDim.Y, rectChartDim.Width, rectChartDim.Height)

                            If e.Graphics.PageUnit = GraphicsUnit.Display Then
                                e.Graphics.PageUnit = GraphicsUnit.Pixel
                                'proporzioni orizzontali e verticali: evita stiramenti 
                                myRectangle.Width = myRectangle.Width * CInt(e.Graphics.DpiX / 100)
                                myRectangle.Height = myRectangle.Height * CInt(e.Graphics.DpiY / 100)
                                myRectangle.X = myRectangle.X * CInt(e.Graphics.DpiX / 100)
                                myRectangle.Y = myRectangle.Y * CInt(e.Graphics.DpiY / 100)
                                'correggi le larghezze delle linee
                                For Each curSer As DataVisualization.Charting.Series In .Series
                                    curSer.BorderWidth = curSer.BorderWidth * CInt(e.Graphics.DpiX / 100)
                                Next

                            End If
                            .Printing.PrintPaint(e.Graphics, myRectangle)
                        Finally
                            e.Graphics.Restore(MyGraphicsState)
                            .Serializer.Load(MemStream)
                        End Try

                    End Using
                End With

                yPos = yPos + rectChartDim.Height


                ' The third chart takes all the height left down to one row above the bottom
                ' margin, and is 40 wider than the content width.
                rectChartDim = New System.Drawing.Rectangle(Left - 25, yPos, Right - Left + 40, e.MarginBounds.Bottom - yInterval - yPos)
                ' The chart state was loaded back after the previous print, so every series is
                ' cleared and re-enabled again here before the second use.
                With ResSeas_chart
                    Using MemStream = New System.IO.MemoryStream
                        .Serializer.Save(MemStream)
                        Dim MyGraphicsState As GraphicsState = e.Graphics.Save()
                        ' SERIE-------------------------------------------------------------------------------------------
                        .Series("resQGC").Points.Clear()

                        .Series("reqQMT").Points.Clear()
                        .Series("resQMT").Points.Clear()

                        .Series("reqQMT2").Points.Clear()
                        .Series("resQMT2").Points.Clear()

                        .Series("reqQLT").Points.Clear()
                        .Series("resQLT").Points.Clear()

                        .Series("reqQAC").Points.Clear()
                        .Series("resQAC").Points.Clear()

                        .Series("resPads").Points.Clear()
                        .Series("resCOP").Points.Clear()
                        .Series("resCOPsys").Points.Clear()

                        .Series("reqQHR1").Points.Clear()
                        .Series("resQHR1").Points.Clear()

                        .Series("reqQHR2").Points.Clear()
                        .Series("resQHR2").Points.Clear()

                        .Series("EVA_aux").Points.Clear()

                        .Series("EVA_aux").Points.Clear()

                        ' Second use of the chart: hourly COP and Pads, with empty hours plotted
                        ' as converted zeros.
                        For h As Integer = 0 To 24 * 365 - 1

                            If tbl_Seasonal("COP", h).Value = "-" Then
                                .Series("resCOP").Points.AddXY(h, gbUM(15).CustomUM(0))
                            Else
                                .Series("resCOP").Points.AddXY(h, CDbl(tbl_Seasonal("COP", h).Value))
                            End If

                            If tbl_Seasonal("Pads", h).Value = "-" Then
                                .Series("resPads").Points.AddXY(h, gbUM(1).CustomUM(0))
                            Else
                                .Series("resPads").Points.AddXY(h, CDbl(tbl_Seasonal("Pads", h).Value))
                            End If

                        Next

                        .Series("resCOP").Color = Color.Gold

                        .Series("resPads").Color = Color.Black

                        .Series("resQGC").Enabled = False
                        .Series("reqQMT").Enabled = False
                        .Series("resQMT").Enabled = False
                        .Series("reqQMT2").Enabled = False
                        .Series("resQMT2").Enabled = False
                        .Series("reqQLT").Enabled = False
                        .Series("resQLT").Enabled = False
                        .Series("reqQAC").Enabled = False
                        .Series("resQAC").Enabled = False

                        ' Only Pads and COP are shown, and the COP axis title goes on AxisY2.
                        .Series("resPads").Enabled = True
                        .Series("resCOP").Enabled = True
                        .Series("resCOPsys").Enabled = False
                        .Series("reqQHR1").Enabled = False
                        .Series("resQHR1").Enabled = False

                        .Series("reqQHR2").Enabled = False
                        .Series("resQHR2").Enabled = False
                        .Series("EVA_aux").Enabled = False

                        'LEGEND-------------------------------------------------------------------------------------------
                        .Legends("Legend1").Enabled = False

                        ' ASSI--------------------------------------------------------------------------------------------

                        .ChartAreas("ChartArea1").AxisX.TitleAlignment = StringAlignment.Center
                        .ChartAreas("ChartArea1").AxisX.TitleFont = fontSmallFont
                        .ChartAreas("ChartArea1").AxisX.LabelStyle.Font = fontSmallestFont
                        .ChartAreas("ChartArea1").AxisY.TitleFont = fontSmallFont
                        .ChartAreas("ChartArea1").AxisY.Title = "Power input [" & gbUM(1).Unità & "]"
                        .ChartAreas("ChartArea1").AxisY.LabelStyle.Font = fontSmallestFont

                        .ChartAreas("ChartArea1").AxisY2.TitleFont = fontSmallFont
                        .ChartAreas("ChartArea1").AxisY2.Title = "COP [-]"
                        .ChartAreas("ChartArea1").AxisY2.LabelStyle.Font = fontSmallestFont
                        Try
                            ' The extra width also gives the chart room for the COP axis labels on
                            ' the right.
                            Dim myRectangle As New Rectangle(rectChartDim.X, rectChartDim.Y, rectChartDim.Width + 30, rectChartDim.Height) '+ 30 per la seconda y del COP

                            If e.Graphics.PageUnit = GraphicsUnit.Display Then
                                e.Graphics.PageUnit = GraphicsUnit.Pixel
                                'proporzioni orizzontali e verticali: evita stiramenti 
                                myRectangle.Width = myRectangle.Width * CInt(e.Graphics.DpiX / 100)
                                myRectangle.Height = myRectangle.Height * CInt(e.Graphics.DpiY / 100)
                                myRectangle.X = myRectangle.X * CInt(e.Graphics.DpiX / 100)
                                myRectangle.Y = myRectangle.Y * CInt(e.Graphics.DpiY / 100)
                                'correggi le larghezze delle linee
                                For Each curSer As DataVisualization.Charting.Series In .Series
                                    curSer.BorderWidth = curSer.BorderWidth * CInt(e.Graphics.DpiX / 100)
                                Next

                            End If
                            .Printing.PrintPaint(e.Graphics, myRectangle)
                        Finally
                            e.Graphics.Restore(MyGraphicsState)
                            .Serializer.Load(MemStream)
                        End Try

                    End Using
                End With
                ' Pulls the legend up 5 so it sits just under the last chart.
                yPos = yPos + (rectChartDim.Height - 5)

                ' CInt(True) is -1, so the legend starts 70 further left when a booster is present
                ' to make room for its two extra entries. The start is Left + 212 without a
                ' booster and Left + 142 with one.
                Dim xLeg As Integer = Left + 10 + 2 + 200 - 70 * -CInt(CicloStampatoSeas.Config(2))
                ' Legend entries are 60 apart, with an extra 5 after each capacity and target
                ' pair.
                Dim xLegInterval As Integer = 60

                Dim LegDescr As String = "Tamb"
                ' Without booster or MT2, the labels start at Left + 212, 272, 332, 397 and 457.
                e.Graphics.DrawString("Tamb", fontSmallFont, Brushes.Black, xLeg, yPos)
                xLeg = xLeg + xLegInterval
                e.Graphics.DrawString("QMT", fontSmallFont, Brushes.Black, xLeg, yPos)

                xLeg = xLeg + xLegInterval
                e.Graphics.DrawString("MTreq", fontSmallFont, Brushes.Black, xLeg, yPos)
                xLeg += 5

                If CicloStampatoSeas.Config(0) Then
                    xLeg = xLeg + xLegInterval
                    e.Graphics.DrawString("QMT2", fontSmallFont, Brushes.Black, xLeg, yPos)

                    xLeg = xLeg + xLegInterval

                    e.Graphics.DrawString("MT2req", fontSmallFont, Brushes.Black, xLeg, yPos)
                    xLeg += 5
                End If

                If CicloStampatoSeas.Config(2) Then
                    xLeg = xLeg + xLegInterval
                    e.Graphics.DrawString("QLT", fontSmallFont, Brushes.Black, xLeg, yPos)

                    xLeg = xLeg + xLegInterval
                    e.Graphics.DrawString("LTreq", fontSmallFont, Brushes.Black, xLeg, yPos)
                    xLeg += 5
                End If

                xLeg = xLeg + xLegInterval
                e.Graphics.DrawString("Pads", fontSmallFont, Brushes.Black, xLeg, yPos)

                xLeg = xLeg + xLegInterval
                ' The COP label gets "ref" when ck_AC or ck_1HR is checked.
                If ck_AC.Checked OrElse ck_1HR.Checked Then
                    e.Graphics.DrawString("COP ref", fontSmallFont, Brushes.Black, xLeg, yPos)
                Else
                    e.Graphics.DrawString("COP", fontSmallFont, Brushes.Black, xLeg, yPos)

                End If

                ' Sample lines go half a row below the tops of the labels.
                yPos = yPos + (yInterval / 2)

                'line DELLE LEGENDE
                xLeg = Left + 10 + 200 - 70 * -CInt(CicloStampatoSeas.Config(2))
                ' Samples are 10 long and end 2 before their label. For example, without booster
                ' or MT2, the Tamb sample runs from Left + 200 to 210 beside its label at Left +
                ' 212, and QMT runs from 260 to 270 beside 272.
                e.Graphics.DrawLine(myPen4, xLeg - 10, yPos, xLeg, yPos)
                xLeg = xLeg + (xLegInterval - 10)

                e.Graphics.DrawLine(myPen2, xLeg, yPos, xLeg + 10, yPos)

                xLeg = xLeg + xLegInterval

                ' After this pair the same extra 5 is added as for the labels, so samples and
                ' labels stay in step.
                e.Graphics.DrawLine(myPen5, xLeg, yPos, xLeg + 10, yPos)
                xLeg += 5
                If CicloStampatoSeas.Config(0) Then

                    xLeg = xLeg + xLegInterval

                    e.Graphics.DrawLine(myPen7, xLeg, yPos, xLeg + 10, yPos)

                    xLeg = xLeg + xLegInterval
                    e.Graphics.DrawLine(myPen8, xLeg, yPos, xLeg + 10, yPos)

                    xLeg += 5
                End If

                If CicloStampatoSeas.Config(2) Then

                    xLeg = xLeg + xLegInterval


                    e.Graphics.DrawLine(myPen3, xLeg, yPos, xLeg + 10, yPos)

                    xLeg = xLeg + xLegInterval
                    e.Graphics.DrawLine(myPen6, xLeg, yPos, xLeg + 10, yPos)

                    xLeg += 5
                End If

                xLeg = xLeg + xLegInterval


                e.Graphics.DrawLine(myPen12, xLeg, yPos, xLeg + 10, yPos)

                xLeg = xLeg + xLegInterval
                e.Graphics.DrawLine(myPen13, xLeg, yPos, xLeg + 10, yPos)
                yPos = yPos + yInterval
            End If
        End If

        'END-------------------------------------------------------------------------------------------------------------

        If IndexPage < TotPage Then
            ' IndexPage is compared before the increment below. Page numbers and TotPage therefore
            ' count from 1.
            e.HasMorePages = True
        Else
            ' The last section has been drawn, so PrintPage is not raised again for this print
            ' job.
            e.HasMorePages = False
        End If
        ' Any forward jumps made during this call are kept, so the next call starts at the section
        ' after the one just drawn.
        IndexPage += 1

        ' Only the objects made in this call are disposed. The stock Pens and Brushes members used
        ' above are shared and are left alone.
        fontSmallestFont.Dispose() : fontSmallFont.Dispose() : fontTitle.Dispose() : fontTitleSmall.Dispose() : myPen.Dispose() : centerStringFormat.Dispose()
        fontSmallBold.Dispose() : fontFirstPageTitle.Dispose() : fontFirstPagePar.Dispose() : fontSmallAndBold.Dispose() : fontTicks.Dispose() : centerStringFormat2.Dispose()
        myPen1.Dispose() : myPen2.Dispose() : myPen3.Dispose() : myPen4.Dispose() : myPen5.Dispose() : myPen6.Dispose() : myPen7.Dispose() : myPen8.Dispose() : myPen9.Dispose()
        myPen10.Dispose() : myPen12.Dispose() : myPen13.Dispose() : myPen14.Dispose() : myPen15.Dispose() : myPen16.Dispose() : myPen17.Dispose() : myPen18.Dispose()

    End Sub

End Class
