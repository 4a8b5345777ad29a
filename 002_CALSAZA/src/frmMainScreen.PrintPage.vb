Imports System.Data.OleDb
Imports MathNet.Numerics
Imports System.Threading.Thread
Imports System.Drawing.Drawing2D

Partial Public Class frmMainScreen
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Draws one printed page per call; the print document calls it again while HasMorePages is
    ''' True. Progress lives in shared fields, not locals: gbIndexPage and gbTotPage count pages,
    ''' and gbIndexSection picks the block to print (1 cycle and performance, 2 oil cooler, 3 oil
    ''' separator, 4 technical data, 5 dimensions, 6 polynomials, 7 ecodesign). The section tests
    ''' run in ascending order within one call. So a section whose option is off raises
    ''' gbIndexSection, and the next test picks up the following section on the same page. Each call
    ''' ends by advancing both the page and the section.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim i As Integer ' shared by the loops below and read after them

        Dim yposOh As Integer
        Dim lenght1PageDatiTrattore As Single
        Dim bmpCert As Bitmap
        ' Font names do not match their sizes: MyFont14 is 8.5 pt regular and is the body font,
        ' and MyFont22b is the 11 pt bold heading font. A new set of fonts, pens and formats is
        ' built for every page and released at the end of the call.
        Dim MyFont12 As New Font("Arial", 7, FontStyle.Regular)
        Dim MyFont14 As New Font("Arial", 8.5, FontStyle.Regular)
        Dim MyFont16b As New Font("Arial", 8, FontStyle.Bold)
        Dim MyFont16i As New Font("Arial", 8.5, FontStyle.Italic)
        Dim MyFont12b As New Font("Arial", 7, FontStyle.Bold)
        Dim MyFont20 As New Font("Arial", 10, FontStyle.Regular)
        Dim MyFont22b As New Font("Arial", 11, FontStyle.Bold)
        Dim MyFont20i As New Font("Arial", 10, FontStyle.Italic)
        Dim MyFont18b As New Font("Arial", 8.5, FontStyle.Bold)
        Dim MyFont15 As New Font("Arial", 7.5, FontStyle.Regular)
        Dim MyFont16 As New Font("Arial", 8, FontStyle.Bold)
        Dim MyFont16a As New Font("Arial", 8, FontStyle.Regular)
        Dim MyFont10 As New Font("Arial", 5, FontStyle.Regular)
        Dim MyPen As Pen = New Pen(Brushes.Black)
        Dim MyFormat As New StringFormat
        Dim MyFormat2 As New StringFormat
        Dim format As New StringFormat()

        Dim YposSystem As Integer
        Dim YposAppoggio As Integer
        Dim YposTitle As Integer

        ' dim_font11 is the row height in page units and the step for nearly every vertical move
        ' below; dim_font14 has the same role in the ecodesign table.
        Dim dim_font11 As Integer = 14
        Dim dim_font14 As Integer = 14
        ' deltaMargin is the gap between the input table and the envelope chart; deltaLine is the
        ' left indent of text inside ecodesign table cells.
        Dim deltaMargin As Integer = 10
        Dim deltaLine As Integer = 5

        Dim rettFigura As Rectangle

        ' The printed band is 30 units wider than the margins on each side. For an 850-wide page
        ' with margins of 100: MyLeft2 = 70, MyRight2 = 750 + 30 = 780 and MyCenter = 425.
        Dim MyLeft2 As Integer = e.MarginBounds.Left - 30
        Dim MyRight2 As Integer = e.MarginBounds.Left + e.MarginBounds.Width + 30
        Dim MyCenter As Integer = CInt((MyRight2 + MyLeft2) / 2)
        ' Boundary between the row-label column and the unit column of the performance table. With
        ' the numbers above, (425 + 70) * 5 / 9 + 5 = 280, so labels get 210 units and the unit
        ' column is centred at (280 + 330) / 2 = 305.
        Dim MyProdInfoHalf1 As Integer = CInt((MyCenter + MyLeft2) * 5 / 9 + deltaMargin / 2)
        Dim MyProdInfoHalf2 As Integer = MyProdInfoHalf1 + 50
        ' One row below the bottom margin; the bottom rule, the notes, the references and the
        ' certification block are placed by counting rows up from here.
        Dim MyBottom As Integer = e.MarginBounds.Bottom + dim_font11

        ' Column boundaries of the ecodesign table, 75 units apart and starting at MyLeft2 + 327:
        ' 397, 472, 547 and 622 when MyLeft2 is 70.
        Dim MyParam1 As Integer = MyLeft2 + 327
        Dim MyParam2 As Integer = MyParam1 + 75
        Dim MyParam3 As Integer = MyParam2 + 75
        Dim MyParam4 As Integer = MyParam3 + 75
        ' riga is the current row of TecData.tblEcodesign while the ecodesign section reads it.
        ' rigaVuota records whether that table has the optional extra rows, which switch on the B,
        ' C and D blocks.
        Dim riga As Integer = 0
        Dim rigaVuota As Boolean = False
        Dim ver_applic As Integer

        ' The width of one underscore in the body font serves as an average character width.
        ' maxCaratteri is how many such characters fit in the label column, plus two. With a
        ' 6-unit character and the 210-unit column above: Ceiling(35) + 2 = 37, which StringACapo
        ' receives as the wrap length.
        Dim sizeCarattere As Size = Size.Round(e.Graphics.MeasureString("_", MyFont14, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
        Dim maxCaratteri As Integer = CInt(Math.Ceiling((MyProdInfoHalf1 - MyLeft2) / sizeCarattere.Width) + 2)
        ' Read once so every part of this page agrees on whether the economizer subcooling input
        ' is visible. It decides which optional performance rows print and how high the notes
        ' block sits.
        Dim ecodesignEnVisible As Boolean = ud_SC_Eco.Visible
        ' Extra upward shift for the notes, references and SEPR label: four rows (56 units) when
        ' the economizer input is hidden, none when it is visible.
        Dim offset_linea_SuperHeat As Integer = 4 * dim_font11
        If ecodesignEnVisible Then
            offset_linea_SuperHeat = 0
        End If
        Dim MyPen2 As New Pen(Brushes.SteelBlue, 2)
        ' While True, thin separators are drawn between performance rows. It turns False after row
        ' 24 when the economizer input is hidden, so the remaining rows print without separators.
        Dim linea_P1P2P3 As Boolean = True
        Dim ArrayPrestazione As String()
        Dim prestazione As Single
        ' Number of detail columns on the info form. Above one, it gains one for the main result
        ' column and drives both the multi-column layout and the extra page count.
        Dim numColonne As Integer = frm_info.tblPerformanceDetails.ColumnCount
        ' The most columns one block can hold, main column included; it is lowered below when a
        ' compressor name does not fit its column.
        Dim lastCompParamLenght As Integer = 5
        MyFormat2.LineAlignment = StringAlignment.Near
        MyFormat2.Alignment = StringAlignment.Center
        Dim size_Text As Size
        Dim pstr() As String
        ' Start Y of the customer block, which grows upward from 100, one row at a time.
        Dim YposLine As Integer = 114 - dim_font11
        ' Each title sits at the same index as its gbCustomerLines entry, so index 0 prints
        ' highest and index 2 lowest.
        Dim CustomerTitles As String() = {gbDizionario.Desc2(2111) & ": ", gbDizionario.Desc2(2112) & ": ", gbDizionario.Desc2(250) & ": "}
        ' MyFormat is shared by most right-aligned values on the page. Several sections reassign
        ' its alignment, so a change made in one section carries into the sections drawn after it
        ' on the same page.
        MyFormat.Alignment = StringAlignment.Far
        MyFormat.LineAlignment = StringAlignment.Center

        ' logo
        '********************************************************************
        Using logoImg As Image = Image.FromFile(Application.StartupPath & "\figures\logo\Logo_welrevio.emf")
            ' The logo file is read from the application folder on every page, drawn at a fixed
            ' 157 by 64 size and released by the Using block.
            e.Graphics.DrawImage(logoImg, MyLeft2, 50, 157, 64)
        End Using

        YposSystem = 134
        ' Tentative-data prints carry a different heading; both headings are right-aligned at
        ' MyRight2 and end with today's date.
        If TentDataPrint Then
            e.Graphics.DrawString("Welrevio Special Selection - " & Date.Today, MyFont16i, Brushes.SteelBlue, MyRight2, YposSystem, MyFormat)
        Else
            e.Graphics.DrawString("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " - " & Date.Today, MyFont16i, Brushes.SteelBlue, MyRight2, YposSystem, MyFormat)
        End If

        ' The heading rule sits 8 units below the heading's reference point.
        YposSystem += 8
        e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)

        ' From here on MyFormat keeps right alignment but anchors text at its top, which the
        ' customer lines and most value columns rely on.
        MyFormat.LineAlignment = StringAlignment.Near

        ' customer information
        For i = 2 To 0 Step -1
            ' Blank customer lines are skipped without moving up, so the filled lines stay
            ' together. With all three filled, index 2 prints at Y 100, index 1 at 86 and index 0
            ' at 72.
            If Trim(gbCustomerLines(i)) <> "" Then
                e.Graphics.DrawString(CustomerTitles(i) & gbCustomerLines(i), MyFont14, Brushes.Black, MyRight2, YposLine, MyFormat)
                YposLine -= dim_font11
            End If
        Next

        'inserimento di riferimento tabella offerta
        e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, e.MarginBounds.Bottom + dim_font11, MyRight2, MyBottom)
        ' format stays right-aligned for the whole call; it also places the page counter and the
        ' reference text one row above the bottom rule.
        format.Alignment = StringAlignment.Far
        e.Graphics.DrawString(gbDizionario(721), MyFont16i, Brushes.Black, MyRight2, MyBottom - dim_font11, format)
        'fine inserimento di riferimento tabella offerta

        Dim footer As String
        Dim SizeLabelIndir As Size
        Dim sizeTesto As Size

        'CALCOLO NUMERO DI PAGINE DELLE PRESTAZIONI FRIGORIFERE
        If numColonne > 1 Then
            ' The extra column is the main result column. Columns share the width right of
            ' MyProdInfoHalf2 evenly, at most lastCompParamLenght per block. With three detail
            ' columns, numColonne becomes 4, each column is (780 - 330) / 4 = 112.5 wide, and the
            ' main value column ends at 442.5.
            numColonne += 1
            lenght1PageDatiTrattore = (MyRight2 - MyProdInfoHalf2) / Math.Min(numColonne, lastCompParamLenght)
            prestazione = MyProdInfoHalf2 + lenght1PageDatiTrattore
            ' Each compressor name is measured in the header font. When one is not narrower than
            ' its column less 10, the block loses a column, the widths are recomputed, and the
            ' scan restarts at the first compressor: n_comp is set to 0 and the loop adds 1.
            ' Example: six columns of 90 and an 85-unit name (85 ≥ 80) drop the block to four
            ' columns of 112.5.
            For n_comp As Integer = 1 To Ciclo.CountSingleComp
                size_Text = Size.Round(e.Graphics.MeasureString(Ciclo(n_comp).CName, MyFont16, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                If size_Text.Width >= lenght1PageDatiTrattore - deltaMargin Then
                    lastCompParamLenght -= 1
                    lenght1PageDatiTrattore = (MyRight2 - MyProdInfoHalf2) / Math.Min(numColonne, lastCompParamLenght)
                    prestazione = MyProdInfoHalf2 + lenght1PageDatiTrattore
                    n_comp = 0
                End If
            Next
            ' Extra pages are added to the total once, while page 1 prints. Each later page holds
            ' two blocks of lastCompParamLenght - 1 columns. For numColonne 8 and a block of 5:
            ' Ceiling(3 / 8) = 1 extra page.
            If numColonne > lastCompParamLenght And gbIndexPage = 1 Then
                gbTotPage += CInt(Math.Ceiling((numColonne - lastCompParamLenght) / (2 * (lastCompParamLenght - 1))) + 1 - 1)
            End If

            ' Section 1 is forced while column pages remain or while the system picture still has
            ' to print, so those pages go through the cycle branch below and not a later section.
            If numColonne > lastCompParamLenght And gbIndexPage <= Math.Ceiling((numColonne - lastCompParamLenght) / (2 * (lastCompParamLenght - 1))) + 1 Or stampaPI Then
                gbIndexSection = 1
            End If

        Else
            ' With a single column the value column ends halfway across the right part: 330 + 450
            ' / 2 = 555.
            prestazione = MyProdInfoHalf2 + (MyRight2 - MyProdInfoHalf2) / 2
            If stampaPI = True Then
                gbIndexSection = 1
            End If
        End If
        'FINE CALCOLO NUMERO DI PAGINE DELLE PRESTAZIONI FRIGORIFERE

        e.Graphics.DrawString(gbIndexPage & " / " & gbTotPage, MyFont16, Brushes.Black, MyRight2, e.PageBounds.Bottom - 2.5 * dim_font11, format)

        ' The footer is drawn in two fonts. The second part starts right after the measured width
        ' of the first, so both read as one line five rows above the page bottom.
        footer = "WELREVIO SPA "
        e.Graphics.DrawString(footer, MyFont16, Brushes.Black, MyLeft2 + 25, e.PageBounds.Bottom - 5 * dim_font11)
        SizeLabelIndir = Size.Round(e.Graphics.MeasureString(footer, MyFont16, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
        footer = "   - Via Esempio 1, IT 00100 Roma RM - +39-000-0000000 - info@company.example - www.company.example"
        e.Graphics.DrawString(footer, MyFont15, Brushes.Black, MyLeft2 + 25 + SizeLabelIndir.Width, e.PageBounds.Bottom - 5 * dim_font11)

        ' This runs once the sections before the technical data are done: section 4 is reached, or
        ' section 3 or 2 is reached with the following oil options off. The hidden technical-data
        ' form is then reopened for the next compressor number, and the section counter goes back
        ' to gbfirstSection. VB gives And priority over Or, so each section test carries its own
        ' option checks.
        If stampaTecData And (gbIndexSection = 4 Or gbIndexSection = 3 And Not frm_printTech.ck_oilSep.Checked Or gbIndexSection = 2 And Not frm_printTech.ck_oilSep.Checked And Not frm_printTech.ck_oilCool.Checked) Then
            If isTecData Then
                TecData.Close()
            End If
            ' gNumeroCompressore is raised before the form is shown. isTecData marks that a form
            ' is open, so the next pass closes it first.
            gNumeroCompressore += 1
            isTecData = True
            ' The form is shown minimized, out of the taskbar and then hidden. Its tables are
            ' filled and can be read here without the form appearing on screen.
            TecData.WindowState = FormWindowState.Minimized
            TecData.ShowInTaskbar = False
            TecData.Show()
            TecData.Visible = False
            gbIndexSection = gbfirstSection
        End If

        ' SUB_INTESTAZIONE START
        If Not gbIndexSection = 7 And gbIndexSection > 3 Then
            ' Sections 4 to 6 start with a sub-heading naming the air-cooled unit or the current
            ' compressor, then the refrigerant and the supply and connection choices. Section 7
            ' prints its own heading.
            YposSystem += dim_font11
            If gbIsAirCondUnit Then
                e.Graphics.DrawString(gbDizionario.Desc2(191) & ": " & box_Unit.SelectedItem, MyFont22b, Brushes.Black, MyLeft2, YposSystem)
            Else
                e.Graphics.DrawString(gbDizionario.Desc2(191) & ": " & TecData.gbNomeComp, MyFont22b, Brushes.Black, MyLeft2, YposSystem)
            End If
            YposSystem += CInt(dim_font11 * 1.5)
            e.Graphics.DrawString(gbDizionario.Desc2(44) & ": " & box_Refrigerant.SelectedItem, MyFont20, Brushes.Black, MyLeft2, YposSystem)
            YposSystem += CInt(dim_font11 * 1.5)
            e.Graphics.DrawString(gbDizionario.Desc2(83) & ": " & box_pSupDisp.SelectedItem & " " & box_conn_1.SelectedItem, MyFont20, Brushes.Black, MyLeft2, YposSystem)
            YposSystem += dim_font11
        End If
        ' SUB_INTESTAZIONE END

        If gbIndexSection = 1 Then
            ' The cycle inputs, envelope chart and performance table print only on page 1. Later
            ' pages in section 1 carry further columns or the system picture.
            If gbIndexPage = 1 Then

                YposSystem += dim_font11
                YposAppoggio = YposSystem 'salvo la coordinata dell'intestazione del ciclo
                ' The heading band spans the left half, from MyLeft2 to MyCenter - deltaMargin
                ' (345 units with the numbers above), and is 21 units high. YposAppoggio keeps its
                ' top so the envelope chart and the output band can be placed against it.
                e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin - MyLeft2, CInt(dim_font11 * 1.5))
                e.Graphics.DrawString(gbDizionario.Desc2(42), MyFont22b, Brushes.White, MyLeft2, YposSystem)
                YposSystem += CInt(dim_font11 * 1.5)

                ' Each input row puts the label at MyLeft2, the value right-aligned at MyCenter -
                ' deltaMargin and the unit centred between MyProdInfoHalf1 and MyProdInfoHalf2. A
                ' thin rule is drawn at the row's top before Y moves down one row.
                e.Graphics.DrawString(gbDizionario.Desc2(44), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                e.Graphics.DrawString(Ciclo.PTotalComp.Refrigerant, MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                YposSystem += dim_font11
                e.Graphics.DrawString(gbDizionario.Desc2(45), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                e.Graphics.DrawString(box_ReferenceT.SelectedItem, MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)
                YposSystem += dim_font11
                e.Graphics.DrawString(gbDizionario.Desc2(2113), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                e.Graphics.DrawString(Ciclo.PTotalComp.ModeDescription, MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)
                YposSystem += dim_font11
                e.Graphics.DrawString(gbDizionario.Desc2(84), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                e.Graphics.DrawString(box_SkTk.SelectedItem, MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)
                YposSystem += dim_font11

                ' Motor-driven compressors get one more row with the supply choice; for other
                ' compressors every row below sits one row higher.
                If Ciclo.PTotalComp.WithMotor = True Then
                    e.Graphics.DrawString(gbDizionario.Desc2(83), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(box_pSupDisp.SelectedItem, MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)
                    YposSystem += dim_font11
                End If

                ' An empty ruled row separates the general settings from the temperatures.
                e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)
                YposSystem += dim_font11

                ' TransMode 0 prints condensing data (or ambient temperature for air-cooled
                ' units), subcooling and liquid temperature. Any other mode prints gas-cooler
                ' outlet temperature and pressure instead.
                If Ciclo.PTotalComp.TransMode = 0 Then

                    If gbIsAirCondUnit = False Then
                        e.Graphics.DrawString(gbDizionario.Desc2(144), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                        e.Graphics.DrawString(gbUM(5).CustomUM(Ciclo.PTotalComp.Tc), MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                        e.Graphics.DrawString(gbUM(5).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem, MyFormat2)

                        e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)
                        YposSystem += dim_font11

                        e.Graphics.DrawString(gbDizionario.Desc2(99), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                        e.Graphics.DrawString(gbUM(7).CustomUM(Ciclo.PTotalComp.pCond), MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                        e.Graphics.DrawString(gbUM(7).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem, MyFormat2)
                    Else
                        e.Graphics.DrawString(gbDizionario.Desc2(199), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                        e.Graphics.DrawString(ud_Ta.Value, MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                        e.Graphics.DrawString(gbUM(5).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem, MyFormat2)
                    End If

                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)
                    YposSystem += dim_font11

                    e.Graphics.DrawString(gbDizionario.Desc2(102), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(gbUM(6).CustomUM(Ciclo.PTotalComp.SC), MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                    e.Graphics.DrawString(gbUM(6).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem, MyFormat2)
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)
                    YposSystem += dim_font11

                    e.Graphics.DrawString(gbDizionario.Desc2(103), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(gbUM(5).CustomUM(Ciclo.PTotalComp.Tliq), MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                    e.Graphics.DrawString(gbUM(5).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem, MyFormat2)
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)

                    ' The economizer subcooling row is added only while its input is visible.
                    If ecodesignEnVisible Then
                        YposSystem += dim_font11
                        e.Graphics.DrawString(gbDizionario.Desc2(3010), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                        e.Graphics.DrawString(ud_SC_Eco.Value, MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                        e.Graphics.DrawString(gbUM(6).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem, MyFormat2)
                    End If

                Else
                    ' Gas-cooler rows take the place of the condensing rows, so the rows that
                    ' follow start one or two rows higher than in mode 0.
                    e.Graphics.DrawString(gbDizionario.Desc2(2091), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(gbUM(5).CustomUM(Ciclo.PTotalComp.TgcOut), MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                    e.Graphics.DrawString(gbUM(5).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem, MyFormat2)

                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)
                    YposSystem += dim_font11

                    e.Graphics.DrawString(gbDizionario.Desc2(2092), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(gbUM(7).CustomUM(Ciclo.PTotalComp.Pgc), MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                    e.Graphics.DrawString(gbUM(7).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem, MyFormat2)

                End If

                e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)
                YposSystem += dim_font11

                e.Graphics.DrawString(gbDizionario.Desc2(143), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                e.Graphics.DrawString(gbUM(5).CustomUM(Ciclo.PTotalComp.Te), MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                e.Graphics.DrawString(gbUM(5).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem, MyFormat2)

                e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)
                YposSystem += dim_font11

                e.Graphics.DrawString(gbDizionario.Desc2(90), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                e.Graphics.DrawString(gbUM(7).CustomUM(Ciclo.PTotalComp.pEvap), MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                e.Graphics.DrawString(gbUM(7).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem, MyFormat2)

                e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)
                YposSystem += dim_font11

                ' Flag_OH 0 shows superheat in gbUM(6) units; any other value shows the suction
                ' temperature in gbUM(5) units.
                If Ciclo.PTotalComp.Flag_OH = 0 Then
                    e.Graphics.DrawString(gbDizionario.Desc2(95), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(gbUM(6).CustomUM(Ciclo.PTotalComp.OH), MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                    e.Graphics.DrawString(gbUM(6).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem, MyFormat2)
                Else
                    e.Graphics.DrawString(gbDizionario.Desc2(96), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(gbUM(5).CustomUM(Ciclo.PTotalComp.Tasp), MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                    e.Graphics.DrawString(gbUM(5).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem, MyFormat2)
                End If

                e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)
                YposSystem += dim_font11

                ' Flag_EvOH 0 shows evaporator superheat in gbUM(6) units; otherwise the value is
                ' a percentage and the unit column shows %.
                If Ciclo.PTotalComp.Flag_EvOH = 0 Then
                    e.Graphics.DrawString(gbDizionario.Desc2(93), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(gbUM(6).CustomUM(Ciclo.PTotalComp.EvOH), MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                    e.Graphics.DrawString(gbUM(6).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem, MyFormat2)
                Else
                    e.Graphics.DrawString(gbDizionario.Desc2(105), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(Ciclo.PTotalComp.EvOH_Perc, MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                    e.Graphics.DrawString("%", MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem, MyFormat2)
                End If

                e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)
                YposSystem += dim_font11

                ' The thicker steel-blue pen closes the input table.
                e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyCenter - deltaMargin, YposSystem)

                ' MyPen is shared by every chart element below. Each group sets the colour, width
                ' and dash style it needs, and settings left by one group carry into the next
                ' unless reset.
                MyPen.Color = Color.Black
                e.Graphics.SmoothingMode = SmoothingMode.HighQuality

                MyPen.DashStyle = DashStyle.Solid
                MyPen.Width = 2

                ' The envelope chart goes right of centre, starting one row above the input
                ' heading. Its width is MyRight2 - (MyCenter + deltaMargin) and its height is two
                ' rows less: 780 - 435 = 345 wide and 317 high.
                rettFigura = New Rectangle(MyCenter + deltaMargin, YposAppoggio - dim_font11, MyRight2 - (MyCenter + deltaMargin), MyRight2 - (MyCenter + deltaMargin) - 2 * dim_font11)
                ' The print rectangle goes to GestisciAppEnvelopePerStampa, and the selection
                ' marker is refreshed, before the shared gb path lists are drawn. The screen
                ' picture box is passed back to GestisciAppEnvelope once the chart is done.
                GestisciAppEnvelopePerStampa(rettFigura)

                GestisciPuntoSelezione(0)

                ' Paths are drawn with the origin moved to the chart's top-left corner, so their
                ' coordinates count from rettFigura's corner.
                e.Graphics.TranslateTransform(rettFigura.X, rettFigura.Y)

                If TentDataPrint = False Then 'in caso di tent data non stampo il campo di lavoro
                    'Stampa del campo
                    '****************
                    If Not IsNothing(gbCampo) Then

                        ' The clip starts as the first envelope path and is intersected with every
                        ' other one, so the gray fill below covers only the area inside all of
                        ' them. The clip is fixed in page coordinates when it is set, so it still
                        ' applies after the transform is reset and the rectangle is filled in page
                        ' coordinates.
                        e.Graphics.SetClip(gbCampo(0))
                        For i = 1 To gbCampo.Count - 1
                            Dim DisegPath As New Drawing.Region(gbCampo(i))
                            e.Graphics.IntersectClip(DisegPath)
                            DisegPath.Dispose()
                        Next

                        ' qui stampo il campo
                        e.Graphics.ResetTransform()
                        e.Graphics.FillRectangle(Brushes.LightGray, rettFigura)

                        ' The clip is cleared and the origin is moved back to the chart before the
                        ' coloured areas are painted.
                        e.Graphics.ResetClip()

                        e.Graphics.TranslateTransform(rettFigura.X, rettFigura.Y)

                        ' solo per monoblocchi e chiller
                        ' stampo quelle riferite al cooling
                        If Not IsNothing(gbCampoCooling) And gbIsSingleComp = True And gbIsAirCondUnit = False Then

                            ' Cooling areas, cooling-only areas and the extended area are painted
                            ' only for a single compressor that is not an air-cooled unit.
                            For i = 0 To gbCampoCooling.Count - 1
                                e.Graphics.FillPath(Brushes.LightSteelBlue, gbCampoCooling(i))
                            Next

                        End If
                        'stampa solo per chiller
                        If Not IsNothing(gbCampoOnlyCooling) And gbIsSingleComp = True And gbIsAirCondUnit = False Then
                            For i = 0 To gbCampoOnlyCooling.Count - 1
                                ' For one specific model, the cooling-only area is painted pale
                                ' with a 2-unit black outline; every other model gets a solid
                                ' steel-blue fill.
                                If Compressori.ModelDef = WelrevioModels.A209NKX_N Then
                                    e.Graphics.FillPath(Brushes.WhiteSmoke, gbCampoOnlyCooling(i))
                                    MyPen.Width = 2
                                    MyPen.Color = Color.Black
                                    e.Graphics.DrawPath(MyPen, gbCampoOnlyCooling(i))
                                Else
                                    e.Graphics.FillPath(Brushes.SteelBlue, gbCampoOnlyCooling(i))
                                End If

                            Next
                        End If


                        'stampa area extended
                        If Not IsNothing(gbCampoExtd) And gbIsSingleComp = True And gbIsAirCondUnit = False Then
                            ' The extended area gets a peach fill with a 1.8-unit black outline.
                            For i = 0 To gbCampoExtd.Count - 1
                                MyPen.DashStyle = Drawing2D.DashStyle.Solid
                                MyPen.Width = 1.8
                                MyPen.Color = Color.Black
                                e.Graphics.FillPath(Brushes.PeachPuff, gbCampoExtd(i))
                                e.Graphics.DrawPath(MyPen, gbCampoExtd(i))
                            Next
                        End If

                        MyPen.Color = Color.Black
                        MyPen.Width = 2
                        MyPen.DashStyle = Drawing2D.DashStyle.Solid

                        ' Envelope outlines go on after every fill, so no fill covers them.
                        For i = 0 To gbCampo.Count - 1
                            e.Graphics.DrawPath(MyPen, gbCampo(i))
                        Next

                    End If

                    'Stampa della griglia
                    '********************

                    MyPen.Width = 0.5
                    ' Grid lines use a 0.5-unit dashed pen.
                    MyPen.DashStyle = Drawing2D.DashStyle.Dash
                    If Not IsNothing(gbGriglia) Then

                        For i = 0 To gbGriglia.Count - 1
                            e.Graphics.DrawPath(MyPen, gbGriglia(i))
                        Next
                    End If

                    'Stampa delle linee di parzializzazione
                    '**************************************

                    MyPen.Width = 1
                    MyPen.DashStyle = Drawing2D.DashStyle.Dash
                    If Not IsNothing(gbLineeParzializzazione) And gbIsSingleComp = True Then

                        For i = 0 To gbLineeParzializzazione.Count - 1

                            ' The first three partial-load lines are purple dash-dot, green dashed
                            ' and brown dash-dot-dot. A fourth or later line keeps the brown
                            ' style, since the pen is not reset inside the loop.
                            If i = 0 Then
                                MyPen.Color = Color.Purple
                                MyPen.DashStyle = Drawing2D.DashStyle.Dash
                                MyPen.DashPattern = New Single() {5, 3, 1, 3}
                            End If

                            If i = 1 Then
                                MyPen.Color = Color.Green
                                MyPen.DashStyle = Drawing2D.DashStyle.Dash
                                MyPen.DashPattern = New Single() {5, 3}
                            End If

                            If i = 2 Then
                                MyPen.Color = Color.Brown
                                MyPen.DashStyle = Drawing2D.DashStyle.Dash
                                MyPen.DashPattern = New Single() {5, 3, 1, 3, 1, 3}
                            End If
                            e.Graphics.DrawPath(MyPen, gbLineeParzializzazione(i))
                        Next
                    End If

                    MyPen.DashStyle = Drawing2D.DashStyle.Solid
                    'Stampa le stringhe all'interno del campo
                    '****************************************
                    If Not IsNothing(gbStringhe) Then
                        MyPen.Width = 1
                        ' Every string but the last is filled in place as a text path; the last
                        ' one is the vertical axis label and is drawn after a rotation.
                        For i = 0 To gbStringhe.Count - 2
                            e.Graphics.FillPath(Brushes.Black, gbStringhe(i))
                        Next

                        'Stampa asse delle y
                        e.Graphics.RotateTransform(270)
                        ' After the 270-degree turn, the label is shifted along the rotated axis
                        ' by half the chart height and 8 units inward, which lays it along the
                        ' chart's left edge. The transform is cleared once it is drawn.
                        e.Graphics.TranslateTransform(-rettFigura.Height / 2, 8)
                        e.Graphics.FillPath(Brushes.Black, gbStringhe.Last)
                        e.Graphics.ResetTransform()

                    End If

                    ' Drawing the axis label cleared the transform, so the chart origin is applied
                    ' again before the legend.
                    e.Graphics.TranslateTransform(rettFigura.X, rettFigura.Y)

                    ' Stampa delle stringhe di legenda
                    ' ********************************
                    MyPen.DashStyle = Drawing2D.DashStyle.Solid
                    If Not IsNothing(gbStringheLegenda) And Not IsNothing(gbLineeParzializzazione) And gbIsSingleComp = True Then

                        MyPen.Width = 1

                        ' The loop stops two short of the last legend string, and each fill needs
                        ' at least one partial-load line. After the loop, i is Count - 2 and the
                        ' lines below read that value. With six strings, indexes 0 to 3 print in
                        ' the loop and i ends at 4.
                        For i = 0 To gbStringheLegenda.Count - 2 - 1 ' le ultime due stringhe sono relative a unità di misura e asse delle y
                            If gbLineeParzializzazione.Count > 0 Then
                                e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(i))
                            End If
                        Next

                        ' The string at Count - 2 is drawn when cooling areas exist; the one at
                        ' Count - 1 is drawn when only cooling-only areas exist.
                        If gbCampoCooling.Count > 0 And gbIsAirCondUnit = False Then
                            e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(i))
                        ElseIf gbCampoOnlyCooling.Count > 0 And gbIsAirCondUnit = False Then
                            e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(i + 1))
                        End If

                    End If

                    If gbIsAirCondUnit = False Then
                        ' For a unit that is not air-cooled, legend string 4 is also drawn when
                        ' the compressor selected in box_Comp_1 has its flag equal to 1.
                        If Compressori(box_Comp_1.SelectedIndex, "index").ContWelrevio_FLAG = 1 Then
                            e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(4))
                        End If
                    End If


                    ' Stampa delle linee di limit line (legenda)
                    ' ********************************
                    MyPen.Width = 1
                    MyPen.DashStyle = Drawing2D.DashStyle.Dash

                    ' Legend line samples reuse the three pen styles of the partial-load lines, in
                    ' the same order, and are drawn only when at least one partial-load line
                    ' exists.
                    If Not IsNothing(gbLineeLegenda) And Not IsNothing(gbLineeParzializzazione) And gbIsSingleComp = True Then

                        For i = 0 To gbLineeLegenda.Count - 1

                            If i = 0 Then
                                MyPen.Color = Color.Purple
                                MyPen.DashStyle = Drawing2D.DashStyle.Dash
                                MyPen.DashPattern = New Single() {5, 3, 1, 3}
                            End If

                            If i = 1 Then
                                MyPen.Color = Color.Green
                                MyPen.DashStyle = Drawing2D.DashStyle.Dash
                                MyPen.DashPattern = New Single() {5, 3}
                            End If

                            If i = 2 Then
                                MyPen.Color = Color.Brown
                                MyPen.DashStyle = Drawing2D.DashStyle.Dash
                                MyPen.DashPattern = New Single() {5, 3, 1, 3, 1, 3}
                            End If
                            If gbLineeParzializzazione.Count > 0 Then
                                e.Graphics.DrawPath(MyPen, gbLineeLegenda(i))
                            End If
                        Next
                    End If

                    If gbIsAirCondUnit = False Then

                        MyPen.DashStyle = Drawing2D.DashStyle.Solid
                        ' Stampa rettangoli di legenda
                        ' ****************************
                        MyPen.Width = 1
                        MyPen.DashStyle = Drawing2D.DashStyle.Solid

                        ' Legend boxes for the cooling area are filled only when cooling areas
                        ' exist. Those for the extended area get the same fill and outline as the
                        ' area itself, and only when extended areas exist.
                        If Not IsNothing(gbRettangoliLegenda) And gbIsSingleComp = True Then
                            ' solo per monoblocchi e chiller
                            ' stampo i rettangoli del cooling
                            For i = 0 To gbRettangoliLegenda.Count - 1
                                If gbCampoCooling.Count > 0 Then e.Graphics.FillPath(Brushes.LightSteelBlue, gbRettangoliLegenda(i))
                            Next
                        End If

                        ' stampo rettangoli legenda area extended
                        If Not IsNothing(gbRettangoliLegenda2) And gbIsSingleComp = True Then
                            For i = 0 To gbRettangoliLegenda2.Count - 1

                                If gbCampoExtd.Count > 0 Then
                                    e.Graphics.FillPath(Brushes.PeachPuff, gbRettangoliLegenda2(i))
                                    e.Graphics.DrawPath(MyPen, gbRettangoliLegenda2(i))
                                End If
                            Next
                        End If
                    End If

                    'stampa puntoSelezionato
                    If Not IsNothing(gbPuntoSelezionato) Then
                        ' The selected operating point is outlined and filled in red last, so it
                        ' stays on top of the chart.
                        MyPen.Color = Color.Red
                        e.Graphics.DrawPath(MyPen, gbPuntoSelezionato)
                        e.Graphics.FillPath(Brushes.Red, gbPuntoSelezionato)
                    End If

                End If

                ' rireimposta per sicurezza margini errati nella legenda
                GestisciAppEnvelope(pBox_AppEnvelope)
                ' rireimposta l'eventuale punto selezionato dall'utente ripassandogli la vecchia x
                GestisciPuntoSelezione(0)

                e.Graphics.DrawRectangle(Pens.SteelBlue, rettFigura)

                e.Graphics.ResetTransform()
                ' The chart's top was one row above YposAppoggio, so this Y is the chart's bottom
                ' edge. With a 317-high chart that is YposAppoggio + 303, where the output band
                ' starts.
                YposSystem = YposAppoggio + rettFigura.Height - dim_font11
                ' The output band spans the full width and is 21 units high; tentative data gets a
                ' different title.
                e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, CInt(dim_font11 * 1.5))
                If TentDataPrint Then
                    e.Graphics.DrawString("Output data - WELREVIO TENTATIVE DATA", MyFont22b, Brushes.White, MyLeft2, YposSystem)
                Else
                    e.Graphics.DrawString(gbDizionario.Desc2(228), MyFont22b, Brushes.White, MyLeft2, YposSystem)
                End If

                YposSystem += CInt(dim_font11 * 1.5)

                ' YposTitle keeps the top of the output table, so the extra columns printed later
                ' restart from the same Y.
                YposTitle = YposSystem

                e.Graphics.DrawString(gbDizionario.Desc2(4002) & " :", MyFont16b, Brushes.Black, MyLeft2, YposSystem)

                ' The main column header is cut at the first space, keeping two words when the
                ' text contains HD or MT. A header "P1 (-10°C /45°C)" prints as "P1".
                If Not tblPerformance.Columns(1).HeaderCell.Value.ToString.Contains("HD") And Not tblPerformance.Columns(1).HeaderCell.Value.ToString.Contains("MT") Then
                    e.Graphics.DrawString(tblPerformance.Columns(1).HeaderCell.Value.ToString.Split(" ")(0), MyFont16b, Brushes.Black, prestazione, YposSystem, MyFormat)
                Else
                    e.Graphics.DrawString(tblPerformance.Columns(1).HeaderCell.Value.ToString.Split(" ")(0) & " " & tblPerformance.Columns(1).HeaderCell.Value.ToString.Split(" ")(1), MyFont16b, Brushes.Black, prestazione, YposSystem, MyFormat)
                End If

                YposSystem += dim_font11

                e.Graphics.DrawString(gbDizionario.Desc2(2071) & " :", MyFont14, Brushes.Black, MyLeft2, YposSystem)
                If numColonne = 1 Then
                    ' With a single column, the sub-heading comes from the details header: its
                    ' second and third space-separated words, with the brackets trimmed, are
                    ' joined. "P1 (-10°C /45°C)" gives "-10°C/45°C". When a word equals HD or MT,
                    ' the words used shift one place. Headers of two words or fewer print no
                    ' sub-heading.
                    ArrayPrestazione = frm_info.tblPerformanceDetails.Columns(0).HeaderCell.Value.Split(" ")
                    If ArrayPrestazione.Length > 2 Then
                        If Not ArrayPrestazione.Contains("HD") And Not ArrayPrestazione.Contains("MT") Then
                            e.Graphics.DrawString(ArrayPrestazione(1).Trim("("c) & ArrayPrestazione(2).Trim(")"c), MyFont14, Brushes.Black, prestazione, YposSystem, MyFormat)
                        Else
                            e.Graphics.DrawString(ArrayPrestazione(2).Trim("("c) & ArrayPrestazione(3).Trim(")"c), MyFont14, Brushes.Black, prestazione, YposSystem, MyFormat)
                        End If
                    End If
                End If
                ' Half a row (7 units) separates the column headings from the first row.
                YposSystem += CInt(dim_font11 * 0.5)


                ' Rows 10, 12, 13, 14 and 16 are never printed. Rows 9, 11, 17, 24 and 29 have
                ' their own branches below, and every other row takes the general branch.
                For i = 0 To tblPerformance.Rows.Count - 1
                    If i <> 9 And i <> 10 And i <> 11 And i <> 12 And i <> 13 And i <> 14 And i <> 16 And i <> 17 And i <> 24 And i <> 29 Then
                        YposSystem += dim_font11
                        If i = 0 Then
                            ' Row 0 opens with the thick rule 3.5 units above its text.
                            e.Graphics.DrawLine(MyPen2, MyLeft2, CInt(YposSystem - 0.25 * dim_font11), MyRight2, CInt(YposSystem - 0.25 * dim_font11))
                        Else
                            If linea_P1P2P3 Then
                                ' Separators move with the wrap of the row above. CInt(True) is -1
                                ' in VB, so after a wrapped row the rule drops 1.4 units (14 * -1
                                ' * 0.1 is subtracted). After a one-line row the offset is 0.
                                e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))
                            End If
                        End If
                        ' A header wider than the label column (210 units with the numbers above)
                        ' is flagged in the shared testoAcapo array and drawn wrapped by
                        ' StringACapo. The flag is kept under the row index, so later columns and
                        ' pages reuse it to keep their values level.
                        sizeTesto = Size.Round(e.Graphics.MeasureString(tblPerformance.Rows(i).HeaderCell.Value, MyFont14, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        testoAcapo(i) = sizeTesto.Width > MyProdInfoHalf1 - MyLeft2
                        e.Graphics.DrawString(StringACapo(tblPerformance.Rows(i).HeaderCell.Value, maxCaratteri, MyFont14, testoAcapo(i)), MyFont14, Brushes.Black, MyLeft2, YposSystem)

                        ' Values of a wrapped row are drawn half a row lower, between its two text
                        ' lines: 0 - (-1) * 0.5 * 14 = +7 units.
                        e.Graphics.DrawString(tblPerformance(0, i).Value, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat2)
                        ' A value equal to dictionary entry 2116 followed by a space prints as a
                        ' dash.
                        If tblPerformance(1, i).Value = gbDizionario.Desc2(2116) & " " Then
                            e.Graphics.DrawString("-", MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                        Else
                            e.Graphics.DrawString(tblPerformance(1, i).Value, MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                        End If

                        ' A wrapped row pushes the next row down. Y minus 14 * -1 * 0.8 adds 11.2,
                        ' which the Integer Y stores as 11, so a two-line row takes 25 units
                        ' instead of 14.
                        YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                        ' After row 15, an extra row with the maximum discharge temperature
                        ' setting is inserted. This happens when the additional oil cooler choice
                        ' at index 1 is selected and the oil cooling capacity is positive. The
                        ' row's wrap flag is kept in the spare testoAcapo slot at Rows.Count.
                        If i = 15 Then

                            e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))

                            If box_AdditionalOilCooler.SelectedIndex = 1 And Ciclo.PTotalComp.OilCoolingCapacity_FS > 0 Then
                                YposSystem += dim_font11

                                e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))

                                sizeTesto = Size.Round(e.Graphics.MeasureString(gbDizionario.Desc2(98) & ", " & gbDizionario.Desc2(264), MyFont14, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                                testoAcapo(tblPerformance.Rows.Count) = sizeTesto.Width > MyProdInfoHalf1 - MyLeft2
                                e.Graphics.DrawString(StringACapo(gbDizionario.Desc2(98) & ", " & gbDizionario.Desc2(264), maxCaratteri, MyFont14, testoAcapo(tblPerformance.Rows.Count)), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                                e.Graphics.DrawString(ud_maxTdis.Value, MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(tblPerformance.Rows.Count)) * 0.5 * dim_font11, MyFormat)
                                e.Graphics.DrawString(gbUM(5).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem - CInt(testoAcapo(tblPerformance.Rows.Count)) * 0.5 * dim_font11, MyFormat2)
                            End If
                            YposSystem -= dim_font11 * CInt(testoAcapo(tblPerformance.Rows.Count)) * 0.8
                        End If

                    ElseIf i = 9 Then
                        ' Row 9 prints only for motor-driven compressors, with its own dictionary
                        ' label and the cycle's motor connection text.
                        If Ciclo.PTotalComp.WithMotor = True Then
                            YposSystem += dim_font11
                            e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))

                            sizeTesto = Size.Round(e.Graphics.MeasureString(gbDizionario.Desc2(3008), MyFont14, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                            testoAcapo(i) = sizeTesto.Width > MyProdInfoHalf1 - MyLeft2
                            e.Graphics.DrawString(StringACapo(gbDizionario.Desc2(3008), maxCaratteri, MyFont14, testoAcapo(i)), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                            e.Graphics.DrawString(tblPerformance(0, i).Value, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat2)
                            If Ciclo.PTotalComp.MotorConnessione = gbDizionario.Desc2(2116) Then
                                e.Graphics.DrawString("-", MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                            Else
                                e.Graphics.DrawString(Ciclo.PTotalComp.MotorConnessione, MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                            End If

                            YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8

                        End If
                    ElseIf i = 17 Then
                        ' Row 17 prints only while the economizer input is visible.
                        If ecodesignEnVisible Then
                            YposSystem += dim_font11
                            e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))
                            sizeTesto = Size.Round(e.Graphics.MeasureString(tblPerformance.Rows(i).HeaderCell.Value, MyFont14, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                            testoAcapo(i) = sizeTesto.Width > MyProdInfoHalf1 - MyLeft2
                            e.Graphics.DrawString(StringACapo(tblPerformance.Rows(i).HeaderCell.Value, maxCaratteri, MyFont14, testoAcapo(i)), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                            e.Graphics.DrawString(tblPerformance(0, i).Value, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat2)
                            If tblPerformance(1, i).Value = gbDizionario.Desc2(2116) & " " Then
                                e.Graphics.DrawString("-", MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                            Else
                                e.Graphics.DrawString(tblPerformance(1, i).Value, MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                            End If

                            YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                        End If
                    ElseIf i = 24 Or i = 29 Then
                        ' Rows 24 and 29 follow the economizer state. With a single column, the
                        ' row that matches the state prints only the first word of its value. The
                        ' other row, or either row when there are several columns, prints as a
                        ' normal row.
                        If ((i = 29 And ecodesignEnVisible) Or (i = 24 And Not ecodesignEnVisible)) And numColonne = 1 Then
                            YposSystem += dim_font11
                            e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))
                            sizeTesto = Size.Round(e.Graphics.MeasureString(tblPerformance.Rows(i).HeaderCell.Value, MyFont14, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                            testoAcapo(i) = sizeTesto.Width > MyProdInfoHalf1 - MyLeft2
                            e.Graphics.DrawString(StringACapo(tblPerformance.Rows(i).HeaderCell.Value, maxCaratteri, MyFont14, testoAcapo(i)), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                            e.Graphics.DrawString(tblPerformance(0, i).Value, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat2)
                            e.Graphics.DrawString(tblPerformance(1, i).Value.ToString.Split(" ")(0), MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                            YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                        Else
                            YposSystem += dim_font11
                            If linea_P1P2P3 Then
                                e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))
                            End If
                            sizeTesto = Size.Round(e.Graphics.MeasureString(tblPerformance.Rows(i).HeaderCell.Value, MyFont14, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                            testoAcapo(i) = sizeTesto.Width > MyProdInfoHalf1 - MyLeft2
                            e.Graphics.DrawString(StringACapo(tblPerformance.Rows(i).HeaderCell.Value, maxCaratteri, MyFont14, testoAcapo(i)), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                            e.Graphics.DrawString(tblPerformance(0, i).Value, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat2)
                            If tblPerformance(1, i).Value = gbDizionario.Desc2(2116) & " " Then
                                e.Graphics.DrawString("-", MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                            Else
                                e.Graphics.DrawString(tblPerformance(1, i).Value, MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                            End If

                            YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                        End If
                    ElseIf i = 11 Then
                        ' Row 11 always prints. Its value is cut to the first word with commas
                        ' trimmed, then " RSH" and ", ECO" are appended when the text contains
                        ' dictionary entries 2200 and 2118. "Y, abc" gives "Y".
                        YposSystem += dim_font11
                        e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))
                        sizeTesto = Size.Round(e.Graphics.MeasureString(tblPerformance.Rows(i).HeaderCell.Value, MyFont14, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        testoAcapo(i) = sizeTesto.Width > MyProdInfoHalf1 - MyLeft2
                        e.Graphics.DrawString(StringACapo(tblPerformance.Rows(i).HeaderCell.Value, maxCaratteri, MyFont14, testoAcapo(i)), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                        e.Graphics.DrawString(tblPerformance(0, i).Value, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat2)
                        If tblPerformance(1, i).Value = gbDizionario.Desc2(2116) & " " Then
                            e.Graphics.DrawString("-", MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                        Else
                            Dim ArrayMotConn As String()
                            ArrayMotConn = tblPerformance(1, i).Value.Split(" ")
                            Dim MotConn As String
                            MotConn = ArrayMotConn(0).Trim(",")
                            If tblPerformance(1, i).Value.ToString.Contains(gbDizionario.Desc2(2200)) Then
                                MotConn &= " RSH"
                            End If
                            If tblPerformance(1, i).Value.ToString.Contains(gbDizionario.Desc2(2118)) Then
                                MotConn &= ", ECO"
                            End If
                            e.Graphics.DrawString(MotConn, MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                        End If
                        YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                    End If

                    ' yposOh tracks where the table's closing rule goes. It takes the Y reached at
                    ' the first empty-value row of a run, or at the last row, and any row with a
                    ' value clears it. Trailing empty rows therefore fall below the rule.
                    If tblPerformance(1, i).Value = Nothing Or i = tblPerformance.Rows.Count - 1 Then
                        If yposOh = 0 Then
                            yposOh = YposSystem
                        End If
                    Else
                        yposOh = 0
                    End If
                    If i > 24 And Not ecodesignEnVisible Then
                        linea_P1P2P3 = False
                    End If
                Next

                ' With the economizer visible, the closing rule is pushed one row lower.
                If ecodesignEnVisible Then
                    yposOh += dim_font11
                End If

                e.Graphics.DrawLine(MyPen2, MyLeft2, yposOh, MyRight2, yposOh)
                Dim lastCompParamLenght1 As Integer
                ' Extra columns are right-aligned at MyProdInfoHalf2 + col * width, so the main
                ' value column counts as col 1. With a width of 112.5: col 2 sits at 555, col 3 at
                ' 667.5 and col 4 at 780, the right edge. Column col reads details column col - 2.
                If numColonne > 1 Then
                    lastCompParamLenght1 = Math.Min(lastCompParamLenght, numColonne)
                    For col As Integer = 2 To lastCompParamLenght1
                        YposSystem = YposTitle
                        ' Each column header follows the same rules as the main header: first word
                        ' (two with HD or MT), then the joined bracket parts as a sub-heading.
                        ArrayPrestazione = frm_info.tblPerformanceDetails.Columns(col - 2).HeaderCell.Value.Split(" ")

                        If Not ArrayPrestazione.Contains("HD") And Not ArrayPrestazione.Contains("MT") Then
                            e.Graphics.DrawString(ArrayPrestazione(0), MyFont16b, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem, MyFormat)
                        Else
                            e.Graphics.DrawString(ArrayPrestazione(0) & " " & ArrayPrestazione(1), MyFont16b, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem, MyFormat)
                        End If
                        YposSystem += dim_font11
                        If ArrayPrestazione.Length > 2 Then
                            If Not ArrayPrestazione.Contains("HD") And Not ArrayPrestazione.Contains("MT") Then
                                e.Graphics.DrawString(ArrayPrestazione(1).Trim("("c) & ArrayPrestazione(2).Trim(")"c), MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem, MyFormat)
                            Else
                                e.Graphics.DrawString(ArrayPrestazione(2).Trim("("c) & ArrayPrestazione(3).Trim(")"c), MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem, MyFormat)
                            End If
                        End If

                        YposSystem += CInt(dim_font11 * 0.5)
                        ' Rows follow the same skip list and the same Y steps as the main column
                        ' and use the wrap flags set there, so each value stays level with its
                        ' label.
                        For i = 0 To tblPerformance.Rows.Count - 1
                            If i <> 9 And i <> 10 And i <> 11 And i <> 12 And i <> 13 And i <> 14 And i <> 16 And i <> 17 And i <> 24 And i <> 29 Then
                                YposSystem += dim_font11
                                e.Graphics.DrawString(frm_info.tblPerformanceDetails(col - 2, i).Value, MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8

                                If i = 15 Then
                                    If box_AdditionalOilCooler.SelectedIndex = 1 And Ciclo.PTotalComp.OilCoolingCapacity_FS > 0 Then
                                        YposSystem += dim_font11
                                        e.Graphics.DrawString(ud_maxTdis.Value, MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(tblPerformance.Rows.Count)) * 0.5 * dim_font11, MyFormat)
                                        YposSystem -= dim_font11 * CInt(testoAcapo(tblPerformance.Rows.Count)) * 0.8
                                    End If
                                End If
                            ElseIf i = 9 Then
                                If Ciclo.PTotalComp.WithMotor = True Then
                                    YposSystem += dim_font11

                                    Try
                                        ' Row 9 shows the fourth slash-separated field of the
                                        ' detail value, so "a/b/c/d" gives "d". A value with fewer
                                        ' fields throws, and the whole value is printed instead.
                                        e.Graphics.DrawString(frm_info.tblPerformanceDetails(col - 2, i).Value.Split("/")(3), MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                    Catch ex As Exception
                                        e.Graphics.DrawString(frm_info.tblPerformanceDetails(col - 2, i).Value, MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                    End Try

                                    YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                                End If
                            ElseIf i = 17 Then
                                If ecodesignEnVisible Then
                                    YposSystem += dim_font11
                                    e.Graphics.DrawString(frm_info.tblPerformanceDetails(col - 2, i).Value, MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                    YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                                End If
                            ElseIf i = 24 Or i = 29 Then
                                YposSystem += dim_font11
                                ' Empty cells in rows 24 and 29 still advance Y, so later rows
                                ' stay aligned.
                                If frm_info.tblPerformanceDetails(col - 2, i).Value <> Nothing Then
                                    If (i = 29 And ecodesignEnVisible) Or (i = 24 And Not ecodesignEnVisible) Then
                                        e.Graphics.DrawString(frm_info.tblPerformanceDetails(col - 2, i).Value.ToString.Split(" ")(0), MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                    Else
                                        e.Graphics.DrawString(frm_info.tblPerformanceDetails(col - 2, i).Value, MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                    End If
                                End If
                                YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                            ElseIf i = 11 Then
                                YposSystem += dim_font11
                                Dim MotConn() As String = {""}
                                If frm_info.tblPerformanceDetails(col - 2, i).Value <> Nothing Then

                                    MotConn = frm_info.tblPerformanceDetails(col - 2, i).Value.Split(" ")
                                    Dim MotConn1 As String
                                    MotConn1 = MotConn(0).Trim(",")
                                    If frm_info.tblPerformanceDetails(col - 2, i).Value.ToString.Contains(gbDizionario.Desc2(2200)) Then
                                        MotConn1 &= " RSH"
                                    End If
                                    If frm_info.tblPerformanceDetails(col - 2, i).Value.ToString.Contains(gbDizionario.Desc2(2118)) Then
                                        MotConn1 &= ", ECO"
                                    End If
                                    e.Graphics.DrawString(MotConn1, MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                End If
                                YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                            End If
                        Next
                    Next

                End If

                Dim compCiclo As Compressor
                If Not gbIsAirCondUnit Then
                    compCiclo = Compressori(Ciclo(1).Compressor, "index")
                Else
                    compCiclo = gbUnitàCondensantiAria.Compressori(Ciclo(1).Compressor, "index")
                End If

                If gbIsAirCondUnit Then
                    ' For air-cooled units the SEPR label sits halfway between the closing rule
                    ' and the top of the notes area. With MyBottom 1014, no economizer (offset 56)
                    ' and yposOh 700: (1014 - 154 - 56 + 700) / 2 - 4.2 = 747.8, rounded to 748.
                    YposSystem = CInt((MyBottom - 11 * dim_font11 - offset_linea_SuperHeat + yposOh) / 2 - dim_font11 * 0.3)
                    e.Graphics.DrawString(lbl_SEPR.Text, MyFont16b, Brushes.Black, MyLeft2, YposSystem)
                End If

                'inserimento note
                '********************************************
                Dim compresso As ListWelrevioCompressors
                compresso = New ListWelrevioCompressors

                If gbIsAirCondUnit = False Then
                    compresso = Compressori
                Else
                    compresso = gbUnitàCondensantiAria.Compressori
                End If

                ' Top of the references and certifications block: five rows above MyBottom when
                ' notes print. When there are no notes it moves up to where the notes would start,
                ' eleven rows above.
                Dim YposLong As Integer = MyBottom - 5 * dim_font11 - offset_linea_SuperHeat

                ' The notes block prints when the main note has text or any of the three extra
                ' note labels is visible.
                If lbl_note.Text <> "" Or lbl_note_RSH.Visible Or lbl_outProd.Visible Or lbl_note_TminOil.Visible Then
                    YposSystem = MyBottom - 11 * dim_font11 - offset_linea_SuperHeat
                    e.Graphics.DrawString("Note:", MyFont22b, Brushes.SteelBlue, MyLeft2, YposSystem)
                    YposSystem += CInt(dim_font11 * 1.5)

                    If lbl_note.Text <> "" Then
                        Dim Note_ref As String()
                        ' The note is split on carriage returns. For two to five pieces, every
                        ' piece but the last prints as a bullet, so three pieces print the first
                        ' two. Under warning_A2L, the last printed piece is indented without a
                        ' dash. Any other piece count prints the whole text on one line.
                        Note_ref = Split(lbl_note.Text, vbCr)
                        If Note_ref.Count = 2 Then
                            e.Graphics.DrawString(" -  " & Note_ref(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                            YposSystem += dim_font11

                        ElseIf Note_ref.Count = 3 Then
                            e.Graphics.DrawString(" -  " & Note_ref(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                            YposSystem += dim_font11
                            If Not warning_A2L Then
                                e.Graphics.DrawString(" -  " & Note_ref(1), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                                YposSystem += dim_font11
                            Else
                                e.Graphics.DrawString("    " & Note_ref(1), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                                YposSystem += dim_font11
                            End If

                        ElseIf Note_ref.Count = 4 Then
                            e.Graphics.DrawString(" -  " & Note_ref(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                            YposSystem += dim_font11
                            e.Graphics.DrawString(" -  " & Note_ref(1), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                            YposSystem += dim_font11
                            If Not warning_A2L Then
                                e.Graphics.DrawString(" -  " & Note_ref(2), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                                YposSystem += dim_font11
                            Else
                                e.Graphics.DrawString("    " & Note_ref(2), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                                YposSystem += dim_font11
                            End If

                        ElseIf Note_ref.Count = 5 Then
                            e.Graphics.DrawString(" -  " & Note_ref(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                            YposSystem += dim_font11
                            e.Graphics.DrawString(" -  " & Note_ref(1), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                            YposSystem += dim_font11
                            e.Graphics.DrawString(" -  " & Note_ref(2), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                            YposSystem += dim_font11
                            If Not warning_A2L Then
                                e.Graphics.DrawString(" -  " & Note_ref(3), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                                YposSystem += dim_font11
                            Else
                                e.Graphics.DrawString("    " & Note_ref(3), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                                YposSystem += dim_font11
                            End If

                        Else
                            e.Graphics.DrawString(" -  " & lbl_note.Text, MyFont14, Brushes.Black, MyLeft2, YposSystem)
                            YposSystem += dim_font11
                        End If
                    End If

                    ' Each extra note prints only when its label is both visible and non-empty.
                    If lbl_note_RSH.Text <> "" And lbl_note_RSH.Visible Then
                        e.Graphics.DrawString(" -  " & lbl_note_RSH.Text, MyFont14, Brushes.Black, MyLeft2, YposSystem)
                        YposSystem += dim_font11
                    End If

                    If lbl_outProd.Text <> "" And lbl_outProd.Visible Then
                        e.Graphics.DrawString(" -  " & lbl_outProd.Text, MyFont14, Brushes.Black, MyLeft2, YposSystem)
                        YposSystem += dim_font11
                    End If

                    If lbl_note_TminOil.Text <> "" And lbl_note_TminOil.Visible Then
                        e.Graphics.DrawString(" -  " & lbl_note_TminOil.Text, MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    End If
                Else
                    ' Without notes, the references and certifications take the notes' place.
                    YposLong = MyBottom - 11 * dim_font11 - offset_linea_SuperHeat
                End If

                'cifre riferimenti
                '********************************************

                sizeTesto = Size.Round(e.Graphics.MeasureString(lbl_Title_ref.Text, MyFont14, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))

                YposSystem = YposLong

                Dim MyLeft3 As Single
                ' The reference block starts a third of the way right of centre and moves left if
                ' needed so the reference title fits before MyRight2: 425 + 355 / 3 = 543.3, or
                ' 480 for a 300-wide title.
                MyLeft3 = Math.Min(MyCenter + (MyRight2 - MyCenter) * 1 / 3, MyRight2 - sizeTesto.Width)
                e.Graphics.DrawString(gbDizionario.Desc2(187) & ":", MyFont22b, Brushes.SteelBlue, MyLeft3, YposSystem)
                YposSystem += CInt(dim_font11 * 1.5)

                e.Graphics.DrawString(lbl_Title_ref.Text, MyFont14, Brushes.Black, MyLeft3, YposSystem)
                YposSystem += dim_font11
                e.Graphics.DrawString(lbl_OH_ref.Text, MyFont14, Brushes.Black, MyLeft3, YposSystem)
                YposSystem += dim_font11
                e.Graphics.DrawString(lbl_SC_ref.Text, MyFont14, Brushes.Black, MyLeft3, YposSystem)

                'cifre certificazioni
                '********************************************
                YposSystem = YposLong
                ' Certification labels 1 to 3 are looked up by name in Panel8; only non-empty ones
                ' print, each one row lower.
                e.Graphics.DrawString(gbDizionario.Desc2(188) & ": ", MyFont22b, Brushes.SteelBlue, MyLeft2, YposSystem)
                YposSystem += CInt(dim_font11 * 0.5)
                Dim HasAnelli As Label
                For x As Integer = 1 To 3
                    HasAnelli = DirectCast(Panel8.Controls("lbl_cert_" & x), Label)
                    If HasAnelli.Text <> "" Then
                        YposSystem += dim_font11
                        e.Graphics.DrawString(HasAnelli.Text, MyFont16i, Brushes.Black, MyLeft2, YposSystem)
                    End If
                Next


                'inserimento logo certificazioni
                '********************************************
                Try
                    ' Logos go side by side, 5 units apart, starting 24 units below the last
                    ' certification line. Any failure while fetching or drawing them is caught, so
                    ' the rest of the page still prints.
                    YposSystem += dim_font11 + 10
                    Dim offSetlogos As Integer = 0
                    LibreriaUtility.RecuperaImmagine(pbox_certification_1, bmpCert)
                    ' Each logo takes the width of the image in its on-screen picture box and a
                    ' height from the logo's own aspect ratio. If that passes MyBottom - 5, the
                    ' height is cut to the space left and the width rescaled. An 80-wide box and a
                    ' 400x200 logo give 80x40, but at Y 990 with MyBottom 1014 the size becomes
                    ' 38x19.
                    rettFigura = New Rectangle(MyLeft2, YposSystem, bmpCert.Width, CInt(gbLogo_1.Height * bmpCert.Width / gbLogo_1.Width))
                    If (YposSystem + rettFigura.Height) > MyBottom - 5 Then
                        rettFigura = New Rectangle(MyLeft2, YposSystem, CInt(gbLogo_1.Width * (MyBottom - 5 - YposSystem) / gbLogo_1.Height), MyBottom - 5 - YposSystem)
                    End If
                    offSetlogos = rettFigura.X + rettFigura.Width
                    e.Graphics.DrawImage(gbLogo_1, rettFigura)

                    LibreriaUtility.RecuperaImmagine(pbox_certification_2, bmpCert)
                    rettFigura = New Rectangle(offSetlogos + 5, YposSystem, bmpCert.Width, CInt(gbLogo_2.Height * bmpCert.Width / gbLogo_2.Width))
                    If (YposSystem + rettFigura.Height) > MyBottom - 5 Then
                        rettFigura = New Rectangle(offSetlogos + 5, YposSystem, CInt(gbLogo_2.Width * (MyBottom - 5 - YposSystem) / gbLogo_2.Height), MyBottom - 5 - YposSystem)
                    End If
                    offSetlogos = rettFigura.X + rettFigura.Width
                    e.Graphics.DrawImage(gbLogo_2, rettFigura)

                    LibreriaUtility.RecuperaImmagine(pbox_certification_3, bmpCert)
                    rettFigura = New Rectangle(offSetlogos + 5, YposSystem, bmpCert.Width, CInt(gbLogo_3.Height * bmpCert.Width / gbLogo_3.Width))
                    If (YposSystem + rettFigura.Height) > MyBottom - 5 Then
                        rettFigura = New Rectangle(offSetlogos + 5, YposSystem, CInt(gbLogo_3.Width * (MyBottom - 5 - YposSystem) / gbLogo_3.Height), MyBottom - 5 - YposSystem)
                    End If
                    e.Graphics.DrawImage(gbLogo_3, rettFigura)
                    YposSystem += rettFigura.Height

                Catch
                End Try

            End If


            'CONTINUAZIONE INTESTAZIONE SUCCESSIVA PER GLI ALTRI COMPRESSORI

            If gbIndexPage > 1 And gbIndexPage <= Math.Ceiling((numColonne - lastCompParamLenght) / (2 * (lastCompParamLenght - 1))) + 1 Then
                ' Continuation pages carry the columns that did not fit. numColonne first loses
                ' the columns printed on earlier continuation pages, two blocks of
                ' lastCompParamLenght - 1 per page. It then loses one block per pass below.
                numColonne -= 2 * (lastCompParamLenght - 1) * (gbIndexPage - 2)
                Dim contadoreN_pratature_intermedieReale As Integer = 0
                Dim MyTemp As Boolean = False
                Dim lastCompParamLenght1 As Integer
                Dim lenExternal_2 As Integer
                For lenExternal_2 = 1 To 2
                    linea_P1P2P3 = True
                    numColonne -= (lastCompParamLenght - 1)
                    ' Two blocks per page. The first keeps the current Y; the second starts at
                    ' (MyBottom + 142) / 2 or lower, which is 578 for MyBottom 1014.
                    YposSystem = CInt(Math.Max((lenExternal_2 - 1) * (MyBottom + 142) / 2, CDbl(YposSystem)))
                    ' In the first block, with the economizer visible, more than three wrapped
                    ' headers switch on MyTemp, a tighter layout without the extra gaps and top
                    ' rule. It stays off when fewer columns remain than a block holds: numColonne
                    ' 8 less 4 leaves 4, and 4 / 5 < 1.
                    If lenExternal_2 = 1 And ecodesignEnVisible Then
                        For w As Integer = 0 To testoAcapo.Count - 1
                            If testoAcapo(w) Then
                                contadoreN_pratature_intermedieReale += 1
                            End If
                            If contadoreN_pratature_intermedieReale > 3 Then
                                MyTemp = True
                                Exit For
                            End If
                        Next
                        If numColonne / lastCompParamLenght < 1 Then
                            MyTemp = False
                        End If
                    End If

                    ' In the tight layout, the gap before the block, the thick top rule and the
                    ' half-row gap under the headings are all left out.
                    If Not MyTemp Then
                        YposSystem += dim_font11
                    End If

                    YposTitle = YposSystem

                    ' A block prints only while more than one column remains, main column
                    ' included.
                    If numColonne > 1 Then
                        If Not MyTemp Then
                            e.Graphics.DrawLine(MyPen2, MyLeft2, CInt(YposSystem - 0.25 * dim_font11), MyRight2, CInt(YposSystem - 0.25 * dim_font11))
                        End If
                        e.Graphics.DrawString(gbDizionario.Desc2(4002) & " :", MyFont16b, Brushes.Black, MyLeft2, YposSystem)
                        ' Here the main column header is printed whole, not cut at the first space
                        ' as on page 1.
                        e.Graphics.DrawString(tblPerformance.Columns(1).HeaderCell.Value, MyFont16b, Brushes.Black, prestazione, YposSystem, MyFormat)
                        YposSystem += dim_font11
                        e.Graphics.DrawString(gbDizionario.Desc2(2071) & " :", MyFont14, Brushes.Black, MyLeft2, YposSystem)
                        If Not MyTemp Then
                            YposSystem += CInt(dim_font11 * 0.5)
                        End If


                        For i = 0 To tblPerformance.Rows.Count - 1
                            If i <> 9 And i <> 10 And i <> 11 And i <> 12 And i <> 13 And i <> 14 And i <> 16 And i <> 17 And i <> 24 And i <> 29 Then
                                YposSystem += dim_font11
                                If i = 0 Then
                                    ' CInt(MyTemp) is -1 when True. The opening rule therefore
                                    ' sits 3.5 units above the first row in the normal layout and
                                    ' right at its top in the tight layout.
                                    e.Graphics.DrawLine(MyPen2, MyLeft2, CInt(YposSystem - 0.25 * dim_font11 * (1 + CInt(MyTemp))), MyRight2, CInt(YposSystem - 0.25 * dim_font11 * (1 + CInt(MyTemp))))
                                Else
                                    If linea_P1P2P3 Then
                                        e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))
                                    End If
                                End If
                                e.Graphics.DrawString(StringACapo(tblPerformance.Rows(i).HeaderCell.Value, maxCaratteri, MyFont14, testoAcapo(i)), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                                e.Graphics.DrawString(tblPerformance(0, i).Value, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat2)
                                If tblPerformance(1, i).Value = gbDizionario.Desc2(2116) & " " Then
                                    e.Graphics.DrawString("-", MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                Else
                                    e.Graphics.DrawString(tblPerformance(1, i).Value, MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                End If
                                YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                                If i = 15 Then

                                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))
                                    If box_AdditionalOilCooler.SelectedIndex = 1 And Ciclo.PTotalComp.OilCoolingCapacity_FS > 0 Then
                                        YposSystem += dim_font11
                                        e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))
                                        e.Graphics.DrawString(StringACapo(gbDizionario.Desc2(98) & ", " & gbDizionario.Desc2(264), maxCaratteri, MyFont14, testoAcapo(tblPerformance.Rows.Count)), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                                        e.Graphics.DrawString(ud_maxTdis.Value, MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(tblPerformance.Rows.Count)) * 0.5 * dim_font11, MyFormat)
                                        e.Graphics.DrawString(gbUM(5).Unità, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem - CInt(testoAcapo(tblPerformance.Rows.Count)) * 0.5 * dim_font11, MyFormat2)
                                    End If
                                    YposSystem -= dim_font11 * CInt(testoAcapo(tblPerformance.Rows.Count)) * 0.8
                                End If
                            ElseIf i = 9 Then
                                If Ciclo.PTotalComp.WithMotor = True Then
                                    YposSystem += dim_font11
                                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))
                                    e.Graphics.DrawString(StringACapo(gbDizionario.Desc2(3008), maxCaratteri, MyFont14, testoAcapo(i)), MyFont14, Brushes.Black, MyLeft2, YposSystem)

                                    e.Graphics.DrawString(tblPerformance(0, i).Value, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat2)
                                    If Ciclo.PTotalComp.MotorConnessione = gbDizionario.Desc2(2116) Then
                                        e.Graphics.DrawString("-", MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                    Else
                                        e.Graphics.DrawString(Ciclo.PTotalComp.MotorConnessione, MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                    End If

                                    YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                                End If
                            ElseIf i = 17 Then
                                If ecodesignEnVisible Then
                                    YposSystem += dim_font11
                                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))
                                    e.Graphics.DrawString(StringACapo(tblPerformance.Rows(i).HeaderCell.Value, maxCaratteri, MyFont14, testoAcapo(i)), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                                    e.Graphics.DrawString(tblPerformance(0, i).Value, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat2)
                                    If tblPerformance(1, i).Value = gbDizionario.Desc2(2116) & " " Then
                                        e.Graphics.DrawString("-", MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                    Else
                                        e.Graphics.DrawString(tblPerformance(1, i).Value, MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                    End If

                                    YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                                End If
                            ElseIf i = 24 Or i = 29 Then
                                If ((i = 29 And ecodesignEnVisible) Or (i = 24 And Not ecodesignEnVisible)) And numColonne = 1 Then
                                    YposSystem += dim_font11
                                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))
                                    e.Graphics.DrawString(StringACapo(tblPerformance.Rows(i).HeaderCell.Value, maxCaratteri, MyFont14, testoAcapo(i)), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                                    e.Graphics.DrawString(tblPerformance(0, i).Value, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat2)
                                    e.Graphics.DrawString(tblPerformance(1, i).Value.ToString.Split(" ")(0), MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                    YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                                Else
                                    YposSystem += dim_font11
                                    If linea_P1P2P3 Then
                                        e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))
                                    End If
                                    e.Graphics.DrawString(StringACapo(tblPerformance.Rows(i).HeaderCell.Value, maxCaratteri, MyFont14, testoAcapo(i)), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                                    e.Graphics.DrawString(tblPerformance(0, i).Value, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat2)
                                    If tblPerformance(1, i).Value = gbDizionario.Desc2(2116) & " " Then
                                        e.Graphics.DrawString("-", MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                    Else
                                        e.Graphics.DrawString(tblPerformance(1, i).Value, MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                    End If

                                    YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                                End If
                            ElseIf i = 11 Then
                                YposSystem += dim_font11
                                e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1), MyRight2, CSng(YposSystem - dim_font11 * CInt(testoAcapo(i - 1)) * 0.1))
                                e.Graphics.DrawString(StringACapo(tblPerformance.Rows(i).HeaderCell.Value, maxCaratteri, MyFont14, testoAcapo(i)), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                                e.Graphics.DrawString(tblPerformance(0, i).Value, MyFont14, Brushes.Black, (MyProdInfoHalf1 + MyProdInfoHalf2) / 2, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat2)
                                If tblPerformance(1, i).Value = gbDizionario.Desc2(2116) & " " Then
                                    e.Graphics.DrawString("-", MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                Else
                                    Dim ArrayMotConn As String()
                                    ArrayMotConn = tblPerformance(1, i).Value.Split(" ")
                                    Dim MotConn As String
                                    MotConn = ArrayMotConn(0).Trim(",")
                                    If tblPerformance(1, i).Value.ToString.Contains(gbDizionario.Desc2(2200)) Then
                                        MotConn &= " RSH"
                                    End If
                                    If tblPerformance(1, i).Value.ToString.Contains(gbDizionario.Desc2(2118)) Then
                                        MotConn &= ", ECO"
                                    End If
                                    e.Graphics.DrawString(MotConn, MyFont14, Brushes.Black, prestazione, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                End If
                                YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                            End If

                            If tblPerformance(1, i).Value = Nothing Or i = tblPerformance.Rows.Count - 1 Then
                                If yposOh = 0 Then
                                    yposOh = YposSystem
                                End If
                            Else
                                yposOh = 0
                            End If
                            If i > 24 And Not ecodesignEnVisible Then
                                linea_P1P2P3 = False
                            End If
                        Next

                        If ecodesignEnVisible Then
                            yposOh += dim_font11
                        End If
                        e.Graphics.DrawLine(MyPen2, MyLeft2, yposOh, MyRight2, yposOh)
                        lastCompParamLenght1 = Math.Min(lastCompParamLenght, numColonne)
                        For col As Integer = 2 To lastCompParamLenght1
                            YposSystem = YposTitle
                            ' Detail column for this block: col + (L - 1) * block + 2 * (L - 1) *
                            ' (page - 2) - 2. With L 5 on page 2, block 1 reads columns 4 to 7 and
                            ' block 2 reads columns 8 to 11. Page 3 starts at 12, after the four
                            ' columns (0 to 3) printed on page 1.
                            ArrayPrestazione = frm_info.tblPerformanceDetails.Columns(col + (lastCompParamLenght - 1) * lenExternal_2 + 2 * (lastCompParamLenght - 1) * (gbIndexPage - 2) - 2).HeaderCell.Value.Split(" ")
                            e.Graphics.DrawString(ArrayPrestazione(0), MyFont16b, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem, MyFormat)
                            YposSystem += dim_font11
                            If ArrayPrestazione.Length > 2 Then
                                e.Graphics.DrawString(ArrayPrestazione(1).Trim("("c) & ArrayPrestazione(2).Trim(")"c), MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem, MyFormat)
                            End If
                            If Not MyTemp Then
                                YposSystem += CInt(dim_font11 * 0.5)
                            End If

                            ' Values use the wrap flags stored on page 1, so rows stay level with
                            ' the labels printed in this block.
                            For i = 0 To tblPerformance.Rows.Count - 1
                                If i <> 9 And i <> 10 And i <> 11 And i <> 12 And i <> 13 And i <> 14 And i <> 16 And i <> 17 And i <> 24 And i <> 29 Then
                                    YposSystem += dim_font11
                                    e.Graphics.DrawString(frm_info.tblPerformanceDetails(col + (lastCompParamLenght - 1) * lenExternal_2 + 2 * (lastCompParamLenght - 1) * (gbIndexPage - 2) - 2, i).Value, MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                    YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8

                                    If i = 15 Then
                                        If box_AdditionalOilCooler.SelectedIndex = 1 And Ciclo.PTotalComp.OilCoolingCapacity_FS > 0 Then
                                            YposSystem += dim_font11
                                            e.Graphics.DrawString(ud_maxTdis.Value, MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(tblPerformance.Rows.Count)) * 0.5 * dim_font11, MyFormat)
                                            YposSystem -= dim_font11 * CInt(testoAcapo(tblPerformance.Rows.Count)) * 0.8
                                        End If
                                    End If
                                ElseIf i = 9 Then
                                    If Ciclo.PTotalComp.WithMotor = True Then
                                        YposSystem += dim_font11
                                        Try
                                            e.Graphics.DrawString(frm_info.tblPerformanceDetails(col + (lastCompParamLenght - 1) * lenExternal_2 + 2 * (lastCompParamLenght - 1) * (gbIndexPage - 2) - 2, i).Value.Split("/")(3), MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                        Catch ex As Exception
                                            e.Graphics.DrawString(frm_info.tblPerformanceDetails(col + (lastCompParamLenght - 1) * lenExternal_2 + 2 * (lastCompParamLenght - 1) * (gbIndexPage - 2) - 2, i).Value, MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                        End Try

                                        YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                                    End If
                                ElseIf i = 17 Then
                                    If ecodesignEnVisible Then
                                        YposSystem += dim_font11
                                        e.Graphics.DrawString(frm_info.tblPerformanceDetails(col + (lastCompParamLenght - 1) * lenExternal_2 + 2 * (lastCompParamLenght - 1) * (gbIndexPage - 2) - 2, i).Value, MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                        YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                                    End If
                                ElseIf i = 24 Or i = 29 Then
                                    YposSystem += dim_font11
                                    If frm_info.tblPerformanceDetails(col + (lastCompParamLenght - 1) * lenExternal_2 + 2 * (lastCompParamLenght - 1) * (gbIndexPage - 2) - 2, i).Value <> Nothing Then
                                        If (i = 29 And ecodesignEnVisible) Or (i = 24 And Not ecodesignEnVisible) Then
                                            e.Graphics.DrawString(frm_info.tblPerformanceDetails(col + (lastCompParamLenght - 1) * lenExternal_2 + 2 * (lastCompParamLenght - 1) * (gbIndexPage - 2) - 2, i).Value.ToString.Split(" ")(0), MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                        Else
                                            e.Graphics.DrawString(frm_info.tblPerformanceDetails(col + (lastCompParamLenght - 1) * lenExternal_2 + 2 * (lastCompParamLenght - 1) * (gbIndexPage - 2) - 2, i).Value, MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)
                                        End If
                                    End If
                                    YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                                ElseIf i = 11 Then
                                    YposSystem += dim_font11
                                    If frm_info.tblPerformanceDetails(col + (lastCompParamLenght - 1) * lenExternal_2 + 2 * (lastCompParamLenght - 1) * (gbIndexPage - 2) - 2, i).Value <> Nothing Then

                                        Dim MotConn() As String = {""}
                                        MotConn = frm_info.tblPerformanceDetails(col + (lastCompParamLenght - 1) * lenExternal_2 + 2 * (lastCompParamLenght - 1) * (gbIndexPage - 2) - 2, i).Value.Split(" ")
                                        Dim MotConn1 As String
                                        MotConn1 = MotConn(0).Trim(",")
                                        If frm_info.tblPerformanceDetails(col + (lastCompParamLenght - 1) * lenExternal_2 + 2 * (lastCompParamLenght - 1) * (gbIndexPage - 2) - 2, i).Value.ToString.Contains(gbDizionario.Desc2(2200)) Then
                                            MotConn1 &= " RSH"
                                        End If
                                        If frm_info.tblPerformanceDetails(col + (lastCompParamLenght - 1) * lenExternal_2 + 2 * (lastCompParamLenght - 1) * (gbIndexPage - 2) - 2, i).Value.ToString.Contains(gbDizionario.Desc2(2118)) Then
                                            MotConn1 &= ", ECO"
                                        End If
                                        e.Graphics.DrawString(MotConn1, MyFont14, Brushes.Black, MyProdInfoHalf2 + col * lenght1PageDatiTrattore, YposSystem - CInt(testoAcapo(i)) * 0.5 * dim_font11, MyFormat)

                                    End If
                                    YposSystem -= dim_font11 * CInt(testoAcapo(i)) * 0.8
                                End If
                            Next
                        Next
                    End If

                Next
            ElseIf gbIndexPage > 1 And stampaPI Then
                ' On a later section-1 page with no columns left and the system picture pending,
                ' the picture prints once with its values over it. stampaPI is cleared at the end
                ' so the picture does not print again.
                YposSystem += dim_font11
                e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, 18)
                e.Graphics.DrawString(gbDizionario.Desc2(504) & ":", MyFont22b, Brushes.White, MyLeft2, YposSystem)
                YposSystem += 18 + CInt(0.5 * dim_font11)

                ' The picture fills the width or two thirds of the height left, whichever is
                ' smaller, and is centred. An 800x600 picture at Y 200 with 710 width and MyBottom
                ' 1014 gives min(0.8875, 0.904) = 0.8875, so 710x532.
                Dim scaleFactor As Double = Math.Min((MyRight2 - MyLeft2) / ImgSystem.Width, (2 / 3) * (MyBottom - YposSystem) / ImgSystem.Height)
                rettFigura = New Rectangle(MyLeft2 + CLng((MyRight2 - MyLeft2) - ImgSystem.Width * scaleFactor) \ 2, YposSystem, CInt(ImgSystem.Width * scaleFactor), CInt(ImgSystem.Height * scaleFactor))

                e.Graphics.DrawImage(ImgSystem, rettFigura)
                ' Label offsets are given in the on-screen diagram's frame: x is scaled by the
                ' printed width over pBox_PI's width, y by the printed height over 330. A printed
                ' height of 532 gives altFactor 1.61, so an offset of 208 lands 335 units down.
                Dim lenFactor As Double = rettFigura.Width / pBox_PI.Width
                Dim altFactor As Double = rettFigura.Height / 330
                Dim textNum As String
                textNum = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.Tasp), 1) & " " & gbUM(5).Unità
                e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 360 * lenFactor), CInt(rettFigura.Y + 208 * altFactor)))
                If Ciclo.PTotalComp.TransMode = 0 Then
                    textNum = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.Tc), 1) & " " & gbUM(5).Unità
                    e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 185 * lenFactor), CInt(rettFigura.Y + 6 * altFactor)))
                Else
                    textNum = Math.Round(gbUM(7).CustomUM(Ciclo.PTotalComp.Pgc), 1) & " " & gbUM(7).Unità
                    e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 180 * lenFactor), CInt(rettFigura.Y + 6 * altFactor)))
                    textNum = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.TgcOut), 1) & " " & gbUM(5).Unità
                    e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 95 * lenFactor), CInt(rettFigura.Y + 42 * altFactor)))
                End If
                ' Evaporating and suction values are rounded to two decimals here; the other
                ' values are rounded to one.
                textNum = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.Te), 2) & " " & gbUM(5).Unità
                e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 189 * lenFactor), CInt(rettFigura.Y + 303 * altFactor)))
                textNum = Math.Round(gbUM(5).CustomUM(T_D(Ciclo.PTotalComp.Refrigerant, Ciclo.PTotalComp.pEvap * 100000) - 273.15 + Ciclo.PTotalComp.EvOH), 2) & " " & gbUM(5).Unità
                e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 279 * lenFactor), CInt(rettFigura.Y + 300 * altFactor)))
                If Ciclo.PTotalComp.ErrorCode = "" Then
                    If Ciclo.PTotalComp.OilCoolingCapacity_FS > 0 Then
                        textNum = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.OilMaxTemp), 1) & " " & gbUM(5).Unità
                        e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 360 * lenFactor), CInt(rettFigura.Y + 107 * altFactor)))
                        If frm_info.tblPerformanceDetails.ColumnCount = 1 Then
                            textNum = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.OilCoolerOutletTemp_FS), 1) & " " & gbUM(5).Unità
                            e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 230 * lenFactor), CInt(rettFigura.Y + 150 * altFactor)))
                        Else
                            textNum = "n/a"
                            e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 250 * lenFactor), CInt(rettFigura.Y + 150 * altFactor)))
                        End If

                    Else
                        textNum = Math.Round(gbUM(5).CustomUM(CDbl(Ciclo.PTotalComp.Tdis_FS)), 1) & " " & gbUM(5).Unità
                        e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 360 * lenFactor), CInt(rettFigura.Y + 107 * altFactor)))
                    End If
                Else
                    textNum = "n/a"
                    e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 362 * lenFactor), CInt(rettFigura.Y + 107 * altFactor)))
                End If
                If ud_SC_Eco.Visible Then
                    textNum = Math.Round(gbUM(5).CustomUM(T_B(Ciclo.PTotalComp.Refrigerant, Ciclo.PTotalComp.pCond * 100000) - 273.15 - Ciclo.PTotalComp.SC), 1) & " " & gbUM(5).Unità
                    e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 5 * lenFactor), CInt(rettFigura.Y + 219 * altFactor)))
                    textNum = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.TEco_Sat), 1) & " " & gbUM(5).Unità
                    e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 130 * lenFactor), CInt(rettFigura.Y + 195 * altFactor)))
                    textNum = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.Tliq), 1) & " " & gbUM(5).Unità
                    e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 83 * lenFactor), CInt(rettFigura.Y + 297 * altFactor)))
                ElseIf Ciclo.PTotalComp.TransMode = 0 Then
                    textNum = Math.Round(gbUM(5).CustomUM(Ciclo.PTotalComp.Tliq), 1) & " " & gbUM(5).Unità
                    e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + 5 * lenFactor), CInt(rettFigura.Y + 219 * altFactor)))
                End If

                If gbIsAirCondUnit Then
                    textNum = gbDizionario.Desc2(199) & vbNewLine & Math.Round(ud_Ta.Value, 1) & " " & gbUM(5).Unità
                    ' MyFormat is switched to centred so the ambient caption sits in the middle of
                    ' the picture; the change stays in effect for the rest of the page.
                    MyFormat.LineAlignment = StringAlignment.Center
                    MyFormat.Alignment = StringAlignment.Center
                    e.Graphics.DrawString(textNum, MyFont22b, Brushes.Black, New Point(CInt(rettFigura.X + rettFigura.Width / 2), CInt(rettFigura.Y + rettFigura.Height / 2)), MyFormat)
                End If

                YposSystem += rettFigura.Height
                e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)
                stampaPI = False

            End If
        End If


        '*********************************************************************************
        ' INIZIO STAMPA VARIABILI SISTEMA (Oil_Cooling_Screen Oil_Separator_Screen)
        '*********************************************************************************

        If gbIndexSection = 2 Then
            ' The oil cooler section prints the hidden form's table twice. It reads the table once
            ' after the air option is chosen and once after the water option.
            If frm_printTech.ck_oilCool.Checked Then

                ' The form is shown minimized, out of the taskbar and then hidden, so its table
                ' can be read without the form appearing. It is closed, and its taskbar flag
                ' restored, after both tables print.
                frm_OilCoolerScreen.WindowState = FormWindowState.Minimized
                frm_OilCoolerScreen.ShowInTaskbar = False
                frm_OilCoolerScreen.Show()
                frm_OilCoolerScreen.Visible = False


                ' ARIA
                '*********************************************************************************
                frm_OilCoolerScreen.opt_Air.Checked = True

                YposSystem += dim_font11
                e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, CInt(dim_font11 * 1.5))
                e.Graphics.DrawString(gbDizionario(1027) & ":", MyFont22b, Brushes.White, MyLeft2, YposSystem)
                YposSystem += CInt(dim_font11 * 1.5)

                For i = 0 To frm_OilCoolerScreen.tblOilCooler.Rows.Count - 1

                    ' Rows 2, 8 and 15 are group headings in bold with a thick rule; the water
                    ' table uses rows 2, 9, 16 and 23.
                    If i = 2 OrElse i = 8 OrElse i = 15 Then
                        e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)
                        e.Graphics.DrawString(frm_OilCoolerScreen.tblOilCooler(0, i).Value, MyFont18b, Brushes.Black, MyLeft2, YposSystem)
                    Else
                        e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                        e.Graphics.DrawString(frm_OilCoolerScreen.tblOilCooler(0, i).Value, MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    End If

                    If frm_OilCoolerScreen.tblOilCooler(1, i).Value <> Nothing Then
                        ' Values are split on spaces. More than two words print whole at the
                        ' right, and one word prints right-aligned. Two words split into a number
                        ' at the right and a unit centred at MyCenter, as with "12.5 kW". Row 1
                        ' with two words is kept whole.
                        pstr = frm_OilCoolerScreen.tblOilCooler(1, i).Value.ToString.Split(" ")
                        If pstr.Length > 2 Then

                            e.Graphics.DrawString(frm_OilCoolerScreen.tblOilCooler(1, i).Value.ToString, MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)

                        ElseIf pstr.Length > 0 Then
                            If pstr.Length = 2 AndAlso i = 1 Then
                                e.Graphics.DrawString(frm_OilCoolerScreen.tblOilCooler(1, i).Value.ToString, MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                            Else
                                e.Graphics.DrawString(pstr(0), MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                                If pstr.Length = 2 Then
                                    e.Graphics.DrawString(pstr(1), MyFont14, Brushes.Black, MyCenter, YposSystem, MyFormat2)
                                End If
                            End If

                        End If
                    End If
                    YposSystem += dim_font11
                Next

                e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)

                ' WATER
                '*********************************************************************************
                frm_OilCoolerScreen.opt_water.Checked = True
                ' Two rows of space separate the air and water tables.
                YposSystem += 2 * dim_font11
                e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, CInt(dim_font11 * 1.5))
                e.Graphics.DrawString(gbDizionario(1026) & ":", MyFont22b, Brushes.White, MyLeft2, YposSystem)
                YposSystem += CInt(dim_font11 * 1.5)
                For i = 0 To frm_OilCoolerScreen.tblOilCooler.Rows.Count - 1

                    If i = 2 OrElse i = 9 OrElse i = 16 OrElse i = 23 Then
                        e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)
                        e.Graphics.DrawString(frm_OilCoolerScreen.tblOilCooler(0, i).Value, MyFont18b, Brushes.Black, MyLeft2, YposSystem)
                    Else
                        e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                        e.Graphics.DrawString(frm_OilCoolerScreen.tblOilCooler(0, i).Value, MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    End If

                    If frm_OilCoolerScreen.tblOilCooler(1, i).Value <> Nothing Then
                        pstr = frm_OilCoolerScreen.tblOilCooler(1, i).Value.ToString.Split(" ")
                        If pstr.Length > 2 Then

                            e.Graphics.DrawString(frm_OilCoolerScreen.tblOilCooler(1, i).Value.ToString, MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)

                        ElseIf pstr.Length > 0 Then
                            If pstr.Length = 2 AndAlso i = 1 Then
                                e.Graphics.DrawString(frm_OilCoolerScreen.tblOilCooler(1, i).Value.ToString, MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                            Else
                                e.Graphics.DrawString(pstr(0), MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                                If pstr.Length = 2 Then
                                    e.Graphics.DrawString(pstr(1), MyFont14, Brushes.Black, MyCenter, YposSystem, MyFormat2)
                                End If
                            End If

                        End If
                    End If
                    YposSystem += dim_font11
                Next

                e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)

                frm_OilCoolerScreen.Close()
                frm_OilCoolerScreen.ShowInTaskbar = True
            Else
                ' With the oil cooler option off, the section is skipped and the oil separator
                ' test below runs on this same page.
                gbIndexSection += 1
            End If
        End If

        'STAMPA VARIABILI SISTEMA OIL SEPARATOR
        '*********************************************************************************
        If gbIndexSection = 3 Then
            If frm_printTech.ck_oilSep.Checked Then

                frm_OilSepScreen.WindowState = FormWindowState.Minimized
                frm_OilSepScreen.ShowInTaskbar = False
                frm_OilSepScreen.Show()
                frm_OilSepScreen.Visible = False

                YposSystem += dim_font11
                e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, CInt(dim_font11 * 1.5))
                e.Graphics.DrawString(gbDizionario.Desc2(2070) & ":", MyFont22b, Brushes.White, MyLeft2, YposSystem)
                YposSystem += CInt(dim_font11 * 1.5)

                For i = 0 To frm_OilSepScreen.tblOilSeparator.Rows.Count - 1

                    ' Rows 2, 9 and 13 are headings. Values put the first word at the right and
                    ' the second word, if any, centred at MyCenter.
                    If i = 2 OrElse i = 9 OrElse i = 13 Then
                        e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)
                        e.Graphics.DrawString(frm_OilSepScreen.tblOilSeparator(0, i).Value, MyFont18b, Brushes.Black, MyLeft2, YposSystem)
                    Else
                        e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                        e.Graphics.DrawString(frm_OilSepScreen.tblOilSeparator(0, i).Value, MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    End If

                    If frm_OilSepScreen.tblOilSeparator(1, i).Value <> Nothing Then
                        pstr = frm_OilSepScreen.tblOilSeparator(1, i).Value.ToString.Split(" ")
                        If pstr.Length > 0 Then
                            e.Graphics.DrawString(pstr(0), MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                        End If
                        If pstr.Length > 1 Then
                            e.Graphics.DrawString(pstr(1), MyFont14, Brushes.Black, MyCenter, YposSystem, MyFormat2)
                        End If
                    End If
                    YposSystem += dim_font11
                Next

                e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)
                YposSystem += dim_font11

                ' Non-empty messages from the separator form print in red italics, one row apart,
                ' below the table.
                For i = 0 To frm_OilSepScreen.gbErrorMsg.Count - 1
                    If frm_OilSepScreen.gbErrorMsg(i) <> "" Then
                        YposSystem += dim_font11
                        e.Graphics.DrawString(frm_OilSepScreen.gbErrorMsg(i), MyFont16i, Brushes.Red, MyLeft2, YposSystem)
                    End If
                Next

                frm_OilSepScreen.Close()
                frm_OilSepScreen.ShowInTaskbar = True
            Else
                ' With the oil separator option off, the technical-data test below runs on this
                ' same page.
                gbIndexSection += 1
            End If
        End If


        '*********************************************************************************
        ' STAMPA DATI TECNICI
        '*********************************************************************************

        If gbIndexSection = 4 Then
            If frm_printTech.ck_tech.Checked Then
                YposSystem += dim_font11
                e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, 18)
                e.Graphics.DrawString(gbDizionario.Desc2(110) & ":", MyFont22b, Brushes.White, MyLeft2, YposSystem)
                YposSystem += 18

                ' Row 0 of the technical table is not printed. A first cell with no style font
                ' prints regular; one whose style font is bold prints in the bold font.
                For i = 1 To TecData.tblTec.Rows.Count - 1
                    If IsNothing(TecData.tblTec(0, i).Style.Font) Then
                        e.Graphics.DrawString(TecData.tblTec(0, i).Value, MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    ElseIf TecData.tblTec(0, i).Style.Font.Bold Then
                        e.Graphics.DrawString(TecData.tblTec(0, i).Value, MyFont18b, Brushes.Black, MyLeft2, YposSystem)
                    Else
                        e.Graphics.DrawString(TecData.tblTec(0, i).Value, MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    End If

                    e.Graphics.DrawString(TecData.tblTec(1, i).Value, MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                Next

                e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)
            End If

            ' TABELLA NOISE
            '*********************************************************************************

            If frm_printTech.ck_sound.Checked Then
                YposSystem += dim_font11
                e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, 18)
                e.Graphics.DrawString(gbDizionario.Desc2(2131) & ":", MyFont22b, Brushes.White, MyLeft2, YposSystem)
                YposSystem += 18
                ' Sound rows print the label at the left and the value at the right, with a thin
                ' rule under each.
                For i = 0 To TecData.tblSound.Rows.Count - 1
                    e.Graphics.DrawString(TecData.tblSound(0, i).Value, MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(TecData.tblSound(1, i).Value, MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                Next

                e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)
            End If


            ' TABELLA CONNESSIONI MOTORI MONOBLOCCHI
            '*********************************************************************************
            If Ciclo.PTotalComp.WithMotor = True Then
                ' With a motor, the motor connection picture prints when the technical option is
                ' on; without one, the coupling table is printed instead when its option is on.
                If frm_printTech.ck_tech.Checked Then
                    YposSystem += dim_font11
                    e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, 18)
                    e.Graphics.DrawString(gbDizionario.Desc2(189) & ":", MyFont22b, Brushes.White, MyLeft2, YposSystem)
                    YposSystem += 18 + CInt(0.5 * dim_font11)

                    ' The connection picture is 220/987 of the print width high, keeps its aspect
                    ' ratio and is centred. A width of 710 gives 220 * 710 \ 987 = 158 units, and
                    ' a 1000x400 picture becomes 395 wide, starting at 228.
                    rettFigura = New Rectangle(CInt((MyRight2 - MyLeft2 - TecData.gbConn.Width * (220 * (MyRight2 - MyLeft2) \ 987) / TecData.gbConn.Height) / 2 + MyLeft2), YposSystem, CInt(TecData.gbConn.Width * (220 * (MyRight2 - MyLeft2) \ 987) / TecData.gbConn.Height), 220 * (MyRight2 - MyLeft2) \ 987)

                    e.Graphics.DrawImage(TecData.gbConn, rettFigura)
                    YposSystem += rettFigura.Height

                End If
            Else

                ' MOTORI GIUNTO-COPRIGIUNTO
                '*********************************************************************************
                If frm_printTech.ck_coup.Checked Then
                    YposSystem += dim_font11

                    e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, 18)
                    e.Graphics.DrawString(gbDizionario.Desc2(2132) & ":", MyFont22b, Brushes.White, MyLeft2, YposSystem)
                    YposSystem += 18
                    For i = 0 To TecData.tblMotoreGiuntoCoprigiunto.Rows.Count - 1
                        e.Graphics.DrawString(TecData.tblMotoreGiuntoCoprigiunto(0, i).Value, MyFont14, Brushes.Black, MyLeft2, YposSystem)
                        e.Graphics.DrawString(TecData.tblMotoreGiuntoCoprigiunto(1, i).Value, MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                        YposSystem += dim_font11
                        e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    Next

                    e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)

                End If
            End If

            ' The dimensions section follows on this page only when none of the three options is
            ' on.
            If frm_printTech.ck_tech.Checked = False And frm_printTech.ck_sound.Checked = False And frm_printTech.ck_coup.Checked = False Then
                gbIndexSection += 1
            End If

        End If

        '*********************************************************************************
        ' STAMPA DATI DIMENSIONALI
        '*********************************************************************************

        If gbIndexSection = 5 Then
            If frm_printTech.ck_dim.Checked Then

                YposSystem += dim_font11
                ' aggiungiPag records that the drawing took a whole page; while it is set, nothing
                ' in this section prints.
                If TecData.aggiungiPag = False Then
                    e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, 18)
                    e.Graphics.DrawString(gbDizionario.Desc2(113) & ":", MyFont22b, Brushes.White, MyLeft2, YposSystem)
                    YposSystem += CInt(18 + 0.5 * dim_font11)

                    ' Default size is the full width or two thirds of the space left, whichever is
                    ' smaller. A 1000x700 drawing at Y 200 gets min(0.71, 0.775) = 0.71, so
                    ' 710x497.
                    Dim scaleFactor As Double = Math.Min((MyRight2 - MyLeft2) / TecData.ImgHigh.Width, (2 / 3) * (MyBottom - YposSystem) / TecData.ImgHigh.Height)
                    rettFigura = New Rectangle(MyLeft2 + CLng((MyRight2 - MyLeft2) - TecData.ImgHigh.Width * scaleFactor) \ 2, YposSystem, CInt(TecData.ImgHigh.Width * scaleFactor), CInt(TecData.ImgHigh.Height * scaleFactor))

                    ' Drawings with more than 32 legend rows, or narrower than 0.9 of their
                    ' height, use the full height less one row. Both the page count and the page
                    ' index go up by one, and aggiungiPag is set, so the legend below is not drawn
                    ' here. A 600x800 drawing at Y 200 gets min(1.18, 1.0) = 1.0.
                    If TecData.tblLegend.RowCount > 32 Or (TecData.ImgHigh.Width / TecData.ImgHigh.Height) < 0.9 Then

                        scaleFactor = Math.Min((MyRight2 - MyLeft2) / TecData.ImgHigh.Width, (MyBottom - dim_font11 - YposSystem) / TecData.ImgHigh.Height)
                        rettFigura = New Rectangle(MyLeft2 + CLng((MyRight2 - MyLeft2) - TecData.ImgHigh.Width * scaleFactor) \ 2, YposSystem, CInt(TecData.ImgHigh.Width * scaleFactor), CInt(TecData.ImgHigh.Height * scaleFactor))

                        gbTotPage += 1
                        TecData.aggiungiPag = True
                        gbIndexPage += 1
                        ' Air-cooled units and two-stage economizer units choose their drawing
                        ' with box_DrawingsOption: index 1 prints ImgHigh, any other index prints
                        ' ImgHigh2.
                        If gbIsAirCondUnit Or TecData.is2stageECO > 0 Then
                            If TecData.box_DrawingsOption.SelectedIndex = 1 Then
                                e.Graphics.DrawImage(TecData.ImgHigh, rettFigura)
                            Else
                                e.Graphics.DrawImage(TecData.ImgHigh2, rettFigura)
                            End If
                        Else
                            e.Graphics.DrawImage(TecData.ImgHigh, rettFigura)
                        End If

                    Else
                        If gbIsAirCondUnit Or TecData.is2stageECO > 0 Then
                            If TecData.box_DrawingsOption.SelectedIndex = 1 Then
                                e.Graphics.DrawImage(TecData.ImgHigh, rettFigura)
                            Else
                                e.Graphics.DrawImage(TecData.ImgHigh2, rettFigura)
                            End If
                        Else
                            e.Graphics.DrawImage(TecData.ImgHigh, rettFigura)
                        End If
                        YposSystem += 18
                        TecData.aggiungiPag = False
                    End If

                    If TecData.aggiungiPag = False Then
                        If gbIsAirCondUnit = False Then
                            ' When the drawing name is empty, the legend starts at the drawing's
                            ' top instead of below it. With a top of 300 and a height of 400, the
                            ' heading goes at 300 rather than 300 + 18 + 400 + 14 = 732.
                            If TecData.bs.Drawing2D = "" Then
                                YposSystem -= rettFigura.Height + dim_font11 + 18
                            End If
                        Else
                            If gbUnitàCondensantiAria(box_Unit.SelectedIndex).Drawing2D = "" Then
                                YposSystem -= rettFigura.Height + dim_font11 + 18
                            End If
                        End If
                        YposSystem += rettFigura.Height
                        YposSystem += dim_font11
                        e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, 18)
                        e.Graphics.DrawString(gbDizionario.Desc2(187) & ":", MyFont22b, Brushes.White, MyLeft2, YposSystem)

                        YposSystem += 18

                        Dim rowChecked As New List(Of String())
                        Dim rowArray As String()
                        ' Only legend rows visible on the form are collected, as label and value
                        ' pairs.
                        For i = 0 To TecData.tblLegend.Rows.Count - 1
                            If TecData.tblLegend.Rows(i).Visible Then
                                rowArray = {TecData.tblLegend(0, i).Value, TecData.tblLegend(1, i).Value}
                                rowChecked.Add(rowArray)
                            End If
                        Next

                        If TecData.is2stageECO > 0 Then

                            Dim sp As String
                            ' Walking from the end keeps the indexes of unvisited rows valid while
                            ' rows are removed. Rows labelled LI:, LO:, SC: and 19: are dropped
                            ' when is2stageECO is 1. The first 18: row met from the end is dropped
                            ' when it is 2, and the walk stops there either way.
                            For i = rowChecked.Count - 1 To 0 Step -1
                                sp = rowChecked(i)(0).ToString.Split(" ")(0)
                                If sp = "LI:" Then
                                    If TecData.is2stageECO = 1 Then
                                        rowChecked.Remove(rowChecked(i))
                                    End If
                                ElseIf sp = "LO:" Then
                                    If TecData.is2stageECO = 1 Then
                                        rowChecked.Remove(rowChecked(i))
                                    End If
                                ElseIf sp = "SC:" Then
                                    If TecData.is2stageECO = 1 Then
                                        rowChecked.Remove(rowChecked(i))
                                    End If
                                ElseIf sp = "19:" Then
                                    If TecData.is2stageECO = 1 Then
                                        rowChecked.Remove(rowChecked(i))
                                    End If
                                ElseIf sp = "18:" Then
                                    If TecData.is2stageECO = 2 Then
                                        rowChecked.Remove(rowChecked(i))
                                    End If
                                    Exit For
                                End If
                            Next
                        End If


                        ' Rows are split into two columns, with the left one taking the extra row.
                        ' Math.Abs turns the -1 of CInt(True) into 1, so seven rows give
                        ' Floor(3.5) + 1 = 4 on the left and 3 on the right.
                        Dim half As Integer = Math.Floor(rowChecked.Count / 2) + Math.Abs(CInt(rowChecked.Count Mod 2 > 0))

                        For i = 0 To half - 1
                            e.Graphics.DrawString(rowChecked(i)(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                            e.Graphics.DrawString(rowChecked(i)(1), MyFont14, Brushes.Black, MyCenter - deltaMargin, YposSystem, MyFormat)
                            ' colonna 2
                            If Not i + half > rowChecked.Count - 1 Then
                                ' The right column holds row i + half and is left empty when that
                                ' index is past the end.
                                e.Graphics.DrawString(rowChecked(i + half)(0), MyFont14, Brushes.Black, MyCenter + deltaMargin, YposSystem)
                                e.Graphics.DrawString(rowChecked(i + half)(1), MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                            End If

                            YposSystem += dim_font11
                            e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                        Next

                        e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)
                    End If
                End If
            Else
                ' With the dimensions option off, the polynomial test below runs on this same
                ' page.
                gbIndexSection += 1
            End If
        End If

        If gbIndexSection = 6 Then
            If frm_printTech.ck_char.Checked Then

                YposSystem += dim_font11

                ' Families with keys 155, 156 and 157 print the custom polynomial table; every
                ' other family prints the standard one.
                If Not Famiglie(gbFamigliaSelezionata, "index").key = 157 And Not Famiglie(gbFamigliaSelezionata, "index").key = 156 And Not Famiglie(gbFamigliaSelezionata, "index").key = 155 Then

                    e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, 18)
                    If Not gbIsAirCondUnit Then
                        Dim Modello As Compressor
                        Modello = Compressori(TecData.gbComp, "index")
                        e.Graphics.DrawString(TecData.lbl_title.Text.Replace(":", "") & " for " & TecData.gbNomeComp & ":", MyFont22b, Brushes.White, MyLeft2, YposSystem)
                    Else
                        Dim Modello As Compressor
                        Modello = gbUnitàCondensantiAria.Compressori(TecData.gbComp, "index")
                        e.Graphics.DrawString(TecData.lbl_title.Text.Replace(":", "") & " for " & Modello.CName & ":", MyFont22b, Brushes.White, MyLeft2, YposSystem)
                    End If
                    YposSystem += 18

                    e.Graphics.DrawString(TecData.lbl_legendSD.Text, MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)

                    e.Graphics.DrawString(TecData.lbl_legend.Text.Replace(":", ""), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    e.Graphics.DrawString(gbDizionario.Desc2(44), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(Ciclo.PTotalComp.Refrigerant, MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    ' Each condition label reads text = value. The part before '=' prints at the
                    ' left and the part after it at the right.
                    e.Graphics.DrawString(TecData.lbl_Tamb.Text.Split("=").ToArray(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_Tamb.Text.Split("=").ToArray(1), MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_Tasp.Text.Split("=").ToArray(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_Tasp.Text.Split("=").ToArray(1), MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    ' If the subcooling label has no '=', reading part 1 throws, and the Try skips
                    ' the rest of that row, including its Y step.
                    Try

                        e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                        e.Graphics.DrawString(TecData.lbl_SC.Text.Split("=").ToArray(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                        e.Graphics.DrawString(TecData.lbl_SC.Text.Split("=").ToArray(1), MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                        YposSystem += dim_font11
                    Catch ex As Exception
                    End Try
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_Freq.Text.Split("=").ToArray(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_Freq.Text.Split("=").ToArray(1), MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)
                    YposSystem += CInt(0.5 * dim_font11)

                    'POLYNOMIAL TABLE
                    '****************************************************************************

                    'intestazione tabella
                    For kk As Integer = 0 To 2
                        ' Headers print on three lines. Each header text is split on whitespace
                        ' and resized to four entries, so line kk shows word kk and a header with
                        ' fewer words leaves it blank. The width is cut into seven slots. Column 0
                        ' is left-aligned at slot 0, and column n is right-aligned at the end of
                        ' slot n + 1, so column 1 ends at 70 + 2 * 101.4 = 272.9.
                        For n As Integer = 0 To TecData.tblPoly_EN.Columns.Count - 1
                            Dim StringArray As String() = TecData.tblPoly_EN.Columns(n).HeaderText.Split
                            ReDim Preserve StringArray(3)
                            If n = 0 Then
                                MyFormat.Alignment = StringAlignment.Near
                                e.Graphics.DrawString(StringArray(kk), MyFont12b, Brushes.Black, MyLeft2 + (MyRight2 - MyLeft2) / 7 * n, YposSystem, MyFormat)
                            Else
                                MyFormat.Alignment = StringAlignment.Far
                                e.Graphics.DrawString(StringArray(kk), MyFont12b, Brushes.Black, MyLeft2 + (MyRight2 - MyLeft2) / 7 * (n + 1), YposSystem, MyFormat)
                            End If
                        Next
                        YposSystem += dim_font11
                    Next

                    'corpo tabella
                    For rr As Integer = 0 To TecData.tblPoly_EN.Rows.Count - 1
                        ' Body rows use the same slots, with column 0 in bold and the rest
                        ' regular.
                        For k As Integer = 0 To TecData.tblPoly_EN.Columns.Count - 1
                            If k = 0 Then
                                MyFormat.Alignment = StringAlignment.Near
                                e.Graphics.DrawString(TecData.tblPoly_EN(k, rr).Value, MyFont12b, Brushes.Black, MyLeft2 + (MyRight2 - MyLeft2) / 7 * k, YposSystem, MyFormat)
                            Else
                                MyFormat.Alignment = StringAlignment.Far
                                e.Graphics.DrawString(TecData.tblPoly_EN(k, rr).Value, MyFont12, Brushes.Black, MyLeft2 + (MyRight2 - MyLeft2) / 7 * (k + 1), YposSystem, MyFormat)
                            End If
                        Next
                        YposSystem += dim_font11
                    Next

                    e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)

                End If

                If Famiglie(gbFamigliaSelezionata, "index").key = 157 Or Famiglie(gbFamigliaSelezionata, "index").key = 156 Or Famiglie(gbFamigliaSelezionata, "index").key = 155 Then

                    ' The form's custom calculation handler runs first, before the custom labels
                    ' and table are read.
                    TecData.cmd_calc_poly_poly_Click(TecData.cmd_calc_poly_poly, New EventArgs())

                    e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, 18)
                    If Not gbIsAirCondUnit Then
                        Dim Modello As Compressor
                        Modello = Compressori(TecData.gbComp, "index")
                        e.Graphics.DrawString(TecData.lbl_title1.Text.Replace(":", "") & " for " & TecData.gbNomeComp & ":", MyFont22b, Brushes.White, MyLeft2, YposSystem)
                    Else
                        Dim Modello As Compressor
                        Modello = gbUnitàCondensantiAria.Compressori(TecData.gbComp, "index")
                        e.Graphics.DrawString(TecData.lbl_title1.Text.Replace(":", "") & " for " & Modello.CName & ":", MyFont22b, Brushes.White, MyLeft2, YposSystem)
                    End If
                    YposSystem += 18

                    e.Graphics.DrawString(TecData.lbl_legendSD.Text, MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)

                    e.Graphics.DrawString(TecData.lbl_legend1.Text.Replace(":", ""), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    e.Graphics.DrawString(gbDizionario.Desc2(44), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(Ciclo.PTotalComp.Refrigerant, MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_Tamb1.Text.Split("=").ToArray(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_Tamb1.Text.Split("=").ToArray(1), MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_Tasp1.Text.Split("=").ToArray(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_Tasp1.Text.Split("=").ToArray(1), MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_SC1.Text.Split("=").ToArray(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_SC1.Text.Split("=").ToArray(1), MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_Freq1.Text.Split("=").ToArray(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_Freq1.Text.Split("=").ToArray(1), MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_Step1.Text.Split("=").ToArray(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_Step1.Text.Split("=").ToArray(1), MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_EvOH1.Text.Split("=").ToArray(0), MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_EvOH1.Text.Split("=").ToArray(1), MyFont14, Brushes.Black, MyRight2, YposSystem, MyFormat)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(Pens.LightSteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    e.Graphics.DrawString(TecData.lbl_Eco1.Text, MyFont14, Brushes.Black, MyLeft2, YposSystem)
                    YposSystem += dim_font11
                    e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)
                    YposSystem += CInt(0.5 * dim_font11)


                    'POLYNOMIAL TABLE
                    '****************************************************************************

                    'intestazione tabella
                    For JK As Integer = 0 To 2
                        Dim index As Integer = 0
                        ' Only columns 0, 1 and 3 print. index counts the printed ones, so they
                        ' fill consecutive slots: column 0 at the start, columns 1 and 3 ending at
                        ' slots 2 and 3.
                        For N As Integer = 0 To TecData.tblPoly_Custom.Columns.Count - 1
                            Dim StringArray As String() = TecData.tblPoly_Custom.Columns(N).HeaderText.Split
                            ReDim Preserve StringArray(3)

                            Select Case N
                                Case 0
                                    MyFormat.Alignment = StringAlignment.Near
                                    e.Graphics.DrawString(StringArray(JK), MyFont12b, Brushes.Black, MyLeft2 + (MyRight2 - MyLeft2) / 7 * index, YposSystem, MyFormat)
                                    index += 1
                                    Continue For
                                Case 1, 3
                                    MyFormat.Alignment = StringAlignment.Far
                                    e.Graphics.DrawString(StringArray(JK), MyFont12b, Brushes.Black, MyLeft2 + (MyRight2 - MyLeft2) / 7 * (index + 1), YposSystem, MyFormat)
                                    index += 1
                            End Select

                        Next
                        YposSystem += dim_font11
                    Next

                    'numeric table rows
                    For rr As Integer = 0 To TecData.tblPoly_Custom.Rows.Count - 1
                        Dim index As Integer = 0
                        For k As Integer = 0 To TecData.tblPoly_Custom.Columns.Count - 1
                            Select Case k
                                Case 0
                                    MyFormat.Alignment = StringAlignment.Near
                                    e.Graphics.DrawString(TecData.tblPoly_Custom(index, rr).Value, MyFont12b, Brushes.Black, MyLeft2 + (MyRight2 - MyLeft2) / 7 * index, YposSystem, MyFormat)
                                    index += 1
                                    Continue For
                                Case 1, 3
                                    MyFormat.Alignment = StringAlignment.Far
                                    e.Graphics.DrawString(TecData.tblPoly_Custom(index, rr).Value, MyFont12, Brushes.Black, MyLeft2 + (MyRight2 - MyLeft2) / 7 * (index + 1), YposSystem, MyFormat)
                                    index += 1
                            End Select

                        Next
                        YposSystem += dim_font11
                    Next

                    e.Graphics.DrawLine(MyPen2, MyLeft2, YposSystem, MyRight2, YposSystem)
                End If

                Dim textnum2 As String
                ' The polynomial form is printed under whichever table was drawn.
                textnum2 = "Y = C1 + C2*S + C3*D + C4*S² + C5*S*D + C6*D² + C7*S³ + C8*D*S² + C9*S*D² + C10*D³"
                YposSystem += dim_font11
                e.Graphics.DrawString(textnum2, MyFont14, Brushes.Black, MyLeft2, YposSystem)

            Else
                ' With the polynomial option off, the ecodesign test below runs on this same page.
                gbIndexSection += 1
            End If
        End If

        If gbIndexSection = 7 Then
            If frm_printTech.ck_EcoD.Checked Then
                Dim Title_description As String()
                Dim Classe_ErP As String()
                Title_description = {"P", "D", "COP"}
                ' Fixed ErP class entries. Entry 3 is 10 - 2 * (4 - velRatedKey), so key 4 gives
                ' "10" and key 3 gives "8".
                Classe_ErP = {gbDizionario(719), "0.25", "400/3/50", CStr(10 - 2 * (4 - gbUnitàCondensantiAria(box_Unit.SelectedIndex).velRatedKey)), gbDizionario.Desc2(46), "20", "3"}
                Dim GroupKey As Integer = gbFamiglieUnità(box_FamilyUnits.SelectedIndex).Key
                ' These family group keys switch the supply entry from "400/3/50" to "230/1/50".
                Select Case GroupKey.ToString
                    Case "3", "4", "120", "130", "121", "131"
                        Classe_ErP(2) = "230/1/50"
                End Select
                ' Entry 3 becomes dictionary text 4001 for families that are not EC.
                If gbFamiglieUnità(box_FamilyUnits.SelectedIndex).isEC = False Then
                    Classe_ErP(3) = gbDizionario.Desc2(4001)
                End If
                YposSystem += dim_font11

                ' MyBottom3 marks the top of the heading block, so the ErP logo can be sized to
                ' its height.
                Dim MyBottom3 As Integer = YposSystem
                e.Graphics.DrawString(gbDizionario(718), MyFont22b, Brushes.Black, MyLeft2, YposSystem)
                YposSystem += dim_font11 * 2
                e.Graphics.DrawString(gbDizionario.Desc2(191) & ": " & box_Unit.SelectedItem, MyFont20, Brushes.Black, MyLeft2, YposSystem)
                YposSystem += CInt(dim_font11 * 1.5)
                e.Graphics.DrawString(gbDizionario.Desc2(44) & ": " & box_Refrigerant.SelectedItem, MyFont20, Brushes.Black, MyLeft2, YposSystem)
                YposSystem += 18

                YposSystem += dim_font14

                Dim ErPress As Image
                ErPress = New Bitmap(5, 5)
                ErPress.Dispose()
                ErPress = Image.FromFile(Application.StartupPath & "\figures\logo\ERP.emf")
                If EcoDesignCert = 3 Then
                    ' Only when EcoDesignCert is 3 is the logo drawn, right-aligned at MyRight2
                    ' and as tall as the heading block. That block is 28 + 21 + 18 + 14 = 81
                    ' units, so a 300x200 logo is 121 wide and starts at 659.
                    e.Graphics.DrawImage(ErPress, MyRight2 - (YposSystem - MyBottom3) * ErPress.Width \ ErPress.Height, MyBottom3, (YposSystem - MyBottom3) * ErPress.Width \ ErPress.Height, YposSystem - MyBottom3)
                End If
                ErPress.Dispose()

                YposSystem += CInt(dim_font14 * 0.5)
                ' Each block is a 14-unit steel-blue header band followed by rows. MyBottom3 is
                ' the band's bottom, where the vertical cell lines drawn after the rows stop.
                MyBottom3 = YposSystem + dim_font11
                e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, dim_font11)
                e.Graphics.DrawRectangle(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, dim_font11)

                MyFormat.Alignment = StringAlignment.Near
                e.Graphics.DrawString(gbDizionario(717), MyFont16b, Brushes.White, MyLeft2 + deltaLine, YposSystem, MyFormat)
                MyFormat.Alignment = StringAlignment.Center
                ' Header cells are centred between column boundaries, except the third, which is
                ' centred on MyParam3.
                e.Graphics.DrawString(gbDizionario(716), MyFont16b, Brushes.White, (MyParam2 + MyParam1) / 2, YposSystem, MyFormat)
                e.Graphics.DrawString(gbDizionario(714), MyFont16b, Brushes.White, MyParam3, YposSystem, MyFormat)
                e.Graphics.DrawString(gbDizionario(715), MyFont16b, Brushes.White, (MyParam4 + MyRight2) / 2, YposSystem, MyFormat)
                riga += 1

                ' primo riquadro
                YposSystem += dim_font14
                e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                MyFormat.Alignment = StringAlignment.Near
                e.Graphics.DrawString(TecData.tblEcodesign(0, riga).Value, MyFont16b, Brushes.Black, MyLeft2 + deltaLine, YposSystem, MyFormat)
                MyFormat.Alignment = StringAlignment.Center
                e.Graphics.DrawString(TecData.tblEcodesign(1, riga).Value, MyFont14, Brushes.Black, (MyParam2 + MyParam1) / 2, YposSystem, MyFormat)
                e.Graphics.DrawString(TecData.tblEcodesign(2, riga).Value, MyFont14, Brushes.Black, (MyParam2 + MyParam3) / 2, YposSystem, MyFormat)
                e.Graphics.DrawString(TecData.tblEcodesign(3, riga).Value, MyFont14, Brushes.Black, (MyParam3 + MyParam4) / 2, YposSystem, MyFormat)
                e.Graphics.DrawString(TecData.tblEcodesign(4, riga).Value, MyFont14, Brushes.Black, (MyParam4 + MyRight2) / 2, YposSystem, MyFormat)
                riga += 1
                ' A non-empty first cell in the row after the first marks the extended layout. Two
                ' more rows print here, and rigaVuota switches on the B, C and D blocks below.
                If TecData.tblEcodesign(0, riga).Value <> "" Then
                    rigaVuota = True
                    For kl As Integer = 0 To 1
                        YposSystem += dim_font14
                        e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                        MyFormat.Alignment = StringAlignment.Near
                        e.Graphics.DrawString(TecData.tblEcodesign(0, riga).Value, MyFont16b, Brushes.Black, MyLeft2 + deltaLine, YposSystem, MyFormat)
                        MyFormat.Alignment = StringAlignment.Center
                        e.Graphics.DrawString(TecData.tblEcodesign(1, riga).Value, MyFont14, Brushes.Black, (MyParam2 + MyParam1) / 2, YposSystem, MyFormat)
                        e.Graphics.DrawString(TecData.tblEcodesign(2, riga).Value, MyFont14, Brushes.Black, (MyParam2 + MyParam3) / 2, YposSystem, MyFormat)
                        e.Graphics.DrawString(TecData.tblEcodesign(3, riga).Value, MyFont14, Brushes.Black, (MyParam3 + MyParam4) / 2, YposSystem, MyFormat)
                        e.Graphics.DrawString(TecData.tblEcodesign(4, riga).Value, MyFont14, Brushes.Black, (MyParam4 + MyRight2) / 2, YposSystem, MyFormat)
                        riga += 1
                    Next
                End If
                YposSystem += dim_font14
                e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyLeft2, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam1, YposSystem, MyParam1, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam2, YposSystem, MyParam2, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam3, YposSystem, MyParam3, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam4, YposSystem, MyParam4, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyRight2, YposSystem, MyRight2, MyBottom3)

                e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                ' Two table rows are stepped over between blocks.
                riga += 1
                riga += 1
                ' secondo riquadro
                YposSystem += dim_font14
                MyBottom3 = YposSystem + dim_font11
                e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, dim_font11)
                e.Graphics.DrawRectangle(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, dim_font11)
                MyFormat.Alignment = StringAlignment.Near

                e.Graphics.DrawString(gbDizionario(709) & " 32°C (" & gbDizionario(711) & " A)", MyFont16b, Brushes.White, MyLeft2 + deltaLine, YposSystem, MyFormat)

                Dim ARRAY1 As String
                Dim ARRAY2 As String
                ' Each block has three rows titled P, D and COP, and the third is bold. In this
                ' first block, MyFont16a is disposed and then set to the same font as MyFont16b.
                For kl As Integer = 0 To 2
                    MyFont10.Dispose()
                    If kl = 2 Then
                        MyFont16a.Dispose()
                        MyFont16a = MyFont16b
                        MyFont10 = New Font("Arial", 5, FontStyle.Bold)
                    Else
                        MyFont10 = New Font("Arial", 5, FontStyle.Regular)
                    End If
                    YposSystem += dim_font14

                    e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    MyFormat.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(TecData.tblEcodesign(0, riga).Value, MyFont16a, Brushes.Black, MyLeft2 + deltaLine, YposSystem, MyFormat)
                    MyFormat.Alignment = StringAlignment.Center

                    ARRAY1 = Title_description(kl)
                    ARRAY2 = "A"
                    ' Each title carries a small subscript letter. The title moves left by half
                    ' the subscript's width, and the subscript sits at the title's right edge,
                    ' half the title's height lower, so the pair stays centred. A 6-wide "P" and a
                    ' 3-wide "A" are centred at mid - 1.5 and mid + 3.
                    Dim sizes1 As Size = Size.Round(e.Graphics.MeasureString(ARRAY1, MyFont16a, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                    Dim sizes2 As Size = Size.Round(e.Graphics.MeasureString(ARRAY2, MyFont10, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                    e.Graphics.DrawString(ARRAY1, MyFont16a, Brushes.Black, (MyParam2 + MyParam1) / 2 - sizes2.Width / 2, YposSystem, MyFormat)
                    e.Graphics.DrawString(ARRAY2, MyFont10, Brushes.Black, (MyParam2 + MyParam1) / 2 + sizes1.Width / 2, YposSystem + sizes1.Height \ 2, MyFormat)

                    e.Graphics.DrawString(TecData.tblEcodesign(2, riga).Value, MyFont16a, Brushes.Black, (MyParam2 + MyParam3) / 2, YposSystem, MyFormat)
                    e.Graphics.DrawString(TecData.tblEcodesign(3, riga).Value, MyFont16a, Brushes.Black, (MyParam3 + MyParam4) / 2, YposSystem, MyFormat)
                    e.Graphics.DrawString(TecData.tblEcodesign(4, riga).Value, MyFont16a, Brushes.Black, (MyParam4 + MyRight2) / 2, YposSystem, MyFormat)
                    riga += 1
                Next
                YposSystem += dim_font14
                e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyLeft2, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam1, YposSystem, MyParam1, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam2, YposSystem, MyParam2, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam3, YposSystem, MyParam3, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam4, YposSystem, MyParam4, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyRight2, YposSystem, MyRight2, MyBottom3)

                e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                riga += 1
                riga += 1
                ' terzo riquadro
                YposSystem += dim_font14
                MyBottom3 = YposSystem + dim_font11
                e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, dim_font11)
                e.Graphics.DrawRectangle(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, dim_font11)
                MyFormat.Alignment = StringAlignment.Near
                ' In the extended layout this block's subscript is B; otherwise it is 2.
                If rigaVuota Then
                    e.Graphics.DrawString(gbDizionario(710) & " 25°C (" & gbDizionario(711) & " B)", MyFont16b, Brushes.White, MyLeft2 + deltaLine, YposSystem, MyFormat)
                    ARRAY2 = "B"
                Else
                    e.Graphics.DrawString(gbDizionario(710) & " 25°C (" & gbDizionario(711) & " 2)", MyFont16b, Brushes.White, MyLeft2 + deltaLine, YposSystem, MyFormat)
                    ARRAY2 = "2"
                End If

                For kl As Integer = 0 To 2
                    MyFont10.Dispose()
                    If kl = 2 Then
                        MyFont16a = MyFont16b
                        MyFont10 = New Font("Arial", 5, FontStyle.Bold)
                    Else
                        MyFont10 = New Font("Arial", 5, FontStyle.Regular)
                        MyFont16a = MyFont14
                    End If
                    YposSystem += dim_font14

                    e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    MyFormat.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(TecData.tblEcodesign(0, riga).Value, MyFont16a, Brushes.Black, MyLeft2 + deltaLine, YposSystem, MyFormat)
                    MyFormat.Alignment = StringAlignment.Center

                    ARRAY1 = Title_description(kl)
                    Dim sizes1 As Size = Size.Round(e.Graphics.MeasureString(ARRAY1, MyFont16a, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                    Dim sizes2 As Size = Size.Round(e.Graphics.MeasureString(ARRAY2, MyFont10, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                    e.Graphics.DrawString(ARRAY1, MyFont16a, Brushes.Black, (MyParam2 + MyParam1) / 2 - sizes2.Width / 2, YposSystem, MyFormat)
                    e.Graphics.DrawString(ARRAY2, MyFont10, Brushes.Black, (MyParam2 + MyParam1) / 2 + sizes1.Width / 2, YposSystem + sizes1.Height \ 2, MyFormat)

                    e.Graphics.DrawString(TecData.tblEcodesign(2, riga).Value, MyFont16a, Brushes.Black, (MyParam2 + MyParam3) / 2, YposSystem, MyFormat)
                    e.Graphics.DrawString(TecData.tblEcodesign(3, riga).Value, MyFont16a, Brushes.Black, (MyParam3 + MyParam4) / 2, YposSystem, MyFormat)
                    e.Graphics.DrawString(TecData.tblEcodesign(4, riga).Value, MyFont16a, Brushes.Black, (MyParam4 + MyRight2) / 2, YposSystem, MyFormat)
                    riga += 1
                Next
                YposSystem += dim_font14
                e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyLeft2, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam1, YposSystem, MyParam1, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam2, YposSystem, MyParam2, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam3, YposSystem, MyParam3, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam4, YposSystem, MyParam4, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyRight2, YposSystem, MyRight2, MyBottom3)

                e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                riga += 1
                riga += 1

                ' The C and D blocks print only in the extended layout.
                If rigaVuota Then
                    YposSystem += dim_font14
                    MyBottom3 = YposSystem + dim_font11
                    e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, dim_font11)
                    e.Graphics.DrawRectangle(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, dim_font11)
                    MyFormat.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(gbDizionario(710) & " 15°C (" & gbDizionario(711) & " C)", MyFont16b, Brushes.White, MyLeft2 + deltaLine, YposSystem, MyFormat)
                    For kl As Integer = 0 To 2
                        MyFont10.Dispose()
                        If kl = 2 Then
                            MyFont16a = MyFont16b
                            MyFont10 = New Font("Arial", 5, FontStyle.Bold)
                        Else
                            MyFont10 = New Font("Arial", 5, FontStyle.Regular)
                            MyFont16a = MyFont14
                        End If
                        YposSystem += dim_font14

                        e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                        MyFormat.Alignment = StringAlignment.Near
                        e.Graphics.DrawString(TecData.tblEcodesign(0, riga).Value, MyFont16a, Brushes.Black, MyLeft2 + deltaLine, YposSystem, MyFormat)
                        MyFormat.Alignment = StringAlignment.Center

                        ARRAY1 = Title_description(kl)
                        ARRAY2 = "C"
                        Dim sizes1 As Size = Size.Round(e.Graphics.MeasureString(ARRAY1, MyFont16a, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        Dim sizes2 As Size = Size.Round(e.Graphics.MeasureString(ARRAY2, MyFont10, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        e.Graphics.DrawString(ARRAY1, MyFont16a, Brushes.Black, (MyParam2 + MyParam1) / 2 - sizes2.Width / 2, YposSystem, MyFormat)
                        e.Graphics.DrawString(ARRAY2, MyFont10, Brushes.Black, (MyParam2 + MyParam1) / 2 + sizes1.Width / 2, YposSystem + sizes1.Height \ 2, MyFormat)

                        e.Graphics.DrawString(TecData.tblEcodesign(2, riga).Value, MyFont16a, Brushes.Black, (MyParam2 + MyParam3) / 2, YposSystem, MyFormat)
                        e.Graphics.DrawString(TecData.tblEcodesign(3, riga).Value, MyFont16a, Brushes.Black, (MyParam3 + MyParam4) / 2, YposSystem, MyFormat)
                        e.Graphics.DrawString(TecData.tblEcodesign(4, riga).Value, MyFont16a, Brushes.Black, (MyParam4 + MyRight2) / 2, YposSystem, MyFormat)
                        riga += 1
                    Next
                    YposSystem += dim_font14
                    e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyLeft2, MyBottom3)
                    e.Graphics.DrawLine(Pens.SteelBlue, MyParam1, YposSystem, MyParam1, MyBottom3)
                    e.Graphics.DrawLine(Pens.SteelBlue, MyParam2, YposSystem, MyParam2, MyBottom3)
                    e.Graphics.DrawLine(Pens.SteelBlue, MyParam3, YposSystem, MyParam3, MyBottom3)
                    e.Graphics.DrawLine(Pens.SteelBlue, MyParam4, YposSystem, MyParam4, MyBottom3)
                    e.Graphics.DrawLine(Pens.SteelBlue, MyRight2, YposSystem, MyRight2, MyBottom3)

                    e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    riga += 1
                    riga += 1
                    ' ultimo riquadro
                    YposSystem += dim_font14
                    MyBottom3 = YposSystem + dim_font11
                    e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, dim_font11)
                    e.Graphics.DrawRectangle(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, dim_font11)
                    MyFormat.Alignment = StringAlignment.Near

                    e.Graphics.DrawString(gbDizionario(710) & " 5°C (" & gbDizionario(711) & " D)", MyFont16b, Brushes.White, MyLeft2 + deltaLine, YposSystem, MyFormat)
                    For kl As Integer = 0 To 2
                        MyFont10.Dispose()
                        If kl = 2 Then
                            MyFont16a = MyFont16b
                            MyFont10 = New Font("Arial", 5, FontStyle.Bold)
                        Else
                            MyFont10 = New Font("Arial", 5, FontStyle.Regular)
                            MyFont16a = MyFont14
                        End If
                        YposSystem += dim_font14

                        e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                        MyFormat.Alignment = StringAlignment.Near
                        e.Graphics.DrawString(TecData.tblEcodesign(0, riga).Value, MyFont16a, Brushes.Black, MyLeft2 + deltaLine, YposSystem, MyFormat)
                        MyFormat.Alignment = StringAlignment.Center

                        ARRAY1 = Title_description(kl)
                        ARRAY2 = "D"
                        Dim sizes1 As Size = Size.Round(e.Graphics.MeasureString(ARRAY1, MyFont16a, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        Dim sizes2 As Size = Size.Round(e.Graphics.MeasureString(ARRAY2, MyFont10, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        e.Graphics.DrawString(ARRAY1, MyFont16a, Brushes.Black, (MyParam2 + MyParam1) / 2 - sizes2.Width / 2, YposSystem, MyFormat)
                        e.Graphics.DrawString(ARRAY2, MyFont10, Brushes.Black, (MyParam2 + MyParam1) / 2 + sizes1.Width / 2, YposSystem + sizes1.Height \ 2, MyFormat)

                        e.Graphics.DrawString(TecData.tblEcodesign(2, riga).Value, MyFont16a, Brushes.Black, (MyParam2 + MyParam3) / 2, YposSystem, MyFormat)
                        e.Graphics.DrawString(TecData.tblEcodesign(3, riga).Value, MyFont16a, Brushes.Black, (MyParam3 + MyParam4) / 2, YposSystem, MyFormat)
                        e.Graphics.DrawString(TecData.tblEcodesign(4, riga).Value, MyFont16a, Brushes.Black, (MyParam4 + MyRight2) / 2, YposSystem, MyFormat)
                        riga += 1
                    Next
                    YposSystem += dim_font14
                    e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyLeft2, MyBottom3)
                    e.Graphics.DrawLine(Pens.SteelBlue, MyParam1, YposSystem, MyParam1, MyBottom3)
                    e.Graphics.DrawLine(Pens.SteelBlue, MyParam2, YposSystem, MyParam2, MyBottom3)
                    e.Graphics.DrawLine(Pens.SteelBlue, MyParam3, YposSystem, MyParam3, MyBottom3)
                    e.Graphics.DrawLine(Pens.SteelBlue, MyParam4, YposSystem, MyParam4, MyBottom3)
                    e.Graphics.DrawLine(Pens.SteelBlue, MyRight2, YposSystem, MyRight2, MyBottom3)

                    e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    riga += 1
                    riga += 1
                End If

                ' The subscript-3 block always prints, followed by the ErP class block.
                YposSystem += dim_font14
                MyBottom3 = YposSystem + dim_font11
                e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, dim_font11)
                e.Graphics.DrawRectangle(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, dim_font11)
                MyFormat.Alignment = StringAlignment.Near
                e.Graphics.DrawString(gbDizionario(709) & " 43°C (" & gbDizionario(711) & " 3)", MyFont16b, Brushes.White, MyLeft2 + deltaLine, YposSystem, MyFormat)
                For kl As Integer = 0 To 2
                    MyFont10.Dispose()
                    If kl = 2 Then
                        MyFont16a = MyFont16b
                        MyFont10 = New Font("Arial", 5, FontStyle.Bold)
                    Else
                        MyFont10 = New Font("Arial", 5, FontStyle.Regular)
                        MyFont16a = MyFont14
                    End If
                    YposSystem += dim_font14

                    e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    MyFormat.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(TecData.tblEcodesign(0, riga).Value, MyFont16a, Brushes.Black, MyLeft2 + deltaLine, YposSystem, MyFormat)
                    MyFormat.Alignment = StringAlignment.Center

                    ARRAY1 = Title_description(kl)
                    ARRAY2 = "3"
                    Dim sizes1 As Size = Size.Round(e.Graphics.MeasureString(ARRAY1, MyFont16a, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                    Dim sizes2 As Size = Size.Round(e.Graphics.MeasureString(ARRAY2, MyFont10, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                    e.Graphics.DrawString(ARRAY1, MyFont16a, Brushes.Black, (MyParam2 + MyParam1) / 2 - sizes2.Width / 2, YposSystem, MyFormat)
                    e.Graphics.DrawString(ARRAY2, MyFont10, Brushes.Black, (MyParam2 + MyParam1) / 2 + sizes1.Width / 2, YposSystem + sizes1.Height \ 2, MyFormat)

                    e.Graphics.DrawString(TecData.tblEcodesign(2, riga).Value, MyFont16a, Brushes.Black, (MyParam2 + MyParam3) / 2, YposSystem, MyFormat)
                    e.Graphics.DrawString(TecData.tblEcodesign(3, riga).Value, MyFont16a, Brushes.Black, (MyParam3 + MyParam4) / 2, YposSystem, MyFormat)
                    e.Graphics.DrawString(TecData.tblEcodesign(4, riga).Value, MyFont16a, Brushes.Black, (MyParam4 + MyRight2) / 2, YposSystem, MyFormat)
                    riga += 1
                Next
                YposSystem += dim_font14
                e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyLeft2, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam1, YposSystem, MyParam1, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam2, YposSystem, MyParam2, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam3, YposSystem, MyParam3, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam4, YposSystem, MyParam4, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyRight2, YposSystem, MyRight2, MyBottom3)

                e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                riga += 1
                riga += 1

                'Classe ErP
                YposSystem += dim_font14
                MyBottom3 = YposSystem + dim_font11
                e.Graphics.FillRectangle(Brushes.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, dim_font11)
                e.Graphics.DrawRectangle(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2 - MyLeft2, dim_font11)

                MyFormat.Alignment = StringAlignment.Near
                e.Graphics.DrawString(gbDizionario(702), MyFont16b, Brushes.White, MyLeft2 + deltaLine, YposSystem, MyFormat)
                ' The ErP block prints every row left in the table, and column 3 takes Classe_ErP
                ' entries in order. When the layout is not extended, i1 steps from 1 to 2, so
                ' entry 1 is left out.
                Dim i1 As Integer = 0
                For kl As Integer = riga To TecData.tblEcodesign.Rows.Count - 1
                    If i1 = 1 And rigaVuota = False Then
                        i1 += 1
                    End If
                    ' At row RowCount - 3 (RowCount - 5 in the extended layout), short separators
                    ' are drawn at MyParam2 and MyParam4, from the current Y down one row.
                    If riga = TecData.tblEcodesign.RowCount - 3 Or (riga = TecData.tblEcodesign.RowCount - 5 And rigaVuota = True) Then
                        e.Graphics.DrawLine(Pens.SteelBlue, MyParam2, YposSystem, MyParam2, YposSystem + dim_font11)
                        e.Graphics.DrawLine(Pens.SteelBlue, MyParam4, YposSystem, MyParam4, YposSystem + dim_font11)
                    End If
                    MyFont16a = MyFont14
                    YposSystem += dim_font14

                    e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)
                    MyFormat.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(TecData.tblEcodesign(0, riga).Value, MyFont16a, Brushes.Black, MyLeft2 + deltaLine, YposSystem, MyFormat)
                    MyFormat.Alignment = StringAlignment.Center

                    e.Graphics.DrawString(TecData.tblEcodesign(1, riga).Value, MyFont16a, Brushes.Black, (MyParam2 + MyParam1) / 2, YposSystem, MyFormat)
                    e.Graphics.DrawString(Classe_ErP(i1), MyFont16a, Brushes.Black, MyParam3, YposSystem, MyFormat)
                    e.Graphics.DrawString(TecData.tblEcodesign(4, riga).Value, MyFont16a, Brushes.Black, (MyParam4 + MyRight2) / 2, YposSystem, MyFormat)
                    riga += 1
                    i1 += 1
                Next
                YposSystem += dim_font14
                e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyLeft2, MyBottom3)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam1, YposSystem, MyParam1, MyBottom3)
                ' The last two rows get separators at MyParam2 and MyParam4; MyParam3 gets none,
                ' since column 3 values are centred on it.
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam2, YposSystem, MyParam2, YposSystem - 2 * dim_font11)
                e.Graphics.DrawLine(Pens.SteelBlue, MyParam4, YposSystem, MyParam4, YposSystem - 2 * dim_font11)
                e.Graphics.DrawLine(Pens.SteelBlue, MyRight2, YposSystem, MyRight2, MyBottom3)

                e.Graphics.DrawLine(Pens.SteelBlue, MyLeft2, YposSystem, MyRight2, YposSystem)

                YposSystem += dim_font11
                MyFormat.Alignment = StringAlignment.Near

                ' The first letter of the unit name picks one number, which serves both as an
                ' offset into the dictionary and as the document index.
                If box_Unit.SelectedItem.ToString()(0) = "E" Then
                    ver_applic = 64
                Else
                    ver_applic = 92
                End If
                e.Graphics.DrawString(gbDizionario(30000 + ver_applic) & ": " & TecData.bs.DocumentName(ver_applic), MyFont14, Brushes.Black, MyLeft2, YposSystem, MyFormat)

            Else
                gbIndexSection += 1
            End If
        End If

        ' More pages follow while the index is below the total. On the last page, the two optional
        ' tabs are hidden and the technical form is closed.
        If gbIndexPage < gbTotPage Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            TabPageModule.HideTabPage(TecData.tabInfo, "tabEcoDesign")
            TabPageModule.HideTabPage(TecData.tabInfo, "tabCoupling")
            TecData.Close()
            TecData.ShowInTaskbar = True
        End If

        ' Both counters move on for the next call, so the next page starts at the following
        ' section.
        gbIndexSection += 1
        gbIndexPage += 1

        ' When more pages follow, the last section is done and several compressor names are
        ' listed, the section goes back to 4, so the next compressor's technical pages print.
        If e.HasMorePages And gbIndexSection > gbLastSection And contaCompName > 1 Then
            gbIndexSection = 4
        End If

        ' The fonts, pens and formats made at the top are released before returning.
        MyFont12.Dispose()
        MyFont14.Dispose()
        MyFont16b.Dispose()
        MyFont16i.Dispose()
        MyFont12b.Dispose()
        MyPen.Dispose()
        MyFormat.Dispose()
        MyFont20.Dispose()
        MyFont22b.Dispose()
        MyFont20i.Dispose()
        MyFont18b.Dispose()
        MyFont15.Dispose()
        MyFont16.Dispose()
        MyFont16a.Dispose()
        MyFont10.Dispose()
        MyPen2.Dispose()
        MyFormat2.Dispose()
        format.Dispose()
    End Sub


End Class
