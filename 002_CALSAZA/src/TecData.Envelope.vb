' Builds the vector geometry for a compressor operating-envelope chart and stores it in form-level
' GraphicsPath lists: grid, envelope polygons, two-point limit lines, axis text, legend and
' selected-point marker. GestisciAppEnvelope first copies titles, condition texts and
' certification images from frmMainScreen. It then picks the compressor for the given Performance
' from the main list or from the condensing units' list. Values map to pixels through a linear
' scale and offset built from the picture box or an explicit rectangle, over the
' gbMinX/gbMaxX/gbMinY/gbMaxY range. The operating point is read from the main screen's up-down
' controls, so those controls, that range and gbPuntoSelezionato must be ready before the call.
Partial Class TecData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' p supplies the drawing area when rect is left at its empty default. A non-empty rect
    ''' replaces p's size and also switches to smaller text (11 instead of 16) and a smaller
    ''' operating-point marker (5 instead of 10 pixels). SingleComp selects the compressor through
    ''' its Compressor index and picks the eco or standard limit set through isEco.
    ''' </summary>
    Private Sub GestisciAppEnvelope(ByRef p As PictureBox, ByRef SingleComp As Performance, Optional ByVal rect As Rectangle = Nothing)

        Dim i As Integer
        Dim lista_punti As New List(Of Point)

        ' Both headings use lbl_title_Ref's font family at 11 pt bold, so the certification title
        ' matches the reference title.
        lbl_title_Ref.Font = New Font(lbl_title_Ref.Font.FontFamily, 11, FontStyle.Bold)

        lbl_conditions_ref.Font = New Font(lbl_conditions_ref.Font, CType(Me.Font.Size = 12, FontStyle))

        lbl_cert_title.Font = New Font(lbl_title_Ref.Font.FontFamily, 11, FontStyle.Bold)

        lbl_cert.Font = New Font(lbl_conditions_ref.Font, CType(Me.Font.Size = 12, FontStyle))

        ' Heading text is two entries of the main screen's dictionary joined by a space.
        lbl_title_Ref.Text = frmMainScreen.gbDizionario.Desc2(183) & " " & frmMainScreen.gbDizionario.Desc2(186)

        ' The condition text joins the main screen's two reference labels with blank lines, then
        ' adds a literal "- 100" followed by dictionary entry 2117.
        lbl_conditions_ref.Text = frmMainScreen.lbl_OH_ref.Text & vbCrLf & vbCrLf & frmMainScreen.lbl_SC_ref.Text & vbCrLf & vbCrLf & "- 100" & frmMainScreen.gbDizionario.Desc2(2117)

        lbl_cert_title.Text = frmMainScreen.lbl_cert_title.Text

        ' Three certification texts, separated by blank lines, in the same order as the three
        ' certification images below.
        lbl_cert.Text = frmMainScreen.lbl_cert_1.Text & vbCrLf & vbCrLf & frmMainScreen.lbl_cert_2.Text & vbCrLf & vbCrLf & frmMainScreen.lbl_cert_3.Text

        Dim minY As Double, maxY As Double
        Dim Te_Lim_i As Double, Tc_Lim_i As Double
        Dim maxUM As Double, minUM As Double
        Dim scaleFactor As Double, FondoScala As Double, FondoScalaY As Double
        Dim Yzero As Double
        Dim incrementoUM As Double, incrementoUMK As Double
        ' A single Bitmap variable is passed to RecuperaImmagine for all three images, and each
        ' picture box is assigned right after its own call.
        Dim immagine As New Bitmap(5, 5)



        ' Each certification image comes from the matching main-screen picture box and is shown
        ' with Zoom layout, which keeps its aspect ratio inside the box.
        RecuperaImmagine(frmMainScreen.pbox_certification_1, immagine)
        pbox_certification_1.BackgroundImage = immagine
        pbox_certification_1.BackgroundImageLayout = ImageLayout.Zoom

        RecuperaImmagine(frmMainScreen.pbox_certification_2, immagine)
        pbox_certification_2.BackgroundImage = immagine
        pbox_certification_2.BackgroundImageLayout = ImageLayout.Zoom

        RecuperaImmagine(frmMainScreen.pbox_certification_3, immagine)
        pbox_certification_3.BackgroundImage = immagine
        pbox_certification_3.BackgroundImageLayout = ImageLayout.Zoom


        ' Grid, main-envelope and axis-text lists are recreated on every call, so redrawing for
        ' another compressor or size replaces the old geometry instead of adding to it.
        gbGriglia = New List(Of System.Drawing.Drawing2D.GraphicsPath)
        gbCampo = New List(Of System.Drawing.Drawing2D.GraphicsPath)
        gbStringhe = New List(Of Drawing2D.GraphicsPath)

        With frmMainScreen
            Dim CompResSing As Compressor
            Dim CompressoriTrans As ListWelrevioCompressors
            ' When gbIsAirCondUnit is set, the compressor is looked up in gbUnitàCondensantiAria's
            ' list. CompressoriTrans is the main list in both branches and is later read only for
            ' its ModelDef.
            If .gbIsAirCondUnit = False Then
                CompResSing = .Compressori(SingleComp.Compressor, "index")
                CompressoriTrans = .Compressori
            Else
                CompResSing = .gbUnitàCondensantiAria.Compressori(SingleComp.Compressor, "index")
                CompressoriTrans = .Compressori
            End If
            ' The extreme limits are converted with gbUM(5) on X and with gbUM(5) or gbUM(7) on Y,
            ' depending on the compressor type.
            CompResSing.CalcLimEstremi(minUM, maxUM, minY, maxY)

            minUM = .gbUM(5).CustomUM(minUM)
            maxUM = .gbUM(5).CustomUM(maxUM)

            If CompResSing.Type = "SK" Then
                minY = .gbUM(5).CustomUM(minY)
                maxY = .gbUM(5).CustomUM(maxY)
            Else
                minY = .gbUM(7).CustomUM(minY)
                maxY = .gbUM(7).CustomUM(maxY)
            End If
            ' These are 40-pixel margins on each side of the plot area; the scale factors and
            ' offsets below subtract them.
            FondoScala = 40
            FondoScalaY = 40
            ' Tick spacing is 10 on both axes when temperatures are shown in °F, and 5 otherwise.
            If frmMainScreen.gbUM(5).Unità = "°F" Then
                incrementoUMK = 10
                incrementoUM = 10
            Else
                incrementoUMK = 5
                incrementoUM = 5
            End If
            ' TK compressors use the gbUM(7) unit on Y, so their Y tick step becomes 10 converted
            ' through gbUM(7).
            If CompResSing.Type = "TK" Then incrementoUM = .gbUM(7).CustomUM(10)
            ' The range actually used for scaling, grid and labels comes from the form's
            ' gbMinY/gbMaxY/gbMinX/gbMaxX, replacing the converted limits above. Those fields must
            ' therefore be set before this method runs.
            minY = gbMinY
            maxY = gbMaxY
            minUM = gbMinX
            maxUM = gbMaxX

            ' Mapping: x = value*scaleFactor + Te_Lim_i and y = -value*Yzero + Tc_Lim_i, so minUM
            ' lands on the left margin and minY on the bottom margin, with Y growing upwards.
            ' Example: width 680, minUM -40, maxUM 20 gives scaleFactor 600/60 = 10 and Te_Lim_i =
            ' 40 + 400 = 440, so -40 maps to x 40 and 20 to x 640. A Rectangle equal to Nothing is
            ' the empty default, which selects p's bounds.
            If rect = Nothing Then
                scaleFactor = (p.Bounds.Width - 2 * FondoScala) / (maxUM - minUM)
                Yzero = (p.Bounds.Height - 2 * FondoScalaY) / (maxY - minY)
                Te_Lim_i = FondoScala - minUM * scaleFactor
                ' Example: height 480, minY 10, maxY 70 gives Yzero 400/60 ≈ 6.67 and Tc_Lim_i ≈
                ' 440 + 66.7 = 506.7, so 10 maps to y 440 and 70 to y 40.
                Tc_Lim_i = p.Bounds.Height - FondoScalaY + minY * Yzero
            Else

                ' Same mapping, but only the rectangle's width and height are used; its X and Y
                ' position do not shift the chart.
                scaleFactor = (rect.Width - 2 * FondoScala) / (maxUM - minUM)
                Yzero = (rect.Height - 2 * FondoScalaY) / (maxY - minY)
                Te_Lim_i = FondoScala - minUM * scaleFactor
                Tc_Lim_i = rect.Height - FondoScalaY + minY * Yzero

            End If


            ' One vertical grid line per X tick, each in its own path, runs from the minY edge to
            ' the maxY edge. Because i is an Integer, fractional bounds and steps are rounded
            ' before the loop starts.
            For i = minUM To maxUM Step incrementoUMK
                gbGriglia.Add(New System.Drawing.Drawing2D.GraphicsPath)
                Dim P1 As Point, P2 As Point
                ' Point fields are Integers, so each Double pixel position is rounded when it is
                ' assigned.
                P1.X = i * scaleFactor + Te_Lim_i
                P2.X = P1.X
                P1.Y = -minY * Yzero + Tc_Lim_i
                P2.Y = -maxY * Yzero + Tc_Lim_i
                gbGriglia.Last.AddLine(P1, P2)
            Next

            ' One horizontal grid line per Y tick, each spanning the full X range from minUM to
            ' maxUM.
            For i = minY To maxY Step incrementoUM
                gbGriglia.Add(New System.Drawing.Drawing2D.GraphicsPath)
                Dim P1 As Point, P2 As Point
                P1.X = minUM * scaleFactor + Te_Lim_i
                P2.X = maxUM * scaleFactor + Te_Lim_i
                P1.Y = -i * Yzero + Tc_Lim_i
                P2.Y = -i * Yzero + Tc_Lim_i
                gbGriglia.Last.AddLine(P1, P2)
            Next


            With frmMainScreen

                ' lista_punti is reused for every shape below, so it is cleared before each
                ' shape's points are collected.
                lista_punti.Clear()

                ' Main envelope: each (Te, Tc) limit pair is mapped to pixels, with the eco arrays
                ' replacing the standard ones when isEco is non-zero. The Tc array is indexed with
                ' the Te array's count, so both must be at least that long.
                For i = 0 To CompResSing.Te_limit.Count - 1
                    Dim Te_Tmp As Double, Tc_Tmp As Double

                    If SingleComp.isEco = 0 Then
                        Te_Tmp = CompResSing.Te_limit(i)
                        Tc_Tmp = CompResSing.Tc_limit(i)
                    Else
                        Te_Tmp = CompResSing.Te_eco_limit(i)
                        Tc_Tmp = CompResSing.Tc_eco_limit(i)
                    End If

                    ' A pair whose two values are equal is skipped and adds no vertex to the
                    ' outline; the same rule applies to every shape below.
                    If Te_Tmp = Tc_Tmp Then Continue For

                    ' X always converts with gbUM(5); Y converts with gbUM(5) for SK and gbUM(7)
                    ' for any other type, matching the axis units chosen above.
                    If CompResSing.Type = "SK" Then
                        lista_punti.Add(New Point(.gbUM(5).CustomUM(Te_Tmp) * scaleFactor + Te_Lim_i, -.gbUM(5).CustomUM(Tc_Tmp) * Yzero + Tc_Lim_i))
                    Else
                        lista_punti.Add(New Point(.gbUM(5).CustomUM(Te_Tmp) * scaleFactor + Te_Lim_i, -.gbUM(7).CustomUM(Tc_Tmp) * Yzero + Tc_Lim_i))
                    End If

                Next

                ' Unlike the shapes below, the main envelope polygon is added even when fewer than
                ' three points were collected.
                gbCampo.Add(New System.Drawing.Drawing2D.GraphicsPath())
                gbCampo.Last.AddPolygon(lista_punti.ToArray)

                lista_punti.Clear()

                ' The cooling list is recreated empty and gets a path only when at least three
                ' points survive, so an empty list means no cooling region is drawn.
                gbCampoCooling = New List(Of System.Drawing.Drawing2D.GraphicsPath)


                ' The loop bound is Cooling_Limit_Count, not an array length; eco data again
                ' replaces standard data when isEco is non-zero.
                For i = 0 To CompResSing.Cooling_Limit_Count - 1
                    Dim Te_Tmp As Double, Tc_Tmp As Double

                    If SingleComp.isEco = 0 Then
                        Te_Tmp = CompResSing.Te_Cooling_limit(i)
                        Tc_Tmp = CompResSing.Tc_Cooling_limit(i)
                    Else
                        Te_Tmp = CompResSing.Te_eco_Cooling_limit(i)
                        Tc_Tmp = CompResSing.Tc_eco_Cooling_limit(i)
                    End If

                    If Te_Tmp = Tc_Tmp Then Continue For

                    If CompResSing.Type = "SK" Then
                        lista_punti.Add(New Point(.gbUM(5).CustomUM(Te_Tmp) * scaleFactor + Te_Lim_i, -.gbUM(5).CustomUM(Tc_Tmp) * Yzero + Tc_Lim_i))
                    Else
                        lista_punti.Add(New Point(.gbUM(5).CustomUM(Te_Tmp) * scaleFactor + Te_Lim_i, -.gbUM(7).CustomUM(Tc_Tmp) * Yzero + Tc_Lim_i))
                    End If

                Next

                If lista_punti.Count > 2 Then
                    gbCampoCooling.Add(New System.Drawing.Drawing2D.GraphicsPath())
                    gbCampoCooling.Last.AddPolygon(lista_punti.ToArray)
                End If

                lista_punti.Clear()

                ' Injection limits follow the same pattern: the collected points become a polygon
                ' only when there are three or more.
                gbCampoOnlyCooling = New List(Of System.Drawing.Drawing2D.GraphicsPath)

                For i = 0 To CompResSing.Inj_Limit_Count - 1
                    Dim Te_Tmp As Double, Tc_Tmp As Double

                    If SingleComp.isEco = 0 Then
                        Te_Tmp = CompResSing.Te_Inj_limit(i)
                        Tc_Tmp = CompResSing.Tc_Inj_limit(i)
                    Else
                        Te_Tmp = CompResSing.Te_eco_Inj_limit(i)
                        Tc_Tmp = CompResSing.Tc_eco_Inj_limit(i)
                    End If

                    If Te_Tmp = Tc_Tmp Then Continue For

                    If CompResSing.Type = "SK" Then
                        lista_punti.Add(New Point(.gbUM(5).CustomUM(Te_Tmp) * scaleFactor + Te_Lim_i, -.gbUM(5).CustomUM(Tc_Tmp) * Yzero + Tc_Lim_i))
                    Else
                        lista_punti.Add(New Point(.gbUM(5).CustomUM(Te_Tmp) * scaleFactor + Te_Lim_i, -.gbUM(7).CustomUM(Tc_Tmp) * Yzero + Tc_Lim_i))
                    End If

                Next


                If lista_punti.Count > 2 Then
                    gbCampoOnlyCooling.Add(New System.Drawing.Drawing2D.GraphicsPath())
                    gbCampoOnlyCooling.Last.AddPolygon(lista_punti.ToArray)
                End If

                lista_punti.Clear()

                ' Extended-limit polygon. Whether gbCampoExtd ends up non-empty later helps decide
                ' whether the second legend swatch list is created.
                gbCampoExtd = New List(Of System.Drawing.Drawing2D.GraphicsPath)

                For i = 0 To CompResSing.Extd_Limit_Count - 1
                    Dim Te_Tmp As Double, Tc_Tmp As Double

                    If SingleComp.isEco = 0 Then
                        Te_Tmp = CompResSing.Te_extd_limit(i)
                        Tc_Tmp = CompResSing.Tc_extd_limit(i)
                    Else
                        Te_Tmp = CompResSing.Te_eco_extd_limit(i)
                        Tc_Tmp = CompResSing.Tc_eco_extd_limit(i)
                    End If

                    If Te_Tmp = Tc_Tmp Then Continue For

                    If CompResSing.Type = "SK" Then
                        lista_punti.Add(New Point(.gbUM(5).CustomUM(Te_Tmp) * scaleFactor + Te_Lim_i, -.gbUM(5).CustomUM(Tc_Tmp) * Yzero + Tc_Lim_i))
                    Else
                        lista_punti.Add(New Point(.gbUM(5).CustomUM(Te_Tmp) * scaleFactor + Te_Lim_i, -.gbUM(7).CustomUM(Tc_Tmp) * Yzero + Tc_Lim_i))
                    End If

                Next


                If lista_punti.Count > 2 Then
                    gbCampoExtd.Add(New System.Drawing.Drawing2D.GraphicsPath())
                    gbCampoExtd.Last.AddPolygon(lista_punti.ToArray)
                End If

                ' The purple, green and maroon limit lines share this one list, in that order. A
                ' line is added only when both of its points survive the equal-value skip, so the
                ' list can hold zero to three paths.
                gbLineeParzializzazione = New List(Of System.Drawing.Drawing2D.GraphicsPath)
                lista_punti.Clear()

                ' Only indices 0 and 1 are read, so each of these limit arrays needs at least two
                ' entries.
                For i = 0 To 1


                    Dim Te_Tmp As Double, Tc_Tmp As Double

                    If SingleComp.isEco = 0 Then
                        Te_Tmp = CompResSing.Te_Purple_limit(i)
                        Tc_Tmp = CompResSing.Tc_Purple_limit(i)
                    Else
                        Te_Tmp = CompResSing.Te_eco_Purple_limit(i)
                        Tc_Tmp = CompResSing.Tc_eco_Purple_limit(i)
                    End If

                    If Te_Tmp = Tc_Tmp Then Continue For

                    If CompResSing.Type = "SK" Then
                        lista_punti.Add(New Point(.gbUM(5).CustomUM(Te_Tmp) * scaleFactor + Te_Lim_i, -.gbUM(5).CustomUM(Tc_Tmp) * Yzero + Tc_Lim_i))
                    Else
                        lista_punti.Add(New Point(.gbUM(5).CustomUM(Te_Tmp) * scaleFactor + Te_Lim_i, -.gbUM(7).CustomUM(Tc_Tmp) * Yzero + Tc_Lim_i))
                    End If

                Next


                If lista_punti.Count > 1 Then
                    gbLineeParzializzazione.Add(New System.Drawing.Drawing2D.GraphicsPath())
                    gbLineeParzializzazione.Last.AddLine(lista_punti(0), lista_punti(1))
                End If

                lista_punti.Clear()

                For i = 0 To 1

                    Dim Te_Tmp As Double, Tc_Tmp As Double

                    If SingleComp.isEco = 0 Then
                        Te_Tmp = CompResSing.Te_Green_limit(i)
                        Tc_Tmp = CompResSing.Tc_Green_limit(i)
                    Else
                        Te_Tmp = CompResSing.Te_eco_Green_limit(i)
                        Tc_Tmp = CompResSing.Tc_eco_Green_limit(i)
                    End If

                    If Te_Tmp = Tc_Tmp Then Continue For

                    If CompResSing.Type = "SK" Then
                        lista_punti.Add(New Point(.gbUM(5).CustomUM(Te_Tmp) * scaleFactor + Te_Lim_i, -.gbUM(5).CustomUM(Tc_Tmp) * Yzero + Tc_Lim_i))
                    Else
                        lista_punti.Add(New Point(.gbUM(5).CustomUM(Te_Tmp) * scaleFactor + Te_Lim_i, -.gbUM(7).CustomUM(Tc_Tmp) * Yzero + Tc_Lim_i))
                    End If

                Next


                If lista_punti.Count > 1 Then
                    gbLineeParzializzazione.Add(New System.Drawing.Drawing2D.GraphicsPath())
                    gbLineeParzializzazione.Last.AddLine(lista_punti(0), lista_punti(1))
                End If

                lista_punti.Clear()

                For i = 0 To 1

                    Dim Te_Tmp As Double, Tc_Tmp As Double

                    If SingleComp.isEco = 0 Then
                        Te_Tmp = CompResSing.Te_Maroon_limit(i)
                        Tc_Tmp = CompResSing.Tc_Maroon_limit(i)
                    Else
                        Te_Tmp = CompResSing.Te_eco_Maroon_limit(i)
                        Tc_Tmp = CompResSing.Tc_eco_Maroon_limit(i)
                    End If

                    If Te_Tmp = Tc_Tmp Then Continue For

                    If CompResSing.Type = "SK" Then
                        lista_punti.Add(New Point(.gbUM(5).CustomUM(Te_Tmp) * scaleFactor + Te_Lim_i, -.gbUM(5).CustomUM(Tc_Tmp) * Yzero + Tc_Lim_i))
                    Else
                        lista_punti.Add(New Point(.gbUM(5).CustomUM(Te_Tmp) * scaleFactor + Te_Lim_i, -.gbUM(7).CustomUM(Tc_Tmp) * Yzero + Tc_Lim_i))
                    End If

                Next


                If lista_punti.Count > 1 Then
                    gbLineeParzializzazione.Add(New System.Drawing.Drawing2D.GraphicsPath())
                    gbLineeParzializzazione.Last.AddLine(lista_punti(0), lista_punti(1))
                End If

            End With

            'legenda

            Dim Stringformat As New StringFormat()
            ' Text is converted to path outlines using Arial, style 0 (Regular), at an em size of
            ' 16, or 11 when an explicit rectangle is given.
            Dim MyFont As New System.Drawing.FontFamily("Arial")
            Dim MyFontStyle As Integer = 0
            Dim MyFontSize As Integer = 16
            Dim Punto As Point

            If rect <> Nothing Then
                MyFontSize = 11
            End If

            ' Centred alignment makes each label's Punto its centre rather than its top-left
            ' corner.
            Stringformat.Alignment = StringAlignment.Center
            Stringformat.LineAlignment = StringAlignment.Center

            ' X tick labels go into one path, each centred 10 pixels below the bottom grid line
            ' under its vertical line. The axis title joins the same path 30 pixels below that
            ' line, centred on the X range.
            gbStringhe.Add(New System.Drawing.Drawing2D.GraphicsPath())
            For i = minUM To maxUM Step incrementoUMK
                Punto.X = i * scaleFactor + Te_Lim_i
                Punto.Y = -minY * Yzero + Tc_Lim_i + 10
                gbStringhe.Last.AddString(i.ToString, MyFont, MyFontStyle, MyFontSize, Punto, Stringformat)
            Next


            Punto.X = (minUM + maxUM) / 2 * scaleFactor + Te_Lim_i
            Punto.Y = -minY * Yzero + Tc_Lim_i + 30
            gbStringhe.Last.AddString(frmMainScreen.gbDizionario.Desc2(143) & " [" & frmMainScreen.gbUM(5).Unità & "]", MyFont, MyFontStyle, MyFontSize, Punto, Stringformat)


            ' Y tick labels form a second path, each centred 12 pixels left of the grid's left
            ' edge at its horizontal line.
            gbStringhe.Add(New System.Drawing.Drawing2D.GraphicsPath())
            For i = minY To maxY Step incrementoUM

                Punto.X = minUM * scaleFactor + Te_Lim_i - 12
                Punto.Y = -i * Yzero + Tc_Lim_i

                gbStringhe.Last.AddString(i.ToString, MyFont, MyFontStyle, MyFontSize, Punto, Stringformat)

            Next

            ' The Y-axis title is built at the origin in a separate third path, apart from the
            ' tick labels. Its text and unit follow the SK/other choice made for the Y axis.
            Punto.X = 0
            Punto.Y = 0

            If CompResSing.Type = "SK" Then
                gbStringhe.Add(New System.Drawing.Drawing2D.GraphicsPath())
                gbStringhe.Last.AddString(frmMainScreen.gbDizionario.Desc2(144) & " [" & frmMainScreen.gbUM(5).Unità & "]", MyFont, MyFontStyle, MyFontSize, Punto, Stringformat)
            Else
                gbStringhe.Add(New System.Drawing.Drawing2D.GraphicsPath())
                gbStringhe.Last.AddString(frmMainScreen.gbDizionario.Desc2(2092) & " [" & frmMainScreen.gbUM(7).Unità & "]", MyFont, MyFontStyle, MyFontSize, Punto, Stringformat)
            End If


            ' The selected-point marker diameter is 10 pixels, or 5 when a rectangle is given.
            Dim PuntoOperatino As New Point
            Dim Size_point_selected As Integer = 10

            If rect <> Nothing Then
                Size_point_selected = 5
            End If

            With frmMainScreen

                ' The operating point uses the grid's mapping. X comes from ud_Te. Y comes from
                ' ud_SC when box_SkTk index 1 is selected, from ud_Tc when the selector is hidden,
                ' and otherwise from a value derived from ud_Tc.
                PuntoOperatino.X = CType(.ud_Te.Value, Double) * scaleFactor + Te_Lim_i


                If .box_SkTk.SelectedIndex = 1 Then
                    PuntoOperatino.Y = CType(-.ud_SC.Value, Double) * Yzero + Tc_Lim_i
                Else
                    If Not .box_SkTk.Visible Then
                        PuntoOperatino.Y = CType(-.ud_Tc.Value, Double) * Yzero + Tc_Lim_i
                    Else
                        ' ud_Tc is converted back from the display unit with ReverseCustomUM,
                        ' shifted by 273.15 (Celsius to kelvin) and passed to p_D for R744. The
                        ' result is divided by 100000 and converted to the gbUM(7) unit before
                        ' scaling.
                        PuntoOperatino.Y = -(.gbUM(7).CustomUM(p_D("R744", .gbUM(5).ReverseCustomUM(CType(.ud_Tc.Value, Double)) + 273.15)) / 100000) * Yzero + Tc_Lim_i
                    End If
                End If

            End With


            ' gbPuntoSelezionato is reset and reused rather than recreated, so it must already
            ' exist. The ellipse is centred on the point by subtracting half the diameter: point
            ' (300, 200) with size 10 gives a 10×10 box starting at (295, 195).
            gbPuntoSelezionato.Reset()
            gbPuntoSelezionato.AddEllipse(CSng(PuntoOperatino.X - Size_point_selected / 2), CSng(PuntoOperatino.Y - Size_point_selected / 2), Size_point_selected, Size_point_selected)

            ' From here on legend text is left-aligned, so Punto becomes each label's left-hand
            ' anchor.
            Stringformat.Alignment = StringAlignment.Near

            gbStringheLegenda = New List(Of Drawing2D.GraphicsPath)

            ' ModelDef 166 switches the three line labels from percentage wording to frequency
            ' wording. In both cases the labels sit at quarters 0, 1 and 2 of the X range, 15
            ' pixels right of the quarter mark and 15 pixels above the top line, as placed by
            ' CalcolaX/CalcolaY with the grid's scale and offset.
            If CompressoriTrans.ModelDef <> 166 Then

                gbStringheLegenda.Add(New System.Drawing.Drawing2D.GraphicsPath())
                Punto.X = CalcolaX(minUM + (maxUM - minUM) / 4 * 0, scaleFactor, Te_Lim_i) + 15
                Punto.Y = CalcolaY(maxY, Yzero, Tc_Lim_i) - 15
                gbStringheLegenda.Last.AddString("Limit at 25%", MyFont, MyFontStyle, MyFontSize, Punto, Stringformat)

                gbStringheLegenda.Add(New System.Drawing.Drawing2D.GraphicsPath())
                Punto.X = CalcolaX(minUM + (maxUM - minUM) / 4 * 1, scaleFactor, Te_Lim_i) + 15
                Punto.Y = CalcolaY(maxY, Yzero, Tc_Lim_i) - 15
                gbStringheLegenda.Last.AddString("Limit at 50%", MyFont, MyFontStyle, MyFontSize, Punto, Stringformat)

                gbStringheLegenda.Add(New System.Drawing.Drawing2D.GraphicsPath())
                Punto.X = CalcolaX(minUM + (maxUM - minUM) / 4 * 2, scaleFactor, Te_Lim_i) + 15
                Punto.Y = CalcolaY(maxY, Yzero, Tc_Lim_i) - 15
                gbStringheLegenda.Last.AddString("Limit at 75%", MyFont, MyFontStyle, MyFontSize, Punto, Stringformat)

            Else

                gbStringheLegenda.Add(New System.Drawing.Drawing2D.GraphicsPath())
                Punto.X = CalcolaX(minUM + (maxUM - minUM) / 4 * 0, scaleFactor, Te_Lim_i) + 15
                Punto.Y = CalcolaY(maxY, Yzero, Tc_Lim_i) - 15
                gbStringheLegenda.Last.AddString("Limit at 60Hz", MyFont, MyFontStyle, MyFontSize, Punto, Stringformat)

                gbStringheLegenda.Add(New System.Drawing.Drawing2D.GraphicsPath())
                Punto.X = CalcolaX(minUM + (maxUM - minUM) / 4 * 1, scaleFactor, Te_Lim_i) + 15
                Punto.Y = CalcolaY(maxY, Yzero, Tc_Lim_i) - 15
                gbStringheLegenda.Last.AddString("Limit at 65Hz", MyFont, MyFontStyle, MyFontSize, Punto, Stringformat)

                gbStringheLegenda.Add(New System.Drawing.Drawing2D.GraphicsPath())
                Punto.X = CalcolaX(minUM + (maxUM - minUM) / 4 * 2, scaleFactor, Te_Lim_i) + 15
                Punto.Y = CalcolaY(maxY, Yzero, Tc_Lim_i) - 15
                gbStringheLegenda.Last.AddString("Limit at 70Hz", MyFont, MyFontStyle, MyFontSize, Punto, Stringformat)

            End If


            ' Two notice labels sit 30 pixels above the top line: one at the start of the X range,
            ' the other 70 pixels right of its halfway point.
            gbStringheLegenda.Add(New System.Drawing.Drawing2D.GraphicsPath())
            Punto.X = CalcolaX(minUM + (maxUM - minUM) / 4 * 0, scaleFactor, Te_Lim_i) + 15
            Punto.Y = CalcolaY(maxY, Yzero, Tc_Lim_i) - 30
            gbStringheLegenda.Last.AddString("Additional cooling required", MyFont, MyFontStyle, MyFontSize, Punto, Stringformat)

            gbStringheLegenda.Add(New System.Drawing.Drawing2D.GraphicsPath())
            Punto.X = CalcolaX(minUM + (maxUM - minUM) / 4 * 2, scaleFactor, Te_Lim_i) + 70
            Punto.Y = CalcolaY(maxY, Yzero, Tc_Lim_i) - 30
            gbStringheLegenda.Last.AddString("Contact Welrevio", MyFont, MyFontStyle, MyFontSize, Punto, Stringformat)

            gbLineeLegenda = New List(Of Drawing2D.GraphicsPath)

            ' Three legend line samples, one per quarter of the X range (0–1, 1–2, 2–3), each
            ' starting 15 pixels in, ending 10 pixels short and drawn 5 pixels above the top line.
            ' Their order matches the three labels above them. gbMinX/gbMaxX/gbMaxY hold the same
            ' values assigned to minUM/maxUM/maxY earlier, so lines and labels line up.
            For i = 0 To 2
                lista_punti.Clear()
                lista_punti.Add(New Point(CalcolaX(gbMinX + (gbMaxX - gbMinX) / 4 * i, scaleFactor, Te_Lim_i) + 15, CalcolaY(gbMaxY, Yzero, Tc_Lim_i) - 5))
                lista_punti.Add(New Point(CalcolaX(gbMinX + (gbMaxX - gbMinX) / 4 * (i + 1), scaleFactor, Te_Lim_i) - 10, CalcolaY(gbMaxY, Yzero, Tc_Lim_i) - 5))
                gbLineeLegenda.Add(New Drawing2D.GraphicsPath)
                gbLineeLegenda.Last.AddLine(lista_punti(0), lista_punti(1))

            Next


            lista_punti.Clear()


            gbRettangoliLegenda = New List(Of Drawing2D.GraphicsPath)

            ' gbRettangoliLegenda always receives exactly one path, which holds one swatch
            ' polygon.
            gbRettangoliLegenda.Add(New Drawing2D.GraphicsPath)

            ' The second swatch list is created when an extended region exists, or when the
            ' compressor's contact flag is set on a unit without gbIsAirCondUnit. The Else branch
            ' below runs exactly in that second case, so gbRettangoliLegenda2 always exists when
            ' it is filled. If neither condition holds, the field keeps whatever it held before.
            If gbCampoExtd.Count > 0 OrElse (CompResSing.ContWelrevio_FLAG <> 0 AndAlso Not frmMainScreen.gbIsAirCondUnit) Then
                gbRettangoliLegenda2 = New List(Of Drawing2D.GraphicsPath)
                gbRettangoliLegenda2.Add(New Drawing2D.GraphicsPath)
            End If

            ' The swatch is a 10-pixel-tall rectangle from 25 to 35 pixels above the top line. It
            ' spans eighths 2 to 3 of the X range, shifted 95 pixels right on its left edge and 85
            ' on its right. With the contact flag set on a unit without gbIsAirCondUnit, this
            ' swatch moves 4 pixels left and a second one is placed 255 pixels further right.
            If CompResSing.ContWelrevio_FLAG = 0 Or frmMainScreen.gbIsAirCondUnit Then
                lista_punti.Add(New Point(CalcolaX(gbMinX + (gbMaxX - gbMinX) / 8 * 2, scaleFactor, Te_Lim_i) + 15 + 80, CalcolaY(gbMaxY, Yzero, Tc_Lim_i) - 25))
                lista_punti.Add(New Point(CalcolaX(gbMinX + (gbMaxX - gbMinX) / 8 * 3, scaleFactor, Te_Lim_i) - 10 + 15 + 80, CalcolaY(gbMaxY, Yzero, Tc_Lim_i) - 25))
                lista_punti.Add(New Point(CalcolaX(gbMinX + (gbMaxX - gbMinX) / 8 * 3, scaleFactor, Te_Lim_i) - 10 + 15 + 80, CalcolaY(gbMaxY, Yzero, Tc_Lim_i) - 35))
                lista_punti.Add(New Point(CalcolaX(gbMinX + (gbMaxX - gbMinX) / 8 * 2, scaleFactor, Te_Lim_i) + 15 + 80, CalcolaY(gbMaxY, Yzero, Tc_Lim_i) - 35))
                gbRettangoliLegenda.Last.AddPolygon(lista_punti.ToArray)
            Else
                lista_punti.Add(New Point(CalcolaX(gbMinX + (gbMaxX - gbMinX) / 8 * 2, scaleFactor, Te_Lim_i) + 15 + 80 - 4, CalcolaY(gbMaxY, Yzero, Tc_Lim_i) - 25))
                lista_punti.Add(New Point(CalcolaX(gbMinX + (gbMaxX - gbMinX) / 8 * 3, scaleFactor, Te_Lim_i) - 10 + 15 + 80 - 4, CalcolaY(gbMaxY, Yzero, Tc_Lim_i) - 25))
                lista_punti.Add(New Point(CalcolaX(gbMinX + (gbMaxX - gbMinX) / 8 * 3, scaleFactor, Te_Lim_i) - 10 + 15 + 80 - 4, CalcolaY(gbMaxY, Yzero, Tc_Lim_i) - 35))
                lista_punti.Add(New Point(CalcolaX(gbMinX + (gbMaxX - gbMinX) / 8 * 2, scaleFactor, Te_Lim_i) + 15 + 80 - 4, CalcolaY(gbMaxY, Yzero, Tc_Lim_i) - 35))
                gbRettangoliLegenda.Last.AddPolygon(lista_punti.ToArray)


                lista_punti.Clear()
                lista_punti.Add(New Point(CalcolaX(gbMinX + (gbMaxX - gbMinX) / 8 * 2, scaleFactor, Te_Lim_i) + 15 + 80 + 255, CalcolaY(gbMaxY, Yzero, Tc_Lim_i) - 25))
                lista_punti.Add(New Point(CalcolaX(gbMinX + (gbMaxX - gbMinX) / 8 * 3, scaleFactor, Te_Lim_i) - 10 + 15 + 80 + 255, CalcolaY(gbMaxY, Yzero, Tc_Lim_i) - 25))
                lista_punti.Add(New Point(CalcolaX(gbMinX + (gbMaxX - gbMinX) / 8 * 3, scaleFactor, Te_Lim_i) - 10 + 15 + 80 + 255, CalcolaY(gbMaxY, Yzero, Tc_Lim_i) - 35))
                lista_punti.Add(New Point(CalcolaX(gbMinX + (gbMaxX - gbMinX) / 8 * 2, scaleFactor, Te_Lim_i) + 15 + 80 + 255, CalcolaY(gbMaxY, Yzero, Tc_Lim_i) - 35))
                gbRettangoliLegenda2.Last.AddPolygon(lista_punti.ToArray)


            End If

            lista_punti.Clear()

        End With

    End Sub

End Class
