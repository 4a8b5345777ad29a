' Renders one page of a multi-section technical printout each time PrintPage fires, and uses
' class-level counters to remember where the previous page stopped. Every call first draws the
' same page frame: logo, version and date line, customer lines, footer rule and footer text. It
' then tests gbIndexGroup in order: group 1 holds the tblTec, tblSound and coupling or connection
' sections plus, for non air-conditioning units, a chart drawn from the gb* path collections.
' Groups 2 to 5 hold the ImgHigh drawing with its legend, the annotated ImgSystem picture, the
' air-conditioning chart with the polynomial tables, and the tblEcodesign tables, and any group
' above 5 pages through tblPerformanceDetails. A group whose boxes are all unchecked bumps
' gbIndexGroup at once so the next group lands on the same page. A printed group bumps gbIndexPage
' instead, and HasMorePages compares that with gbTotPage.
Imports System.Drawing.Drawing2D

Partial Public Class TecData
    Inherits Form

    ''' <summary>
    ''' Each call prints at most one group's content, because a printed group leaves gbIndexGroup
    ''' unchanged and so fails every later group test in the same call. Page-to-page state is kept
    ''' in gbIndexGroup, gbIndexPage, gbTotPage, aggiungiPag, gbStampaPerformance and the
    ''' gbP*_r/gbP*_c window indices. The handler therefore depends on those fields holding
    ''' consistent values between calls and changes them as it goes.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Every font, pen and StringFormat created here is disposed in the block at the end of the
        ' method, so a new one added here needs a matching Dispose there.
        Dim TextFont7 As New Font("Arial", 7, FontStyle.Regular)
        Dim TextFont As New Font("Arial", 8, FontStyle.Regular)
        Dim TextFontB As New Font("Arial", 8, FontStyle.Bold)
        Dim TextFontI As New Font("Arial", 8, FontStyle.Italic)
        Dim TextFontBFFJ As New Font("Arial", 7, FontStyle.Bold)
        Dim TextFontBig As New Font("Arial", 10, FontStyle.Regular)
        Dim TextFontBigB As New Font("Arial", 10, FontStyle.Bold)
        Dim TextFontTitleGroup As New Font("Arial", 9, FontStyle.Bold)
        Dim TextFontLG As New Font("Arial", 8, FontStyle.Regular)
        ' This font is disposed and re-created inside the group 5 loops, so the final Dispose at
        ' the end releases whichever instance was created last.
        Dim TextFontEcodesignTitle As New Font("Arial", 5, FontStyle.Regular)
        Dim TextFontEcodesignScope As New Font("Arial", 5, FontStyle.Bold)
        Dim TextFontEcodesignFoot As New Font("Arial", 7.5, FontStyle.Regular)


        Dim TextFontGov As New Font("Arial", 8, FontStyle.Bold)

        ' BlackPen is one mutable pen shared by all chart drawing: colour, width, dash style and
        ' dash pattern are changed block by block. Each block sets what it needs, but a block that
        ' does not set a property inherits the previous block's value.
        Dim BlackPen As New Pen(Brushes.Black)
        ' Align_lr_c is reused with different Alignment and LineAlignment values throughout the
        ' page. Its state at any DrawString call is whatever the last assignment left, so any new
        ' draw that uses it should set the alignment it expects first.
        Dim Align_lr_c As New StringFormat()
        Dim Align_rc As New StringFormat()
        Dim Align_lc As New StringFormat()
        Align_rc.LineAlignment = StringAlignment.Center
        Align_rc.Alignment = StringAlignment.Center

        'Impostazioni layout Header Footer
        Dim rowspace As Integer = 14
        ' Row pitch used only inside the tblEcodesign tables, kept separate from rowspace so those
        ' tables can be spaced on their own.
        Dim rowspace_EcoD As Integer = 14
        Dim cellspace As Integer = 10
        ' Left inset for the first-column text in the tblEcodesign tables, so labels do not touch
        ' the vertical border drawn at Left0.
        Dim margin As Integer = 5

        Dim region As Rectangle

        Dim BottomPen As New Pen(Brushes.SteelBlue, 2)
        ' Performance_loc is filled by AcquisizioneDatiSelezione below and later passed to
        ' GestisciAppEnvelope and read for StepValue in the performance section.
        Dim Performance_loc As New Performance

        ' Runs on every page, so the selection data is re-acquired for each printed page rather
        ' than once per print job.
        AcquisizioneDatiSelezione(frmMainScreen.gNumeroCompressore, Performance_loc, False)

        Dim Left0, Right0, Bottom0, Middle0 As Integer
        Dim Right_EcoD, Colonna_1_EcoD, Colonna_2_EcoD, Colonna_3_EcoD, Colonna_4_EcoD As Integer
        Dim Rows_Effy As Integer
        Dim Multiple_Eco_Design_Temp As Boolean
        Dim index As Integer
        Dim Bottom_Customer As Integer

        ' The content area is widened 30 units past each side margin. Example: MarginBounds.Left
        ' 100 and Width 650 give Left0 = 70 and Right0 = 780, a usable width of 710.
        Left0 = e.MarginBounds.Left - 30
        Right0 = e.MarginBounds.Left + e.MarginBounds.Width + 30
        ' Bottom0 sits one row below the bottom margin. The footer rule is drawn there, and the
        ' chart heights are limited so they stay above it.
        Bottom0 = e.MarginBounds.Bottom + rowspace
        ' The Double result of the division is rounded into the Integer. With the example above,
        ' (780 + 70) / 2 = 425, which is the split point of the two-column legend in group 2.
        Middle0 = (Right0 + Left0) / 2
        Right_EcoD = 0
        ' Fixed column x positions for the tblEcodesign grid: the first column boundary is 327
        ' units from Left0 and the rest are 75 apart. With Left0 = 70 they are 397, 472, 547 and
        ' 622, and the last column runs to Right0.
        Colonna_1_EcoD = Left0 + 327
        Colonna_2_EcoD = Colonna_1_EcoD + 75
        Colonna_3_EcoD = Colonna_2_EcoD + 75
        Colonna_4_EcoD = Colonna_3_EcoD + 75
        Rows_Effy = 0
        Multiple_Eco_Design_Temp = False
        ' Baseline of the lowest customer line, 100 units from the page top; the loop below moves
        ' it upward one row per printed line.
        Bottom_Customer = 114 - rowspace

        ' The three prefixes line up by index with gbCustomerLines(0..2), so each customer line
        ' gets the label of the same slot.
        Dim Strings() As String = {CType(frmMainScreen.gbDizionario.Desc2(2111), String) & ": ", CType(frmMainScreen.gbDizionario.Desc2(2112), String) & ": ", CType(frmMainScreen.gbDizionario.Desc2(250), String) & ": "}
        ' Right-aligned and vertically centred on the y passed to DrawString, which is how the
        ' version line sits on y = 134 flush with Right0.
        Align_lr_c.Alignment = StringAlignment.Far
        Align_lr_c.LineAlignment = StringAlignment.Center


        ' The logo is loaded from disk on every page and disposed by the Using block; a missing
        ' file raises an exception from Image.FromFile and stops the page.
        Using logoImg As Image = Image.FromFile(Application.StartupPath & "\figures\logo\Logo_welrevio.emf")
            e.Graphics.DrawImage(logoImg, Left0, 50, 157, 64)
        End Using

        ' Upper is the running vertical cursor for the whole page; every block below draws at
        ' Upper and then advances it by the space it used.
        Dim Upper As Integer = 134
        ' Shows Major.Minor.Revision (the Build part is left out) followed by today's date in the
        ' current culture's default format.
        e.Graphics.DrawString("Welrevio Selection Software 3 v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " - " & Date.Today, TextFontI, Brushes.SteelBlue, Right0, Upper, Align_lr_c)
        Upper += 8
        e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)
        ' From here on the right-aligned text hangs below its y instead of being centred on it.
        Align_lr_c.LineAlignment = StringAlignment.Near
        With frmMainScreen
            ' Walks the slots from 2 down to 0 and stacks only non-blank lines upward, so empty
            ' slots leave no gap. Example: slots 0 and 2 filled puts slot 2 at y = 100 and slot 0
            ' at y = 86.
            For i = 2 To 0 Step -1
                If Trim(.gbCustomerLines(i)) <> "" Then
                    e.Graphics.DrawString(Strings(i) & .gbCustomerLines(i), TextFont, Brushes.Black, Right0, Bottom_Customer, Align_lr_c)
                    Bottom_Customer -= rowspace
                End If
            Next
        End With


        ' The footer rule sits at Bottom0, one row below the bottom margin.
        e.Graphics.DrawLine(Pens.SteelBlue, Left0, Bottom0, Right0, Bottom0)
        Align_lc.Alignment = StringAlignment.Far
        ' Align_lc is set to Far here, so this text ends at Right0 and sits one row above the
        ' footer rule.
        e.Graphics.DrawString(frmMainScreen.gbDizionario(721), TextFontI, Brushes.Black, Right0, Bottom0 - rowspace, Align_lc)

        ' The footer is drawn in two fonts on one line, 5 rows above the physical page bottom: the
        ' bold part first, then the regular part placed right after it.
        Dim LibName As String = "WELREVIO SPA "
        e.Graphics.DrawString(LibName, TextFontGov, Brushes.Black, Left0 + 25, e.PageBounds.Bottom - 5 * rowspace)
        ' GenericTypographic measures the text without the padding GDI+ normally adds, so the
        ' second part starts right where the bold text ends.
        Dim LibNameSize As Size = Size.Round(e.Graphics.MeasureString(LibName, TextFontGov, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
        LibName = "   - via Esempio 1, IT 00000 Sampletown - +39-000-0000000 - info@vendor.example - www.vendor.example"

        ' The x position is the bold part's measured width added to its start, so the two fonts
        ' read as one continuous line.
        e.Graphics.DrawString(LibName, TextFontEcodesignFoot, Brushes.Black, Left0 + 25 + LibNameSize.Width, e.PageBounds.Bottom - 5 * rowspace)

        ' Group 5 prints its own unit and refrigerant heading further down, so this shared heading
        ' block is skipped on that page.
        If gbIndexGroup <> 5 Then
            Upper += rowspace
            ' Air-conditioning units show the text of the selected box_Unit item; compressors show
            ' gbNomeComp.
            If frmMainScreen.gbIsAirCondUnit Then
                e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(191) & ": " & frmMainScreen.box_Unit.SelectedItem, TextFontBigB, Brushes.Black, Left0, Upper)
            Else
                e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(191) & ": " & gbNomeComp, TextFontBigB, Brushes.Black, Left0, Upper)
            End If
            ' rowspace * 1.5 is 21, so Upper stays a whole number here.
            Upper += rowspace * 1.5

            e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(44) & ": " & frmMainScreen.box_Refrigerant.SelectedItem, TextFontBig, Brushes.Black, Left0, Upper)
            Upper += rowspace * 1.5

            e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(83) & ": " & frmMainScreen.box_pSupDisp.SelectedItem & " " & frmMainScreen.box_conn_1.SelectedItem, TextFontBig, Brushes.Black, Left0, Upper)
            Upper += rowspace


        End If

        ' Group 1: each checked section is stacked under the previous one on a single page.
        If gbIndexGroup = 1 Then

            ' Section banner pattern used throughout: an 18-unit SteelBlue band with a white bold
            ' title, then rows of label at Left0 and value right-aligned at Right0.
            If frm_printTech.ck_tech.Checked Then
                Upper += rowspace
                e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, 18)
                e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(110) & ":", TextFontBigB, Brushes.White, Left0, Upper)

                Upper += 18
                ' The loop starts at row 1, so row 0 of tblTec is not printed; the tblSound and
                ' coupling loops start at row 0.
                For i = 1 To tblTec.Rows.Count - 1
                    e.Graphics.DrawString(tblTec(0, i).Value, TextFont, Brushes.Black, Left0, Upper)
                    e.Graphics.DrawString(tblTec(1, i).Value, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                    Upper += rowspace
                    ' Each row gets a light LightSteelBlue separator under it, and the heavier
                    ' BottomPen rule after the loop closes the section.
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)
                Next

                e.Graphics.DrawLine(BottomPen, Left0, Upper, Right0, Upper)

            End If


            If frm_printTech.ck_sound.Checked Then
                Upper += rowspace
                e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, 18)
                e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(2131) & ":", TextFontBigB, Brushes.White, Left0, Upper)

                Upper += 18
                For i = 0 To tblSound.Rows.Count - 1
                    e.Graphics.DrawString(tblSound(0, i).Value, TextFont, Brushes.Black, Left0, Upper)
                    e.Graphics.DrawString(tblSound(1, i).Value, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                    Upper += rowspace
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)
                Next

                e.Graphics.DrawLine(BottomPen, Left0, Upper, Right0, Upper)

            End If
            ' WithMotor decides which section follows: the gbConn image under the tech box, or the
            ' tblMotoreGiuntoCoprigiunto table under the coupling box.
            If frmMainScreen.Ciclo.PTotalComp.WithMotor Then

                If frm_printTech.ck_tech.Checked Then
                    Upper += rowspace
                    e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, 18)
                    e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(189) & ":", TextFontBigB, Brushes.White, Left0, Upper)

                    ' Half a row of padding is added under the banner, so 18 + 7 = 25 units.
                    Upper += 18 + 0.5 * rowspace
                    ' The image height is the full content width scaled by pbox_Connect's
                    ' height/width ratio, using integer division. The width then keeps gbConn's
                    ' own aspect ratio and the image is centred. Example: width 710 and a 400x300
                    ' box give height 532; an 800x600 image then gets width 709 and x = Left0 + 0.
                    region = New Rectangle((Right0 - Left0 - gbConn.Width * (pbox_Connect.Height * (Right0 - Left0) \ pbox_Connect.Width) / gbConn.Height) / 2 + Left0, Upper, gbConn.Width * (pbox_Connect.Height * (Right0 - Left0) \ pbox_Connect.Width) / gbConn.Height, pbox_Connect.Height * (Right0 - Left0) \ pbox_Connect.Width)
                    e.Graphics.DrawImage(gbConn, region)
                    Upper += region.Height


                End If
            Else

                ' Only reached when WithMotor is false, so at most one of the connection image and
                ' the coupling table is printed.
                If frm_printTech.ck_coup.Checked Then
                    Upper += rowspace
                    e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, 18)
                    e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(2132) & ":", TextFontBigB, Brushes.White, Left0, Upper)

                    Upper += 18
                    For i = 0 To tblMotoreGiuntoCoprigiunto.Rows.Count - 1
                        e.Graphics.DrawString(tblMotoreGiuntoCoprigiunto(0, i).Value, TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(tblMotoreGiuntoCoprigiunto(1, i).Value, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Upper += rowspace
                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)
                    Next

                    e.Graphics.DrawLine(BottomPen, Left0, Upper, Right0, Upper)

                End If
            End If

            ' Non air-conditioning units get the chart here in group 1; air-conditioning units get
            ' the same chart in group 4 instead.
            If frmMainScreen.gbIsAirCondUnit = False Then
                If frm_printTech.ck_lim.Checked Then
                    Upper += rowspace
                    e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, 18)
                    e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(177) & ":", TextFontBigB, Brushes.White, Left0, Upper)

                    ' Adding 0.25 * rowspace makes the sum 21.5, which is rounded when stored back
                    ' into the Integer Upper.
                    Upper += 18 + 0.25 * rowspace
                    BlackPen.Color = Color.Black
                    e.Graphics.SmoothingMode = SmoothingMode.HighQuality
                    BlackPen.DashStyle = Drawing2D.DashStyle.Solid
                    BlackPen.Width = 2
                    ' The chart box is two thirds of the content width wide and square unless the
                    ' space left above Bottom0 - rowspace is smaller. Example: width 710, Upper
                    ' 600 and Bottom0 1000 give 473 wide and min(473, 386) = 386 high.
                    region = New Rectangle(Left0, Upper, 0.6666666666666666 * (Right0 - Left0), Math.Min(0.6666666666666666 * (Right0 - Left0), Bottom0 - rowspace - Upper))


                    ' GestisciAppEnvelope receives the print rectangle before any gb* path is
                    ' read, and is called again with an empty rectangle once the drawing is done.
                    GestisciAppEnvelope(pBox_AppEnvelope, Performance_loc, region)
                    ' All the gb* paths are drawn with this translation in effect, so their
                    ' coordinates are taken relative to the chart box corner.
                    e.Graphics.TranslateTransform(region.X, region.Y)
                    If Not IsNothing(gbCampo) Then

                        ' The clip is built as the intersection of every gbCampo path, in the
                        ' translated coordinates. The transform is then reset so FillRectangle can
                        ' use page coordinates, and the grey fill lands only where all paths
                        ' overlap.
                        e.Graphics.SetClip(gbCampo(0))
                        For i = 1 To gbCampo.Count - 1
                            ' Each temporary Region is disposed right after it has been merged
                            ' into the clip.
                            Dim region2solu = New Region(gbCampo(i))
                            e.Graphics.IntersectClip(region2solu)
                            region2solu.Dispose()
                        Next
                        e.Graphics.ResetTransform()

                        ' This fill is drawn in page coordinates but limited by the clip, which
                        ' was set in chart coordinates.
                        e.Graphics.FillRectangle(Brushes.LightGray, region)
                        ' The clip is cleared before the remaining paths are drawn, and the chart
                        ' translation is reapplied on the next line.
                        e.Graphics.ResetClip()
                        e.Graphics.TranslateTransform(region.X, region.Y)

                        ' This is reached only for non air-conditioning units, so the
                        ' gbIsAirCondUnit test passes here. In the group 4 copy the same test is
                        ' false, so these fills are skipped there.
                        If Not IsNothing(gbCampoCooling) And frmMainScreen.gbIsAirCondUnit = False Then
                            For i = 0 To gbCampoCooling.Count - 1

                                e.Graphics.FillPath(Brushes.LightSteelBlue, gbCampoCooling(i))
                            Next
                        End If

                        If Not IsNothing(gbCampoOnlyCooling) And frmMainScreen.gbIsAirCondUnit = False Then
                            For i = 0 To gbCampoOnlyCooling.Count - 1
                                ' One model gets a light fill with a 2-unit black outline for
                                ' these areas; every other model gets a solid SteelBlue fill.
                                If frmMainScreen.Compressori.ModelDef = WelrevioModels.A209NKX_N Then
                                    e.Graphics.FillPath(Brushes.WhiteSmoke, gbCampoOnlyCooling(i))

                                    BlackPen.Width = 2
                                    BlackPen.Color = Color.Black
                                    e.Graphics.DrawPath(BlackPen, gbCampoOnlyCooling(i))
                                Else
                                    e.Graphics.FillPath(Brushes.SteelBlue, gbCampoOnlyCooling(i))
                                End If

                            Next
                        End If

                        ' The pen is reset because the model branch above may have changed it; the
                        ' gbCampo outlines are drawn after the fills so they stay on top.
                        BlackPen.Color = Color.Black
                        BlackPen.Width = 2
                        BlackPen.DashStyle = Drawing2D.DashStyle.Solid
                        For i = 0 To gbCampo.Count - 1

                            e.Graphics.DrawPath(BlackPen, gbCampo(i))
                        Next
                    End If

                    ' The grid paths are drawn thin and dashed; the width and dash style stay set
                    ' until the next block changes them.
                    BlackPen.Width = 0.5
                    BlackPen.DashStyle = Drawing2D.DashStyle.Dash
                    If Not IsNothing(gbGriglia) Then
                        For i = 0 To gbGriglia.Count - 1
                            e.Graphics.DrawPath(BlackPen, gbGriglia(i))
                        Next
                    End If

                    BlackPen.Width = 2
                    BlackPen.DashStyle = Drawing2D.DashStyle.Dash

                    ' Path 0 is purple dash-dot, path 1 green dashed and path 2 brown
                    ' dash-dot-dot. Any path after index 2 keeps path 2's pen, because nothing
                    ' resets it.
                    If Not IsNothing(gbLineeParzializzazione) Then
                        For i = 0 To gbLineeParzializzazione.Count - 1
                            If i = 0 Then

                                BlackPen.Color = Color.Purple
                                BlackPen.DashStyle = Drawing2D.DashStyle.Dash
                                BlackPen.DashPattern = New Single() {5, 3, 1, 3}
                            End If
                            If i = 1 Then

                                BlackPen.Color = Color.Green
                                BlackPen.DashStyle = Drawing2D.DashStyle.Dash
                                BlackPen.DashPattern = New Single() {5, 3}
                            End If
                            If i = 2 Then

                                BlackPen.Color = Color.Brown
                                BlackPen.DashStyle = Drawing2D.DashStyle.Dash
                                BlackPen.DashPattern = New Single() {5, 3, 1, 3, 1, 3}
                            End If
                            e.Graphics.DrawPath(BlackPen, gbLineeParzializzazione(i))
                        Next
                    End If
                    ' Every gbStringhe path except the last is drawn in chart coordinates. The
                    ' last one is drawn rotated, and Last needs the collection to hold at least
                    ' one path.
                    If Not IsNothing(gbStringhe) Then
                        BlackPen.Width = 1
                        For i = 0 To gbStringhe.Count - 2
                            e.Graphics.FillPath(Brushes.Black, gbStringhe(i))
                        Next
                        ' The rotation and the next translation are prepended to the chart
                        ' translation, so a path point (0,0) moves to (-h/2, 8), then to (8, h/2),
                        ' then is offset by the chart corner. The last label therefore starts 8
                        ' units inside the left edge at half height and reads upward.
                        e.Graphics.RotateTransform(270)
                        e.Graphics.TranslateTransform(-region.Height / 2, 8)
                        e.Graphics.FillPath(Brushes.Black, gbStringhe.Last)
                        ' ResetTransform also removes the chart translation, which is why it is
                        ' reapplied on the next step.
                        e.Graphics.ResetTransform()
                    End If

                    e.Graphics.TranslateTransform(region.X, region.Y)

                    BlackPen.DashStyle = Drawing2D.DashStyle.Solid

                    ' Legend entries are drawn only for a single compressor (gbIsSingleComp) and
                    ' only when the partial-load line collection exists.
                    If Not IsNothing(gbStringheLegenda) And Not IsNothing(gbLineeParzializzazione) And gbIsSingleComp Then
                        BlackPen.Width = 1
                        ' The loop covers all legend strings but the last. The Count > 0 test
                        ' inside it does not change from pass to pass, so it either lets every
                        ' pass through or none.
                        For i = 0 To gbStringheLegenda.Count - 2
                            If gbLineeParzializzazione.Count > 0 Then
                                e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(i))
                            End If
                        Next
                        ' i is a variable declared outside this loop (it is assigned without Dim
                        ' further down), so after the loop it holds Count - 1. This index
                        ' therefore names the last legend string, the same one the ElseIf takes
                        ' through Last. gbCampoCooling and gbCampoOnlyCooling are read here
                        ' without a Nothing check, so both must exist when legend strings do.
                        If gbCampoCooling.Count > 0 And frmMainScreen.gbIsAirCondUnit = False Then
                            e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(i))
                        ElseIf gbCampoOnlyCooling.Count > 0 And frmMainScreen.gbIsAirCondUnit = False Then
                            e.Graphics.FillPath(Brushes.Black, gbStringheLegenda.Last)

                        End If
                    End If

                    BlackPen.Width = 2
                    BlackPen.DashStyle = Drawing2D.DashStyle.Dash

                    ' The legend line samples reuse the same colour and dash scheme as the
                    ' gbLineeParzializzazione paths, so each sample matches its chart line by
                    ' index.
                    If Not IsNothing(gbLineeLegenda) And Not IsNothing(gbLineeParzializzazione) And gbIsSingleComp Then
                        For i = 0 To gbLineeLegenda.Count - 1
                            If i = 0 Then

                                BlackPen.Color = Color.Purple
                                BlackPen.DashStyle = Drawing2D.DashStyle.Dash
                                BlackPen.DashPattern = New Single() {5, 3, 1, 3}
                            End If
                            If i = 1 Then

                                BlackPen.Color = Color.Green
                                BlackPen.DashStyle = Drawing2D.DashStyle.Dash
                                BlackPen.DashPattern = New Single() {5, 3}
                            End If
                            If i = 2 Then

                                BlackPen.Color = Color.Brown
                                BlackPen.DashStyle = Drawing2D.DashStyle.Dash
                                BlackPen.DashPattern = New Single() {5, 3, 1, 3, 1, 3}
                            End If
                            If gbLineeParzializzazione.Count > 0 Then
                                e.Graphics.DrawPath(BlackPen, gbLineeLegenda(i))
                            End If
                        Next
                    End If

                    ' The legend rectangles are filled LightSteelBlue, the colour used for the
                    ' gbCampoCooling areas, and only when such areas exist.
                    If frmMainScreen.gbIsAirCondUnit = False Then
                        BlackPen.DashStyle = Drawing2D.DashStyle.Solid
                        BlackPen.Width = 1


                        BlackPen.DashStyle = Drawing2D.DashStyle.Solid
                        If Not IsNothing(gbRettangoliLegenda) And gbIsSingleComp Then

                            For i = 0 To gbRettangoliLegenda.Count - 1

                                If gbCampoCooling.Count > 0 Then


                                    e.Graphics.FillPath(Brushes.LightSteelBlue, gbRettangoliLegenda(i))
                                End If
                            Next
                        End If
                    End If

                    ' The selected point is outlined and filled in red. The pen width is whatever
                    ' the previous block left.
                    If Not IsNothing(gbPuntoSelezionato) Then

                        BlackPen.Color = Color.Red
                        e.Graphics.DrawPath(BlackPen, gbPuntoSelezionato)
                        e.Graphics.FillPath(Brushes.Red, gbPuntoSelezionato)


                    End If
                    ' Nothing reads the gb* collections in this block after this second call with
                    ' an empty rectangle.
                    GestisciAppEnvelope(pBox_AppEnvelope, Performance_loc, New Rectangle())

                    ' The text that follows is placed in page coordinates, so the chart
                    ' translation is dropped.
                    e.Graphics.ResetTransform()

                    ' The side text column starts at 63.3% of the content width and may use the
                    ' remaining 36.7% up to Right0. Example: width 710 gives x = Left0 + 449.7 and
                    ' a width limit of 260.4.
                    Dim StringSize As Size = Size.Round(e.Graphics.MeasureString(lbl_title_Ref.Text, TextFontB, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                    Dim MeasuredString As String = lbl_title_Ref.Text
                    ' Upper still holds the chart's top edge, so this text starts five rows below
                    ' it, beside the chart rather than under it.
                    Upper += 5 * rowspace

                    ' Text too wide for the column is broken by StringACapo and gets exactly one
                    ' extra row, so the layout assumes the wrapped text takes two lines.
                    If StringSize.Width > 0.3666666666666667 * (Right0 - Left0) Then
                        e.Graphics.DrawString(StringACapo(MeasuredString, 40, TextFontB, True), TextFontB, Brushes.Black, New PointF(Left0 + 0.6333333333333333 * (Right0 - Left0), Upper))
                        Upper += rowspace
                    Else
                        e.Graphics.DrawString(MeasuredString, TextFontB, Brushes.Black, New PointF(Left0 + 0.6333333333333333 * (Right0 - Left0), Upper))
                    End If
                    Upper += 2 * rowspace
                    ' Each line of the label is measured on its own, so only the long lines are
                    ' wrapped. The wrapping call is given the bold font even though the line is
                    ' drawn in the regular one.
                    For i = 0 To lbl_conditions_ref.Text.Split(vbLf).Count - 1
                        MeasuredString = lbl_conditions_ref.Text.Split(vbLf)(i)

                        StringSize = Size.Round(e.Graphics.MeasureString(MeasuredString, TextFont, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        If StringSize.Width > 0.3666666666666667 * (Right0 - Left0) Then
                            e.Graphics.DrawString(StringACapo(MeasuredString, 40, TextFontB, True), TextFont, Brushes.Black, New PointF(Left0 + 0.6333333333333333 * (Right0 - Left0), Upper))
                            Upper += rowspace
                        Else
                            e.Graphics.DrawString(MeasuredString, TextFont, Brushes.Black, New PointF(Left0 + 0.6333333333333333 * (Right0 - Left0), Upper))
                        End If
                        Upper += rowspace
                    Next
                    ' 2.5 rows is 35 units of space before the certification heading.
                    Upper += 2.5 * rowspace
                    e.Graphics.DrawString(lbl_cert_title.Text, TextFontB, Brushes.Black, New PointF(Left0 + 0.6333333333333333 * (Right0 - Left0), Upper))
                    Upper += 2 * rowspace
                    For i = 0 To lbl_cert.Text.Split(vbLf).Count - 1
                        MeasuredString = lbl_cert.Text.Split(vbLf)(i)

                        StringSize = Size.Round(e.Graphics.MeasureString(MeasuredString, TextFont, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        If StringSize.Width > 0.3666666666666667 * (Right0 - Left0) Then
                            e.Graphics.DrawString(StringACapo(MeasuredString, 40, TextFontB, True), TextFont, Brushes.Black, New PointF(Left0 + 0.6333333333333333 * (Right0 - Left0), Upper))
                            Upper += rowspace
                        Else
                            e.Graphics.DrawString(MeasuredString, TextFont, Brushes.Black, New PointF(Left0 + 0.6333333333333333 * (Right0 - Left0), Upper))
                        End If
                        Upper += rowspace
                    Next
                End If
            End If

            ' In VB, And binds tighter than Or, so the limits test reads: box unchecked, or
            ' checked but the unit is air-conditioning (its chart waits for group 4). When nothing
            ' in group 1 printed, the group index moves on so group 2 fills this same page;
            ' otherwise the page counter advances.
            If frm_printTech.ck_tech.Checked = False And
                    frm_printTech.ck_sound.Checked = False And
                    frm_printTech.ck_coup.Checked = False And
                    (frm_printTech.ck_lim.Checked = False Or
                    frm_printTech.ck_lim.Checked = True And frmMainScreen.gbIsAirCondUnit) Then
                gbIndexGroup += 1
            Else

                gbIndexPage += 1

            End If

        End If


        ' Group 2 can take two calls: a large drawing sets aggiungiPag, and the next call then
        ' prints only the legend.
        If gbIndexGroup = 2 Then
            If frm_printTech.ck_dim.Checked Then
                Upper += rowspace
                ' paginaLegenda keeps the flag from the previous call before it is cleared. When
                ' it is True, the drawing was printed on the previous page and this call goes
                ' straight to the legend.
                Dim paginaLegenda As Boolean = aggiungiPag
                aggiungiPag = False
                If aggiungiPag = False Then
                    If paginaLegenda = False Then
                    e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, 18)
                    e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(113) & ":", TextFontBigB, Brushes.White, Left0, Upper)

                    Upper += 18 + 0.5 * rowspace

                    ' The scale fits the full content width, and the height is held to two thirds
                    ' of the space left above Bottom0. Example: width 710, a 1000x800 image and
                    ' 800 units left give min(0.71, 0.667) = 0.667, a 667x533 box centred about 21
                    ' units in.
                    Dim scale As Double = Math.Min((Right0 - Left0) / ImgHigh.Width, 0.6666666666666666 * (Bottom0 - Upper) / ImgHigh.Height)
                    region = New Rectangle(Left0 + (Right0 - Left0 - ImgHigh.Width * scale) \ 2, Upper, ImgHigh.Width * scale, ImgHigh.Height * scale)

                    ' More than 32 legend rows, or an image narrower than 0.9 of its height, gives
                    ' the drawing the whole remaining height. gbTotPage is then raised by one and
                    ' aggiungiPag set, so the legend goes to the next page.
                    If tblLegend.RowCount > 32 Or (ImgHigh.Width / ImgHigh.Height) < 0.9 Then
                        scale = Math.Min((Right0 - Left0) / ImgHigh.Width, (Bottom0 - rowspace - Upper) / ImgHigh.Height)
                        region = New Rectangle(Left0 + (Right0 - Left0 - ImgHigh.Width * scale) \ 2, Upper, ImgHigh.Width * scale, ImgHigh.Height * scale)
                        gbTotPage += 1
                        aggiungiPag = True
                        gbIndexPage += 1
                        ' Air-conditioning units and 2-stage ECO layouts choose between the two
                        ' images by box_DrawingsOption: index 1 gives ImgHigh, any other index
                        ' gives ImgHigh2.
                        If frmMainScreen.gbIsAirCondUnit Or is2stageECO > 0 Then
                            If box_DrawingsOption.SelectedIndex = 1 Then
                                e.Graphics.DrawImage(ImgHigh, region)
                            Else
                                e.Graphics.DrawImage(ImgHigh2, region)
                            End If
                        Else

                            e.Graphics.DrawImage(ImgHigh, region)
                        End If

                    Else
                        If frmMainScreen.gbIsAirCondUnit Or is2stageECO > 0 Then
                            If box_DrawingsOption.SelectedIndex = 1 Then
                                e.Graphics.DrawImage(ImgHigh, region)
                            Else
                                e.Graphics.DrawImage(ImgHigh2, region)
                            End If
                        Else

                            e.Graphics.DrawImage(ImgHigh, region)
                        End If
                        Upper += 18
                        aggiungiPag = False
                    End If
                    End If

                    ' On a legend-only call region was never assigned and is an empty Rectangle,
                    ' so the height terms below add and remove nothing.
                    If aggiungiPag = False Then

                        If frmMainScreen.gbIsAirCondUnit = False Then
                            ' When the selection has no Drawing2D entry, Upper is moved back by
                            ' the image height plus 32. Combined with the addition below, this
                            ' takes back 32 units of the spacing added above. Example: Upper 257
                            ' with a 400-high image goes to 225 and then 239 after the next row.
                            If bs.Drawing2D = "" Then
                                Upper -= region.Height + rowspace + 18
                            End If
                        Else
                            If frmMainScreen.gbUnitàCondensantiAria(frmMainScreen.box_Unit.SelectedIndex).Drawing2D = "" Then
                                Upper -= region.Height + rowspace + 18
                            End If
                        End If

                        Upper += region.Height

                        Upper += rowspace
                        e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, 18)
                        e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(187) & ":", TextFontBigB, Brushes.White, Left0, Upper)

                        Upper += 18

                        ' Only visible legend rows are collected, as [label, value] pairs, so
                        ' hidden rows do not take space in the two-column layout.
                        Dim NoOpt As New List(Of String())
                        For i = 0 To tblLegend.Rows.Count - 1
                            If tblLegend.Rows(i).Visible = True Then
                                Dim Opt() As String = {tblLegend(0, i).Value, tblLegend(1, i).Value}
                                NoOpt.Add(Opt)

                            End If
                        Next

                        ' The scan runs from the end so removals do not shift rows not yet
                        ' visited, and it keys on the label text before the first space. Mode 1
                        ' removes the listed keys found after the last "18:" entry, mode 2 removes
                        ' that "18:" entry, and either way the scan stops at it.
                        If is2stageECO > 0 Then
                            For i = NoOpt.Count - 1 To 0 Step -1

                                Select Case NoOpt(i)(0).ToString.Split(" ")(0)
                                    Case = "LI:", "LO:", "SC:", "19:"
                                        If is2stageECO = 1 Then
                                            NoOpt.Remove(NoOpt(i))
                                        Else
                                            Continue For
                                        End If

                                    Case = "18:"
                                        If is2stageECO = 2 Then
                                            NoOpt.Remove(NoOpt(i))
                                        End If
                                        Exit For

                                    Case Else
                                        Continue For
                                End Select


                            Next

                        End If

                        ' CInt(True) is -1 in VB, so Math.Abs turns the odd-count test into 1 and
                        ' the left column gets ceil(n/2) rows. Example: 7 entries give 3 + 1 = 4
                        ' left rows (0 to 3) and 3 right rows (4 to 6); the fourth right cell
                        ' stays empty.
                        Dim firstColumnCount As Integer = Math.Floor(NoOpt.Count / 2) + Math.Abs(CInt(NoOpt.Count Mod 2 > 0))
                        For i = 0 To firstColumnCount - 1

                            e.Graphics.DrawString(NoOpt(i)(0), TextFont, Brushes.Black, Left0, Upper)
                            ' The left value ends cellspace before the page centre and the right
                            ' label starts cellspace after it, leaving a 20-unit gutter.
                            e.Graphics.DrawString(NoOpt(i)(1), TextFont, Brushes.Black, Middle0 - cellspace, Upper, Align_lr_c)
                            If i + firstColumnCount <= NoOpt.Count - 1 Then
                                e.Graphics.DrawString(NoOpt(i + firstColumnCount)(0), TextFont, Brushes.Black, Middle0 + cellspace, Upper)
                                e.Graphics.DrawString(NoOpt(i + firstColumnCount)(1), TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                            End If
                            Upper += rowspace
                            e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)
                        Next

                        e.Graphics.DrawLine(BottomPen, Left0, Upper, Right0, Upper)

                        ' A legend page, or a drawing that fits with its legend, counts as one
                        ' printed page.
                        gbIndexPage += 1

                    End If
                End If
            Else
                ' When the dimension box is unchecked, the next group is tried on this same page.
                gbIndexGroup += 1
            End If
        End If


        ' Group 3: the ImgSystem picture with cycle values written over it at fixed positions.
        If gbIndexGroup = 3 Then
            If frm_printTech.ck_PI.Checked Then
                Upper += rowspace
                e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, 18)
                e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(504) & ":", TextFontBigB, Brushes.White, Left0, Upper)

                Upper += 18 + 0.5 * rowspace

                With frmMainScreen

                    ' The same fit rule as the group 2 drawing: the full width, or two thirds of
                    ' the remaining height, whichever is smaller.
                    Dim scale As Double = Math.Min((Right0 - Left0) / .ImgSystem.Width, 0.6666666666666666 * (Bottom0 - Upper) / .ImgSystem.Height)
                    region = New Rectangle(Left0 + (Right0 - Left0 - .ImgSystem.Width * scale) \ 2, Upper, .ImgSystem.Width * scale, .ImgSystem.Height * scale)
                    e.Graphics.DrawImage(.ImgSystem, region)

                    Dim ScaleX, ScaleY As Double
                    ' The overlay positions are scaled horizontally by the printed width over
                    ' pBox_PI's width, and vertically by the printed height over 330. Example: a
                    ' 700x500 box and a 420-wide picture box put (360, 208) at corner + (600,
                    ' 315).
                    ScaleX = region.Width / .pBox_PI.Width
                    ScaleY = region.Height / 330
                    Dim gbstring As String


                    ' Each value goes through gbUM(5).CustomUM, is rounded to one decimal and gets
                    ' that unit's suffix. The same pattern is used for every temperature below.
                    gbstring = Math.Round(.gbUM(5).CustomUM(.Ciclo.PTotalComp.Tasp), 1) & " " & .gbUM(5).Unità
                    e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 360 * ScaleX, region.Y + 208 * ScaleY))


                    ' TransMode 0 shows a single value at the top; any other mode shows a gbUM(7)
                    ' value and the TgcOut temperature instead.
                    If .Ciclo.PTotalComp.TransMode = 0 Then
                        gbstring = Math.Round(.gbUM(5).CustomUM(.Ciclo.PTotalComp.Tc), 1) & " " & .gbUM(5).Unità
                        e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 185 * ScaleX, region.Y + 6 * ScaleY))
                    Else
                        gbstring = Math.Round(.gbUM(7).CustomUM(.Ciclo.PTotalComp.Pgc), 1) & " " & .gbUM(7).Unità
                        e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 180 * ScaleX, region.Y + 6 * ScaleY))
                        gbstring = Math.Round(.gbUM(5).CustomUM(.Ciclo.PTotalComp.TgcOut), 1) & " " & .gbUM(5).Unità
                        e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 95 * ScaleX, region.Y + 42 * ScaleY))
                    End If


                    gbstring = Math.Round(.gbUM(5).CustomUM(.Ciclo.PTotalComp.Te), 2) & " " & .gbUM(5).Unità
                    e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 189 * ScaleX, region.Y + 303 * ScaleY))

                    ' The pressure is multiplied by 100000 before the T_D call, and 273.15 is
                    ' subtracted from the result as a kelvin-to-Celsius step. EvOH is then added
                    ' before the unit conversion and the rounding to 2 decimals.
                    Dim evoh As Double = Math.Round(.gbUM(5).CustomUM(LibreriaRefrigerante.T_D(.Ciclo.PTotalComp.Refrigerant, .Ciclo.PTotalComp.pEvap * 100000) - 273.15 + .Ciclo.PTotalComp.EvOH), 2)
                    gbstring = evoh & " " & .gbUM(5).Unità
                    e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 279 * ScaleX, region.Y + 300 * ScaleY))


                    ' When the cycle carries an error code, only "n/a" is printed at the discharge
                    ' position.
                    If .Ciclo.PTotalComp.ErrorCode = "" Then

                        ' A positive oil-cooling capacity shows OilMaxTemp, plus the cooler outlet
                        ' temperature when the details table has a single column. Otherwise
                        ' Tdis_FS is shown, again only for a single column; more columns print
                        ' "n/a".
                        If .Ciclo.PTotalComp.OilCoolingCapacity_FS > 0 Then

                            gbstring = Math.Round(.gbUM(5).CustomUM(.Ciclo.PTotalComp.OilMaxTemp), 1) & " " & .gbUM(5).Unità
                            e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 360 * ScaleX, region.Y + 107 * ScaleY))
                            If frm_info.tblPerformanceDetails.ColumnCount = 1 Then
                                gbstring = Math.Round(.gbUM(5).CustomUM(.Ciclo.PTotalComp.OilCoolerOutletTemp_FS), 1) & " " & .gbUM(5).Unità
                                e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 230 * ScaleX, region.Y + 150 * ScaleY))
                            Else
                                gbstring = "n/a"
                                e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 250 * ScaleX, region.Y + 150 * ScaleY))
                            End If
                        Else
                            If frm_info.tblPerformanceDetails.ColumnCount = 1 Then
                                gbstring = Math.Round(.gbUM(5).CustomUM(.Ciclo.PTotalComp.Tdis_FS), 1) & " " & .gbUM(5).Unità
                                e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 360 * ScaleX, region.Y + 107 * ScaleY))
                            Else
                                gbstring = "n/a"
                                e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 360 * ScaleX, region.Y + 107 * ScaleY))
                            End If
                        End If
                    Else
                        gbstring = "n/a"
                        e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 362 * ScaleX, region.Y + 107 * ScaleY))
                    End If


                    If .ud_SC_Eco.Visible Then
                        ' The first value is the condensing-pressure temperature from T_B (kelvin
                        ' to Celsius) minus SC. It is shown with TEco_Sat and Tliq only while
                        ' ud_SC_Eco is visible.
                        gbstring = Math.Round(.gbUM(5).CustomUM((LibreriaRefrigerante.T_B(.Ciclo.PTotalComp.Refrigerant, .Ciclo.PTotalComp.pCond * 100000) - 273.15) - .Ciclo.PTotalComp.SC), 1) & " " & .gbUM(5).Unità
                        e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 5 * ScaleX, region.Y + 219 * ScaleY))
                        gbstring = Math.Round(.gbUM(5).CustomUM(.Ciclo.PTotalComp.TEco_Sat), 1) & " " & .gbUM(5).Unità
                        e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 130 * ScaleX, region.Y + 195 * ScaleY))
                        gbstring = Math.Round(.gbUM(5).CustomUM(.Ciclo.PTotalComp.Tliq), 1) & " " & .gbUM(5).Unità
                        e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 83 * ScaleX, region.Y + 297 * ScaleY))
                    ElseIf .Ciclo.PTotalComp.TransMode = 0 Then
                        gbstring = Math.Round(.gbUM(5).CustomUM(.Ciclo.PTotalComp.Tliq), 1) & " " & .gbUM(5).Unità
                        e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + 5 * ScaleX, region.Y + 219 * ScaleY))
                    End If


                    ' For air-conditioning units the ambient value from ud_Ta is centred on the
                    ' picture. Align_lr_c is left centred on both axes for the rest of this call.
                    If .gbIsAirCondUnit Then
                        gbstring = .gbDizionario.Desc2(199) & vbCrLf & Math.Round(.ud_Ta.Value, 2) & " " & .gbUM(5).Unità
                        Align_lr_c.LineAlignment = StringAlignment.Center
                        Align_lr_c.Alignment = StringAlignment.Center

                        e.Graphics.DrawString(gbstring, TextFontBigB, Brushes.Black, New Point(region.X + region.Width / 2, region.Y + region.Height / 2), Align_lr_c)

                    End If


                End With
                ' The cursor moves past the picture so the closing rule sits under it.
                Upper += region.Height
                e.Graphics.DrawLine(BottomPen, Left0, Upper, Right0, Upper)
                gbIndexPage += 1
            Else
                gbIndexGroup += 1
            End If
        End If


        ' Group 4 holds the air-conditioning chart (a copy of the group 1 chart code) and the
        ' polynomial tables.
        If gbIndexGroup = 4 Then
            If frmMainScreen.gbIsAirCondUnit Then
                If frm_printTech.ck_lim.Checked Then
                    Upper += rowspace
                    e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, 18)
                    e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(177) & ":", TextFontBigB, Brushes.White, Left0, Upper)

                    Upper += 18

                    BlackPen.Color = Color.Black
                    e.Graphics.SmoothingMode = SmoothingMode.HighQuality
                    BlackPen.DashStyle = Drawing2D.DashStyle.Solid
                    BlackPen.Width = 2
                    ' The copy differs from group 1 in a few ways: no quarter-row padding under
                    ' the banner, the height limit uses 1 * rowspace, and 4 rows come before the
                    ' certification text.
                    region = New Rectangle(Left0, Upper, 0.6666666666666666 * (Right0 - Left0), Math.Min(0.6666666666666666 * (Right0 - Left0), Bottom0 - 1 * rowspace - Upper))
                    GestisciAppEnvelope(pBox_AppEnvelope, Performance_loc, region)
                    e.Graphics.TranslateTransform(region.X, region.Y)
                    If Not IsNothing(gbCampo) Then

                        e.Graphics.SetClip(gbCampo(0))
                        For i = 1 To gbCampo.Count - 1
                            Dim region2solu = New Region(gbCampo(i))
                            e.Graphics.IntersectClip(region2solu)
                            region2solu.Dispose()
                        Next
                        e.Graphics.ResetTransform()

                        e.Graphics.FillRectangle(Brushes.LightGray, region)
                        e.Graphics.ResetClip()
                        e.Graphics.TranslateTransform(region.X, region.Y)

                        ' gbIsAirCondUnit is True in this branch, so this fill, the
                        ' gbCampoOnlyCooling fill and the legend rectangles below are never drawn
                        ' here.
                        If Not IsNothing(gbCampoCooling) And frmMainScreen.gbIsAirCondUnit = False Then
                            For i = 0 To gbCampoCooling.Count - 1

                                e.Graphics.FillPath(Brushes.LightSteelBlue, gbCampoCooling(i))
                            Next
                        End If

                        If Not IsNothing(gbCampoOnlyCooling) And frmMainScreen.gbIsAirCondUnit = False Then
                            For i = 0 To gbCampoOnlyCooling.Count - 1
                                If frmMainScreen.Compressori.ModelDef = WelrevioModels.A209NKX_N Then
                                    e.Graphics.FillPath(Brushes.WhiteSmoke, gbCampoOnlyCooling(i))

                                    BlackPen.Width = 2
                                    BlackPen.Color = Color.Black
                                    e.Graphics.DrawPath(BlackPen, gbCampoOnlyCooling(i))
                                Else
                                    e.Graphics.FillPath(Brushes.SteelBlue, gbCampoOnlyCooling(i))
                                End If

                            Next
                        End If

                        BlackPen.Color = Color.Black
                        BlackPen.Width = 2
                        BlackPen.DashStyle = Drawing2D.DashStyle.Solid
                        For i = 0 To gbCampo.Count - 1

                            e.Graphics.DrawPath(BlackPen, gbCampo(i))
                        Next
                    End If

                    BlackPen.Width = 0.5
                    BlackPen.DashStyle = Drawing2D.DashStyle.Dash
                    If Not IsNothing(gbGriglia) Then
                        For i = 0 To gbGriglia.Count - 1
                            e.Graphics.DrawPath(BlackPen, gbGriglia(i))
                        Next
                    End If

                    BlackPen.Width = 2
                    BlackPen.DashStyle = Drawing2D.DashStyle.Dash

                    If Not IsNothing(gbLineeParzializzazione) Then
                        For i = 0 To gbLineeParzializzazione.Count - 1
                            If i = 0 Then

                                BlackPen.Color = Color.Purple
                                BlackPen.DashStyle = Drawing2D.DashStyle.Dash
                                BlackPen.DashPattern = New Single() {5, 3, 1, 3}
                            End If
                            If i = 1 Then

                                BlackPen.Color = Color.Green
                                BlackPen.DashStyle = Drawing2D.DashStyle.Dash
                                BlackPen.DashPattern = New Single() {5, 3}
                            End If
                            If i = 2 Then

                                BlackPen.Color = Color.Brown
                                BlackPen.DashStyle = Drawing2D.DashStyle.Dash
                                BlackPen.DashPattern = New Single() {5, 3, 1, 3, 1, 3}
                            End If
                            e.Graphics.DrawPath(BlackPen, gbLineeParzializzazione(i))
                        Next
                    End If
                    If Not IsNothing(gbStringhe) Then
                        BlackPen.Width = 1
                        For i = 0 To gbStringhe.Count - 2
                            e.Graphics.FillPath(Brushes.Black, gbStringhe(i))
                        Next
                        ' Same rotation as in group 1: the last gbStringhe path starts 8 units
                        ' inside the chart's left edge at half its height and reads upward.
                        e.Graphics.RotateTransform(270)
                        e.Graphics.TranslateTransform(-region.Height / 2, 8)
                        e.Graphics.FillPath(Brushes.Black, gbStringhe.Last)
                        e.Graphics.ResetTransform()
                    End If

                    e.Graphics.TranslateTransform(region.X, region.Y)

                    BlackPen.DashStyle = Drawing2D.DashStyle.Solid

                    If Not IsNothing(gbStringheLegenda) And Not IsNothing(gbLineeParzializzazione) And gbIsSingleComp Then
                        BlackPen.Width = 1
                        For i = 0 To gbStringheLegenda.Count - 2
                            If gbLineeParzializzazione.Count > 0 Then
                                e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(i))
                            End If
                        Next
                        ' As in group 1, i holds Count - 1 after the loop and names the last
                        ' legend string. The gbIsAirCondUnit test makes both branches false on
                        ' this path.
                        If gbCampoCooling.Count > 0 And frmMainScreen.gbIsAirCondUnit = False Then
                            e.Graphics.FillPath(Brushes.Black, gbStringheLegenda(i))
                        ElseIf gbCampoOnlyCooling.Count > 0 And frmMainScreen.gbIsAirCondUnit = False Then
                            e.Graphics.FillPath(Brushes.Black, gbStringheLegenda.Last)

                        End If
                    End If

                    BlackPen.Width = 2
                    BlackPen.DashStyle = Drawing2D.DashStyle.Dash

                    If Not IsNothing(gbLineeLegenda) And Not IsNothing(gbLineeParzializzazione) And gbIsSingleComp Then
                        For i = 0 To gbLineeLegenda.Count - 1
                            If i = 0 Then

                                BlackPen.Color = Color.Purple
                                BlackPen.DashStyle = Drawing2D.DashStyle.Dash
                                BlackPen.DashPattern = New Single() {5, 3, 1, 3}
                            End If
                            If i = 1 Then

                                BlackPen.Color = Color.Green
                                BlackPen.DashStyle = Drawing2D.DashStyle.Dash
                                BlackPen.DashPattern = New Single() {5, 3}
                            End If
                            If i = 2 Then

                                BlackPen.Color = Color.Brown
                                BlackPen.DashStyle = Drawing2D.DashStyle.Dash
                                BlackPen.DashPattern = New Single() {5, 3, 1, 3, 1, 3}
                            End If
                            If gbLineeParzializzazione.Count > 0 Then
                                e.Graphics.DrawPath(BlackPen, gbLineeLegenda(i))
                            End If
                        Next
                    End If

                    If frmMainScreen.gbIsAirCondUnit = False Then
                        BlackPen.DashStyle = Drawing2D.DashStyle.Solid
                        BlackPen.Width = 1


                        BlackPen.DashStyle = Drawing2D.DashStyle.Solid
                        If Not IsNothing(gbRettangoliLegenda) And gbIsSingleComp Then

                            For i = 0 To gbRettangoliLegenda.Count - 1

                                If gbCampoCooling.Count > 0 Then


                                    e.Graphics.FillPath(Brushes.LightSteelBlue, gbRettangoliLegenda(i))
                                End If
                            Next
                        End If
                    End If

                    If Not IsNothing(gbPuntoSelezionato) Then

                        BlackPen.Color = Color.Red
                        e.Graphics.DrawPath(BlackPen, gbPuntoSelezionato)
                        e.Graphics.FillPath(Brushes.Red, gbPuntoSelezionato)


                    End If
                    GestisciAppEnvelope(pBox_AppEnvelope, Performance_loc, New Rectangle())

                    e.Graphics.ResetTransform()

                    Dim StringSize As Size = Size.Round(e.Graphics.MeasureString(lbl_title_Ref.Text, TextFontB, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                    Dim MeasuredString As String = lbl_title_Ref.Text
                    Upper += 5 * rowspace

                    If StringSize.Width > 0.3666666666666667 * (Right0 - Left0) Then
                        e.Graphics.DrawString(StringACapo(MeasuredString, 40, TextFontB, True), TextFontB, Brushes.Black, New PointF(Left0 + 0.6333333333333333 * (Right0 - Left0), Upper))
                        Upper += rowspace
                    Else
                        e.Graphics.DrawString(MeasuredString, TextFontB, Brushes.Black, New PointF(Left0 + 0.6333333333333333 * (Right0 - Left0), Upper))
                    End If
                    Upper += 2 * rowspace
                    For i = 0 To lbl_conditions_ref.Text.Split(vbLf).Count - 1
                        MeasuredString = lbl_conditions_ref.Text.Split(vbLf)(i)

                        StringSize = Size.Round(e.Graphics.MeasureString(MeasuredString, TextFont, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        If StringSize.Width > 0.3666666666666667 * (Right0 - Left0) Then
                            e.Graphics.DrawString(StringACapo(MeasuredString, 40, TextFontB, True), TextFont, Brushes.Black, New PointF(Left0 + 0.6333333333333333 * (Right0 - Left0), Upper))
                            Upper += rowspace
                        Else
                            e.Graphics.DrawString(MeasuredString, TextFont, Brushes.Black, New PointF(Left0 + 0.6333333333333333 * (Right0 - Left0), Upper))
                        End If
                        Upper += rowspace
                    Next

                    ' Four rows here against 2.5 in group 1, so the certification block starts
                    ' lower beside the air-conditioning chart.
                    Upper += 4 * rowspace
                    e.Graphics.DrawString(lbl_cert_title.Text, TextFontB, Brushes.Black, New PointF(Left0 + 0.6333333333333333 * (Right0 - Left0), Upper))
                    Upper += 2 * rowspace
                    For i = 0 To lbl_cert.Text.Split(vbLf).Count - 1
                        MeasuredString = lbl_cert.Text.Split(vbLf)(i)

                        StringSize = Size.Round(e.Graphics.MeasureString(MeasuredString, TextFont, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        If StringSize.Width > 0.3666666666666667 * (Right0 - Left0) Then
                            e.Graphics.DrawString(StringACapo(MeasuredString, 40, TextFontB, True), TextFont, Brushes.Black, New PointF(Left0 + 0.6333333333333333 * (Right0 - Left0), Upper))
                            Upper += rowspace
                        Else
                            e.Graphics.DrawString(MeasuredString, TextFont, Brushes.Black, New PointF(Left0 + 0.6333333333333333 * (Right0 - Left0), Upper))
                        End If
                        Upper += rowspace
                    Next

                    Upper += rowspace

                    ' Unlike group 1, the cursor then skips a chart-height block so the tables
                    ' below start under the chart. The height is pBox_AppEnvelope's height/width
                    ' ratio applied to the full content width. Example: a 600x400 box and width
                    ' 710 give 400 * 710 \ 600 = 473.
                    Upper += pBox_AppEnvelope.Height * (Right0 - Left0) \ pBox_AppEnvelope.Width
                End If
            End If
            ' Families with keys 155, 156 and 157 skip the standard tblPoly_EN table; all others
            ' print it, followed by tblPoly_Custom when that has columns.
            If frm_printTech.ck_char.Checked Then
                Upper += rowspace

                If Not (frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 157 Or
                frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 156 Or
                frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 155) Then
                    With frmMainScreen
                        e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, 18)
                        If Not .gbIsAirCondUnit Then
                            Dim Compressor = .Compressori(gbComp, "index")
                            e.Graphics.DrawString(lbl_title.Text.Replace(":", "") & " for " & gbNomeComp & ":", TextFontBigB, Brushes.White, Left0, Upper)
                        Else
                            Dim Compressor = .gbUnitàCondensantiAria.Compressori(gbComp, "index")
                            e.Graphics.DrawString(lbl_title.Text.Replace(":", "") & " for " & Compressor.CName & ":", TextFontBigB, Brushes.White, Left0, Upper)
                        End If

                        Upper += 18

                        e.Graphics.DrawString(lbl_legendSD.Text, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Upper += rowspace
                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)

                        'legend


                        e.Graphics.DrawString(lbl_legend.Text.Replace(":", ""), TextFont, Brushes.Black, Left0, Upper)

                        Upper += rowspace
                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)

                        e.Graphics.DrawString(.gbDizionario.Desc2(44), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(.Ciclo.PTotalComp.Refrigerant, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Upper += rowspace

                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)

                        ' Each of these labels is split at "=" into a left caption and a
                        ' right-aligned value; text without "=" has no element 1 and throws.
                        e.Graphics.DrawString(lbl_Tamb.Text.Split("=")(0), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(lbl_Tamb.Text.Split("=")(1), TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Upper += rowspace
                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)
                        e.Graphics.DrawString(lbl_Tasp.Text.Split("=")(0), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(lbl_Tasp.Text.Split("=")(1), TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Upper += rowspace
                        ' Only the SC row is guarded. If it fails, its separator is already drawn
                        ' and Upper is not advanced, so the next row takes the same position.
                        Try
                            e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)

                            e.Graphics.DrawString(lbl_SC.Text.Split("=")(0), TextFont, Brushes.Black, Left0, Upper)
                            e.Graphics.DrawString(lbl_SC.Text.Split("=")(1), TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                            Upper += rowspace
                        Catch ex As Exception

                        End Try

                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)

                        e.Graphics.DrawString(lbl_Freq.Text.Split("=")(0), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(lbl_Freq.Text.Split("=")(1), TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Upper += rowspace

                        e.Graphics.DrawLine(BottomPen, Left0, Upper, Right0, Upper)

                        ' Column headers are printed as three stacked lines, one word of
                        ' HeaderText per line.
                        Upper += 0.5 * rowspace
                        For i As Integer = 0 To 2
                            For j = 0 To (tblPoly_EN.Columns.Count - 1)
                                Dim header = tblPoly_EN.Columns(j).HeaderText.Split()
                                ' Resizing to four slots keeps header(0) to header(2) in range for
                                ' one- or two-word headers; the missing words are Nothing and
                                ' words past the third are not printed.
                                ReDim Preserve header(3)
                                If j = 0 Then
                                    Align_lr_c.Alignment = StringAlignment.Near

                                    ' The width is cut into seven slots. Column 0 is left-aligned
                                    ' from Left0, and column j ends at slot j + 1, so column 0 has
                                    ' two slots. Example: width 700 puts column 1's right edge at
                                    ' Left0 + 200 and column 6's at Right0.
                                    e.Graphics.DrawString(header(i), TextFontBFFJ, Brushes.Black, Left0 + (Right0 - Left0) / 7 * j, Upper, Align_lr_c)
                                Else
                                    Align_lr_c.Alignment = StringAlignment.Far

                                    e.Graphics.DrawString(header(i), TextFontBFFJ, Brushes.Black, Left0 + (Right0 - Left0) / 7 * (j + 1), Upper, Align_lr_c)
                                End If
                            Next
                            Upper += rowspace
                        Next

                        ' Row labels (column 0) use the bold 7-point font and the coefficients use
                        ' the regular 7-point font, with the same slot positions as the headers.
                        For i As Integer = 0 To (tblPoly_EN.Rows.Count - 1)
                            For j = 0 To (tblPoly_EN.Columns.Count - 1)

                                If j = 0 Then
                                    Align_lr_c.Alignment = StringAlignment.Near
                                    e.Graphics.DrawString(tblPoly_EN(j, i).Value, TextFontBFFJ, Brushes.Black, Left0 + (Right0 - Left0) / 7 * j, Upper, Align_lr_c)
                                Else
                                    Align_lr_c.Alignment = StringAlignment.Far
                                    e.Graphics.DrawString(tblPoly_EN(j, i).Value, TextFont7, Brushes.Black, Left0 + (Right0 - Left0) / 7 * (j + 1), Upper, Align_lr_c)

                                End If

                            Next
                            Upper += rowspace

                        Next

                        e.Graphics.DrawLine(BottomPen, Left0, Upper, Right0, Upper)
                    End With
                End If

                ' The custom table section runs when tblPoly_Custom already has columns, or when
                ' the family is one of the three whose standard table was skipped.
                If tblPoly_Custom.Columns.Count > 0 OrElse
                    frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 157 Or
                    frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 156 Or
                    frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 155 Then

                    If Not (frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 157 Or
                frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 156 Or
                frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 155) Then
                        ' The extra two-row gap is added only when the standard table was printed
                        ' just above.
                        Upper += 2 * rowspace
                    End If


                    If tblPoly_Custom.Columns.Count = 0 AndAlso (frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 157 Or
                frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 156 Or
                frmMainScreen.Famiglie(frmMainScreen.gbFamigliaSelezionata, "index").key = 155) Then
                        ' For those families with an empty custom table, the calculate button's
                        ' handler is called directly so tblPoly_Custom is filled before it is
                        ' printed.
                        cmd_calc_poly_poly_Click(cmd_calc_poly_poly, New EventArgs())
                    End If

                    With frmMainScreen
                        e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, 18)
                        If Not .gbIsAirCondUnit Then
                            Dim Compressor = .Compressori(gbComp, "index")
                            e.Graphics.DrawString(lbl_title1.Text.Replace(":", "") & " for " & gbNomeComp & ":", TextFontBigB, Brushes.White, Left0, Upper)
                        Else
                            Dim Compressor = .gbUnitàCondensantiAria.Compressori(gbComp, "index")
                            e.Graphics.DrawString(lbl_title1.Text.Replace(":", "") & " for " & Compressor.CName & ":", TextFontBigB, Brushes.White, Left0, Upper)
                        End If

                        Upper += 18

                        e.Graphics.DrawString(lbl_legendSD.Text, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Upper += rowspace
                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)

                        'legend


                        e.Graphics.DrawString(lbl_legend1.Text.Replace(":", ""), TextFont, Brushes.Black, Left0, Upper)

                        Upper += rowspace
                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)

                        e.Graphics.DrawString(.gbDizionario.Desc2(44), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(.Ciclo.PTotalComp.Refrigerant, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Upper += rowspace

                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)

                        e.Graphics.DrawString(lbl_Tamb1.Text.Split("=")(0), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(lbl_Tamb1.Text.Split("=")(1), TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Upper += rowspace
                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)
                        e.Graphics.DrawString(lbl_Tasp1.Text.Split("=")(0), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(lbl_Tasp1.Text.Split("=")(1), TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Upper += rowspace
                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)

                        e.Graphics.DrawString(lbl_SC1.Text.Split("=")(0), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(lbl_SC1.Text.Split("=")(1), TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Upper += rowspace
                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)

                        e.Graphics.DrawString(lbl_Freq1.Text.Split("=")(0), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(lbl_Freq1.Text.Split("=")(1), TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Upper += rowspace
                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)
                        e.Graphics.DrawString(lbl_Step1.Text.Split("=")(0), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(lbl_Step1.Text.Split("=")(1), TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Upper += rowspace
                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)
                        e.Graphics.DrawString(lbl_EvOH1.Text.Split("=")(0), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(lbl_EvOH1.Text.Split("=")(1), TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Upper += rowspace
                        e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)
                        e.Graphics.DrawString(lbl_Eco1.Text, TextFont, Brushes.Black, Left0, Upper)
                        Upper += rowspace


                        e.Graphics.DrawLine(BottomPen, Left0, Upper, Right0, Upper)

                        Upper += 0.5 * rowspace
                        For i As Integer = 0 To 2
                            For j = 0 To (tblPoly_Custom.Columns.Count - 1)
                                Dim header = tblPoly_Custom.Columns(j).HeaderText.Split()
                                ReDim Preserve header(3)
                                If j = 0 Then
                                    Align_lr_c.Alignment = StringAlignment.Near

                                    e.Graphics.DrawString(header(i), TextFontBFFJ, Brushes.Black, Left0 + (Right0 - Left0) / 7 * j, Upper, Align_lr_c)
                                Else
                                    Align_lr_c.Alignment = StringAlignment.Far

                                    e.Graphics.DrawString(header(i), TextFontBFFJ, Brushes.Black, Left0 + (Right0 - Left0) / 7 * (j + 1), Upper, Align_lr_c)
                                End If
                            Next
                            Upper += rowspace
                        Next

                        For i As Integer = 0 To (tblPoly_Custom.Rows.Count - 1)
                            For j = 0 To (tblPoly_Custom.Columns.Count - 1)

                                If j = 0 Then
                                    Align_lr_c.Alignment = StringAlignment.Near
                                    e.Graphics.DrawString(tblPoly_Custom(j, i).Value, TextFontBFFJ, Brushes.Black, Left0 + (Right0 - Left0) / 7 * j, Upper, Align_lr_c)
                                Else
                                    Align_lr_c.Alignment = StringAlignment.Far
                                    e.Graphics.DrawString(tblPoly_Custom(j, i).Value, TextFont7, Brushes.Black, Left0 + (Right0 - Left0) / 7 * (j + 1), Upper, Align_lr_c)

                                End If

                            Next
                            Upper += rowspace

                        Next

                        e.Graphics.DrawLine(BottomPen, Left0, Upper, Right0, Upper)

                    End With
                End If
                Dim MeasuredString As String
                ' This formula line goes under the tables whenever the characteristic box is
                ' checked.
                MeasuredString = "Y = C1 + C2*S + C3*D + C4*S² + C5*S*D + C6*D² + C7*S³ + C8*D*S² + C9*S*D² + C10*D³"
                Upper += rowspace
                e.Graphics.DrawString(MeasuredString, TextFont, Brushes.Black, Left0, Upper)

            End If

            ' Group 4 counts as a page when it printed tables, or the chart for an
            ' air-conditioning unit; otherwise the next group is tried on this page.
            If frm_printTech.ck_char.Checked Or (frmMainScreen.gbIsAirCondUnit And frm_printTech.ck_lim.Checked) Then
                gbIndexPage += 1
            Else
                gbIndexGroup += 1
            End If

        End If

        ' Group 5 prints the tblEcodesign data as a series of banded blocks, reading table rows in
        ' a fixed order through Rows_Effy.
        If gbIndexGroup = 5 Then

            If frm_printTech.ck_EcoD.Checked Then

                With frmMainScreen

                    Dim strDesc As String() = {"P", "D", "COP"}
                    ' strDesc2 supplies the third column of the last block, by position. Index 3
                    ' is computed from velRatedKey: 4 gives 10, 3 gives 8 and 2 gives 6. It is
                    ' replaced by dictionary text for families that are not EC, and index 2
                    ' becomes "230/1/50" for family keys 3 and 4.
                    Dim strDesc2 As String() = {.gbDizionario(719), "0.25", "400/3/50", 10 - 2 * (4 - .gbUnitàCondensantiAria(.box_Unit.SelectedIndex).velRatedKey), .gbDizionario.Desc2(46), "20", "3"}

                    Select Case .gbFamiglieUnità(.box_FamilyUnits.SelectedIndex).Key.ToString
                        Case "3", "4"
                            strDesc2(2) = "230/1/50"
                    End Select
                    If Not .gbFamiglieUnità(frmMainScreen.box_FamilyUnits.SelectedIndex).isEC Then
                        strDesc2(3) = .gbDizionario.Desc2(4001)

                    End If

                    Upper += rowspace

                    ' Upper1 marks the top of the heading so the image beside it can be sized to
                    ' the heading's height.
                    Dim Upper1 = Upper

                    e.Graphics.DrawString(.gbDizionario(718), TextFontBigB, Brushes.Black, Left0, Upper)

                    Upper += rowspace * 2

                    e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(191) & ": " & frmMainScreen.box_Unit.SelectedItem, TextFontBig, Brushes.Black, Left0, Upper)

                    Upper += rowspace * 1.5

                    e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(44) & ": " & frmMainScreen.box_Refrigerant.SelectedItem, TextFontBig, Brushes.Black, Left0, Upper)

                    Upper += 18

                    Upper += rowspace_EcoD

                    Dim img As Image = New Bitmap(5, 5)
                    img.Dispose()
                    img = Image.FromFile(Application.StartupPath & "\figures\logo\ERP.emf")
                    If frmMainScreen.EcoDesignCert = 3 Then
                        ' The image is drawn only for EcoDesignCert 3. It is as tall as the
                        ' heading block and keeps its aspect ratio, right-aligned at Right0.
                        ' Example: the steps above add 28 + 21 + 18 + 14 = 81 units, so a 200x100
                        ' image is drawn 162 wide at Right0 - 162.
                        e.Graphics.DrawImage(img, Right0 - (Upper - Upper1) * img.Width \ img.Height, Upper1, (Upper - Upper1) * img.Width \ img.Height, Upper - Upper1)
                    End If
                    img.Dispose()

                    Upper += rowspace_EcoD * 0.5

                    ' Upper1 is the bottom of the header band; each block's vertical borders are
                    ' later drawn from the block's bottom up to this line.
                    Upper1 = Upper + rowspace
                    e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, rowspace)
                    e.Graphics.DrawRectangle(Pens.SteelBlue, Left0, Upper, Right0 - Left0, rowspace)
                    Align_lr_c.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(.gbDizionario(717), TextFontB, Brushes.White, Left0 + margin, Upper, Align_lr_c)
                    Align_lr_c.Alignment = StringAlignment.Center
                    ' The header labels are centred: between columns 1 and 2, on column 3
                    ' (spanning columns 2 to 4), and between column 4 and Right0.
                    e.Graphics.DrawString(.gbDizionario(716), TextFontB, Brushes.White, (Colonna_2_EcoD + Colonna_1_EcoD) / 2, Upper, Align_lr_c)
                    e.Graphics.DrawString(.gbDizionario(714), TextFontB, Brushes.White, Colonna_3_EcoD, Upper, Align_lr_c)
                    e.Graphics.DrawString(.gbDizionario(715), TextFontB, Brushes.White, (Colonna_4_EcoD + Right0) / 2, Upper, Align_lr_c)
                    ' Rows_Effy starts at 0 and moves to 1 here, so row 0 of tblEcodesign is never
                    ' printed.
                    Rows_Effy += 1

                    Upper += rowspace_EcoD
                    e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)
                    Align_lr_c.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(tblEcodesign(0, Rows_Effy).Value, TextFontB, Brushes.Black, Left0 + margin, Upper, Align_lr_c)
                    Align_lr_c.Alignment = StringAlignment.Center
                    e.Graphics.DrawString(tblEcodesign(1, Rows_Effy).Value, TextFont, Brushes.Black, (Colonna_2_EcoD + Colonna_1_EcoD) / 2, Upper, Align_lr_c)
                    e.Graphics.DrawString(tblEcodesign(2, Rows_Effy).Value, TextFont, Brushes.Black, (Colonna_3_EcoD + Colonna_2_EcoD) / 2, Upper, Align_lr_c)
                    e.Graphics.DrawString(tblEcodesign(3, Rows_Effy).Value, TextFont, Brushes.Black, (Colonna_4_EcoD + Colonna_3_EcoD) / 2, Upper, Align_lr_c)
                    e.Graphics.DrawString(tblEcodesign(4, Rows_Effy).Value, TextFont, Brushes.Black, (Right0 + Colonna_4_EcoD) / 2, Upper, Align_lr_c)
                    Rows_Effy += 1


                    ' A non-empty first cell in the next row marks the table as having several
                    ' temperature levels. This flag later adds the C and D blocks, switches the B
                    ' block's subscript, and changes how the last block picks strDesc2 entries.
                    If (tblEcodesign(0, Rows_Effy).Value <> "") Then

                        Multiple_Eco_Design_Temp = True
                        For i As Integer = 0 To 1
                            Upper += rowspace_EcoD
                            e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)
                            Align_lr_c.Alignment = StringAlignment.Near
                            e.Graphics.DrawString(tblEcodesign(0, Rows_Effy).Value, TextFontB, Brushes.Black, Left0 + margin, Upper, Align_lr_c)
                            Align_lr_c.Alignment = StringAlignment.Center
                            e.Graphics.DrawString(tblEcodesign(1, Rows_Effy).Value, TextFont, Brushes.Black, (Colonna_2_EcoD + Colonna_1_EcoD) / 2, Upper, Align_lr_c)
                            e.Graphics.DrawString(tblEcodesign(2, Rows_Effy).Value, TextFont, Brushes.Black, (Colonna_3_EcoD + Colonna_2_EcoD) / 2, Upper, Align_lr_c)
                            e.Graphics.DrawString(tblEcodesign(3, Rows_Effy).Value, TextFont, Brushes.Black, (Colonna_4_EcoD + Colonna_3_EcoD) / 2, Upper, Align_lr_c)
                            e.Graphics.DrawString(tblEcodesign(4, Rows_Effy).Value, TextFont, Brushes.Black, (Right0 + Colonna_4_EcoD) / 2, Upper, Align_lr_c)
                            Rows_Effy += 1
                        Next
                    End If

                    Upper += rowspace_EcoD
                    e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Left0, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_1_EcoD, Upper, Colonna_1_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_2_EcoD, Upper, Colonna_2_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_3_EcoD, Upper, Colonna_3_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_4_EcoD, Upper, Colonna_4_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Right0, Upper, Right0, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)

                    ' Two table rows are skipped between blocks. Row trace for a single level:
                    ' rows 4-6, 9-11, 14-16, then the last block from row 19. With several levels:
                    ' rows 2-3, then 6-8, 11-13, 16-18, 21-23, 26-28, and the last block from row
                    ' 31.
                    Rows_Effy += 1
                    Rows_Effy += 1

                    Upper += rowspace_EcoD
                    Upper1 = Upper + rowspace
                    e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, rowspace)
                    e.Graphics.DrawRectangle(Pens.SteelBlue, Left0, Upper, Right0 - Left0, rowspace)
                    Align_lr_c.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(.gbDizionario(709) & " 32°C (" & .gbDizionario(711) & " A)", TextFontB, Brushes.White, Left0 + margin, Upper, Align_lr_c)
                    Dim j_DescC As String
                    Dim j_DescE As String
                    ' In this first block TextFontCurrent starts as TextFontLG and the loop
                    ' changes it only for the third row. Later blocks reset it to TextFont for
                    ' rows 0 and 1.
                    Dim TextFontCurrent As Font = TextFontLG

                    For i As Integer = 0 To 2
                        ' The subscript font is disposed and re-created on every row, bold for the
                        ' third row (index 2) and regular for the others.
                        TextFontEcodesignTitle.Dispose()
                        If i = 2 Then
                            TextFontCurrent = TextFontB


                            TextFontEcodesignTitle = New Font("Arial", 5, FontStyle.Bold)
                        Else
                            TextFontEcodesignTitle = New Font("Arial", 5, FontStyle.Regular)
                        End If

                        Upper += rowspace_EcoD
                        e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)
                        Align_lr_c.Alignment = StringAlignment.Near
                        e.Graphics.DrawString(tblEcodesign(0, Rows_Effy).Value, TextFontCurrent, Brushes.Black, Left0 + margin, Upper, Align_lr_c)
                        Align_lr_c.Alignment = StringAlignment.Center
                        j_DescC = strDesc(i)
                        j_DescE = "A"
                        Dim StringSizeC As Size = Size.Round(e.Graphics.MeasureString(j_DescC, TextFontCurrent, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        Dim StringSizeE As Size = Size.Round(e.Graphics.MeasureString(j_DescE, TextFontEcodesignTitle, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        ' The label and its subscript are centred together: the label moves left
                        ' by half the subscript width, and the subscript goes right of the label,
                        ' half its height lower. Example: a label 20 wide and a subscript 4 wide
                        ' put the label's centre at mid - 2 and the subscript's at mid + 10.
                        e.Graphics.DrawString(j_DescC, TextFontCurrent, Brushes.Black, (Colonna_2_EcoD + Colonna_1_EcoD) / 2 - StringSizeE.Width / 2, Upper, Align_lr_c)
                        e.Graphics.DrawString(j_DescE, TextFontEcodesignTitle, Brushes.Black, (Colonna_2_EcoD + Colonna_1_EcoD) / 2 + StringSizeC.Width / 2, Upper + StringSizeC.Height \ 2, Align_lr_c)
                        e.Graphics.DrawString(tblEcodesign(2, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Colonna_3_EcoD + Colonna_2_EcoD) / 2, Upper, Align_lr_c)
                        e.Graphics.DrawString(tblEcodesign(3, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Colonna_4_EcoD + Colonna_3_EcoD) / 2, Upper, Align_lr_c)
                        e.Graphics.DrawString(tblEcodesign(4, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Right0 + Colonna_4_EcoD) / 2, Upper, Align_lr_c)
                        Rows_Effy += 1
                    Next

                    Upper += rowspace_EcoD
                    e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Left0, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_1_EcoD, Upper, Colonna_1_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_2_EcoD, Upper, Colonna_2_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_3_EcoD, Upper, Colonna_3_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_4_EcoD, Upper, Colonna_4_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Right0, Upper, Right0, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)

                    Rows_Effy += 1
                    Rows_Effy += 1

                    Upper += rowspace_EcoD
                    Upper1 = Upper + rowspace
                    e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, rowspace)
                    e.Graphics.DrawRectangle(Pens.SteelBlue, Left0, Upper, Right0 - Left0, rowspace)
                    Align_lr_c.Alignment = StringAlignment.Near

                    ' The subscript letter of this block depends on whether the table has several
                    ' temperature levels: "B" if it does, "2" if not.
                    If Multiple_Eco_Design_Temp Then
                        e.Graphics.DrawString(.gbDizionario(710) & " 25°C (" & .gbDizionario(711) & " B)", TextFontB, Brushes.White, Left0 + margin, Upper, Align_lr_c)
                        j_DescE = "B"
                    Else
                        e.Graphics.DrawString(.gbDizionario(710) & " 25°C (" & .gbDizionario(711) & " 2)", TextFontB, Brushes.White, Left0 + margin, Upper, Align_lr_c)
                        j_DescE = "2"
                    End If

                    For i As Integer = 0 To 2
                        TextFontEcodesignTitle.Dispose()
                        If i = 2 Then
                            TextFontCurrent = TextFontB


                            TextFontEcodesignTitle = New Font("Arial", 5, FontStyle.Bold)
                        Else
                            TextFontEcodesignTitle = New Font("Arial", 5, FontStyle.Regular)
                            TextFontCurrent = TextFont
                        End If

                        Upper += rowspace_EcoD
                        e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)
                        Align_lr_c.Alignment = StringAlignment.Near
                        e.Graphics.DrawString(tblEcodesign(0, Rows_Effy).Value, TextFontCurrent, Brushes.Black, Left0 + margin, Upper, Align_lr_c)
                        Align_lr_c.Alignment = StringAlignment.Center
                        j_DescC = strDesc(i)
                        Dim StringSizeC As Size = Size.Round(e.Graphics.MeasureString(j_DescC, TextFontCurrent, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        Dim StringSizeE As Size = Size.Round(e.Graphics.MeasureString(j_DescE, TextFontEcodesignTitle, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        e.Graphics.DrawString(j_DescC, TextFontCurrent, Brushes.Black, (Colonna_2_EcoD + Colonna_1_EcoD) / 2 - StringSizeE.Width / 2, Upper, Align_lr_c)
                        e.Graphics.DrawString(j_DescE, TextFontEcodesignTitle, Brushes.Black, (Colonna_2_EcoD + Colonna_1_EcoD) / 2 + StringSizeC.Width / 2, Upper + StringSizeC.Height \ 2, Align_lr_c)
                        e.Graphics.DrawString(tblEcodesign(2, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Colonna_3_EcoD + Colonna_2_EcoD) / 2, Upper, Align_lr_c)
                        e.Graphics.DrawString(tblEcodesign(3, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Colonna_4_EcoD + Colonna_3_EcoD) / 2, Upper, Align_lr_c)
                        e.Graphics.DrawString(tblEcodesign(4, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Right0 + Colonna_4_EcoD) / 2, Upper, Align_lr_c)
                        Rows_Effy += 1
                    Next

                    Upper += rowspace_EcoD
                    e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Left0, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_1_EcoD, Upper, Colonna_1_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_2_EcoD, Upper, Colonna_2_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_3_EcoD, Upper, Colonna_3_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_4_EcoD, Upper, Colonna_4_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Right0, Upper, Right0, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)

                    Rows_Effy += 1
                    Rows_Effy += 1

                    ' These two extra blocks, lettered C and D, are printed only when several
                    ' temperature levels were found.
                    If Multiple_Eco_Design_Temp Then


                        Upper += rowspace_EcoD
                        Upper1 = Upper + rowspace
                        e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, rowspace)
                        e.Graphics.DrawRectangle(Pens.SteelBlue, Left0, Upper, Right0 - Left0, rowspace)
                        Align_lr_c.Alignment = StringAlignment.Near
                        e.Graphics.DrawString(.gbDizionario(710) & " 15°C (" & .gbDizionario(711) & " C)", TextFontB, Brushes.White, Left0 + margin, Upper, Align_lr_c)

                        For i As Integer = 0 To 2
                            TextFontEcodesignTitle.Dispose()
                            If i = 2 Then
                                TextFontCurrent = TextFontB


                                TextFontEcodesignTitle = New Font("Arial", 5, FontStyle.Bold)
                            Else
                                TextFontEcodesignTitle = New Font("Arial", 5, FontStyle.Regular)
                                TextFontCurrent = TextFont
                            End If

                            Upper += rowspace_EcoD
                            e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)
                            Align_lr_c.Alignment = StringAlignment.Near
                            e.Graphics.DrawString(tblEcodesign(0, Rows_Effy).Value, TextFontCurrent, Brushes.Black, Left0 + margin, Upper, Align_lr_c)
                            Align_lr_c.Alignment = StringAlignment.Center
                            j_DescC = strDesc(i)
                            j_DescE = "C"
                            Dim StringSizeC As Size = Size.Round(e.Graphics.MeasureString(j_DescC, TextFontCurrent, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                            Dim StringSizeE As Size = Size.Round(e.Graphics.MeasureString(j_DescE, TextFontEcodesignTitle, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                            e.Graphics.DrawString(j_DescC, TextFontCurrent, Brushes.Black, (Colonna_2_EcoD + Colonna_1_EcoD) / 2 - StringSizeE.Width / 2, Upper, Align_lr_c)
                            e.Graphics.DrawString(j_DescE, TextFontEcodesignTitle, Brushes.Black, (Colonna_2_EcoD + Colonna_1_EcoD) / 2 + StringSizeC.Width / 2, Upper + StringSizeC.Height \ 2, Align_lr_c)
                            e.Graphics.DrawString(tblEcodesign(2, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Colonna_3_EcoD + Colonna_2_EcoD) / 2, Upper, Align_lr_c)
                            e.Graphics.DrawString(tblEcodesign(3, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Colonna_4_EcoD + Colonna_3_EcoD) / 2, Upper, Align_lr_c)
                            e.Graphics.DrawString(tblEcodesign(4, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Right0 + Colonna_4_EcoD) / 2, Upper, Align_lr_c)
                            Rows_Effy += 1
                        Next

                        Upper += rowspace_EcoD
                        e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Left0, Upper1)
                        e.Graphics.DrawLine(Pens.SteelBlue, Colonna_1_EcoD, Upper, Colonna_1_EcoD, Upper1)
                        e.Graphics.DrawLine(Pens.SteelBlue, Colonna_2_EcoD, Upper, Colonna_2_EcoD, Upper1)
                        e.Graphics.DrawLine(Pens.SteelBlue, Colonna_3_EcoD, Upper, Colonna_3_EcoD, Upper1)
                        e.Graphics.DrawLine(Pens.SteelBlue, Colonna_4_EcoD, Upper, Colonna_4_EcoD, Upper1)
                        e.Graphics.DrawLine(Pens.SteelBlue, Right0, Upper, Right0, Upper1)
                        e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)

                        Rows_Effy += 1
                        Rows_Effy += 1

                        Upper += rowspace_EcoD
                        Upper1 = Upper + rowspace
                        e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, rowspace)
                        e.Graphics.DrawRectangle(Pens.SteelBlue, Left0, Upper, Right0 - Left0, rowspace)
                        Align_lr_c.Alignment = StringAlignment.Near
                        e.Graphics.DrawString(.gbDizionario(710) & " 5°C (" & .gbDizionario(711) & " D)", TextFontB, Brushes.White, Left0 + margin, Upper, Align_lr_c)
                        For i As Integer = 0 To 2
                            TextFontEcodesignTitle.Dispose()
                            If i = 2 Then
                                TextFontCurrent = TextFontB


                                TextFontEcodesignTitle = New Font("Arial", 5, FontStyle.Bold)
                            Else
                                TextFontEcodesignTitle = New Font("Arial", 5, FontStyle.Regular)
                                TextFontCurrent = TextFont
                            End If

                            Upper += rowspace_EcoD
                            e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)
                            Align_lr_c.Alignment = StringAlignment.Near
                            e.Graphics.DrawString(tblEcodesign(0, Rows_Effy).Value, TextFontCurrent, Brushes.Black, Left0 + margin, Upper, Align_lr_c)
                            Align_lr_c.Alignment = StringAlignment.Center
                            j_DescC = strDesc(i)
                            j_DescE = "D"
                            Dim StringSizeC As Size = Size.Round(e.Graphics.MeasureString(j_DescC, TextFontCurrent, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                            Dim StringSizeE As Size = Size.Round(e.Graphics.MeasureString(j_DescE, TextFontEcodesignTitle, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                            e.Graphics.DrawString(j_DescC, TextFontCurrent, Brushes.Black, (Colonna_2_EcoD + Colonna_1_EcoD) / 2 - StringSizeE.Width / 2, Upper, Align_lr_c)
                            e.Graphics.DrawString(j_DescE, TextFontEcodesignTitle, Brushes.Black, (Colonna_2_EcoD + Colonna_1_EcoD) / 2 + StringSizeC.Width / 2, Upper + StringSizeC.Height \ 2, Align_lr_c)
                            e.Graphics.DrawString(tblEcodesign(2, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Colonna_3_EcoD + Colonna_2_EcoD) / 2, Upper, Align_lr_c)
                            e.Graphics.DrawString(tblEcodesign(3, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Colonna_4_EcoD + Colonna_3_EcoD) / 2, Upper, Align_lr_c)
                            e.Graphics.DrawString(tblEcodesign(4, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Right0 + Colonna_4_EcoD) / 2, Upper, Align_lr_c)
                            Rows_Effy += 1
                        Next

                        Upper += rowspace_EcoD
                        e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Left0, Upper1)
                        e.Graphics.DrawLine(Pens.SteelBlue, Colonna_1_EcoD, Upper, Colonna_1_EcoD, Upper1)
                        e.Graphics.DrawLine(Pens.SteelBlue, Colonna_2_EcoD, Upper, Colonna_2_EcoD, Upper1)
                        e.Graphics.DrawLine(Pens.SteelBlue, Colonna_3_EcoD, Upper, Colonna_3_EcoD, Upper1)
                        e.Graphics.DrawLine(Pens.SteelBlue, Colonna_4_EcoD, Upper, Colonna_4_EcoD, Upper1)
                        e.Graphics.DrawLine(Pens.SteelBlue, Right0, Upper, Right0, Upper1)
                        e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)

                        Rows_Effy += 1
                        Rows_Effy += 1

                    End If


                    Upper += rowspace_EcoD
                    Upper1 = Upper + rowspace
                    e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, rowspace)
                    e.Graphics.DrawRectangle(Pens.SteelBlue, Left0, Upper, Right0 - Left0, rowspace)
                    Align_lr_c.Alignment = StringAlignment.Near
                    e.Graphics.DrawString(.gbDizionario(709) & " 43°C (" & .gbDizionario(711) & " 3)", TextFontB, Brushes.White, Left0 + margin, Upper, Align_lr_c)
                    For i As Integer = 0 To 2
                        TextFontEcodesignTitle.Dispose()
                        If i = 2 Then
                            TextFontCurrent = TextFontB


                            TextFontEcodesignTitle = New Font("Arial", 5, FontStyle.Bold)
                        Else
                            TextFontEcodesignTitle = New Font("Arial", 5, FontStyle.Regular)
                            TextFontCurrent = TextFont
                        End If

                        Upper += rowspace_EcoD
                        e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)
                        Align_lr_c.Alignment = StringAlignment.Near
                        e.Graphics.DrawString(tblEcodesign(0, Rows_Effy).Value, TextFontCurrent, Brushes.Black, Left0 + margin, Upper, Align_lr_c)
                        Align_lr_c.Alignment = StringAlignment.Center

                        j_DescC = strDesc(i)
                        j_DescE = "3"
                        Dim StringSizeC As Size = Size.Round(e.Graphics.MeasureString(j_DescC, TextFontCurrent, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))
                        Dim StringSizeE As Size = Size.Round(e.Graphics.MeasureString(j_DescE, TextFontEcodesignTitle, New Size(Integer.MaxValue, Integer.MaxValue), StringFormat.GenericTypographic))

                        e.Graphics.DrawString(j_DescC, TextFontCurrent, Brushes.Black, (Colonna_2_EcoD + Colonna_1_EcoD) / 2 - StringSizeE.Width / 2, Upper, Align_lr_c)
                        e.Graphics.DrawString(j_DescE, TextFontEcodesignTitle, Brushes.Black, (Colonna_2_EcoD + Colonna_1_EcoD) / 2 + StringSizeC.Width / 2, Upper + StringSizeC.Height \ 2, Align_lr_c)

                        e.Graphics.DrawString(tblEcodesign(2, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Colonna_3_EcoD + Colonna_2_EcoD) / 2, Upper, Align_lr_c)
                        e.Graphics.DrawString(tblEcodesign(3, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Colonna_4_EcoD + Colonna_3_EcoD) / 2, Upper, Align_lr_c)
                        e.Graphics.DrawString(tblEcodesign(4, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Right0 + Colonna_4_EcoD) / 2, Upper, Align_lr_c)
                        Rows_Effy += 1
                    Next

                    Upper += rowspace_EcoD
                    e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Left0, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_1_EcoD, Upper, Colonna_1_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_2_EcoD, Upper, Colonna_2_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_3_EcoD, Upper, Colonna_3_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_4_EcoD, Upper, Colonna_4_EcoD, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Right0, Upper, Right0, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)

                    Rows_Effy += 1
                    Rows_Effy += 1

                    Upper += rowspace_EcoD
                    Upper1 = Upper + rowspace
                    e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, rowspace)
                    e.Graphics.DrawRectangle(Pens.SteelBlue, Left0, Upper, Right0 - Left0, rowspace)
                    Align_lr_c.Alignment = StringAlignment.Near

                    e.Graphics.DrawString(.gbDizionario(702), TextFontB, Brushes.White, Left0 + margin, Upper, Align_lr_c)
                    Dim j_Value As Integer = 0

                    ' The loop counter is not used in the body; Rows_Effy moves in step with it
                    ' and indexes the rows. j_Value indexes the 7-entry strDesc2, so at most 7
                    ' rows can be printed here, and 6 for a single level.
                    For i As Integer = Rows_Effy To (tblEcodesign.Rows.Count - 1)
                        ' With a single temperature level, strDesc2(1) is skipped, so the second
                        ' printed row takes entry 2.
                        If j_Value = 1 And Multiple_Eco_Design_Temp = False Then

                            j_Value += 1

                        End If

                        ' For the row at RowCount - 3 (or RowCount - 5 with several levels), short
                        ' borders are drawn at columns 2 and 4 in the band just above the current
                        ' row.
                        If Rows_Effy = tblEcodesign.RowCount - 3 Or (Rows_Effy = tblEcodesign.RowCount - 5 And Multiple_Eco_Design_Temp) Then

                            e.Graphics.DrawLine(Pens.SteelBlue, Colonna_2_EcoD, Upper, Colonna_2_EcoD, Upper + rowspace)
                            e.Graphics.DrawLine(Pens.SteelBlue, Colonna_4_EcoD, Upper, Colonna_4_EcoD, Upper + rowspace)
                        End If
                        TextFontCurrent = TextFont
                        Upper += rowspace_EcoD
                        e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)
                        Align_lr_c.Alignment = StringAlignment.Near
                        e.Graphics.DrawString(tblEcodesign(0, Rows_Effy).Value, TextFontCurrent, Brushes.Black, Left0 + margin, Upper, Align_lr_c)
                        Align_lr_c.Alignment = StringAlignment.Center
                        e.Graphics.DrawString(tblEcodesign(1, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Colonna_2_EcoD + Colonna_1_EcoD) / 2, Upper, Align_lr_c)
                        ' The third column comes from strDesc2 rather than the table, centred on
                        ' column 3.
                        e.Graphics.DrawString(strDesc2(j_Value), TextFontCurrent, Brushes.Black, Colonna_3_EcoD, Upper, Align_lr_c)
                        e.Graphics.DrawString(tblEcodesign(4, Rows_Effy).Value, TextFontCurrent, Brushes.Black, (Colonna_4_EcoD + Right0) / 2, Upper, Align_lr_c)
                        Rows_Effy += 1
                        j_Value += 1

                    Next


                    Upper += rowspace_EcoD
                    e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Left0, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_1_EcoD, Upper, Colonna_1_EcoD, Upper1)
                    ' Columns 2 and 4 are closed only over the bottom two rows, while the outer
                    ' borders and column 1 run up to the header band.
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_2_EcoD, Upper, Colonna_2_EcoD, Upper - 2 * rowspace)
                    e.Graphics.DrawLine(Pens.SteelBlue, Colonna_4_EcoD, Upper, Colonna_4_EcoD, Upper - 2 * rowspace)
                    e.Graphics.DrawLine(Pens.SteelBlue, Right0, Upper, Right0, Upper1)
                    e.Graphics.DrawLine(Pens.SteelBlue, Left0, Upper, Right0, Upper)

                    Upper += rowspace

                    Align_lr_c.Alignment = StringAlignment.Near


                    ' The choice here selects both the dictionary entry (offset from 30000) and
                    ' the bs.DocumentName slot printed under the table.
                    If frmMainScreen.box_Unit.SelectedItem.ToString(0) = "E" Then
                        index = WF.GovPriceLook.Index.DEP
                    Else
                        index = WF.GovPriceLook.Index.FAN
                    End If

                    e.Graphics.DrawString(.gbDizionario(30000 + index) & ": " & bs.DocumentName(index), TextFont, Brushes.Black, Left0, Upper, Align_lr_c)

                End With
            End If

            If frm_printTech.ck_EcoD.Checked Then
                gbIndexPage += 1
            Else
                gbIndexGroup += 1
            End If
        End If


        ' Performance pages print while gbStampaPerformance is True; the window logic below sets
        ' it to False after the last window.
        If gbIndexGroup > 5 And gbStampaPerformance = True Then

            If frm_printTech.ck_perf.Checked Then

                Upper += rowspace
                e.Graphics.FillRectangle(Brushes.SteelBlue, Left0, Upper, Right0 - Left0, 18)
                e.Graphics.DrawString(frmMainScreen.gbDizionario.Desc2(111) & ":", TextFontBigB, Brushes.White, Left0, Upper)

                Upper += 18


                'Gestione Info Comp Frigo
                Dim Compressor As Compressor
                With frmMainScreen
                    If Not .gbIsAirCondUnit Then
                        Compressor = .Compressori(gbComp, "index")

                    Else
                        Compressor = .gbUnitàCondensantiAria.Compressori(gbComp, "index")
                    End If


                    ' The ECO selector is looked up by name from the compressor number. If no
                    ' control has that name, the CType result is Nothing and the SelectedIndex
                    ' reads below fail.
                    Dim EcoComboBox As ComboBox = CType(.Panel2.Controls("box_Eco_" & .gNumeroCompressore), ComboBox)

                    ' gbStep comes from Performance_loc, which was filled at the top of this call.
                    gbStep = Performance_loc.StepValue

                    Dim str_InverterStep As String

                    ' Inverter models show one fixed text; other models show the step value and
                    ' its unit text, and isRSH adds a further text when the step is not 100.
                    If gbInv Then


                        str_InverterStep = "," & .gbDizionario.Desc2(2082)

                    Else
                        If CType(frmMainScreen.isRSH, Boolean) And gbStep <> 100 Then
                            str_InverterStep = ", " & gbStep & " " & .gbDizionario.Desc2(2117) & " " & CType(frmMainScreen.gbDizionario.Desc2(2200), String)
                        Else
                            str_InverterStep = ", " & gbStep & " " & .gbDizionario.Desc2(2117)
                        End If
                    End If
                    If EcoComboBox.SelectedIndex = 0 Then
                        e.Graphics.DrawString(.gbDizionario.Desc2(84), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(box_SkTk.SelectedItem & str_InverterStep, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                    Else
                        e.Graphics.DrawString(.gbDizionario.Desc2(84), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(box_SkTk.SelectedItem & str_InverterStep & ", with ECO", TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                    End If


                    Upper += rowspace

                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)


                    ' Without ECO, the label depends on box_SC: index 0, another index, or hidden.
                    ' Each of these prints ud_SC. With ECO, a fixed dictionary text replaces the
                    ' value.
                    If EcoComboBox.SelectedIndex = 0 Then
                        If box_SC.Visible Then
                            If box_SC.SelectedIndex = 0 Then
                                e.Graphics.DrawString(.gbDizionario.Desc2(102), TextFont, Brushes.Black, Left0, Upper)
                                e.Graphics.DrawString(ud_SC.Value & " " & lbl_SC_UM.Text, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                            Else
                                e.Graphics.DrawString(.gbDizionario.Desc2(103), TextFont, Brushes.Black, Left0, Upper)
                                e.Graphics.DrawString(ud_SC.Value & " " & lbl_SC_UM.Text, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                            End If
                        Else
                            e.Graphics.DrawString(.gbDizionario.Desc2(2091), TextFont, Brushes.Black, Left0, Upper)
                            e.Graphics.DrawString(ud_SC.Value & " " & lbl_SC_UM.Text, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        End If

                    Else
                        e.Graphics.DrawString(.gbDizionario.Desc2(102), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(.gbDizionario.Desc2(66), TextFont, Brushes.Black, Right0, Upper, Align_lr_c)

                    End If

                    Upper += rowspace
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)

                    If box_OH.SelectedIndex = 0 Then
                        e.Graphics.DrawString(.gbDizionario.Desc2(95), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(ud_OH.Value & " " & lbl_OH_UM.Text, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                    Else
                        e.Graphics.DrawString(.gbDizionario.Desc2(96), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(ud_OH.Value & " " & lbl_OH_UM.Text, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)

                    End If

                    Upper += rowspace
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)

                    If box_EvOH.SelectedIndex = 0 Then
                        e.Graphics.DrawString(.gbDizionario.Desc2(93), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(ud_EvOH.Value & " " & lbl_EvOH_UM.Text, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                    Else
                        e.Graphics.DrawString(.gbDizionario.Desc2(105), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(ud_EvOH.Value & " " & lbl_EvOH_UM.Text, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)

                    End If

                    Upper += rowspace
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)

                    ' MotorCk runs before MotorFactor and NomSpeed are read. Without ck_freq, a
                    ' motor unit shows 50 * MotorFactor (a factor of 1.2 gives 60), and other
                    ' units show NomSpeed. With ck_freq the ud_F value is shown.
                    Compressor.MotorCk(power_supply)
                    If .Ciclo.PTotalComp.WithMotor And Not ck_freq.Checked Then
                        e.Graphics.DrawString(.gbDizionario.Desc2(138), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(50 * Compressor.MotorFactor & " " & lbl_F_UM.Text, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                    ElseIf Not .Ciclo.PTotalComp.WithMotor And Not ck_freq.Checked Then
                        e.Graphics.DrawString(.gbDizionario.Desc2(81), TextFont, Brushes.Black, Left0, Upper)
                        e.Graphics.DrawString(Compressor.NomSpeed & " " & lbl_F_UM.Text, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                    Else
                        If .Ciclo.PTotalComp.WithMotor And ck_freq.Checked Then
                            e.Graphics.DrawString(.gbDizionario.Desc2(138), TextFont, Brushes.Black, Left0, Upper)
                            e.Graphics.DrawString(ud_F.Value & " " & lbl_F_UM.Text, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)
                        Else
                            e.Graphics.DrawString(.gbDizionario.Desc2(81), TextFont, Brushes.Black, Left0, Upper)
                            e.Graphics.DrawString(ud_F.Value & " " & lbl_F_UM.Text, TextFont, Brushes.Black, Right0, Upper, Align_lr_c)

                        End If
                    End If
                    Upper += rowspace
                    e.Graphics.DrawLine(Pens.LightSteelBlue, Left0, Upper, Right0, Upper)

                    e.Graphics.DrawString(.gbDizionario(146), TextFont, Brushes.Black, Left0, Upper)
                    ' This swatch is the key for the table below, whose cells with a
                    ' LightSteelBlue background are filled in the same colour.
                    e.Graphics.FillRectangle(Brushes.LightSteelBlue, New Rectangle(Right0 - (Right0 - Left0) / 10, Upper + 2, (Right0 - Left0) / 10, rowspace))

                End With

                Upper += 1.5 * rowspace
                e.Graphics.DrawLine(BottomPen, Left0, Upper, Right0, Upper)

                Upper += 0.5 * rowspace

                ' Twelve slots cover the two fixed headers plus up to ten option columns.
                ' arr_Desc(i) is used as the header of column i, so the order of the checks must
                ' follow the column order of tblPerformanceDetails.
                Dim arr_Desc(11) As String
                Dim arr_UM(11) As String

                With frmMainScreen.gbUM

                    ' i here is the variable declared outside this method, the same one the chart
                    ' loops above use.
                    i = 0

                    arr_UM(i) = "[" & .Item(5).Unità & "]"
                    arr_Desc(i) = "T.Evap"
                    i += 1
                    arr_UM(i) = "[" & .Item(5).Unità & "]"
                    arr_Desc(i) = "T.Cond"
                    i += 1
                    If ck_v1.Checked Then
                        arr_UM(i) = "[" & .Item(0).Unità & "]"
                        arr_Desc(i) = CType(frmMainScreen.gbDizionario.Desc2(3005), String)
                        i += 1
                    End If
                    If ck_v2.Checked Then
                        arr_UM(i) = "[" & .Item(1).Unità & "]"
                        arr_Desc(i) = CType(frmMainScreen.gbDizionario.Desc2(75), String)
                        i += 1
                    End If
                    If ck_v3.Checked Then
                        arr_UM(i) = "[" & .Item(15).Unità & "]"
                        arr_Desc(i) = CType(frmMainScreen.gbDizionario.Desc2(78), String)
                        i += 1
                    End If
                    If ck_v4.Checked Then
                        arr_UM(i) = "[" & .Item(10).Unità & "]"
                        arr_Desc(i) = CType(frmMainScreen.gbDizionario.Desc2(77), String)
                        i += 1
                    End If
                    If ck_v5.Checked Then
                        arr_UM(i) = "[" & .Item(2).Unità & "]"
                        arr_Desc(i) = CType(frmMainScreen.gbDizionario.Desc2(79), String)
                        i += 1
                    End If
                    If ck_v6.Checked Then
                        arr_UM(i) = "[" & .Item(5).Unità & "]"
                        arr_Desc(i) = CType(frmMainScreen.gbDizionario.Desc2(3004), String)
                        i += 1
                    End If
                    If ck_v7.Checked Then
                        arr_UM(i) = "[" & .Item(0).Unità & "]"
                        arr_Desc(i) = CType(frmMainScreen.gbDizionario.Desc2(3007), String)
                        i += 1
                    End If
                    If ck_v8.Checked Then
                        arr_UM(i) = "[" & .Item(0).Unità & "]"
                        arr_Desc(i) = CType(frmMainScreen.gbDizionario.Desc2(3006), String)
                        i += 1
                    End If
                    If ck_v9.Checked Then
                        arr_UM(i) = "[" & .Item(5).Unità & "]"
                        arr_Desc(i) = CType(frmMainScreen.gbDizionario.Desc2(287), String)
                        i += 1
                    End If
                    If ck_v10.Checked Then
                        arr_UM(i) = "[" & .Item(0).Unità & "]"
                        arr_Desc(i) = CType(frmMainScreen.gbDizionario.Desc2(288), String)

                    End If

                    ' For TK compressors with box_SkTk index 1, the second header becomes a
                    ' gbUM(7) pressure. Air-conditioning units then override it with T.Amb, so for
                    ' them the ambient header wins.
                    If Compressor.Type = "TK" And frmMainScreen.box_SkTk.SelectedIndex = 1 Then
                        arr_UM(1) = "[" & .Item(7).Unità & "]"
                        arr_Desc(1) = "p.GasCool"
                    End If

                    If frmMainScreen.gbIsAirCondUnit Then
                        arr_UM(1) = "[" & .Item(5).Unità & "]"
                        arr_Desc(1) = "T.Amb"
                    End If
                End With


                ' opt_1 prints a flat grid: two fixed columns, then the window of columns
                ' gbP1_c..gbP2_c, for rows gbP1_r..gbP2_r.
                If opt_1.Checked Then

                    Align_lr_c.Alignment = StringAlignment.Near

                    ' The two fixed columns use a pitch of width / (gbMax_c + 4) and are
                    ' left-aligned. Each header prints up to two words and the unit on three
                    ' lines; the Try hides the missing second word of one-word headers.
                    For i As Integer = 0 To 1

                        Dim tmpstr() As String = Split(arr_Desc(i), " ")

                        e.Graphics.DrawString(tmpstr(0), TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 4)) * i, Upper, Align_lr_c)
                        Try
                            e.Graphics.DrawString(tmpstr(1), TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 4)) * i, Upper + rowspace, Align_lr_c)
                        Catch ex As Exception

                        End Try
                        e.Graphics.DrawString(arr_UM(i), TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 4)) * i, Upper + 2 * rowspace, Align_lr_c)

                    Next

                    Align_lr_c.Alignment = StringAlignment.Far


                    ' Window columns use a pitch of width / (gbMax_c + 1) and are right-aligned at
                    ' slot (i - gbP1_c + 2). Example: width 720 and gbMax_c 8 give a pitch of 80,
                    ' so the first window column ends at Left0 + 160.
                    For i As Integer = gbP1_c To gbP2_c

                        Dim tmpstr() As String = Split(arr_Desc(i), " ")

                        If (tmpstr.Length > 1) Then
                            ' If the first two words fit in 10 characters they share line one and
                            ' words 3-4 go to line two; otherwise one word goes on each line.
                            ' Example: "Mass flow rate" prints "Mass flow" over "rate".
                            If tmpstr(0).Length + 1 + tmpstr(1).Length <= 10 Then
                                e.Graphics.DrawString(tmpstr(0) & " " & tmpstr(1), TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 1)) * (i - gbP1_c + 2), Upper, Align_lr_c)
                            Else
                                e.Graphics.DrawString(tmpstr(0), TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 1)) * (i - gbP1_c + 2), Upper, Align_lr_c)

                            End If
                        Else
                            e.Graphics.DrawString(tmpstr(0), TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 1)) * (i - gbP1_c + 2), Upper, Align_lr_c)
                        End If

                        Try

                            If (tmpstr.Length > 1) Then
                                If tmpstr(0).Length + 1 + tmpstr(1).Length <= 10 Then
                                    e.Graphics.DrawString(If(tmpstr.Length > 3, tmpstr(2) & " " & tmpstr(3), tmpstr(2)), TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 1)) * (i - gbP1_c + 2), Upper + rowspace, Align_lr_c)
                                Else
                                    e.Graphics.DrawString(tmpstr(1), TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 1)) * (i - gbP1_c + 2), Upper + rowspace, Align_lr_c)

                                End If
                            Else
                                e.Graphics.DrawString(tmpstr(1), TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 1)) * (i - gbP1_c + 2), Upper + rowspace, Align_lr_c)
                            End If

                        Catch ex As Exception

                        End Try
                        e.Graphics.DrawString(arr_UM(i), TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 1)) * (i - gbP1_c + 2), Upper + 2 * rowspace, Align_lr_c)

                    Next

                    Upper += 4 * rowspace

                    For j As Integer = gbP1_r To gbP2_r
                        Align_lr_c.Alignment = StringAlignment.Near

                        For i As Integer = 0 To 1

                            e.Graphics.DrawString(tblPerformanceDetails(i, j).Value, TextFont7, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 4)) * i, Upper, Align_lr_c)

                        Next

                        Align_lr_c.Alignment = StringAlignment.Far

                        For i As Integer = gbP1_c To gbP2_c

                            ' A highlighted cell gets its background filled in the slot just left
                            ' of the column's right edge, behind the right-aligned value.
                            If tblPerformanceDetails(i, j).Style.BackColor = Color.LightSteelBlue Then
                                e.Graphics.FillRectangle(Brushes.LightSteelBlue, New Rectangle(Left0 + ((Right0 - Left0) / (gbMax_c + 1)) * (i - gbP1_c + 1), Upper, (Right0 - Left0) / (gbMax_c + 1), rowspace))
                            End If
                            e.Graphics.DrawString(tblPerformanceDetails(i, j).Value, TextFont7, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 1)) * (i - gbP1_c + 2), Upper, Align_lr_c)

                        Next
                        Upper += rowspace

                    Next

                    e.Graphics.DrawLine(BottomPen, Left0, Upper, Right0, Upper)

                Else

                    ' The other layout prints a matrix. The block title comes from column 1 of the
                    ' row before gbP3_r, the column headers carry the gbUM(5) unit, and the pitch
                    ' is width / (gbMax_c + 2).
                    Align_lr_c.Alignment = StringAlignment.Near

                    e.Graphics.DrawString(tblPerformanceDetails(1, gbP3_r - 1).Value, TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 2)) * 0, Upper, Align_lr_c)

                    Upper += rowspace
                    Align_lr_c.Alignment = StringAlignment.Center
                    e.Graphics.DrawString(arr_Desc(0), TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 2)) * 0.5, Upper, Align_lr_c)

                    Align_lr_c.Alignment = StringAlignment.Near

                    For i As Integer = gbP1_c To gbP2_c

                        e.Graphics.DrawString(tblPerformanceDetails.Columns(i).HeaderText & " " & frmMainScreen.gbUM(5).Unità, TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 2)) * (i - gbP1_c + 1), Upper, Align_lr_c)
                    Next

                    Upper += rowspace
                    Align_lr_c.Alignment = StringAlignment.Near

                    e.Graphics.DrawString(arr_Desc(1), TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 2)) * 0, Upper, Align_lr_c)

                    Upper += rowspace

                    Align_lr_c.Alignment = StringAlignment.Near

                    For j As Integer = gbP1_r To gbP2_r - 1
                        'First point
                        Dim i = 0

                        ' Rows whose first cell is T.Cond, p.GasCool or T.Amb start a new
                        ' sub-block: the title and the axis headers are printed again instead of a
                        ' data row. The loop stops one row before gbP2_r.
                        If tblPerformanceDetails(i, j).Value.ToString = "T.Cond" Or
                            tblPerformanceDetails(i, j).Value.ToString = "p.GasCool" Or
                            tblPerformanceDetails(i, j).Value.ToString = "T.Amb" Then
                            Upper += rowspace
                            e.Graphics.DrawString(tblPerformanceDetails(i + 1, j).Value, TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 2)) * i, Upper, Align_lr_c)

                            Upper += rowspace
                            Align_lr_c.Alignment = StringAlignment.Center

                            e.Graphics.DrawString(arr_Desc(0), TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 2)) * 0.5, Upper, Align_lr_c)

                            Align_lr_c.Alignment = StringAlignment.Near

                            For k = gbP1_c To gbP2_c

                                e.Graphics.DrawString(tblPerformanceDetails.Columns(k).HeaderText & " " & frmMainScreen.gbUM(5).Unità, TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 2)) * (k - gbP1_c + 1), Upper, Align_lr_c)

                            Next

                            Upper += rowspace

                            e.Graphics.DrawString(arr_Desc(1), TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 2)) * 0, Upper, Align_lr_c)

                        Else

                            ' For box_SkTk index 1 the row value takes the gbUM(7) unit, otherwise
                            ' the gbUM(5) unit.
                            If frmMainScreen.box_SkTk.SelectedIndex = 1 Then
                                'Bar dew
                                e.Graphics.DrawString(tblPerformanceDetails(i, j).Value & " " & frmMainScreen.gbUM(7).Unità, TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 2)) * i, Upper, Align_lr_c)
                            Else
                                'Celsius dew
                                e.Graphics.DrawString(tblPerformanceDetails(i, j).Value & " " & frmMainScreen.gbUM(5).Unità, TextFontBFFJ, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 2)) * i, Upper, Align_lr_c)
                            End If
                        End If

                        For i = gbP1_c To gbP2_c
                            If tblPerformanceDetails(i, j).Style.BackColor = Color.LightSteelBlue Then
                                ' Floor and Ceiling widen the highlight to whole units so
                                ' neighbouring filled cells leave no gap.
                                e.Graphics.FillRectangle(Brushes.LightSteelBlue, New Rectangle(Math.Floor(Left0 + ((Right0 - Left0) / (gbMax_c + 2)) * (i - gbP1_c + 1)), Upper, Math.Ceiling((Right0 - Left0) / (gbMax_c + 2)), rowspace))
                            End If
                            e.Graphics.DrawString(tblPerformanceDetails(i, j).Value, TextFont7, Brushes.Black, Left0 + ((Right0 - Left0) / (gbMax_c + 2)) * (i - gbP1_c + 1), Upper, Align_lr_c)

                        Next

                        Upper += rowspace

                    Next

                    e.Graphics.DrawLine(BottomPen, Left0, Upper, Right0, Upper)
                End If

                ' opt_1 moves down the rows first, then starts the next column window from row 0.
                ' Example: 50 rows and gbMax_r 20 give pages with rows 0-20, 21-40 and 41-49, then
                ' the next columns.
                If opt_1.Checked Then
                    If gbP2_r < tblPerformanceDetails.Rows.Count - 1 Then

                        gbP1_r = gbP2_r + 1
                        gbP1_c = gbP1_c
                        gbP2_r = Math.Min(gbMax_r + gbP2_r, tblPerformanceDetails.Rows.Count - 1)
                        gbP2_c = gbP2_c
                    Else

                        If gbP2_c < tblPerformanceDetails.Columns.Count - 1 Then
                            gbP1_r = 0
                            gbP1_c = gbP2_c + 1
                            gbP2_r = Math.Min(gbMax_r, tblPerformanceDetails.Rows.Count - 1)
                            gbP2_c = Math.Min(gbMax_c + gbP2_c, tblPerformanceDetails.Columns.Count - 1)
                        Else

                            ' The grid is finished; no further performance page is added.
                            gbStampaPerformance = False
                        End If
                    End If
                Else
                    ' The matrix layout works through one block (gbP3..gbP4): first down its rows,
                    ' then across its column windows starting again at gbP3_r, then moves to the
                    ' next block.
                    If gbP2_r < gbP4_r Then
                        gbP1_r = gbP2_r + 1
                        gbP1_c = gbP1_c
                        gbP2_r = Math.Min(gbMax_r + gbP2_r, gbP4_r)
                        gbP2_c = gbP2_c
                    Else

                        If gbP2_c < gbP4_c Then

                            gbP1_r = gbP3_r
                            gbP1_c = gbP2_c + 1

                            gbP2_r = Math.Min(gbP4_r, gbMax_r + gbP3_r)
                            gbP2_c = Math.Min(gbP2_c + gbMax_c, gbP4_c)
                        Else

                            If gbP2_r < tblPerformanceDetails.Rows.Count - 1 Or gbP2_c < tblPerformanceDetails.Columns.Count - 1 Then


                                gbP3_r = gbP4_r + 1
                                gbP3_c = 2

                                ' A new block holds a whole number of gbRigheParametro groups: 6
                                ' and gbMax_r 20 give 6 * 3 = 18 rows after the previous block.
                                ' Its column window restarts at column 2.
                                gbP4_r = Math.Min(tblPerformanceDetails.Rows.Count - 1, gbRigheParametro * Math.Floor(gbMax_r / gbRigheParametro) + gbP4_r)
                                gbP4_c = tblPerformanceDetails.Columns.Count - 1


                                gbP1_r = gbP3_r
                                gbP1_c = gbP3_c

                                gbP2_r = Math.Min(gbP4_r, gbMax_r + gbP3_r)
                                gbP2_c = Math.Min(gbP4_c, gbMax_c + 2 - 1)
                            Else

                                gbStampaPerformance = False
                            End If
                        End If
                    End If
                End If


                ' gbTotPage is raised by one only while another window remains, so the page total
                ' grows one page ahead of printing.
                If gbStampaPerformance Then gbTotPage += 1

                gbIndexPage += 1

            End If

        End If

        ' This is the only place HasMorePages is set; printing continues while fewer pages have
        ' been printed than gbTotPage.
        If gbIndexPage < gbTotPage Then
            e.HasMorePages = True

        Else
            e.HasMorePages = False
        End If

        ' While aggiungiPag is True, group 2 stays current so the next call prints its legend
        ' page.
        If aggiungiPag = False Then
            gbIndexGroup += 1
        End If

        ' Everything created at the top is released here, including the last
        ' TextFontEcodesignTitle made in group 5.
        TextFont7.Dispose()
        TextFont.Dispose()
        TextFontB.Dispose()
        TextFontI.Dispose()
        BlackPen.Dispose()
        Align_lr_c.Dispose()
        TextFontBFFJ.Dispose()
        TextFontBig.Dispose()
        TextFontBigB.Dispose()
        TextFontTitleGroup.Dispose()
        TextFontLG.Dispose()
        TextFontEcodesignTitle.Dispose()
        TextFontEcodesignScope.Dispose()
        TextFontEcodesignFoot.Dispose()
        TextFontGov.Dispose()
        BottomPen.Dispose()
        Align_rc.Dispose()
        Align_lc.Dispose()
    End Sub

End Class
