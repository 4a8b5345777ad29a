' Lets the user choose an oil separator for the current compressor cycle, shows how much of its
' capacity the cycle uses, and prints or copies that table. On load, the form lists the separators
' that fit the selected family and preselects the first one whose limits cover the cycle. Each
' change of selection rebuilds the grid and refreshes the shared gbErrorMsg array. The print,
' clipboard-export and cell-painting handlers then read the grid by fixed row index, so they all
' depend on the row order built in box_OilSepName_SelectedIndexChanged.
Imports System.Drawing.Printing
Imports LibreriaUtility

Public Class frm_OilSepScreen

    ''' <summary>
    ''' Total compressor count of the cycle, summed in Load. It is the numerator of the
    ''' compressor-count percentage and is shown on row 10.
    ''' </summary>
    Private NComp As Integer

    Dim gbIndexPage As Integer
    Dim gbTotPage As Integer
    ''' <summary>
    ''' Slot 0 holds the compressor-count error, slot 1 the discharge mass flow error and slot 2 the
    ''' oil flow error. An empty string means that limit is met. Printing and export output only the
    ''' non-empty slots.
    ''' </summary>
    Public gbErrorMsg() As String = {"", "", ""} 'description of what goes wrong


    Private Sub frm_OilSepScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reset before summing so that loading the form again does not add to a previous total.
        NComp = 0

        With frmMainScreen
            Dim s As Integer, sep_indx As Integer, mdef As String
            Dim sep As String

            box_OilSepName.Items.Clear()
            For s = 0 To .SeparatoriOlio.Count - 1
                ' Keeps only separators that have an entry for the selected family key. This
                ' guarantees that FindMdef returns a non-negative index when it is called again at
                ' selection time.
                If Not (.SeparatoriOlio(s).FindMdef(.Famiglie(.box_Family.SelectedIndex, "index").key) < 0) Then
                    ' One named model is left out of the list even when it fits the family.
                    If (.SeparatoriOlio(s).Name <> "WK205") Then
                        Me.box_OilSepName.Items.Add(.SeparatoriOlio(s).Name)
                    End If
                End If
            Next

            ' The cycle is indexed from 1. Each entry adds its FS and VS counts, so for entries
            ' with FS=2, VS=1 and FS=1, VS=0, NComp is 4.
            For s = 1 To .Ciclo.CountSingleComp
                NComp += .Ciclo(s).FS + .Ciclo(s).VS
            Next

            mdef = .Famiglie(.box_Family.SelectedIndex, "index").key

            ' Walks the list in order and selects the first separator that meets all three limits:
            ' compressor count, flow capacity times refrigerant density against discharge mass
            ' flow, and oil flow. Setting SelectedIndex fires SelectedIndexChanged, which builds
            ' the table.
            For s = 0 To box_OilSepName.Items.Count - 1
                sep = box_OilSepName.Items(s)
                sep_indx = .SeparatoriOlio(sep).FindMdef(mdef)
                If .SeparatoriOlio(sep).Max_NComp >= NComp Then
                    If .SeparatoriOlio(sep).Max_DispComp(sep_indx) * .Ciclo.PTotalComp.RefrigerantDensity >= .Ciclo.PTotalComp.MassFlow_Mand_FS Then
                        If .SeparatoriOlio(sep).Max_OilFlow >= .Ciclo.PTotalComp.OilMassFlow Then
                            Me.box_OilSepName.SelectedIndex = s
                            Exit For
                        End If
                    End If
                End If
            Next
            ' If no separator passed, the loop ends with s equal to the item count, so the last
            ' item is selected. Its percentages will then exceed 100 and raise the error messages.
            ' With an empty list this sets the index to -1.
            If s = box_OilSepName.Items.Count Then box_OilSepName.SelectedIndex = s - 1

            lbl_OilSepName.Text = .gbDizionario.Desc2(2070) & ":"
            Me.cmd_Print.Text = frmMainScreen.gbDizionario.Desc2(38)
            Me.cmd_Export.Text = frmMainScreen.gbDizionario.Desc2(39) '03/05/2018
        End With
    End Sub

    ''' <summary>
    ''' Builds an 18-row, two-column table. Rows 0-1 hold the name and quantity. Rows 2, 9 and 13
    ''' are bold headings with no value. Rows 3-8 hold separator limits with usage percentages, rows
    ''' 10-12 the cycle demand, and rows 14-17 the cycle temperatures. Then each of the three limit
    ''' checks is recorded in gbErrorMsg.
    ''' </summary>
    Private Sub box_OilSepName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles box_OilSepName.SelectedIndexChanged
        With frmMainScreen
            Dim i As Integer, sep_indx As Integer, mdef As String
            Dim sep As String

            Dim Labels() As String = {.gbDizionario.Desc2(70), .gbDizionario.Desc2(2076), .gbDizionario.Desc2(43), _
                                      .gbDizionario.Desc2(2071) & ", " & .gbDizionario.Desc2(2078), _
                                      .gbDizionario.Desc2(2075) + " (" + .gbDizionario.Desc2(2076) + ")", _
                                      .gbDizionario.Desc2(2077) & ", " & .gbDizionario.Desc2(2078), _
                                      .gbDizionario.Desc2(2075) + " (" + .gbDizionario.Desc2(2077) + ")", _
                                      .gbDizionario.Desc2(2002) & ", " & .gbDizionario.Desc2(2078), _
                                      .gbDizionario.Desc2(2075) + " (" + .gbDizionario.Desc2(2002) + ")", _
                                      .gbDizionario.Desc2(305), .gbDizionario.Desc2(2071), .gbDizionario.Desc2(79) & ", " & .gbDizionario.Desc2(2114), _
                                       .gbDizionario.Desc2(2002) & ", " & .gbDizionario.Desc2(2114), .gbDizionario.Desc2(306), _
                                       .gbDizionario.Desc2(143), .gbDizionario.Desc2(96), .gbDizionario.Desc2(144), .gbDizionario.Desc2(103)}
            'Te, Tasp, Tc, Tliq
            mdef = .Famiglie(.box_Family.SelectedIndex, "index").key
            sep = box_OilSepName.SelectedItem
            ' The list was filtered on this same family key in Load, so sep_indx is a valid index
            ' into Max_DispComp.
            sep_indx = .SeparatoriOlio(sep).FindMdef(mdef)


            ' The grid is rebuilt on every selection change. Rows are then addressed by position,
            ' so the Labels order defines the row indexes used everywhere else in the form.
            Me.tblOilSeparator.Columns.Clear()
            Me.tblOilSeparator.Columns.Add("", "")
            Me.tblOilSeparator.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            For i = 0 To Labels.Count - 1
                Me.tblOilSeparator.Rows.Add()
                Me.tblOilSeparator.Item(0, i).Value = Labels(i)
                Me.tblOilSeparator.Item(0, i).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' The heading rows 2, 9 and 13 are the same rows that printing draws bold with a
                ' thicker rule.
                If i = 2 OrElse i = 9 OrElse i = 13 Then Me.tblOilSeparator.Item(0, i).Style.Font = New Font(tblOilSeparator.Font, FontStyle.Bold)
            Next

            ' Usage as a percentage of the limit. For example, NComp 3 with Max_NComp 4 gives 75.
            ' A value above 100 triggers an error message below.
            Dim nCompSelected As Double = NComp / .SeparatoriOlio(sep).Max_NComp * 100
            ' Separator flow capacity is converted to mass flow with the refrigerant density
            ' before comparing. For example, a demand of 900 against a capacity of 1000 gives 90
            ' %.
            Dim MassFlow As Double = .Ciclo.PTotalComp.MassFlow_Mand_FS / (.SeparatoriOlio(sep).Max_DispComp(sep_indx) * .Ciclo.PTotalComp.RefrigerantDensity) * 100
            Dim OilFlow As Double = .Ciclo.PTotalComp.OilMassFlow / .SeparatoriOlio(sep).Max_OilFlow * 100

            'Values update
            Me.tblOilSeparator.Columns.Add("", "")
            ' Column 1 is added after the rows exist, so cells that are never assigned stay
            ' Nothing. Print and export rely on this to tell value rows from headings.
            Me.tblOilSeparator.Item(1, 0).Value = Me.box_OilSepName.SelectedItem
            Me.tblOilSeparator.Item(1, 1).Value = 1

            '
            Me.tblOilSeparator.Item(1, 3).Value = .SeparatoriOlio(sep).Max_NComp
            ' Percentages are stored as "number %". Printing and export split on the space to
            ' place the number and the sign separately.
            Me.tblOilSeparator.Item(1, 4).Value = Math.Round(nCompSelected, 2) & " %"
            '
            Me.tblOilSeparator.Item(1, 5).Value = .gbUM(2).CustomUMs(.SeparatoriOlio(sep).Max_DispComp(sep_indx) * .Ciclo.PTotalComp.RefrigerantDensity / 3600)
            Me.tblOilSeparator.Item(1, 6).Value = Math.Round(MassFlow, 2) & " %"
            Me.tblOilSeparator.Item(1, 7).Value = .gbUM(14).CustomUMs(.SeparatoriOlio(sep).Max_OilFlow)
            Me.tblOilSeparator.Item(1, 8).Value = Math.Round(OilFlow, 2) & " %"
            '
            Me.tblOilSeparator.Item(1, 10).Value = NComp
            Me.tblOilSeparator.Item(1, 11).Value = .gbUM(2).CustomUMs(.Ciclo.PTotalComp.MassFlow_Mand_FS / 3600)
            Me.tblOilSeparator.Item(1, 12).Value = .gbUM(14).CustomUMs(.Ciclo.PTotalComp.OilMassFlow)
            '
            Me.tblOilSeparator.Item(1, 14).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.Te)
            Me.tblOilSeparator.Item(1, 15).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.Tasp)
            '
            Me.tblOilSeparator.Item(1, 16).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.Tc)
            Me.tblOilSeparator.Item(1, 17).Value = .gbUM(5).CustomUMs(.Ciclo.PTotalComp.Tliq)

            'Error messages
            If nCompSelected > 100 Then
                ' Each failed limit shows a message box and stores the same text with an ERROR
                ' prefix. A passing limit clears its slot, so an older error does not survive a
                ' new selection.
                MsgBox(.gbDizionario.Desc2(2074), vbCritical)
                gbErrorMsg(0) = "ERROR: " & .gbDizionario.Desc2(2074)
            Else
                gbErrorMsg(0) = ""
            End If
            If MassFlow > 100 Then
                MsgBox(.gbDizionario.Desc2(2140), vbCritical)
                gbErrorMsg(1) = "ERROR: " & .gbDizionario.Desc2(2140)
            Else
                gbErrorMsg(1) = ""
            End If
            If OilFlow > 100 Then
                MsgBox(.gbDizionario.Desc2(2141), vbCritical)
                gbErrorMsg(2) = "ERROR: " & .gbDizionario.Desc2(2141)
            Else
                gbErrorMsg(2) = ""
            End If
        End With
    End Sub

    Private Sub cmd_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Print.Click
        Try
        Dim Dialog_var As Integer
        ' The printer dialog and preview only open if the frm_print dialog returns OK and then the
        ' print dialog returns OK. Any exception is shown as a message. frm_print is disposed
        ' afterwards on every path.
        Dialog_var = frm_print.ShowDialog()
        If Dialog_var = DialogResult.OK Then
            PrintDialog1.Document = PrintDocument1
            Dim result As DialogResult = PrintDialog1.ShowDialog()
            If (result = DialogResult.OK) Then
                PrintPreviewDialog1.Document = PrintDocument1
                ' Mono's PrintDialog leaves a printing controller on the document, which its preview would print through
                PrintPreviewDialog1.Document.PrintController = New Drawing.Printing.StandardPrintController
                PrintPreviewDialog1.ShowDialog()
            End If
        End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        frm_print.Dispose()
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Runs at the start of each print job, including each preview render, so page numbering
        ' restarts at 1. With gbTotPage fixed at 1, the job is always a single page.
        gbIndexPage = 1
        gbTotPage = 1
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim font8 As New Font("Arial", 7, FontStyle.Regular)
        Dim font10 As New Font("Arial", 8.5, FontStyle.Regular)
        Dim font12b As New Font("Arial", 8, FontStyle.Bold)
        Dim font12i As New Font("Arial", 8.5, FontStyle.Italic)
        Dim font14b As New Font("Arial", 7, FontStyle.Bold)
        Dim font18 As New Font("Arial", 10, FontStyle.Regular)
        Dim font20b As New Font("Arial", 11, FontStyle.Bold)
        Dim font20i As New Font("Arial", 10, FontStyle.Italic)
        Dim font30b As New Font("Arial", 8.5, FontStyle.Bold)
        Dim font30ns As New Font("Arial", 7.5, FontStyle.Regular)
        Dim font12bns As New Font("Arial", 8, FontStyle.Bold)

        Dim RighePen As New Pen(Brushes.Black)
        Dim sf_DestraC As New StringFormat
        Dim sf_CentroC As New StringFormat
        Dim sf_DestraA As New StringFormat

        Dim cur_y As Integer 'current y location

        Dim gbOffset As Integer = 14
        Dim gbCarSpacing As Integer = 10
        ' The layout extends 30 units beyond the left and right margins. gbMidPos is the midpoint
        ' of that span and is used to centre the unit part of each value.
        Dim gbLeftPos As Integer = e.MarginBounds.Left - 30
        Dim gbRightPos As Integer = e.MarginBounds.Left + e.MarginBounds.Width + 30
        Dim gbMidPos As Integer = (gbRightPos + gbLeftPos) / 2
        Dim gbMid2Pos As Integer = (gbMidPos + gbLeftPos) * 5 / 9 + gbCarSpacing / 2
        Dim gbMid3Pos As Integer = gbMid2Pos + 50
        Dim gbBottomPos As Integer = e.MarginBounds.Bottom + gbOffset
        Dim gbBluePen2 As New Pen(Brushes.SteelBlue, 2)

        Dim arr As Integer
        Dim gbCust_y As Integer
        Dim myArr() As String

        Dim CustLabel() As String = {frmMainScreen.gbDizionario.Desc2(2111) & ": ", _
                                     frmMainScreen.gbDizionario.Desc2(2112) & ": ", _
                                     frmMainScreen.gbDizionario.Desc2(250) & ": "}

        sf_DestraC.Alignment = StringAlignment.Far
        sf_DestraC.LineAlignment = StringAlignment.Center

        'Stampo testatina pagina
        'stampo logo
        Using logo As Image = Image.FromFile(Application.StartupPath & "\figures\logo\Logo_welrevio.emf")
            e.Graphics.DrawImage(logo, gbLeftPos, 50, 157, 64)
        End Using

        'Scritta in alto a destra
        cur_y = 134
        e.Graphics.DrawString("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " - " & Date.Today,
                                  font12i, Brushes.SteelBlue, gbRightPos, cur_y, sf_DestraC)
        cur_y = cur_y + 8
        e.Graphics.DrawLine(Pens.SteelBlue, gbLeftPos, cur_y, gbRightPos, cur_y)


        'Stampa lines of the customer information
        sf_DestraC.LineAlignment = StringAlignment.Near
        gbCust_y = 114 - gbOffset

        ' Customer lines are drawn from the last slot upward, starting at y 100 and moving up 14
        ' per non-blank line. If only slots 2 and 0 are filled, they land at 100 and 86 with no
        ' gap.
        For arr = 2 To 0 Step -1
            If Trim(frmMainScreen.gbCustomerLines(arr)) <> "" Then
                e.Graphics.DrawString(CustLabel(arr) + frmMainScreen.gbCustomerLines(arr),
                                       font10, Brushes.Black, gbRightPos, gbCust_y, sf_DestraC)
                gbCust_y = gbCust_y - gbOffset
            End If
        Next

        e.Graphics.DrawLine(Pens.SteelBlue, gbLeftPos, e.MarginBounds.Bottom + gbOffset, gbRightPos, gbBottomPos)

        'Stampo footer
        sf_DestraA.Alignment = StringAlignment.Far
        e.Graphics.DrawString(frmMainScreen.gbDizionario(721), font12i, Brushes.Black, gbRightPos, gbBottomPos - gbOffset, sf_DestraA)
        ' The page counter sits 2.5 offsets above the page bottom, below the footer text that is
        ' placed just above the bottom rule.
        e.Graphics.DrawString(gbIndexPage & " / " & gbTotPage, font12bns, Brushes.Black, gbRightPos, e.PageBounds.Bottom - 2.5 * gbOffset, sf_DestraA)

        'print scritto sotto a sinistra
        Dim scrittina As String = "WELREVIO SPA "
        e.Graphics.DrawString(scrittina, font12bns, Brushes.Black, gbLeftPos + 25, e.PageBounds.Bottom - 5 * gbOffset)

        Dim dimensionescritta As Size
        ' Measures the bold lead text so that the regular-font text drawn next starts right where
        ' it ends. The typographic format avoids extra padding in the measured width.
        dimensionescritta = Size.Round(e.Graphics.MeasureString(scrittina, font12bns, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
        scrittina = "   - via Esempio 1, IT 00000 Esempio XX - +39-000-0000000 - info@company.example - www.company.example"
        e.Graphics.DrawString(scrittina, font30ns, Brushes.Black, gbLeftPos + 25 + dimensionescritta.Width, e.PageBounds.Bottom - 5 * gbOffset)

        sf_CentroC.LineAlignment = StringAlignment.Near
        sf_CentroC.Alignment = StringAlignment.Center

        ' The title bar, table and errors are drawn only on page 1. Later pages, which this job
        ' never produces, would carry just the header and footer.
        If gbIndexPage = 1 Then
            'Ho già definito la coordinata cur_y fino a dove scrivere la presentazione dati
            cur_y += gbOffset

            'Barra blu con testo bianco: contenuto
            e.Graphics.FillRectangle(System.Drawing.Brushes.SteelBlue, gbLeftPos, cur_y, gbRightPos - gbLeftPos, CSng(gbOffset * 1.5))
            e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(2070) & ":", font20b, Brushes.White, gbLeftPos, cur_y)
            cur_y = cur_y + gbOffset * 1.5

            For arr = 0 To tblOilSeparator.Rows.Count - 1
                ' Heading rows get a thick blue rule and bold text. Other rows get a thin light
                ' rule above their label.
                If arr = 2 OrElse arr = 9 OrElse arr = 13 Then
                    e.Graphics.DrawLine(gbBluePen2,
                                gbLeftPos,
                                cur_y,
                                gbRightPos,
                                cur_y)
                    e.Graphics.DrawString(tblOilSeparator.Item(0, arr).Value, font30b, Brushes.Black, gbLeftPos, cur_y)
                Else
                    e.Graphics.DrawLine(System.Drawing.Pens.LightSteelBlue,
                                gbLeftPos,
                                cur_y,
                                gbRightPos,
                                cur_y)
                    e.Graphics.DrawString(tblOilSeparator.Item(0, arr).Value, font10, Brushes.Black, gbLeftPos, cur_y)
                End If


                ' Value cells are split on spaces. For "75 %", "75" is drawn right-aligned at the
                ' right edge and "%" centred at gbMidPos. Only the first two parts are drawn.
                If tblOilSeparator.Item(1, arr).Value <> Nothing Then
                    myArr = tblOilSeparator.Item(1, arr).Value.ToString.Split(" ")
                    If myArr.Length > 0 Then
                        e.Graphics.DrawString(myArr(0), font10, Brushes.Black, gbRightPos, cur_y, sf_DestraC)
                    End If
                    If myArr.Length > 1 Then
                        e.Graphics.DrawString(myArr(1), font10, Brushes.Black, gbMidPos, cur_y, sf_CentroC)
                    End If
                End If

                cur_y = cur_y + gbOffset
            Next
            e.Graphics.DrawLine(gbBluePen2,
                        gbLeftPos,
                        cur_y,
                        gbRightPos,
                        cur_y)
            cur_y = cur_y + gbOffset

            'Stampa messaggio errori.
            For arr = 0 To gbErrorMsg.Count - 1
                If gbErrorMsg(arr) <> "" Then
                    cur_y = cur_y + gbOffset
                    e.Graphics.DrawString(gbErrorMsg(arr), font12i, Brushes.Red, gbLeftPos, cur_y)
                End If
            Next
        End If

        ' gbIndexPage is incremented afterwards. This comparison decides whether the print system
        ' calls PrintPage again.
        If gbIndexPage < gbTotPage Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

        gbIndexPage += 1

        font8.Dispose()
        font10.Dispose()
        font12b.Dispose()
        font12i.Dispose()
        font14b.Dispose()
        font18.Dispose()
        font20b.Dispose()
        font20i.Dispose()
        font30b.Dispose()
        font30ns.Dispose()
        font12bns.Dispose()
        RighePen.Dispose()
        gbBluePen2.Dispose()
        sf_DestraC.Dispose()
        sf_CentroC.Dispose()
        sf_DestraA.Dispose()

    End Sub

    ''' <summary>
    ''' Copies the table to the clipboard as text. Each line is a label, then a tab, then the value
    ''' split into its number and unit parts, and lines end with a carriage return. Headings export
    ''' as the label followed by a tab, and non-empty error messages are appended at the end.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Export.Click
        Dim appy As New Appunti
        Dim temp, temp1() As String

        ' Cutting selected row to form clipboard string
        With appy
            .Clear()
            .AddText("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " - " & Date.Today & vbCr)

            .AddText(frmMainScreen.gbDizionario.Desc2(2070) & ":" & vbCr)

            For i As Integer = 0 To tblOilSeparator.RowCount - 1
                If tblOilSeparator.Item(1, i).Value <> Nothing Then
                    temp = tblOilSeparator.Item(1, i).Value.ToString
                    temp1 = temp.Split(" ")
                    ' A two-part value such as "75 %" becomes two tab-separated fields. A
                    ' single-part value becomes one field.
                    If temp1.Length > 1 Then
                        .AddText(tblOilSeparator.Item(0, i).Value & vbTab & temp1(0) & vbTab & temp1(1) & vbCr)
                    Else
                        .AddText(tblOilSeparator.Item(0, i).Value & vbTab & temp1(0) & vbCr)
                    End If
                Else
                    .AddText(tblOilSeparator.Item(0, i).Value & vbTab & tblOilSeparator.Item(1, i).Value & vbCr)
                End If
            Next

            For i = 0 To gbErrorMsg.Count - 1
                If gbErrorMsg(i) <> "" Then
                    .AddText(gbErrorMsg(i) & vbCr)
                End If
            Next
        End With

        My.Computer.Clipboard.SetText(appy.GetText)

        MsgBox(frmMainScreen.gbDizionario.Desc2(2115), MsgBoxStyle.Information)

    End Sub

    Private Sub cmd_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_PDF.Click
        Dim PDF1 As New Process

        With frmMainScreen
            Try
                ' Opens the separator document from the doc folder through the shell. Any failure,
                ' such as a missing file, is reported with a generic message.
                PDF1.StartInfo.FileName = Application.StartupPath & "\doc\" & .SeparatoriOlio.PDF
                PDF1.StartInfo.UseShellExecute = True
                PDF1.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
                PDF1.Start()
            Catch
                MsgBox("PDF " & frmMainScreen.gbDizionario.Desc2(281), MsgBoxStyle.Critical)
            End Try
        End With
    End Sub

    Private Sub tblOilSeparator_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles tblOilSeparator.CellPainting
        ' Rows 1, 8 and 12 are the rows just above the headings 2, 9 and 13. Each gets a blue line
        ' two pixels above its bottom edge as a group separator.
        If e.RowIndex = 1 OrElse e.RowIndex = 8 OrElse e.RowIndex = 12 Then
            ' Negative column indexes are row-header cells, which keep their default painting.
            If e.ColumnIndex < 0 Then
                Exit Sub
            End If
            ' The cell's normal content is painted first. Handled is then set so the grid does not
            ' paint over the added line.
            e.Paint(e.CellBounds, e.PaintParts)
            Dim linepen As Pen = System.Drawing.Pens.SteelBlue
            e.Graphics.DrawLine(linepen, e.CellBounds.Left, e.CellBounds.Bottom - 2, e.CellBounds.Right, e.CellBounds.Bottom - 2)
            e.Handled = True
        End If
    End Sub
End Class
