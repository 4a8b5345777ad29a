Partial Public Class frm_ColdRoomScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The report as rows of text, taken from the form as shown: page 1 the inputs, page 2 the
    ''' results. A row of one cell is a section title, of three cells label, value and unit; the
    ''' products give a header row and one row per product (one cell per grid column).
    ''' </summary>
    Private Function RigheColdRoom(ByVal pagina As Integer) As List(Of String())
        ' Rows are collected in display order. The print handler and the clipboard export both
        ' walk this list, so a row added here appears in both outputs.
        Dim righe As New List(Of String())
        Dim Titolo = Sub(l As Control) righe.Add(New String() {l.Text})
        ' The value may be a control, whose Text is taken, or plain text such as a combo box's
        ' Text. Passing Nothing as the unit gives an empty third cell, so every Riga row still has
        ' exactly three cells, which the print loop relies on to draw it as label, value and unit.
        Dim Riga = Sub(l As Control, v As Object, u As Control) righe.Add(New String() {l.Text, If(TypeOf v Is Control, CType(v, Control).Text, CStr(v)), If(u Is Nothing, "", u.Text)})

        If pagina = 1 Then
            Titolo(lbl_CRdimensions)
            Riga(lbl_CRlength, ud_CRlength, lbl_CRlength_UM)
            Riga(lbl_CRwidth, ud_CRwidth, lbl_CRwidth_UM)
            Riga(lbl_CRheight, ud_CRheight, lbl_CRheight_UM)
            Titolo(lbl_CRroomcond)
            Riga(lbl_CRroomtemp, ud_CRroomtemp, lbl_CRroomtemp_UM)
            Riga(lbl_CRroomrelhum, ud_CRroomrelhum, lbl_CRroomrelhum_UM)
            Riga(lbl_CRoperhours, ud_CRoperhours, lbl_CRoperhours_UM)
            Titolo(lbl_CRsurrcond)
            Riga(lbl_CRsurrtemp, ud_CRsurrtemp, lbl_CRsurrtemp_UM)
            Riga(lbl_CRventilation, box_CRventilation.Text, Nothing)
            Riga(lbl_CRbelowtemp, ud_CRbelowtemp, lbl_CRbelowtemp_UM)

            ' Walls, ceiling and floor (the floor only when insulated): standard materials by name
            ' and thickness, custom ones by thickness and conductivity.
            Titolo(lbl_CRinsmaterial)
            Dim strati() As Control = {lbl_CRwalls, lbl_CRceiling, lbl_CRfloor}
            Dim materiali() As ComboBox = {box_CRmaterial, box_CRmaterial2, box_CRmaterial3}
            Dim spessori() As NumericUpDown = {ud_CRthickwall, ud_CRthickceil, ud_CRthickfloor}
            Dim conducibilità() As NumericUpDown = {ud_CRcondwall, ud_CRcondceil, ud_CRcondfloor}
            Dim unità() As Control = {lbl_CRthickwall_UM, lbl_CRthickceil_UM, lbl_CRthickfloor_UM}
            Dim unitàCond() As Control = {lbl_CRcondwall_UM, lbl_CRcondceil_UM, lbl_CRcondfloor_UM}
            ' Walls (index 0) and ceiling (index 1) are always listed. The floor (index 2) is
            ' added only when floor insulation is checked, so the loop ends at 1 or 2.
            For s As Integer = 0 To If(ck_CRfloorins.Checked, 2, 1)
                ' Standard materials give one row per layer. Custom ones give two, thickness then
                ' conductivity, each labelled by the layer's caption plus the custom caption.
                If opt_CRstandard.Checked Then
                    righe.Add(New String() {strati(s).Text & " " & materiali(s).Text, spessori(s).Text, unità(s).Text})
                Else
                    righe.Add(New String() {strati(s).Text & " " & lbl_CRthickcustom.Text, spessori(s).Text, unità(s).Text})
                    righe.Add(New String() {strati(s).Text & " " & lbl_CRconductivity.Text, conducibilità(s).Text, unitàCond(s).Text})
                End If
            Next

            Titolo(lbl_CRaircond)
            Riga(lbl_CRairtemp, ud_CRairtemp, lbl_CRairtemp_UM)
            Riga(lbl_CRairrelhum, ud_CRairrelhum, lbl_CRairrelhum_UM)
            Titolo(lbl_CRdooropen)
            Riga(lbl_CRnopenings, ud_CRnopenings, Nothing)
            Riga(lbl_CRfrequencyop, box_CRopenings.Text, Nothing)

            Titolo(lbl_prodselection)
            ' Header captions carry vbCr between the caption and its unit. Replacing it with a
            ' space keeps each header on one line, so "Inlet temp.", CR, "[unit]" becomes "Inlet
            ' temp. [unit]".
            Dim cella(tblproducts.ColumnCount - 1) As String
            For c As Integer = 0 To tblproducts.ColumnCount - 1
                cella(c) = tblproducts.Columns(c).HeaderText.Replace(vbCr, " ").Replace(vbLf, "")
            Next
            righe.Add(cella)
            ' Products are loaded into the grid with five values per row, so these rows have at
            ' least five cells and reach the grid branch of the print loop, never the title or
            ' label branch.
            For r As Integer = 0 To tblproducts.RowCount - 1
                ' A fresh array is needed for each row because righe keeps a reference to every
                ' added array. Refilling the same array would make every product row repeat the
                ' last one.
                ReDim cella(tblproducts.ColumnCount - 1)
                For c As Integer = 0 To tblproducts.ColumnCount - 1
                    cella(c) = CStr(tblproducts(c, r).Value)
                Next
                righe.Add(cella)
            Next
            Riga(lbl_CRroomusage, ud_CRroomusage, lbl_CRroomusage_UM)

            ' The tab page's own caption serves as the section title.
            Titolo(tabCRinternalgen)
            Riga(lbl_CRcoolerfans, ud_CRPcoolfans, lbl_CRPcoolfans_UM)
            Riga(lbl_CRdefrosting, box_CRtypedef.Text, Nothing)
            Riga(lbl_CRPdefrost, ud_CRPdefrost, lbl_CRPdefrost_UM)
            Riga(lbl_CRndefrost, ud_CRndefrost, Nothing)
            Riga(lbl_CRdefduration, ud_CRdefduration, lbl_CRdefduration_UM)
            ' Each optional load is listed only when its check box is ticked, with the check box's
            ' text as the row label.
            If ck_CRlighting.Checked Then
                Riga(ck_CRlighting, ud_CRPlight, lbl_CRPlight_UM)
                Riga(lbl_CRhlight, ud_CRhlight, lbl_CRhlight_UM)
            End If
            If ck_CRpeople.Checked Then
                Riga(ck_CRpeople, ud_CRnpeople, Nothing)
                Riga(lbl_CRhpeople, ud_CRhpeople, lbl_CRhpeople_UM)
                Riga(lbl_CRintensity, box_CRintensity.Text, Nothing)
            End If
            If ck_CRother.Checked Then
                Riga(ck_CRother, ud_CRPother, lbl_CRPother_UM)
                Riga(lbl_CRhother, ud_CRhother, lbl_CRhother_UM)
            End If
        Else
            ' Any page number other than 1 yields the results page. The figures are the result
            ' text boxes' contents as shown, not recomputed here.
            Titolo(lbl_CRdimloads)
            Riga(lbl_CRtrasmission, txt_CRtrasmission.Text, lbl_CRtransmission_UM)
            Riga(lbl_CRprodcool, txt_CRprodcool.Text, lbl_CRprodcool_UM)
            Riga(lbl_CRprodres, txt_CRprodres.Text, lbl_CRprodres_UM)
            Riga(lbl_CRinfiltration, txt_CRinfiltration.Text, lbl_CRinfiltration_UM)
            Riga(lbl_CRcoolfans, txt_CRcoolfans.Text, lbl_CRcoolfans_UM)
            Riga(lbl_CRdefrost, txt_CRdefrost.Text, lbl_CRdefrost_UM)
            Riga(lbl_CRlighting, txt_CRlighting.Text, lbl_CRlighting_UM)
            Riga(lbl_CRpeople, txt_CRpeople.Text, lbl_CRpeople_UM)
            Riga(lbl_CRother, txt_CRother.Text, lbl_CRother_UM)
            Titolo(lbl_CRdimload)
            Riga(lbl_CRtotload, txt_CRtotload.Text, lbl_CRtotload_UM)
        End If
        Return righe
    End Function

    ''' <summary>
    ''' The two pages that BeginPrint announces: 1 the inputs, 2 the loads with the warnings of the
    ''' Results tab; header, customer lines and footer as on the oil-separator and oil-cooler pages.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Fonts, pen and formats are created for every page and disposed at the end of this
        ' handler.
        Dim font10 As New Font("Arial", 8.5, FontStyle.Regular)
        Dim font12i As New Font("Arial", 8.5, FontStyle.Italic)
        Dim font20b As New Font("Arial", 11, FontStyle.Bold)
        Dim font30b As New Font("Arial", 8.5, FontStyle.Bold)
        Dim font30ns As New Font("Arial", 7.5, FontStyle.Regular)
        Dim font12bns As New Font("Arial", 8, FontStyle.Bold)
        Dim sf_DestraC As New StringFormat
        Dim sf_DestraA As New StringFormat
        Dim gbBluePen2 As New Pen(Brushes.SteelBlue, 2)

        Dim gbOffset As Integer = 14
        ' The header, body and footer rules run 30 units past the left and right margins.
        Dim gbLeftPos As Integer = e.MarginBounds.Left - 30
        Dim gbRightPos As Integer = e.MarginBounds.Left + e.MarginBounds.Width + 30
        Dim gbMidPos As Integer = (gbRightPos + gbLeftPos) / 2
        Dim gbBottomPos As Integer = e.MarginBounds.Bottom + gbOffset
        Dim cur_y As Integer
        Dim gbCust_y As Integer

        ' Captions are indexed like frmMainScreen.gbCustomerLines, 0 to 2, so each customer line
        ' gets its own label.
        Dim CustLabel() As String = {frmMainScreen.gbDizionario.Desc2(2111) & ": ",
                                     frmMainScreen.gbDizionario.Desc2(2112) & ": ",
                                     frmMainScreen.gbDizionario.Desc2(250) & ": "}

        ' Far alignment makes the given x the right edge of the text, so the version line ends at
        ' gbRightPos. Center alignment places it vertically on cur_y.
        sf_DestraC.Alignment = StringAlignment.Far
        sf_DestraC.LineAlignment = StringAlignment.Center

        'Stampo testatina pagina
        Using logo As Image = Image.FromFile(Application.StartupPath & "\figures\logo\Logo_welrevio.emf")
            ' Using releases the image file once it is drawn. The logo is scaled into a 157 by 64
            ' box at y 50.
            e.Graphics.DrawImage(logo, gbLeftPos, 50, 157, 64)
        End Using
        cur_y = 134
        e.Graphics.DrawString("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " - " & Date.Today,
                              font12i, Brushes.SteelBlue, gbRightPos, cur_y, sf_DestraC)
        cur_y = cur_y + 8
        e.Graphics.DrawLine(Pens.SteelBlue, gbLeftPos, cur_y, gbRightPos, cur_y)

        ' With Near alignment, customer lines hang down from their y instead of centring on it.
        sf_DestraC.LineAlignment = StringAlignment.Near
        gbCust_y = 114 - gbOffset
        For arr As Integer = 2 To 0 Step -1
            If Trim(frmMainScreen.gbCustomerLines(arr)) <> "" Then
                e.Graphics.DrawString(CustLabel(arr) + frmMainScreen.gbCustomerLines(arr), font10, Brushes.Black, gbRightPos, gbCust_y, sf_DestraC)
                gbCust_y = gbCust_y - gbOffset
            End If
        Next

        'Stampo footer
        e.Graphics.DrawLine(Pens.SteelBlue, gbLeftPos, gbBottomPos, gbRightPos, gbBottomPos)
        sf_DestraA.Alignment = StringAlignment.Far
        ' The footer text sits one offset above the bottom rule. The page counter below uses
        ' gbIndexPage and gbTotPage, which BeginPrint sets to 1 and 2.
        e.Graphics.DrawString(frmMainScreen.gbDizionario(721), font12i, Brushes.Black, gbRightPos, gbBottomPos - gbOffset, sf_DestraA)
        e.Graphics.DrawString(gbIndexPage & " / " & gbTotPage, font12bns, Brushes.Black, gbRightPos, e.PageBounds.Bottom - 2.5 * gbOffset, sf_DestraA)
        Dim scrittina As String = "WELREVIO SPA "
        e.Graphics.DrawString(scrittina, font12bns, Brushes.Black, gbLeftPos + 25, e.PageBounds.Bottom - 5 * gbOffset)
        ' The bold part is measured without typographic padding so the regular text that follows
        ' starts right after it on the same line.
        Dim dimensionescritta As Size = Size.Round(e.Graphics.MeasureString(scrittina, font12bns, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
        scrittina = "   - via Esempio 1, IT 00000 Esempio XX - +39-000-0000000 - info@company.example - www.company.example"
        e.Graphics.DrawString(scrittina, font30ns, Brushes.Black, gbLeftPos + 25 + dimensionescritta.Width, e.PageBounds.Bottom - 5 * gbOffset)

        'Barra blu con il titolo della pagina
        cur_y += gbOffset
        ' The title bar is 21 high (14 × 1.5). Starting at y 156, it ends at 177, where the first
        ' report row begins.
        e.Graphics.FillRectangle(Brushes.SteelBlue, gbLeftPos, cur_y, gbRightPos - gbLeftPos, CSng(gbOffset * 1.5))
        e.Graphics.DrawString(Me.Text & " - " & If(gbIndexPage = 1, "Input", tabCRresults.Text) & ":", font20b, Brushes.White, gbLeftPos, cur_y)
        cur_y = cur_y + gbOffset * 1.5

        ' Rows are told apart by cell count. One cell is a section title over a thick blue rule,
        ' three cells are label, value and unit, and any other count is a product row.
        For Each riga As String() In RigheColdRoom(gbIndexPage)
            If riga.Length = 1 Then
                e.Graphics.DrawLine(gbBluePen2, gbLeftPos, cur_y, gbRightPos, cur_y)
                e.Graphics.DrawString(riga(0), font30b, Brushes.Black, gbLeftPos, cur_y)
            ElseIf riga.Length = 3 Then
                e.Graphics.DrawLine(Pens.LightSteelBlue, gbLeftPos, cur_y, gbRightPos, cur_y)
                e.Graphics.DrawString(riga(0), font10, Brushes.Black, gbLeftPos, cur_y)
                ' The value is right-aligned to end at gbMidPos + 150, and the unit starts 10
                ' units further right, so numbers of any width line up on their last digit.
                e.Graphics.DrawString(riga(1), font10, Brushes.Black, gbMidPos + 150, cur_y, sf_DestraC)
                e.Graphics.DrawString(riga(2), font10, Brushes.Black, gbMidPos + 160, cur_y)
            Else
                ' Products grid: one equal column per grid column.
                e.Graphics.DrawLine(Pens.LightSteelBlue, gbLeftPos, cur_y, gbRightPos, cur_y)
                For c As Integer = 0 To riga.Length - 1
                    ' The multiplication happens before the integer division, which spreads
                    ' columns evenly. With a span of 700 and five cells, cell 2 starts 1400 \ 5 =
                    ' 280 from the left.
                    e.Graphics.DrawString(riga(c), font10, Brushes.Black, gbLeftPos + c * (gbRightPos - gbLeftPos) \ riga.Length, cur_y)
                Next
            End If
            ' Every row advances one offset of 14, whatever its kind.
            cur_y = cur_y + gbOffset
        Next
        e.Graphics.DrawLine(gbBluePen2, gbLeftPos, cur_y, gbRightPos, cur_y)
        cur_y = cur_y + gbOffset

        ' Warnings and the tentative note are printed only on the results page. Each warning is
        ' drawn in red, one line below the previous one.
        If gbIndexPage = 2 Then
            'Stampa messaggi di avviso
            For r As Integer = 0 To tblCRInfo.RowCount - 1
                cur_y = cur_y + gbOffset
                e.Graphics.DrawString(CStr(tblCRInfo(0, r).Value), font12i, Brushes.Red, gbLeftPos, cur_y)
            Next
            cur_y = cur_y + 2 * gbOffset
            e.Graphics.DrawString("* " & lbl_CRtentative.Text, font12i, Brushes.Black, gbLeftPos, cur_y)
        End If

        ' HasMorePages is read before the increment. Page 1 gives 1 < 2, so a second page follows.
        ' Page 2 gives false and ends the run, leaving the index at 3 until BeginPrint resets it.
        e.HasMorePages = gbIndexPage < gbTotPage
        gbIndexPage += 1

        font10.Dispose()
        font12i.Dispose()
        font20b.Dispose()
        font30b.Dispose()
        font30ns.Dispose()
        font12bns.Dispose()
        gbBluePen2.Dispose()
        sf_DestraC.Dispose()
        sf_DestraA.Dispose()
    End Sub

    ''' <summary>
    ''' The report (inputs, loads, total and warnings) to the clipboard, tab-separated, as the other
    ''' Export buttons do.
    ''' </summary>
    Private Sub cmd_CRexport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_CRexport.Click
        Dim appy As New Appunti

        With appy
            .Clear()
            .AddText("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " - " & Date.Today & vbCr)
            .AddText(Me.Text & ":" & vbCr)
            ' Both pages are exported in order, so the clipboard holds the same input and result
            ' rows as the printout, followed by the warnings and the tentative note.
            For pagina As Integer = 1 To 2
                For Each riga As String() In RigheColdRoom(pagina)
                    ' Cells become tab-separated fields. A title gives one field and a label row
                    ' three, with an empty third field when there is no unit.
                    .AddText(String.Join(vbTab, riga) & vbCr)
                Next
            Next
            For r As Integer = 0 To tblCRInfo.RowCount - 1
                .AddText(CStr(tblCRInfo(0, r).Value) & vbCr)
            Next
            .AddText("* " & lbl_CRtentative.Text & vbCr)
        End With

        ' The collected text replaces whatever the clipboard held.
        My.Computer.Clipboard.SetText(appy.GetText)

        ' The confirmation text comes from frmMainScreen.gbDizionario, as the customer captions
        ' do.
        MsgBox(frmMainScreen.gbDizionario.Desc2(2115), MsgBoxStyle.Information)
    End Sub

End Class
