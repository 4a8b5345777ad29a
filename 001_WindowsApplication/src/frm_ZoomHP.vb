Public Class frm_ZoomHP
    Private IndexPageZoom As Integer
    Private TotPageZoom As Integer

    ' ''    '''' ***************** Print of diagram with print preview *****************
    ' ''    '''' ***********************************************************************

    Private Sub cmd_Print_Click(sender As Object, e As EventArgs) Handles cmd_PrintZoom.Click

        ' A failure is reported, and frm_print.Dispose below still runs.
        Try

        'Creo il form dpe chiedere se stampa tutto o solo una parte, o...
        frm_print.ck_tdnTable.Visible = False
        frm_print.ck_IO.Visible = False
        frm_print.ck_Diagrams.Visible = False
        frm_print.Height = 120

        'call message box to select print option
        If frm_print.ShowDialog = DialogResult.OK Then

            'chiama il form per l'assegnazione delle impostazioni di stampa
            PrintDialog2.Document = PrintDocument2
            If PrintDialog2.ShowDialog = DialogResult.OK Then

                'chiama il form di preview di stampa
                PrintPreviewDialog2.Document = PrintDocument2
                ' Mono's PrintDialog leaves a printing controller on the document, which its preview would print through
                PrintDocument2.PrintController = New Drawing.Printing.StandardPrintController
                PrintPreviewDialog2.ShowDialog()
            End If
        End If
        ' Disposing the default instance means the next use creates a fresh form with all options
        ' visible again.
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        frm_print.Dispose()
    End Sub

    '''' apertura della routine di stampa
    Private Sub PrintDocument2_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument2.BeginPrint
        ' Preview and real printing each raise BeginPrint, so the counters are reset for every
        ' run; PrintPage never sets HasMorePages, so each run is one page.
        IndexPageZoom = 1
        TotPageZoom = 1                        'sono l'indice della pagina in Print

    End Sub

    '''' Funzione di stampa del disegno del diagramma di Mollier ph
    Private Sub PrintDocument2_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        'questa e' la funzione di stampa del disegno

        Dim print_font As New Font("Arial", 7, FontStyle.Regular)          'formatta il font dei commenti (Helvetica font 10 puoi non va)
        'Note Arial come Liberation Sans su Linux
        Dim print_font_def As New Font("Arial", 8, FontStyle.Regular)      'formatta il font del testo dello stato
        Dim print_font_bold As New Font("Arial", 8, FontStyle.Bold)        'formatta il font dell'heder della tabella (Helvetica font 9 bold non va)
        Dim print_font_cnb_head As New Font("Arial", 8, FontStyle.Italic)  'formatta il font della testata pagina
        Dim print_pen_black As New Pen(Brushes.Black)
        Dim drawFormat As New StringFormat
        Dim y As Integer
        Const riga As Integer = 14
        Dim printXStart As Integer
        Dim xPend As Integer
        Dim text_ShrinkWidth As Integer
        Dim xPTab As Integer
        Dim diff As Integer

        'margin borders
        printXStart = e.MarginBounds.Left             'Inizio
        xPend = e.MarginBounds.Left + e.MarginBounds.Width                 'Fine
        text_ShrinkWidth = (xPend - printXStart) \ 9
        xPTab = printXStart + text_ShrinkWidth \ 2
        diff = 114 - riga

        drawFormat.Alignment = StringAlignment.Far            'allinemamento del drawing paragrafo
        drawFormat.LineAlignment = StringAlignment.Center        'allinemamento del drawing paragrafo
        ' Images are loaded from the executable folder; a missing file raises an exception in the
        ' page handler.
        Using logoWelrevio As Image = Image.FromFile(Application.StartupPath + "\figures\logo\logo_welrevio.emf")
            e.Graphics.DrawImage(logoWelrevio, printXStart + 70, 50, 157, 64)
        End Using
        Using logoCO2 As Image = Image.FromFile(Application.StartupPath + "\figures\logo\Logo CO2 48x48 pixel.gif")
            e.Graphics.DrawImage(logoCO2, printXStart, 50, 64, 64)
        End Using
        ' Starts the title below the logos, which span y 50 to 114.
        y = 80 + riga + 40

        ' Far alignment right-aligns the title at the right margin, and Center puts its vertical
        ' middle on y.
        e.Graphics.DrawString(frm_Main.lbl_form_title.Text + " - " + CStr(Today()), print_font_cnb_head, Brushes.SteelBlue, xPend, y, drawFormat)

        y = y + 8
        e.Graphics.DrawLine(Pens.SteelBlue, e.MarginBounds.Left, y, e.MarginBounds.Left + e.MarginBounds.Width, y)
        drawFormat.LineAlignment = StringAlignment.Near               'allinemamento del drawing paragrafo
        y = y + riga

        '' Print the diagrams
        Dim rectPrintFunciones As New Rectangle(printXStart, y, xPend - printXStart, ph_ChartZoom.Height * (xPend - printXStart) \ ph_ChartZoom.Width)

        ''''''''''''Change Legend Font size for the printout
        ph_ChartZoom.Legends("Legend1").Font = New Font("Microsoft Sans Serif", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        Using mem_strm As New System.IO.MemoryStream
            ' The snapshot is taken after the legend font drops to 9 pt but before the DPI
            ' scaling, so reloading it undoes the scaling only.
            ph_ChartZoom.Serializer.Save(mem_strm)
            '''New print logic that also scales fonts
            Dim gs As Drawing2D.GraphicsState = e.Graphics.Save()
            Try
                Dim r As New Rectangle(rectPrintFunciones.X, rectPrintFunciones.Y, rectPrintFunciones.Width, rectPrintFunciones.Height)
                ' Display units are hundredths of an inch, so the margin rectangle is converted to
                ' device pixels with DpiX/100. CInt rounds this factor, so 600 dpi gives 6 and 96
                ' dpi gives 1.
                If e.Graphics.PageUnit = GraphicsUnit.Display Then
                    e.Graphics.PageUnit = GraphicsUnit.Pixel
                    r.Width = r.Width * CInt(e.Graphics.DpiX / 100.0F)
                    r.Height = r.Height * CInt(e.Graphics.DpiY / 100.0F)
                    r.X = r.X * CInt(e.Graphics.DpiX / 100.0F)
                    r.Y = r.Y * CInt(e.Graphics.DpiY / 100.0F)
                    'Resolve scaling problems
                    For Each ser In ph_ChartZoom.Series
                        ' This changes the live series, so line widths keep their look at printer
                        ' resolution; the reload below restores them.
                        ser.BorderWidth = ser.BorderWidth * CInt(e.Graphics.DpiX / 100.0F)
                    Next
                End If
                ''''''''''''''
                ph_ChartZoom.Printing.PrintPaint(e.Graphics, r)
            Finally
                e.Graphics.Restore(gs)
                ph_ChartZoom.Serializer.Load(mem_strm)
            End Try
        End Using
        ' Returns the legend to its 12 pt on-screen size.
        ph_ChartZoom.Legends("Legend1").Font = New Font("Microsoft Sans Serif", 12, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        print_font.Dispose()                   'deallocazione del tipo di font
        print_font_def.Dispose()               'deallocazione del tipo di font
        print_font_bold.Dispose()              'deallocazione del tipo di font
        print_font_cnb_head.Dispose()          'deallocazione del tipo di font
        print_pen_black.Dispose()              'deallocazione del tipo di pen
        drawFormat.Dispose()                   'deallocazione del tipo di string
        drawFormat.Dispose()                   'deallocazione del tipo di string
    End Sub
End Class
