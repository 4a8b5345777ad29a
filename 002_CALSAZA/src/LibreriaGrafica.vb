' Builds the operating-envelope chart of the selected compressors as GDI+ paths that other code
' draws on screen or on paper. CalcolaEstremiGrafico must run first: it reads the compressor and
' unit selections on frmMainScreen and sets the axis extremes and grid steps. One of the two
' builders, GestisciAppEnvelope for a PictureBox or GestisciAppEnvelopePerStampa for a print
' rectangle, then derives the pixel scale and intercepts and fills the module's path lists. CalcX,
' CalcY, CalcTe and CalcTc convert between chart values and pixels using that scale, so they are
' only meaningful after a builder has run. HorizontalMerge_rectangle, StringACapo and PowerLabel
' are independent helpers for grid cells, text wrapping and labels with subscripts.
Imports MathNet.Numerics
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Text

''' <summary>
''' Every gb variable here is shared module state. Each call to CalcolaEstremiGrafico or to a
''' builder overwrites it, so the screen builder and the print builder cannot keep separate results
''' at the same time.
''' </summary>
Module LibreriaGrafica

    Public gbX, gbY As Double
    'Variabili che contengono gli estremi e le proporzioni del grafico da stampare
    Public gbMinX, gbMinY As Double
    Public gbMaxX, gbMaxY As Double

    'Liste che contengono componenti del Grafico - Usati in Stampa
    Public gbGriglia, gbCampo As List(Of Drawing2D.GraphicsPath)
    ''' <summary>
    ''' Holds at most one polygon, built from the base compressor's cooling limits, and only when at
    ''' least three points survive. It can therefore be empty.
    ''' </summary>
    Public gbCampoCooling As List(Of Drawing2D.GraphicsPath)
    ''' <summary>
    ''' Holds at most one polygon, built from the base compressor's injection (Inj) limits, under
    ''' the same three-point rule as gbCampoCooling.
    ''' </summary>
    Public gbCampoOnlyCooling As List(Of Drawing2D.GraphicsPath)
    ''' <summary>
    ''' Holds between zero and three two-point lines, added in the order purple, green, maroon. A
    ''' skipped colour leaves no gap, so an entry's index does not identify its colour unless all
    ''' three are present.
    ''' </summary>
    Public gbLineeParzializzazione As List(Of Drawing2D.GraphicsPath)
    ''' <summary>
    ''' Holds at most one polygon, built from the base compressor's extended limits, and only when
    ''' at least three points survive.
    ''' </summary>
    Public gbCampoExtd As List(Of Drawing2D.GraphicsPath)
    ''' <summary>
    ''' After a builder runs this holds three paths. Index 0 has the X tick values and the X axis
    ''' title, index 1 has the Y tick values, and index 2 has the Y axis title placed at the origin
    ''' (0,0).
    ''' </summary>
    Public gbStringhe As List(Of Drawing2D.GraphicsPath)
    Public gbStringheLegenda As List(Of Drawing2D.GraphicsPath)
    ''' <summary>
    ''' Holds three horizontal legend segments, each running from one quarter of the X span to 10
    ''' pixels short of the next quarter, 5 pixels above the top of the plot.
    ''' </summary>
    Public gbLineeLegenda As List(Of Drawing2D.GraphicsPath)
    ''' <summary>
    ''' Each builder always adds exactly one path here. It holds one legend rectangle whatever the
    ''' selected compressor's contact flag is.
    ''' </summary>
    Public gbRettangoliLegenda As List(Of Drawing2D.GraphicsPath)
    ''' <summary>
    ''' Also always holds one path, but that path stays empty unless the contact flag is something
    ''' other than 0 or 2. In that case it receives a second rectangle.
    ''' </summary>
    Public gbRettangoliLegenda2 As List(Of Drawing2D.GraphicsPath)
    Public gbPuntoSelezionato As New Drawing2D.GraphicsPath

    ''' <summary>
    ''' Grid spacing in display units: 10 when unit gbUM(5) is °F or °R, otherwise 5. For a base
    ''' compressor of type TK, gbStepTc is instead the result of passing 10 through
    ''' gbUM(7).CustomUM.
    ''' </summary>
    Public gbStepTe, gbStepTc As Double
    ''' <summary>
    ''' Margins in pixels between the plot area and the edges of the drawing surface. Both builders
    ''' set them to 40.
    ''' </summary>
    Public gbBordoX, gbBordoY As Double 'Bordi esterni utili
    ''' <summary>
    ''' Pixels per display unit. They stay at zero until a builder runs, so CalcTe and CalcTc divide
    ''' by zero if called before then.
    ''' </summary>
    Public gbScalaX, gbScalaY As Double 'Scala X e Y
    ''' <summary>
    ''' Pixel offsets added after scaling. They place gbMinX at the left border and gbMinY at the
    ''' bottom border.
    ''' </summary>
    Public gbIntercettaX, gbIntercettaY As Double 'Intercetta

    ''' <summary>
    ''' Both builders set this to True and then clear it if any of the check boxes ck_C2..ck_C6 is
    ''' checked. It ends True only when the base combination is the only one shown.
    ''' </summary>
    Public gbIsSingleComp As Boolean    'Flag che indica se è in uso una sola combinazione

    ''' <summary>
    ''' Subroutine che calcola i valori degli estremi del grafico da mostrare
    ''' </summary>
    Public Sub CalcolaEstremiGrafico()
        ' Seeds the extremes from the compressor chosen in box_Comp_1, widens them with every
        ' checked combination 2–6, and converts them to display units. It then rounds the minimums
        ' down and the maximums up to the grid steps, giving the grid a margin around the
        ' envelope.
        Dim box_Ck As New CheckBox
        Dim box_Eco As New ComboBox
        Dim temp1Min As Double
        Dim temp1Max As Double
        Dim temp2Min As Double
        Dim temp2Max As Double
        Dim compSel As Integer = 0

        'Impostare gli step per la te e tc
        gbStepTe = (IIf((frmMainScreen.gbUM(5).Unità = "°F") Or (frmMainScreen.gbUM(5).Unità = "°R"), 10, 5))
        gbStepTc = (IIf((frmMainScreen.gbUM(5).Unità = "°F") Or (frmMainScreen.gbUM(5).Unità = "°R"), 10, 5))

        'IMPOSTAZIONE ESTREMI GRAFICO - SOLO DEL PRIMO COMPRESSORE
        With frmMainScreen
            ' The list comes from the air-condensing unit when gbIsAirCondUnit is set, otherwise
            ' from the plain compressor list. Every lookup below uses this same list.
            Dim compressorList As ListWelrevioCompressors
            If Not .gbIsAirCondUnit Then
                compressorList = .Compressori
            Else
                compressorList = .gbUnitàCondensantiAria.Compressori
            End If

            ' The base compressor's Type decides the Y step here, and later decides which unit
            ' converts Y. The extra combinations never change either choice.
            If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "TK" Then
                gbStepTc = .gbUM(7).CustomUM(10)
            End If
            ' CalcLimEstremi receives the four extremes for the base compressor. The loop below
            ' only widens them, never narrows them.
            compressorList(.box_Comp_1.SelectedIndex, "index").CalcLimEstremi(gbMinX, gbMaxX, gbMinY, gbMaxY)
            'IMPOSTAZIONE ESTREMI GRAFICO - SOLO DEI COMPRESSORI SELEZIONATI DAL 2 AL 6
            For i = 2 To 6
                ' The controls are found by name on Panel2, so renaming ck_C2..ck_C6 or
                ' box_Comp_2..box_Comp_6 breaks this lookup. Only checked combinations take part.
                box_Ck = .Panel2.Controls("ck_C" & i)
                If box_Ck.Checked Then
                    box_Eco = .Panel2.Controls("box_Comp_" & i)
                    compSel = box_Eco.SelectedIndex
                    ' Only the compressor index from box_Comp_i is used here. The extremes come
                    ' from CalcLimEstremi whatever is selected in box_Eco_i.
                    compressorList(compSel, "index").CalcLimEstremi(temp1Min, temp1Max, temp2Min, temp2Max)
                    ' The extremes are compared in the compressors' own units, before conversion.
                    ' A combination can only push a limit outward. For example, base X range
                    ' −20..10 merged with −25..5 gives −25..10.
                    If gbMinX > temp1Min Then gbMinX = temp1Min
                    If gbMinY > temp2Min Then gbMinY = temp2Min
                    If gbMaxX < temp1Max Then gbMaxX = temp1Max
                    If gbMaxY < temp2Max Then gbMaxY = temp2Max
                End If
            Next

            ' The X values always go through gbUM(5). The Y values go through gbUM(5) for an SK
            ' base compressor and through gbUM(7) otherwise, matching the Y axis title chosen by
            ' the builders.
            gbMinX = .gbUM(5).CustomUM(gbMinX)
            gbMaxX = .gbUM(5).CustomUM(gbMaxX)
            If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                gbMinY = .gbUM(5).CustomUM(gbMinY)
                gbMaxY = .gbUM(5).CustomUM(gbMaxY)
            Else
                gbMinY = .gbUM(7).CustomUM(gbMinY)
                gbMaxY = .gbUM(7).CustomUM(gbMaxY)
            End If

            ' Rounds the X minimum down with extra room. An exact multiple drops one full step:
            ' 10→5, 0→−5. A positive value above half a step floors to the step: 13.7→10. A
            ' positive value at or below half a step floors one step further: 12.3→5. A negative
            ' value less than half a step past a multiple goes one step below: −12.3→−15.
            ' Otherwise it goes two steps below: −13.7→−20. These examples use step 5.
            If gbMinX Mod gbStepTe = 0 Then
                gbMinX = gbMinX - gbStepTe
            ElseIf (gbMinX > 0) And ((gbMinX Mod gbStepTe) > gbStepTe / 2) Then
                gbMinX = (Math.Floor(gbMinX / gbStepTe) * gbStepTe)
            ElseIf (gbMinX > 0) And ((gbMinX Mod gbStepTe) <= gbStepTe / 2) Then
                gbMinX = (Math.Floor((gbMinX / gbStepTe) - 1) * gbStepTe)
            ElseIf (gbMinX < 0) And ((gbMinX Mod gbStepTe) > -gbStepTe / 2) Then
                gbMinX = (gbMinX \ gbStepTe - 1) * gbStepTe
            Else
                gbMinX = (gbMinX \ gbStepTe - 2) * gbStepTe
            End If

            ' Uses the same rounding as the X minimum, with gbStepTc. With step 5, a minimum Y of
            ' 22.6 has remainder 2.6 > 2.5 and becomes 20. A minimum Y of 22.4 becomes 15.
            If gbMinY Mod gbStepTc = 0 Then
                gbMinY = gbMinY - gbStepTc
            ElseIf (gbMinY > 0) And ((gbMinY Mod gbStepTc) > gbStepTc / 2) Then
                gbMinY = (Math.Floor(gbMinY / gbStepTc) * gbStepTc)
            ElseIf (gbMinY > 0) And ((gbMinY Mod gbStepTc) <= gbStepTc / 2) Then
                gbMinY = (Math.Floor((gbMinY / gbStepTc) - 1) * gbStepTc)
            ElseIf (gbMinY < 0) And ((gbMinY Mod gbStepTc) > -gbStepTc / 2) Then
                gbMinY = (gbMinY \ gbStepTc - 1) * gbStepTc
            Else
                gbMinY = (gbMinY \ gbStepTc - 2) * gbStepTc
            End If

            ' Rounds the X maximum up and always adds one extra step. With step 5: 20→25; 22.3
            ' (remainder 2.3) gives 22.3\5 = 4, then 20 + 5 = 25; 23.7 (remainder 3.7) gives (4 +
            ' 1)·5 + 5 = 30. This branch does not check the sign.
            If gbMaxX Mod gbStepTe = 0 Then
                gbMaxX = gbMaxX + gbStepTe
            ElseIf (gbMaxX Mod gbStepTe) > gbStepTe / 2 Then
                gbMaxX = ((gbMaxX \ gbStepTe + 1) * gbStepTe) + gbStepTe
            Else
                gbMaxX = ((gbMaxX \ gbStepTe) * gbStepTe) + gbStepTe
            End If

            ' Uses the same upward rounding as the X maximum, with gbStepTc. With step 5, 58
            ' becomes (11 + 1)·5 + 5 = 65, and 56 becomes 55 + 5 = 60.
            If gbMaxY Mod gbStepTc = 0 Then
                gbMaxY = gbMaxY + gbStepTc
            ElseIf (gbMaxY Mod gbStepTc) > gbStepTc / 2 Then
                gbMaxY = ((gbMaxY \ gbStepTc + 1) * gbStepTc) + gbStepTc
            Else
                gbMaxY = ((gbMaxY \ gbStepTc) * gbStepTc) + gbStepTc
            End If
        End With
    End Sub

    ''' <summary>
    ''' Funzione che mi restituisce la coordinata in pixel sull'asse X partendo dal valore di temperatura in input
    ''' </summary>
    Public Function CalcX(value As Double) As Double
        ' Maps a display-unit value to a pixel X. For example, with scale 13.333 and intercept
        ' 573.33, an input of −40 gives 40, the left border.
        CalcX = gbScalaX * value + gbIntercettaX
    End Function

    ''' <summary>
    ''' Funzione che mi restituisce la coordinata in pixel sull'asse Y partendo dal valore di temperatura in input
    ''' </summary>
    Public Function CalcY(value As Double) As Double
        ' Y is negated because pixel rows grow downward. CalcY(gbMinY) lands on the bottom border
        ' and CalcY(gbMaxY) on the top border. For example, with height 480 and Y range 10..70,
        ' the scale is 400/60 and CalcY(70) = 40.
        CalcY = -gbScalaY * value + gbIntercettaY
    End Function

    ''' <summary>
    ''' Funzione che mi restituisce il valore di temperatura di evaporazione partendo dal valore delle coordinate X in pixel
    ''' </summary>
    Public Function CalcTe(value As Double) As Double
        ' Inverse of CalcX, rounded to a whole value with Math.Round's default to-even rule at .5.
        ' For example, pixel 306.67 with the scale above gives −20.
        CalcTe = Math.Round((value - gbIntercettaX) / gbScalaX)
    End Function

    ''' <summary>
    ''' Funzione che mi restituisce il valore di temperatura di condensazione partendo dal valore delle coordinate Y in pixel
    ''' </summary>
    Public Function CalcTc(value As Double) As Double
        ' Inverse of CalcY, rounded the same way. It uses intercept minus pixel because the Y axis
        ' is flipped.
        CalcTc = Math.Round((gbIntercettaY - value) / gbScalaY)
    End Function

    ''' <summary>
    ''' Funzione che mi genera gli oggetti griglia, assi e stringhe utili da stampare in modo da ottenere come risultato un grafico pronto da stampare.
    ''' </summary>
    ''' <param name="p">Rettangolo che definisce la dimensione massima di visualizzazione del grafico</param>
    Public Sub GestisciAppEnvelopePerStampa(ByRef p As Rectangle)
        ' Builds the chart for printing into rectangle p, which is only read. It follows the same
        ' steps as GestisciAppEnvelope. The differences are the width (only the left border is
        ' subtracted), five legend strings instead of six, and shifted legend rectangles.
        Dim lim_Coords As New List(Of Point)
        Dim campo_Coords As New List(Of Point)
        ' These three lists are recreated on every call, so no path from a previous chart
        ' survives. The remaining lists are recreated further down, before they are filled.
        gbGriglia = New List(Of Drawing2D.GraphicsPath)
        gbCampo = New List(Of Drawing2D.GraphicsPath)
        gbStringhe = New List(Of Drawing2D.GraphicsPath)

        gbBordoX = 40
        gbBordoY = 40

        ' Only one border is taken off the width, so gbMaxX maps to p.Width itself. For example,
        ' width 840 with X range −40..20 gives (840 − 40)/60 = 13.333 pixels per unit.
        gbScalaX = (p.Width - gbBordoX) / (gbMaxX - gbMinX)
        gbScalaY = (p.Height - 2 * gbBordoY) / (gbMaxY - gbMinY)
        gbIntercettaX = gbBordoX - gbMinX * gbScalaX
        ' This places gbMinY at p.Height − 40, leaving a 40-pixel band at the top and at the
        ' bottom.
        gbIntercettaY = p.Height - gbBordoY + gbMinY * gbScalaY

        Dim temp1Min, temp1Max As Double
        Dim i As Double
        Dim P1, P2 As Point
        Dim drawFormat = New Drawing.StringFormat
        Dim st_font As New FontFamily("Arial")
        Dim st_style As Integer = 0
        Dim st_size As Integer = 11

        'Disegno la griglia del grafico
        drawFormat.Alignment = StringAlignment.Center
        drawFormat.LineAlignment = StringAlignment.Center

        ' Adds one vertical grid line per X step, including both ends, because the extremes are
        ' multiples of the step. For example, −15..25 with step 5 gives 9 lines. Point fields are
        ' integers, so the Double results are rounded to whole pixels.
        For i = gbMinX To gbMaxX Step gbStepTe
            P1.X = CalcX(i)
            P2.X = CalcX(i)
            P1.Y = CalcY(gbMinY)
            P2.Y = CalcY(gbMaxY)
            gbGriglia.Add(New Drawing2D.GraphicsPath())
            gbGriglia.Last.AddLine(P1, P2)
        Next

        ' Adds one horizontal line per Y step, spanning the full X range.
        For i = gbMinY To gbMaxY Step gbStepTc
            P1.X = CalcX(gbMinX)
            P2.X = CalcX(gbMaxX)
            P1.Y = CalcY(i)
            P2.Y = CalcY(i)
            gbGriglia.Add(New Drawing2D.GraphicsPath())
            gbGriglia.Last.AddLine(P1, P2)
        Next

        ' Path 0 collects every X tick label plus the X axis title. The centred StringFormat puts
        ' each label's centre on its grid line.
        gbStringhe.Add(New Drawing2D.GraphicsPath())
        For i = gbMinX To gbMaxX Step gbStepTe
            P1.X = CalcX(i)
            ' X tick labels sit 10 pixels below the bottom edge of the plot.
            P1.Y = CalcY(gbMinY) + 10
            gbStringhe.Last.AddString(i.ToString, st_font, st_style, st_size, P1, drawFormat)
        Next

        ' The X axis title is centred on the middle of the X range, 30 pixels below the plot. Its
        ' unit text comes from gbUM(5).
        P1.X = CalcX((gbMinX + gbMaxX) / 2)
        P1.Y = CalcY(gbMinY) + 30
        gbStringhe.Last.AddString(frmMainScreen.gbDizionario.Desc2(143) & " [" & frmMainScreen.gbUM(5).Unità & "]", st_font, st_style, st_size, P1, drawFormat)

        ' Path 1 holds the Y tick labels, centred 12 pixels to the left of the plot's left edge.
        gbStringhe.Add(New Drawing2D.GraphicsPath())
        For i = gbMinY To gbMaxY Step gbStepTc
            P1.X = CalcX(gbMinX) - 12
            P1.Y = CalcY(i)
            gbStringhe.Last.AddString(i.ToString, st_font, st_style, st_size, P1, drawFormat)
        Next

        ' Path 2 receives the Y title at the origin rather than next to the axis. Its placement is
        ' left to the code that draws it.
        P1.X = 0
        P1.Y = 0
        gbStringhe.Add(New Drawing2D.GraphicsPath())
        With frmMainScreen
            Dim compressorList As New ListWelrevioCompressors
            If Not .gbIsAirCondUnit Then
                compressorList = .Compressori
            Else
                compressorList = .gbUnitàCondensantiAria.Compressori
            End If

            If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                gbStringhe.Last.AddString(frmMainScreen.gbDizionario.Desc2(101) & " [" & frmMainScreen.gbUM(5).Unità & "]", st_font, st_style, st_size, P1, drawFormat)
            Else
                gbStringhe.Last.AddString(frmMainScreen.gbDizionario.Desc2(2092) & " [" & frmMainScreen.gbUM(7).Unità & "]", st_font, st_style, st_size, P1, drawFormat)
            End If

            ' Legend text is left-aligned from here on, so each label starts at its quarter
            ' position instead of being centred on it.
            drawFormat.Alignment = StringAlignment.Near
            gbStringheLegenda = New List(Of Drawing2D.GraphicsPath)

            'Disegno stringhe della legenda
            If compressorList.ModelDef <> 166 Then
                gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
                ' The legend slots are at 0, 1/4 and 1/2 of the X span, converted to pixels. For
                ' example, with X range −40..20, the slots are −40, −25 and −10, which are 11
                ' pixels above the top of the plot.
                P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 0)
                P1.Y = CalcY(gbMaxY) - 11
                gbStringheLegenda.Last.AddString("Limit at 25%", st_font, st_style, st_size, P1, drawFormat)

                gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
                P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 1)
                P1.Y = CalcY(gbMaxY) - 11
                gbStringheLegenda.Last.AddString("Limit at 50%", st_font, st_style, st_size, P1, drawFormat)

                gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
                P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2)
                P1.Y = CalcY(gbMaxY) - 11
                gbStringheLegenda.Last.AddString("Limit at 75%", st_font, st_style, st_size, P1, drawFormat)
            Else
                gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
                P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 0)
                P1.Y = CalcY(gbMaxY) - 11
                gbStringheLegenda.Last.AddString("Limit at 60Hz", st_font, st_style, st_size, P1, drawFormat)

                gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
                P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 1)
                P1.Y = CalcY(gbMaxY) - 11
                gbStringheLegenda.Last.AddString("Limit at 65Hz", st_font, st_style, st_size, P1, drawFormat)

                gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
                P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2)
                P1.Y = CalcY(gbMaxY) - 11
                gbStringheLegenda.Last.AddString("Limit at 70Hz", st_font, st_style, st_size, P1, drawFormat)
            End If

            ' Entry order in gbStringheLegenda for print: 0 to 2 are the limit labels, 3 is the
            ' cooling text and 4 is "Contact Welrevio".
            gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
            ' The cooling text shares slot 0 with the first limit label but sits 14 pixels higher.
            P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 0)
            P1.Y = CalcY(gbMaxY) - 25
            gbStringheLegenda.Last.AddString("Additional cooling required", st_font, st_style, st_size, P1, drawFormat)

            gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
            ' The −8 is inside the CalcX argument, so it is in display units, not pixels. With
            ' 13.333 pixels per unit, it moves the label about 107 pixels left of the
            ' three-quarter mark.
            P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 3 - 8)
            P1.Y = CalcY(gbMaxY) - 25
            gbStringheLegenda.Last.AddString("Contact Welrevio", st_font, st_style, st_size, P1, drawFormat)

            'Disegno le linee della legenda
            gbLineeLegenda = New List(Of Drawing2D.GraphicsPath)
            ' Each legend segment stops 10 pixels before the next slot's label. With the −40..20
            ' example, segment 0 runs from CalcX(−40) to CalcX(−25) − 10.
            For i = 0 To 2
                lim_Coords.Clear()
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * i), CalcY(gbMaxY) - 5))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * (i + 1)) - 10, CalcY(gbMaxY) - 5))

                gbLineeLegenda.Add(New Drawing2D.GraphicsPath())
                gbLineeLegenda.Last.AddLine(lim_Coords(0), lim_Coords(1))
            Next

            lim_Coords.Clear()
            'Disegno i rettangoli della legenda
            gbRettangoliLegenda = New List(Of Drawing2D.GraphicsPath)
            gbRettangoliLegenda.Add(New Drawing2D.GraphicsPath())

            gbRettangoliLegenda2 = New List(Of Drawing2D.GraphicsPath)
            gbRettangoliLegenda2.Add(New Drawing2D.GraphicsPath())

            ' A contact flag of 0 or 2 gives a single rectangle between the 1/2 and 3/4 marks. Any
            ' other value gives two narrower rectangles, the second stored in
            ' gbRettangoliLegenda2.
            If compressorList(.box_Comp_1.SelectedIndex, "index").ContWelrevio_FLAG = 0 Or compressorList(.box_Comp_1.SelectedIndex, "index").ContWelrevio_FLAG = 2 Then

                ' The rectangle is 10 pixels tall, spanning 20 to 30 pixels above the plot top.
                ' Its right side stops 10 pixels before the three-quarter mark.
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2), CalcY(gbMaxY) - 20))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 3) - 10, CalcY(gbMaxY) - 20))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 3) - 10, CalcY(gbMaxY) - 30))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2), CalcY(gbMaxY) - 30))

                gbRettangoliLegenda.Last.AddPolygon(lim_Coords.ToArray)
            Else

                ' The pixel offsets −20 + 15 and −80 + 15 give a rectangle narrower than the
                ' single one, shifted 5 pixels right on its left side.
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2) - 20 + 15, CalcY(gbMaxY) - 20))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 3) - 80 + 15, CalcY(gbMaxY) - 20))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 3) - 80 + 15, CalcY(gbMaxY) - 30))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2) - 20 + 15, CalcY(gbMaxY) - 30))

                gbRettangoliLegenda.Last.AddPolygon(lim_Coords.ToArray)

                lim_Coords.Clear()

                ' The second rectangle keeps the same width and sits 152 pixels (162 − 10) to the
                ' right of the first one.
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2) - 20 + 162 - 10, CalcY(gbMaxY) - 20))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 3) - 80 + 162 - 10, CalcY(gbMaxY) - 20))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 3) - 80 + 162 - 10, CalcY(gbMaxY) - 30))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2) - 20 + 162 - 10, CalcY(gbMaxY) - 30))

                gbRettangoliLegenda2.Last.AddPolygon(lim_Coords.ToArray)
            End If

            lim_Coords.Clear()
            'Disegno il grafico limiti della fabbrica e lo aggiungo alla lista che rappresenta il grafico
            Dim box_Ck As New CheckBox
            Dim box_Comp As New ComboBox
            Dim box_Eco As New ComboBox

            ' Te_limit.Count sets the number of points. Tc_limit, Te_eco_limit and Tc_eco_limit
            ' are read at the same index. box_Eco_1 index 0 selects the plain limits, and any
            ' other index selects the eco limits.
            For i = 0 To compressorList(.box_Comp_1.SelectedIndex, "index").Te_limit.Count - 1
                If .box_Eco_1.SelectedIndex = 0 Then
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_limit(i)
                Else
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_eco_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_eco_limit(i)
                End If
                ' A pair whose two values are equal is dropped and adds no point to the polygon.
                If temp1Min <> temp1Max Then
                    temp1Min = .gbUM(5).CustomUM(temp1Min)
                    If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                        temp1Max = .gbUM(5).CustomUM(temp1Max)
                    Else
                        temp1Max = .gbUM(7).CustomUM(temp1Max)
                    End If

                    ' Each kept pair becomes one vertex, in stored order. The polygon therefore
                    ' follows the limits in the sequence they are held.
                    lim_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                End If
            Next

            ' gbCampo(0) is always the base compressor's envelope and is added even when no point
            ' was kept.
            gbCampo.Add(New Drawing2D.GraphicsPath())
            gbCampo.Last.AddPolygon(lim_Coords.ToArray)

            'Disegno eventuali grafici limiti della fabbrica aggiuntivi alla combinazione di base e li aggiungo alla lista che rappresenta il grafico
            For i = 2 To 6
                ' The extra combinations convert their Y values by the type of the compressor
                ' selected in box_Comp_1, as the base block does.
                box_Ck = .Panel2.Controls("ck_C" & i)
                ' Each checked combination appends one polygon after index 0, in order 2..6.
                ' Unchecked boxes leave no entry, so a gbCampo index is not a combination number.
                If box_Ck.Checked Then
                    lim_Coords.Clear()
                    box_Comp = .Panel2.Controls("box_Comp_" & i)
                    box_Eco = .Panel2.Controls("box_Eco_" & i)

                    ' The point count and the plain/eco choice come from this combination's own
                    ' box_Comp_i and box_Eco_i.
                    For k = 0 To compressorList(box_Comp.SelectedIndex, "index").Te_limit.Count - 1
                        If box_Eco.SelectedIndex = 0 Then
                            temp1Min = compressorList(box_Comp.SelectedIndex, "index").Te_limit(k)
                            temp1Max = compressorList(box_Comp.SelectedIndex, "index").Tc_limit(k)
                        Else
                            temp1Min = compressorList(box_Comp.SelectedIndex, "index").Te_eco_limit(k)
                            temp1Max = compressorList(box_Comp.SelectedIndex, "index").Tc_eco_limit(k)
                        End If
                        If temp1Min <> temp1Max Then
                            temp1Min = .gbUM(5).CustomUM(temp1Min)
                            If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                                temp1Max = .gbUM(5).CustomUM(temp1Max)
                            Else
                                temp1Max = .gbUM(7).CustomUM(temp1Max)
                            End If

                            lim_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                        End If
                    Next

                    gbCampo.Add(New Drawing2D.GraphicsPath())
                    gbCampo.Last.AddPolygon(lim_Coords.ToArray)
                End If
            Next

            'Disegno i grafici cooling
            gbCampoCooling = New List(Of Drawing2D.GraphicsPath)

            ' The count comes from Cooling_Limit_Count, not from the array length. The plain/eco
            ' choice again follows box_Eco_1.
            For i = 0 To compressorList(.box_Comp_1.SelectedIndex, "index").Cooling_Limit_Count - 1
                If .box_Eco_1.SelectedIndex = 0 Then
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_Cooling_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_Cooling_limit(i)
                Else
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_eco_Cooling_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_eco_Cooling_limit(i)
                End If
                If temp1Min <> temp1Max Then
                    temp1Min = .gbUM(5).CustomUM(temp1Min)
                    If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                        temp1Max = .gbUM(5).CustomUM(temp1Max)
                    Else
                        temp1Max = .gbUM(7).CustomUM(temp1Max)
                    End If

                    campo_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                End If
            Next

            ' With fewer than three vertices no polygon can enclose an area, so gbCampoCooling is
            ' left empty.
            If campo_Coords.Count > 2 Then
                gbCampoCooling.Add(New Drawing2D.GraphicsPath())
                gbCampoCooling.Last.AddPolygon(campo_Coords.ToArray)
            End If

            ' This value is provisional; the loop over ck_C2..ck_C6 below decides the final one.
            gbIsSingleComp = True

            'Disegno i grafici Only Cooling
            gbCampoOnlyCooling = New List(Of Drawing2D.GraphicsPath)
            campo_Coords.Clear()

            ' The injection limits feed gbCampoOnlyCooling. They follow the same skip rule for
            ' equal pairs and the same three-point rule.
            For i = 0 To compressorList(.box_Comp_1.SelectedIndex, "index").Inj_Limit_Count - 1
                If .box_Eco_1.SelectedIndex = 0 Then
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_Inj_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_Inj_limit(i)
                Else
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_eco_Inj_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_eco_Inj_limit(i)
                End If
                If temp1Min <> temp1Max Then
                    temp1Min = .gbUM(5).CustomUM(temp1Min)
                    If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                        temp1Max = .gbUM(5).CustomUM(temp1Max)
                    Else
                        temp1Max = .gbUM(7).CustomUM(temp1Max)
                    End If

                    campo_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                End If
            Next

            If campo_Coords.Count > 2 Then
                gbCampoOnlyCooling.Add(New Drawing2D.GraphicsPath())
                gbCampoOnlyCooling.Last.AddPolygon(campo_Coords.ToArray)
            End If

            gbIsSingleComp = True

            'Disegno i grafici extended
            gbCampoExtd = New List(Of Drawing2D.GraphicsPath)
            campo_Coords.Clear()

            ' The extended limits feed gbCampoExtd, in the same way as the cooling and injection
            ' limits.
            For i = 0 To compressorList(.box_Comp_1.SelectedIndex, "index").Extd_Limit_Count - 1
                If .box_Eco_1.SelectedIndex = 0 Then
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_extd_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_extd_limit(i)
                Else
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_eco_extd_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_eco_extd_limit(i)
                End If
                If temp1Min <> temp1Max Then
                    temp1Min = .gbUM(5).CustomUM(temp1Min)
                    If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                        temp1Max = .gbUM(5).CustomUM(temp1Max)
                    Else
                        temp1Max = .gbUM(7).CustomUM(temp1Max)
                    End If

                    campo_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                End If
            Next

            If campo_Coords.Count > 2 Then
                gbCampoExtd.Add(New Drawing2D.GraphicsPath())
                gbCampoExtd.Last.AddPolygon(campo_Coords.ToArray)
            End If

            ' A single checked box among ck_C2..ck_C6 is enough to clear gbIsSingleComp.
            For i = 2 To 6
                box_Ck = .Panel2.Controls("ck_C" & i)
                If box_Ck.Checked Then
                    gbIsSingleComp = False
                End If
            Next

            'Disegno le linee viola di parzializzazione che rappresentano le zone purple
            gbLineeParzializzazione = New List(Of Drawing2D.GraphicsPath)
            lim_Coords.Clear()
            ' Each partialization line uses exactly indexes 0 and 1 of its Te/Tc arrays.
            For i = 0 To 1
                If .box_Eco_1.SelectedIndex = 0 Then
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_Purple_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_Purple_limit(i)
                Else
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_eco_Purple_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_eco_Purple_limit(i)
                End If
                If temp1Min <> temp1Max Then
                    temp1Min = .gbUM(5).CustomUM(temp1Min)
                    If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                        temp1Max = .gbUM(5).CustomUM(temp1Max)
                    Else
                        temp1Max = .gbUM(7).CustomUM(temp1Max)
                    End If

                    lim_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                End If
            Next
            ' The line is only added when both endpoints survived the equal-pair check. Otherwise
            ' nothing is added for this colour.
            If lim_Coords.Count > 1 Then
                gbLineeParzializzazione.Add(New Drawing2D.GraphicsPath())
                gbLineeParzializzazione.Last.AddLine(lim_Coords(0), lim_Coords(1))
            End If

            'Disegno le linee verdi di parzializzazione che rappresentano le zone green
            lim_Coords.Clear()
            For i = 0 To 1
                If .box_Eco_1.SelectedIndex = 0 Then
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_Green_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_Green_limit(i)
                Else
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_eco_Green_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_eco_Green_limit(i)
                End If
                If temp1Min <> temp1Max Then
                    temp1Min = .gbUM(5).CustomUM(temp1Min)
                    If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                        temp1Max = .gbUM(5).CustomUM(temp1Max)
                    Else
                        temp1Max = .gbUM(7).CustomUM(temp1Max)
                    End If

                    lim_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                End If
            Next
            ' The green line goes after the purple one when the purple line was drawn, and at
            ' index 0 otherwise.
            If lim_Coords.Count > 1 Then
                gbLineeParzializzazione.Add(New Drawing2D.GraphicsPath())
                gbLineeParzializzazione.Last.AddLine(lim_Coords(0), lim_Coords(1))
            End If

            'Disegno le linee marroni di parzializzazione che rappresentano le zone maroon
            lim_Coords.Clear()
            For i = 0 To 1
                If .box_Eco_1.SelectedIndex = 0 Then
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_Maroon_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_Maroon_limit(i)
                Else
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_eco_Maroon_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_eco_Maroon_limit(i)
                End If
                If temp1Min <> temp1Max Then
                    temp1Min = .gbUM(5).CustomUM(temp1Min)
                    If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                        temp1Max = .gbUM(5).CustomUM(temp1Max)
                    Else
                        temp1Max = .gbUM(7).CustomUM(temp1Max)
                    End If

                    lim_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                End If
            Next
            ' The maroon line is added last, so its index can be 0, 1 or 2.
            If lim_Coords.Count > 1 Then
                gbLineeParzializzazione.Add(New Drawing2D.GraphicsPath())
                gbLineeParzializzazione.Last.AddLine(lim_Coords(0), lim_Coords(1))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Funzione che mi genera gli oggetti griglia, assi e stringhe utili in modo da ottenere come risultato un grafico pronto da visualizzare sullo schermo.
    ''' </summary>
    ''' <param name="p">Oggetto Picturebox che definisce la dimensione massima di visualizzazione del grafico</param>
    Public Sub GestisciAppEnvelope(ByRef p As PictureBox)
        ' Builds the chart for display in PictureBox p, of which only Bounds is read. It follows
        ' the same steps as GestisciAppEnvelopePerStampa, with two borders on the width, six
        ' legend strings and different legend rectangle offsets.
        Dim lim_Coords As New List(Of Point)
        Dim campo_Coords As New List(Of Point)
        gbGriglia = New List(Of Drawing2D.GraphicsPath)
        gbCampo = New List(Of Drawing2D.GraphicsPath)
        gbStringhe = New List(Of Drawing2D.GraphicsPath)

        gbBordoX = 40   'Bordi esterni utili
        gbBordoY = 40

        ' Unlike printing, both borders are taken off the width. gbMaxX therefore lands 40 pixels
        ' inside the right edge. For example, width 800 with X range −40..20 gives 720/60 = 12
        ' pixels per unit.
        gbScalaX = (p.Bounds.Width - 2 * gbBordoX) / (gbMaxX - gbMinX)   'Scala X e Y
        gbScalaY = (p.Bounds.Height - 2 * gbBordoY) / (gbMaxY - gbMinY)
        gbIntercettaX = gbBordoX - gbMinX * gbScalaX   'Intercetta
        gbIntercettaY = p.Bounds.Height - gbBordoY + gbMinY * gbScalaY

        Dim temp1Min, temp1Max As Double
        Dim i As Double
        Dim P1, P2 As Point
        Dim drawFormat = New Drawing.StringFormat
        Dim st_font As New FontFamily("Arial")
        Dim st_style As Integer = 0
        Dim st_size As Integer = 11

        'Disegno la griglia del grafico
        drawFormat.Alignment = StringAlignment.Center
        drawFormat.LineAlignment = StringAlignment.Center

        ' The grid, tick labels and axis titles are built exactly as in the print version, on the
        ' screen scale.
        For i = gbMinX To gbMaxX Step gbStepTe
            P1.X = CalcX(i)
            P2.X = CalcX(i)
            P1.Y = CalcY(gbMinY)
            P2.Y = CalcY(gbMaxY)
            gbGriglia.Add(New Drawing2D.GraphicsPath())
            gbGriglia.Last.AddLine(P1, P2)
        Next

        For i = gbMinY To gbMaxY Step gbStepTc
            P1.X = CalcX(gbMinX)
            P2.X = CalcX(gbMaxX)
            P1.Y = CalcY(i)
            P2.Y = CalcY(i)
            gbGriglia.Add(New Drawing2D.GraphicsPath())
            gbGriglia.Last.AddLine(P1, P2)
        Next

        gbStringhe.Add(New Drawing2D.GraphicsPath())
        For i = gbMinX To gbMaxX Step gbStepTe
            P1.X = CalcX(i)
            P1.Y = CalcY(gbMinY) + 10
            gbStringhe.Last.AddString(i.ToString, st_font, st_style, st_size, P1, drawFormat)
        Next

        P1.X = CalcX((gbMinX + gbMaxX) / 2)
        P1.Y = CalcY(gbMinY) + 30
        gbStringhe.Last.AddString(frmMainScreen.gbDizionario.Desc2(143) & " [" & frmMainScreen.gbUM(5).Unità & "]", st_font, st_style, st_size, P1, drawFormat)

        gbStringhe.Add(New Drawing2D.GraphicsPath())
        For i = gbMinY To gbMaxY Step gbStepTc
            P1.X = CalcX(gbMinX) - 12
            P1.Y = CalcY(i)
            gbStringhe.Last.AddString(i.ToString, st_font, st_style, st_size, P1, drawFormat)
        Next

        P1.X = 0
        P1.Y = 0
        gbStringhe.Add(New Drawing2D.GraphicsPath())
        With frmMainScreen
            Dim compressorList As New ListWelrevioCompressors
            If Not .gbIsAirCondUnit Then
                compressorList = .Compressori
            Else
                compressorList = .gbUnitàCondensantiAria.Compressori
            End If
            ' The Y axis title follows the base compressor's type, matching the unit conversion
            ' applied to Y.
            If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                gbStringhe.Last.AddString(frmMainScreen.gbDizionario.Desc2(101) & " [" & frmMainScreen.gbUM(5).Unità & "]", st_font, st_style, st_size, P1, drawFormat)
            Else
                gbStringhe.Last.AddString(frmMainScreen.gbDizionario.Desc2(2092) & " [" & frmMainScreen.gbUM(7).Unità & "]", st_font, st_style, st_size, P1, drawFormat)
            End If

            drawFormat.Alignment = StringAlignment.Near
            st_size = 11
            gbStringheLegenda = New List(Of Drawing2D.GraphicsPath)

            'Disegno stringhe della legenda
            If compressorList.ModelDef <> 166 Then
                gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
                P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 0)
                P1.Y = CalcY(gbMaxY) - 11
                gbStringheLegenda.Last.AddString("Limit at 25%", st_font, st_style, st_size, P1, drawFormat)

                gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
                P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 1)
                P1.Y = CalcY(gbMaxY) - 11
                gbStringheLegenda.Last.AddString("Limit at 50%", st_font, st_style, st_size, P1, drawFormat)

                gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
                P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2)
                P1.Y = CalcY(gbMaxY) - 11
                gbStringheLegenda.Last.AddString("Limit at 75%", st_font, st_style, st_size, P1, drawFormat)
            Else
                gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
                P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 0)
                P1.Y = CalcY(gbMaxY) - 11
                gbStringheLegenda.Last.AddString("Limit at 60Hz", st_font, st_style, st_size, P1, drawFormat)

                gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
                P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 1)
                P1.Y = CalcY(gbMaxY) - 11
                gbStringheLegenda.Last.AddString("Limit at 65Hz", st_font, st_style, st_size, P1, drawFormat)

                gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
                P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2)
                P1.Y = CalcY(gbMaxY) - 11
                gbStringheLegenda.Last.AddString("Limit at 70Hz", st_font, st_style, st_size, P1, drawFormat)
            End If

            gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
            ' Entry order in gbStringheLegenda on screen: 0 to 2 are the limit labels, 3 is the
            ' cooling text, 4 is "Capacity Step < 100%" and 5 is "Contact Welrevio".
            P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 0)
            P1.Y = CalcY(gbMaxY) - 25
            gbStringheLegenda.Last.AddString("Additional cooling required", st_font, st_style, st_size, P1, drawFormat)

            gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
            ' "Capacity Step < 100%" uses the same slot as the cooling text, so the two overlap if
            ' both are drawn. It sits at index 4 of gbStringheLegenda.
            P1.X = CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 0)
            P1.Y = CalcY(gbMaxY) - 25
            gbStringheLegenda.Last.AddString("Capacity Step < 100%", st_font, st_style, st_size, P1, drawFormat)

            gbStringheLegenda.Add(New Drawing2D.GraphicsPath())
            ' X is a fixed pixel value here, independent of the scale, unlike the print version,
            ' which places this label relative to the three-quarter mark.
            P1.X = 250
            P1.Y = CalcY(gbMaxY) - 25
            gbStringheLegenda.Last.AddString("Contact Welrevio", st_font, st_style, st_size, P1, drawFormat)

            'Disegno le linee della legenda
            gbLineeLegenda = New List(Of Drawing2D.GraphicsPath)
            ' The legend segments match the print version, on the screen scale.
            For i = 0 To 2
                lim_Coords.Clear()
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * i), CalcY(gbMaxY) - 5))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * (i + 1)) - 10, CalcY(gbMaxY) - 5))

                gbLineeLegenda.Add(New Drawing2D.GraphicsPath())
                gbLineeLegenda.Last.AddLine(lim_Coords(0), lim_Coords(1))
            Next

            lim_Coords.Clear()
            'Disegno i rettangoli della legenda
            gbRettangoliLegenda = New List(Of Drawing2D.GraphicsPath)
            gbRettangoliLegenda.Add(New Drawing2D.GraphicsPath())

            gbRettangoliLegenda2 = New List(Of Drawing2D.GraphicsPath)
            gbRettangoliLegenda2.Add(New Drawing2D.GraphicsPath())

            If compressorList(.box_Comp_1.SelectedIndex, "index").ContWelrevio_FLAG = 0 Or compressorList(.box_Comp_1.SelectedIndex, "index").ContWelrevio_FLAG = 2 Then
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2), CalcY(gbMaxY) - 20))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 3) - 10, CalcY(gbMaxY) - 20))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 3) - 10, CalcY(gbMaxY) - 30))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2), CalcY(gbMaxY) - 30))

                gbRettangoliLegenda.Last.AddPolygon(lim_Coords.ToArray)
            Else
                ' On screen the narrow rectangles keep the raw −20 and −80 offsets, without the
                ' +15 used for printing.
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2) - 20, CalcY(gbMaxY) - 20))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 3) - 80, CalcY(gbMaxY) - 20))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 3) - 80, CalcY(gbMaxY) - 30))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2) - 20, CalcY(gbMaxY) - 30))

                gbRettangoliLegenda.Last.AddPolygon(lim_Coords.ToArray)

                lim_Coords.Clear()
                ' The second rectangle sits 162 pixels right of the first, compared with 152 on
                ' paper.
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2) - 20 + 162, CalcY(gbMaxY) - 20))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 3) - 80 + 162, CalcY(gbMaxY) - 20))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 3) - 80 + 162, CalcY(gbMaxY) - 30))
                lim_Coords.Add(New Point(CalcX(gbMinX + (gbMaxX - gbMinX) / 4 * 2) - 20 + 162, CalcY(gbMaxY) - 30))

                gbRettangoliLegenda2.Last.AddPolygon(lim_Coords.ToArray)
            End If

            lim_Coords.Clear()
            'Disegno il grafico limiti della fabbrica e lo aggiungo alla lista che rappresenta il grafico
            Dim box_Ck As New CheckBox
            Dim box_Comp As New ComboBox
            Dim box_Eco As New ComboBox

            ' The base envelope goes into gbCampo(0) under the same rules as in the print builder.
            For i = 0 To compressorList(.box_Comp_1.SelectedIndex, "index").Te_limit.Count - 1
                If .box_Eco_1.SelectedIndex = 0 Then
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_limit(i)
                Else
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_eco_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_eco_limit(i)
                End If
                If temp1Min <> temp1Max Then
                    temp1Min = .gbUM(5).CustomUM(temp1Min)
                    If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                        temp1Max = .gbUM(5).CustomUM(temp1Max)
                    Else
                        temp1Max = .gbUM(7).CustomUM(temp1Max)
                    End If

                    lim_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                End If
            Next

            gbCampo.Add(New Drawing2D.GraphicsPath())
            gbCampo.Last.AddPolygon(lim_Coords.ToArray)

            'Disegno eventuali grafici limiti della fabbrica aggiuntivi alla combinazione di base e li aggiungo alla lista che rappresenta il grafico
            For i = 2 To 6
                box_Ck = .Panel2.Controls("ck_C" & i)
                If box_Ck.Checked Then
                    lim_Coords.Clear()
                    box_Comp = .Panel2.Controls("box_Comp_" & i)
                    box_Eco = .Panel2.Controls("box_Eco_" & i)

                    ' The Y values of each extra combination are converted using the base
                    ' compressor's type, not the type of the compressor chosen in box_Comp_i.
                    For k = 0 To compressorList(box_Comp.SelectedIndex, "index").Te_limit.Count - 1
                        If box_Eco.SelectedIndex = 0 Then
                            temp1Min = compressorList(box_Comp.SelectedIndex, "index").Te_limit(k)
                            temp1Max = compressorList(box_Comp.SelectedIndex, "index").Tc_limit(k)
                        Else
                            temp1Min = compressorList(box_Comp.SelectedIndex, "index").Te_eco_limit(k)
                            temp1Max = compressorList(box_Comp.SelectedIndex, "index").Tc_eco_limit(k)
                        End If
                        If temp1Min <> temp1Max Then
                            temp1Min = .gbUM(5).CustomUM(temp1Min)
                            If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                                temp1Max = .gbUM(5).CustomUM(temp1Max)
                            Else
                                temp1Max = .gbUM(7).CustomUM(temp1Max)
                            End If

                            lim_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                        End If
                    Next

                    gbCampo.Add(New Drawing2D.GraphicsPath())
                    gbCampo.Last.AddPolygon(lim_Coords.ToArray)
                End If
            Next

            'Disegno i grafici cooling
            gbCampoCooling = New List(Of Drawing2D.GraphicsPath)

            For i = 0 To compressorList(.box_Comp_1.SelectedIndex, "index").Cooling_Limit_Count - 1
                If .box_Eco_1.SelectedIndex = 0 Then
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_Cooling_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_Cooling_limit(i)
                Else
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_eco_Cooling_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_eco_Cooling_limit(i)
                End If
                If temp1Min <> temp1Max Then
                    temp1Min = .gbUM(5).CustomUM(temp1Min)
                    If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                        temp1Max = .gbUM(5).CustomUM(temp1Max)
                    Else
                        temp1Max = .gbUM(7).CustomUM(temp1Max)
                    End If

                    campo_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                End If
            Next

            ' The same three-point rule as in printing decides whether gbCampoCooling gets a
            ' polygon.
            If campo_Coords.Count > 2 Then
                gbCampoCooling.Add(New Drawing2D.GraphicsPath())
                gbCampoCooling.Last.AddPolygon(campo_Coords.ToArray)
            End If

            gbIsSingleComp = True

            'Disegno i grafici Only Cooling
            gbCampoOnlyCooling = New List(Of Drawing2D.GraphicsPath)
            campo_Coords.Clear()

            For i = 0 To compressorList(.box_Comp_1.SelectedIndex, "index").Inj_Limit_Count - 1
                If .box_Eco_1.SelectedIndex = 0 Then
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_Inj_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_Inj_limit(i)
                Else
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_eco_Inj_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_eco_Inj_limit(i)
                End If
                If temp1Min <> temp1Max Then
                    temp1Min = .gbUM(5).CustomUM(temp1Min)
                    If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                        temp1Max = .gbUM(5).CustomUM(temp1Max)
                    Else
                        temp1Max = .gbUM(7).CustomUM(temp1Max)
                    End If

                    campo_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                End If
            Next

            If campo_Coords.Count > 2 Then
                gbCampoOnlyCooling.Add(New Drawing2D.GraphicsPath())
                gbCampoOnlyCooling.Last.AddPolygon(campo_Coords.ToArray)
            End If

            gbIsSingleComp = True

            'Disegno i grafici extended
            gbCampoExtd = New List(Of Drawing2D.GraphicsPath)
            campo_Coords.Clear()

            For i = 0 To compressorList(.box_Comp_1.SelectedIndex, "index").Extd_Limit_Count - 1
                If .box_Eco_1.SelectedIndex = 0 Then
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_extd_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_extd_limit(i)
                Else
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_eco_extd_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_eco_extd_limit(i)
                End If
                If temp1Min <> temp1Max Then
                    temp1Min = .gbUM(5).CustomUM(temp1Min)
                    If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                        temp1Max = .gbUM(5).CustomUM(temp1Max)
                    Else
                        temp1Max = .gbUM(7).CustomUM(temp1Max)
                    End If

                    campo_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                End If
            Next

            If campo_Coords.Count > 2 Then
                gbCampoExtd.Add(New Drawing2D.GraphicsPath())
                gbCampoExtd.Last.AddPolygon(campo_Coords.ToArray)
            End If

            ' This gives the final value of gbIsSingleComp for the screen chart.
            For i = 2 To 6
                box_Ck = .Panel2.Controls("ck_C" & i)
                If box_Ck.Checked Then
                    gbIsSingleComp = False
                End If
            Next

            'Disegno le linee viola di parzializzazione che rappresentano le zone purple
            gbLineeParzializzazione = New List(Of Drawing2D.GraphicsPath)
            lim_Coords.Clear()
            ' The partialization lines follow the same order and skip rules as in printing:
            ' purple, green, then maroon.
            For i = 0 To 1
                If .box_Eco_1.SelectedIndex = 0 Then
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_Purple_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_Purple_limit(i)
                Else
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_eco_Purple_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_eco_Purple_limit(i)
                End If
                If temp1Min <> temp1Max Then
                    temp1Min = .gbUM(5).CustomUM(temp1Min)
                    If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                        temp1Max = .gbUM(5).CustomUM(temp1Max)
                    Else
                        temp1Max = .gbUM(7).CustomUM(temp1Max)
                    End If

                    lim_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                End If
            Next
            If lim_Coords.Count > 1 Then
                gbLineeParzializzazione.Add(New Drawing2D.GraphicsPath())
                gbLineeParzializzazione.Last.AddLine(lim_Coords(0), lim_Coords(1))
            End If

            'Disegno le linee verdi di parzializzazione che rappresentano le zone green
            lim_Coords.Clear()
            For i = 0 To 1
                If .box_Eco_1.SelectedIndex = 0 Then
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_Green_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_Green_limit(i)
                Else
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_eco_Green_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_eco_Green_limit(i)
                End If
                If temp1Min <> temp1Max Then
                    temp1Min = .gbUM(5).CustomUM(temp1Min)
                    If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                        temp1Max = .gbUM(5).CustomUM(temp1Max)
                    Else
                        temp1Max = .gbUM(7).CustomUM(temp1Max)
                    End If

                    lim_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                End If
            Next
            If lim_Coords.Count > 1 Then
                gbLineeParzializzazione.Add(New Drawing2D.GraphicsPath())
                gbLineeParzializzazione.Last.AddLine(lim_Coords(0), lim_Coords(1))
            End If

            'Disegno le linee marroni di parzializzazione che rappresentano le zone maroon
            lim_Coords.Clear()
            For i = 0 To 1
                If .box_Eco_1.SelectedIndex = 0 Then
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_Maroon_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_Maroon_limit(i)
                Else
                    temp1Min = compressorList(.box_Comp_1.SelectedIndex, "index").Te_eco_Maroon_limit(i)
                    temp1Max = compressorList(.box_Comp_1.SelectedIndex, "index").Tc_eco_Maroon_limit(i)
                End If
                If temp1Min <> temp1Max Then
                    temp1Min = .gbUM(5).CustomUM(temp1Min)
                    If compressorList(.box_Comp_1.SelectedIndex, "index").Type = "SK" Then
                        temp1Max = .gbUM(5).CustomUM(temp1Max)
                    Else
                        temp1Max = .gbUM(7).CustomUM(temp1Max)
                    End If

                    lim_Coords.Add(New Point(CalcX(temp1Min), CalcY(temp1Max)))
                End If
            Next
            If lim_Coords.Count > 1 Then
                gbLineeParzializzazione.Add(New Drawing2D.GraphicsPath())
                gbLineeParzializzazione.Last.AddLine(lim_Coords(0), lim_Coords(1))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Funzione utile ad unire le celle di un datagrid che si trovano sulla stessa riga e su colonna diverse
    ''' in modo ad avere come risultato un oggetto rettangolo delle dimensioni della nuova cella unita ottenuta
    ''' </summary>
    ''' <param name="table">Oggetto datagridview sulla quale operare</param>
    ''' <param name="c_start">colonna della prima cella</param>
    ''' <param name="c_end">colonna dell'ultima cella</param>
    ''' <param name="r">riga sulla quale coinvolgere le celle</param>
    Public Function HorizontalMerge_rectangle(ByRef table As DataGridView, c_start As Integer, c_end As Integer, r As Integer)
        ' Computes the rectangle covering cells c_start..c_end of row r. The result is relative to
        ' the grid's parent, because it starts from table.Location. There is no declared return
        ' type, so the Rectangle comes back as an Object.
        Dim c As Integer
        Dim r2 As Rectangle
        Dim r_final As Rectangle
        c = c_start
        ' The cell-overflow argument is True, so this is the cell's visible part. A cell that is
        ' not displayed gives an empty rectangle and contributes zero width.
        r2 = table.GetCellDisplayRectangle(c, r, True)

        'ricalcolo della cella unita
        r_final = r2
        ' Y assumes all rows share this cell's height. For example, a grid at (10,20) with a
        ' 22-pixel row and r = 2 gives Y = 20 + 1 + 44 = 65.
        r_final.Location = table.Location
        r_final.Y = r_final.Y + (1 + r_final.Height * r)
        r_final.X = r_final.X + 1

        ' Adds the widths of the columns before c_start. With widths 50, 60 and 70 and c_start =
        ' 1, X = 10 + 1 + 50 = 61.
        For col As Integer = 0 To c_start
            If col <> c_start Then
                r2 = table.GetCellDisplayRectangle(col, r, True)
                r_final.X = r_final.X + r2.Width
            End If
        Next

        'larghezza e altezza
        r_final.Width = r_final.Width
        r_final.Height = r_final.Height

        'Calcolo larghezza cella unita
        c += 1
        ' Adds the widths of columns c_start+1..c_end to the first cell's width. For example,
        ' merging columns 1 and 2 gives 60 + 70 = 130.
        Do While c <= c_end
            r2 = table.GetCellDisplayRectangle(c, r, True)
            r_final.Width = r_final.Width + r2.Width
            c += 1
        Loop

        'riempimento della cella
        If r_final.Right > table.Right Then
            ' If the merged cell would pass the grid's right edge, it is cut to end one pixel
            ' inside it.
            r_final.Width = table.Right - r_final.X - 1
            r_final.Height = r_final.Height - 1
        Else
            ' Both width and height shrink by one pixel, so the rectangle sits inside the cell
            ' borders. For example, 130×22 becomes 129×21.
            r_final.Width = r_final.Width - 1
            r_final.Height = r_final.Height - 1
        End If
        Return r_final
    End Function

    ''' <summary>
    ''' Funzione che permette di andare a capo nella visualizzazione di stringhe in piu righe
    ''' </summary>
    ''' <param name="testo">Stringa da manipolare</param>
    ''' <param name="maxCaratteri">numero massimo di carattere che è possibile inserire prima di andare a capo</param>
    ''' <param name="testoFont">Tipo corrente del font utilizzato per la scrittura della stringa da manipolare</param>
    ''' <param name="aCapo">Flag utile per determinare se ritornare la stessa stringa senza immissione di a capo oppure con immissione</param>
    ''' <returns>Ritorna la stringa manipolata con le immissioni degli a capo necessari a seconda della 
    ''' lunghezza della stringa</returns>
    Public Function StringACapo(ByVal testo As String, ByVal maxCaratteri As Integer, testoFont As Font,
                        ByVal aCapo As Boolean) As String
        ' Wraps text by inserting a line break right after a space, at most maxCaratteri
        ' characters past the previous break. testoFont does not affect the result. Nothing, the
        ' empty string, and aCapo = False all return the input unchanged. For example, "aaa bbb
        ' ccc" with 5 gives "aaa ", "bbb " and "ccc" on separate lines.
        Dim i As Integer = 0
        Dim j As Integer = 1

        'Cerca nella stringa gli spazi tra le parole e ci inserisce gli a capo
        If testo <> Nothing Then
            If aCapo Then
                ' Holds the index of the space after which the last break was inserted. The
                ' backward search never goes past it, so the same space is never used twice.
                Dim ultimoSpazio As Integer = -1

                'While inserisce gli a capo
                While (i + maxCaratteri) < testo.Length

                    ' The window is measured from the last break's space. The inserted NewLine
                    ' characters count towards the next line's length.
                    i = i + maxCaratteri
                    'A partire da x meno un char indietro cerca lo spazio tra le parole e ci mette un a capo
                    While i > ultimoSpazio AndAlso testo.Substring(i, 1) <> " "
                        ' Steps back one character at a time until a space is found inside the
                        ' current window.
                        i = i - 1
                    End While
                    ' A word longer than the line breaks at the first space after it.
                    If i = ultimoSpazio Then
                        ' If the window holds no space, the break moves forward to the first space
                        ' after the long word. If no space remains, wrapping stops and the tail
                        ' stays on one line.
                        i = testo.IndexOf(" "c, ultimoSpazio + 1)
                        If i < 0 Then Exit While
                    End If
                    ' The break is inserted after the space, so each wrapped line keeps its
                    ' trailing space.
                    testo = testo.Insert(i + 1, System.Environment.NewLine)
                    ultimoSpazio = i
                    j = j + 1
                End While
            End If

            ' The text, with or without inserted breaks, is returned here.
            Return testo
        Else
            Return testo
        End If

    End Function

    ''' <summary>
    ''' Classe che definisce gli oggetti tipo Label da utilizzare nel grafico.
    ''' </summary>
    Public Class PowerLabel
        Inherits Label
        'Dichiaro le variabili da associare alle proprietà Testo della Label (Stringa principale) più SubScript associata

        Public Formato As New StringFormat
        ''' <summary>
        ''' The main text and its subscript are set directly by callers. The inherited Text property
        ''' is not used by OnPaint.
        ''' </summary>
        Public NormalText As String
        Public SubScriptText As String

        'Creo i font da associare al Testo Principale e ad Apice
        Public NormalFont As New Font("Microsoft Sans Serif",
                8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0,
                Byte))
        ''' <summary>
        ''' The subscript font is 6 point against 8.25 for the main text, so the subscript appears
        ''' smaller and is placed lower.
        ''' </summary>
        Public SubscriptFont As New Font("Microsoft Sans Serif",
                6, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        ''' <summary>
        ''' Gestione della stampa del testo dei PowerLabel
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)

            'Misuro le dimensioni del testo principale e lo memorizzo nella variabile normalsize
            Dim NormalSize As Size = Size.Round(e.Graphics.MeasureString(NormalText, NormalFont, New Size(Int32.MaxValue, Int32.MaxValue), StringFormat.GenericTypographic))
            ' Both sizes are measured with GenericTypographic and an unbounded layout, so no
            ' wrapping or padding changes the widths used for placement.
            Dim ScriptSize As Size = Size.Round(e.Graphics.MeasureString(SubScriptText, SubscriptFont, New Size(Int32.MaxValue, Int32.MaxValue), StringFormat.GenericTypographic))
            ' When aligned MiddleCenter, the main text is shifted left by half the subscript
            ' width, and the subscript is centred at the main text's right edge. The pair is then
            ' centred as a whole. For example, width 100, main 40 and subscript 10 put the main
            ' text at 25..65 and the subscript at 65..75. MyBase.OnPaint is not called, so only
            ' these two DrawString calls produce output.
            If Me.TextAlign = ContentAlignment.MiddleCenter Then
                Formato.LineAlignment = StringAlignment.Center
                Formato.Alignment = StringAlignment.Center
                e.Graphics.DrawString(NormalText, NormalFont, Brushes.Black,
                        (Me.Width / 2) - (ScriptSize.Width / 2), (Me.Height / 2), Formato)
                e.Graphics.DrawString(SubScriptText, SubscriptFont, Brushes.Black,
                        (Me.Width / 2) + (NormalSize.Width / 2), (Me.Height / 2) + NormalSize.Height \ 2, Formato)
            Else
                ' With any other alignment, the main text starts at the top-left corner. The
                ' subscript follows at the main text's width, lowered by half the main text's
                ' height.
                e.Graphics.DrawString(NormalText, NormalFont, Brushes.Black, 0, 0, StringFormat.GenericTypographic)
                e.Graphics.DrawString(SubScriptText, SubscriptFont, Brushes.Black,
                        NormalSize.Width, (NormalSize.Height \ 2), StringFormat.GenericTypographic)
            End If

        End Sub

    End Class

End Module
